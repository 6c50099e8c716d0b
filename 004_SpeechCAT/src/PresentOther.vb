Public Class PresentOther : Inherits Present

	Public Sub New(ByVal sFile As String)
		MyBase.New(sFile)
	End Sub

	''' <summary>
	''' Returns False and leaves both counts at zero, so the base FirstOpen never calls
	''' DoSectionBreaks for this presenter.
	''' </summary>
	Protected Overrides Function CountSectionBreaks(ByVal sFile As String, ByRef iSectionBreakCount As Integer, ByRef iSectionCount As Integer) As Boolean

	End Function

	Protected Overrides Sub DoSectionBreaks(ByVal sFile As String)

	End Sub

	Protected Overrides Sub InsertFile(ByVal sFileDest As String, ByVal sFileSrc As String)

	End Sub

	Public Overrides Function FirstOpen() As Boolean
		' The file is opened in the external program only after the base build succeeds, and
		' what ReOpen reports is returned.
		If MyBase.FirstOpen Then
			Try
				Return ReOpen()
			Catch ex As Exception
				gLogger.WriteException(ex, "PresentWord", "FirstOpen")
				Return False
			End Try
		Else
			Return False
		End If
	End Function

	Public Overrides Function ReOpen() As Boolean
		Try
			If IO.File.Exists(mStyle.OtherWordProcessor) Then
				With New Process
					With .StartInfo
						.FileName = mStyle.OtherWordProcessor
						' The path is quoted so that a path containing spaces reaches the program
						' as a single argument.
						.Arguments = """" & mJob.PresentFile & """"
					End With
					.Start()
					.Dispose()
				End With
				Return True
			Else
				' A missing executable is logged and shown to the user, and False is returned
				' without throwing.
				Dim s As String = "The word processor: " & mStyle.OtherWordProcessor & " was not found."
				gLogger.Write(s)
				MsgBox(s, MsgBoxStyle.Information, "Word Processor Not Found")
				Return False
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "PresentOther", "ReOpen")
			Return False
		End Try
	End Function

End Class
