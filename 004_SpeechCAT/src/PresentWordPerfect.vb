Public Class PresentWordPerfect
    Inherits Present
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile)
    End Sub

    Protected Overrides Function CountSectionBreaks(ByVal sFile As String, ByRef iSectionBreakCount As Integer, ByRef iSectionCount As Integer) As Boolean
        'Not implemented
        Return False
    End Function

    Protected Overrides Sub DoSectionBreaks(ByVal sFile As String)
        'Not implemented
    End Sub

    Protected Overrides Sub InsertFile(ByVal sFileDest As String, ByVal sFileSrc As String)
        'Not implemented
    End Sub

    ''' <summary>
    ''' The base class's FirstOpen must succeed before ReOpen is tried, and any exception escaping
    ''' ReOpen is logged here and reported as False.
    ''' </summary>
    Public Overrides Function FirstOpen() As Boolean
        If MyBase.FirstOpen() Then
            Try
                FirstOpen = ReOpen()
            Catch e As Exception
                Main.gLogger.WriteException(e, "PresentWord", "FirstOpen")
                FirstOpen = False
            End Try
        Else
            FirstOpen = False
        End If
    End Function

    Public Overrides Function ReOpen() As Boolean
        Dim oWPPS As Object = Nothing
        Try
            Dim bRTF As Boolean
            ' The extension loses its dot and is lower-cased before the comparison, so
            ' "Report.RTF" and "notes.rtf" both take the conversion branch, while a file with no
            ' extension gives an empty string and is opened directly.
            bRTF = "rtf" = System.IO.Path.GetExtension(mJob.PresentFile).Replace(".", "").ToLower()

            oWPPS = CreateObject("WordPerfect.PerfectScript")
            oWPPS.Display(0)
            oWPPS.AppMinimize()


            If bRTF Then
                ' The file is opened and saved back to the same path with the same format
                ' argument, so the saved copy replaces the rich-text file in place.
                oWPPS.FileOpen(mJob.PresentFile, 150)
                oWPPS.FileSave(mJob.PresentFile, 150, 1)
            Else
                oWPPS.FileOpen(mJob.PresentFile)
            End If

            ' The window is restored before Quit is called.
            oWPPS.AppRestore()
            oWPPS.Quit()
            oWPPS = Nothing

            ReOpen = True

        Catch e As Exception
            Main.gLogger.WriteException(e, "ReOpen", "PresentWordPerfect")
            If oWPPS IsNot Nothing Then
                Try
                    oWPPS.Quit()
                Catch
                End Try
                oWPPS = Nothing
            End If
            ReOpen = False
        End Try
    End Function
End Class
