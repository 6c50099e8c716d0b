Option Strict Off
Option Explicit On
Imports System.IO

''' <summary>
''' Wraps one path; the instance properties query the disk on each read, while the shared Is*
''' functions judge a path by its extension alone, lower-cased, so "CLIP.WAV" and "clip.wav"
''' match alike and a path with no extension matches nothing.
''' </summary>
Public Class File
	Protected msFile As String
	Public Sub New(ByVal sFile As String)
		MyBase.New()
		msFile = sFile
	End Sub
	
	Public ReadOnly Property Created() As String
		Get
			Try
				' A missing file or an invalid path yields an empty string.
				If Not System.IO.File.Exists(msFile) Then Return ""
				Return Format(System.IO.File.GetCreationTime(msFile), gsFormatString)
			Catch ex As Exception
				Return ""
			End Try
		End Get
	End Property
	
	Public ReadOnly Property Modified() As String
		Get
			Try
				' Same rule as Created: an error gives an empty string rather than a date.
				If Not System.IO.File.Exists(msFile) Then Return ""
				Return Format(System.IO.File.GetLastWriteTime(msFile), gsFormatString)
			Catch ex As Exception
				Return ""
			End Try
		End Get
	End Property
	
	Public Overridable Property File() As String
		Get
			Return msFile
		End Get
		Set(ByVal Value As String)
			msFile = Value
		End Set
	End Property
	
	Public ReadOnly Property Size() As Long
		Get
			Dim fInfo As System.IO.FileInfo
			Try
				' -1 marks both a missing file and a failed read, so a caller can tell either
				' case apart from a real zero-length file, which returns 0.
				If System.IO.File.Exists(msFile) = False Then
					Return -1
				Else
					fInfo = New System.IO.FileInfo(msFile)
					Return fInfo.Length
				End If
			Catch ex As Exception
				Return -1
			End Try
		End Get
	End Property
	
	Public ReadOnly Property NameOnly() As String
		Get
			Try
				' For "C:\Audio\Take1.wav" this gives "Take1" and NameWithExtension gives
				' "Take1.wav"; an invalid path is logged and yields an empty string.
				Return Path.GetFileNameWithoutExtension(msFile)
			Catch ex As Exception
				gLogger.WriteException(ex, "File", "NameOnly")
				Return ""
			End Try
		End Get
	End Property
	
	Public ReadOnly Property NameWithExtension() As String
		Get
			Try
				Return Path.GetFileName(msFile)
			Catch ex As Exception
				gLogger.WriteException(ex, "File", "NameWithExtension")
				Return ""
			End Try
		End Get
	End Property
	
	Public Shared Function IsAudioFile(ByVal sFile As String) As Boolean
		Select Case Path.GetExtension(sFile).ToLower
			' FileManagement.AddFilesToHash uses this list, together with IsVoiceData, to pick
			' the files it tracks.
			Case ".wav", ".mp2", ".mp3", ".mpeg", ".asf", ".mov", ".wma", ".mpg"
				Return True
			Case Else
				Return False
		End Select
	End Function
	
	Public Shared Function IsVoiceData(ByVal sFile As String) As Boolean
		Select Case Path.GetExtension(sFile).ToLower
			Case ".vps", ".awl", ".dra"
				Return True
			Case Else
				Return False
		End Select
	End Function
	
	
	Public Shared Function IsTagFile(ByVal sFile As String) As Boolean
		Select Case Path.GetExtension(sFile).ToLower
			Case ".tag"
				Return True
			Case Else
				Return False
		End Select
	End Function
	
	Public Shared Function IsJobFile(ByVal sFile As String) As Boolean
		Select Case Path.GetExtension(sFile).ToLower
			Case ".job"
				Return True
			Case Else
				Return False
		End Select
	End Function
	
	Public Shared Function IsRichTextFile(ByVal sFile As String) As Boolean
		Select Case Path.GetExtension(sFile).ToLower
			Case ".rtf"
				Return True
			Case Else
				Return False
		End Select
	End Function
	
	Public Shared Function IsTextFile(ByVal sFile As String) As Boolean
		Select Case Path.GetExtension(sFile).ToLower
			Case ".txt"
				Return True
			Case Else
				Return False
		End Select
	End Function
	
	' IsExportFile simply checks if the filename extension is .zip
	' and that the file name begins with the characters 'export'.
	' It does not check that the zipped file contains subdirectories
	' such as \bin and \wav  
	Public Shared Function IsExportFile(ByVal sFile As String) As Boolean
		Select Case Path.GetExtension(sFile).ToLower
			Case ".zip"
				' Left returns the whole name when it has fewer than six characters, so
				' "exp.zip" gives "exp" and fails without an error, while "Export_1.ZIP" gives
				' "Export", which lower-cases to a match.
				If Left(Path.GetFileName(sFile), 6).ToLower = "export" Then
					Return True
				Else
					Return False
				End If
			Case Else
				Return False
		End Select
	End Function
	
	Public Shared Function IsSpeechCATFile(ByVal sFile As String) As Boolean
		Select Case Path.GetExtension(sFile).ToLower
			' The .job extension is also matched by IsJobFile, so a job file passes both
			' tests.
			Case ".case", ".job", ".style", ".displayset"
				Return True
			Case Else
				Return False
		End Select
	End Function
	
	Public Shared Function IsWavFile(ByVal sFile As String) As Boolean
		Select Case Path.GetExtension(sFile).ToLower
			' Narrower than IsAudioFile: only .wav passes.
			Case ".wav"
				Return True
			Case Else
				Return False
		End Select
	End Function
End Class
