Option Strict On 
Option Explicit On

''' <summary>
''' Reads and writes one entry, identified by file, section and key, in a settings file. Every
''' access copies these three into the shared gMemory object and goes through it, so callers set Key
''' before each call.
''' </summary>
Public NotInheritable Class Ini
	''' <summary>
	''' Booleans are stored as "1" and "0".
	''' </summary>
	Private Const mksTrue As String = "1"
	Private Const mksFalse As String = "0"
	Private msFile As String = Nothing
	Private msSection As String = Nothing
	Private msDefault As String = Nothing
	Private msKey As String = Nothing
	
	Public Sub New(Optional ByVal sFile As String = "", Optional ByVal sSection As String = "", Optional ByVal sKey As String = "")
		msFile = sFile
		msSection = sSection
        msKey = sKey
    End Sub
    
	#Region "GetValue/SetValue"
		
	''' <summary>
	''' Delimited values are stored with a pipe at each end by SetValue; when both ends are pipes,
	''' one is stripped from each, so "|a b|" reads back as "a b".
	''' </summary>
	Public Sub GetValue(ByRef sValue As String, Optional ByVal sDefault As String = "", Optional ByVal fDelimited As Boolean = False)
		' return the proper string value from INI file
		' gMemory.GetStringValue returns special default keys '*FALSE* and '*TRUE*
		Try
			sValue = GetStringValue(sDefault)

			If fDelimited Then
				' GetStringValue has just set gMemory.DefaultValue to sDefault, so a returned
				' default is left unstripped.
				If sValue <> gMemory.DefaultValue Then
					If Left(sValue, 1) = "|" AndAlso Microsoft.VisualBasic.Right(sValue, 1) = "|" Then
						sValue = Mid(sValue, 2, sValue.Length - 2)
					End If
				End If
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Ini", "GetValueS")
		End Try
	End Sub

	Public Sub SetValue(ByVal sValue As String, Optional ByVal fDelimited As Boolean = False)

		Try
			If fDelimited Then
				sValue = "|" & sValue & "|"
			End If

			SetStringValue(sValue)
		Catch ex As Exception
			gLogger.WriteException(ex, "Ini", "SetValueS")
		End Try
	End Sub

	Public Sub GetValue(ByRef fValue As Boolean, Optional ByVal fDefault As Boolean = False)
		Dim sValue As String

		sValue = GetStringValue(CStr(IIf(fDefault, mksTrue, mksFalse)))
		' Any stored text other than "0" reads as True, for example "1", "2" or "yes".
		fValue = sValue <> mksFalse
	End Sub

	Public Sub SetValue(ByVal fValue As Boolean)

		SetStringValue(CStr(IIf(fValue, mksTrue, mksFalse)))
	End Sub

	Public Sub GetValue(ByRef iValue As Integer, Optional ByVal iDefault As Integer = 0)

		Try
			' Text that CInt can't convert throws; the error is logged with the key and the
			' default is returned.
			iValue = CInt(GetStringValue(iDefault.ToString))
		Catch ex As Exception
			gLogger.WriteException(ex, "Ini", "GetValue, " & msKey)
			iValue = iDefault
		End Try
	End Sub

	Public Sub SetValue(ByVal iValue As Integer)

		SetStringValue(iValue.ToString)
	End Sub

	Public Sub GetValue(ByRef dValue As Double, Optional ByVal dDefault As Double = 0)

		Try
			dValue = CDbl(GetStringValue(dDefault.ToString))
		Catch ex As Exception
			gLogger.WriteException(ex, "Ini", "GetValue, " & msKey)
			dValue = dDefault
		End Try
	End Sub

	Public Sub SetValue(ByVal dValue As Double)

		SetStringValue(dValue.ToString)
	End Sub
	#End Region	
	
	Public Property File() As String
		Get
			File = msFile
		End Get

		Set(ByVal Value As String)
			msFile = Value
		End Set
	End Property
	
	Public Property Section() As String
		Get
			Section = msSection
		End Get

		Set(ByVal Value As String)
			msSection = Value
		End Set
	End Property

	Public Property Key() As String
		Get
			Key = msKey
		End Get

		Set(ByVal Value As String)
			msKey = Value
		End Set
	End Property
	
	#Region "GetStringValue / SetStringValue"
	''' <summary>
	''' All four gMemory properties are set on every read, because gMemory is shared and another Ini
	''' may have changed them since.
	''' </summary>
	Private Function GetStringValue(ByVal sDefaultValue As String) As String
		' return value of specified ini entry
		' assumes msSection resolved
		Try
			gMemory.File = msFile
			gMemory.Section = msSection
			gMemory.Key = msKey
			gMemory.DefaultValue = sDefaultValue

			GetStringValue = gMemory.GetStringValue
		Catch ex As Exception
			gLogger.WriteException(ex, "Ini", "GetStringValue")
			' If the read throws, the caller still gets the same default.
			GetStringValue = sDefaultValue
		End Try
	End Function

	''' <summary>
	''' Writes have no handler here, so errors reach the caller; only the string SetValue catches
	''' and logs them.
	''' </summary>
	Private Sub SetStringValue(ByVal sValue As String)
		
		gMemory.File = msFile
		gMemory.Section = msSection
		gMemory.Key = msKey

		gMemory.SetStringValue(sValue)
	End Sub
	#End Region
	
	#Region "DeleteSection"
	''' <summary>
	''' Removes a section by writing every line except the section's header and body to a temporary
	''' file, then copying that file over the original. Returns True only when the section was
	''' found; an empty file, a missing section or an error gives False.
	''' </summary>
	Public Shared Function DeleteSection(ByVal sFile As String, ByVal sSection As String) As Boolean
		Dim sTempIni As String
		Dim fChanged As Boolean
		Dim fInSection As Boolean, sFileContents As String
		Dim aLines() As String
		Dim sw As System.IO.StreamWriter
		Dim lLine As Integer

		Try
			sTempIni = UniqueNewFileName(gProduct.PathTemp, "job", Nothing, "", "")

			sFileContents = TextFileToString(sFile)

			If sFileContents Is Nothing _
			OrElse sFileContents.Length = 0 Then
				Return False
			End If

			' Lines are split on CRLF only.
			aLines = Split(sFileContents, vbCrLf)

			If aLines Is Nothing _
			OrElse aLines.GetLength(0) = 0 Then
				Return False
			End If

			sw = New System.IO.StreamWriter(sTempIni)

			For lLine = 0 To aLines.GetUpperBound(0)
				If Not fInSection Then
					' The header must match exactly, including case and spaces.
					If aLines(lLine) = ("[" & sSection & "]") Then
						fInSection = True
						fChanged = True
					Else
						sw.WriteLine(aLines(lLine))
					End If
				Else
					' see if we've reached the next section
					If Left(aLines(lLine), 1) = "[" Then
						fInSection = False
						sw.WriteLine(aLines(lLine))
					End If
				End If
			Next

			' The writer is closed before copying so that its contents are flushed to disk.
			sw.Close()

			If fChanged Then
				' The original is replaced only when something was removed.
				SafeCopyFile(sTempIni, sFile, True)
				Return True
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Ini", "DeleteSection")
		End Try
	End Function
	#End Region
	
End Class
