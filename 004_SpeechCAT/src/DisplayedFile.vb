Option Strict On

''' <summary>
''' Two public Boolean flags that both start as False.
''' </summary>
Public Class WordAttibutes
	Public CapitalizeNext As Boolean
	Public SuppressPunctuation As Boolean
End Class
''' <summary>
''' Every accessor first sets Section and Key on the one shared mIni and then reads or writes. Each
''' Section and Key pair must therefore be set immediately before its GetValue or SetValue call.
''' </summary>
Public Class GarrozoBase
	Protected mIni As Ini
	

	Public Sub New()
		' All settings live in the product's application INI file.
		mIni = New Ini(Main.gProduct.FileApplicationINI, "", "")
	End Sub
	''' <summary>
	''' As the Default property, instance(iTrack) reads or writes LeftGain. Track 2 maps to section
	''' "Track2", and 0 is supplied as the default value.
	''' </summary>
	Default Public Property LeftGain(ByVal iTrack As Integer) As Integer
		Get
			Dim nValue As Integer
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "LeftGain"
			' GetValue fills nValue through its first argument.
			mIni.GetValue(nValue, 0)
			Return nValue
		End Get
		Set(ByVal Value As Integer)
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "LeftGain"
			mIni.SetValue(Value)
		End Set
	End Property
	
	''' <summary>
	''' Unlike the volumes, gains are returned without clamping.
	''' </summary>
	Public Property RightGain(Byval iTrack as integer) As Integer
		Get
			Dim nValue As Integer
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "RightGain"
			mIni.GetValue(nValue, 0)
			Return nValue
		End Get
		Set(ByVal Value As Integer)
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "RightGain"
			mIni.SetValue(Value)
		End Set
	End Property
	
	Public Property LeftVolume(Byval iTrack as integer) As Integer
		Get
			Dim nValue As Integer
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "LeftVolume"
			mIni.GetValue(nValue, 0)
			' The stored value is clamped to 0..100 on read, so 150 reads as 100 and -5 reads as
			' 0.
			Return Math.Max(Math.Min(nValue, 100), 0)
		End Get
		Set(ByVal Value As Integer)
			' The setter stores Value unclamped, so the INI can hold an out-of-range volume that
			' reads then hide.
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "LeftVolume"
			mIni.SetValue(Value)
		End Set
	End Property
	
	Public Property RightVolume(Byval iTrack as integer) As Integer
		Get
			Dim nValue As Integer
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "RightVolume"
			mIni.GetValue(nValue, 0)
			' This uses the same 0..100 clamp as LeftVolume, for example 120 reads as 100.
			Return Math.Max(Math.Min(nValue, 100), 0)
		End Get
		Set(ByVal Value As Integer)
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "RightVolume"
			mIni.SetValue(Value)
		End Set
	End Property
	
	Public Property WaveIn(Byval iTrack as integer) As String
		Get
			Dim sValue As String = ""
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "WaveIn"
			' WaveIn passes True as the last argument to both GetValue and SetValue, where the
			' other string keys pass False.
			mIni.GetValue(sValue, "", True)
			Return sValue
		End Get
		Set(ByVal Value As String)
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "WaveIn"
			mIni.SetValue(Value, True)
		End Set
	End Property
	
	Public Property Format(Byval iTrack as integer) As String
		Get
			Dim sValue As String = ""
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "Format"
			mIni.GetValue(sValue, "", False)
			Return sValue
		End Get
		Set(ByVal Value As String)
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "Format"
			mIni.SetValue(Value, False)
		End Set
	End Property
	
	Public ReadOnly Property FormatIsStereo(Byval iTrack as integer) As Boolean
		Get
			' The match is a case-insensitive substring test, so "16 Bit Stereo" gives True. An
			' empty or missing format gives False.
			Return 0 < InStr(Format(iTrack).ToUpper, "STEREO")
		End Get
	End Property
	
	Public Property Channel(Byval iTrack as integer) As String
		Get
			Dim sValue As String = ""
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "Channel"
			mIni.GetValue(sValue, "", False)
			Return sValue
		End Get
		Set(ByVal Value As String)
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "Channel"
			mIni.SetValue(Value, False)
		End Set
	End Property
	
	Public Property Name(Byval iTrack as integer) As String
		Get
			Dim sValue As String = ""
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "Name"
			mIni.GetValue(sValue, "", False)
			Return sValue
		End Get
		Set(ByVal Value As String)
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "Name"
			mIni.SetValue(Value, False)
		End Set
	End Property
	Public Property TrackCount() As Integer
		Get
			Dim nValue As Integer
			' TrackCount lives in the "Garrozo" section, not in a per-track section.
			mIni.Section = "Garrozo"
			mIni.Key = "TrackCount"
			mIni.GetValue(nValue, 0)
			Return nValue
		End Get
		Set(ByVal Value As Integer)
			mIni.Section = "Garrozo"
			mIni.Key = "TrackCount"
			mIni.SetValue(Value)
		End Set
	End Property
	''' <summary>
	''' Like every per-track key, this one reads and writes under section "Track" plus the track
	''' number.
	''' </summary>
	Public Property FileName(Byval iTrack as integer) As String
		Get
			Dim sValue As String = ""
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "FileName"
			mIni.GetValue(sValue, "", False)
			Return sValue
		End Get
		Set(ByVal Value As String)
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "FileName"
			mIni.SetValue(Value, False)
		End Set
	End Property
	Public Property FileNameMirror(Byval iTrack as integer) As String
		Get
			Dim sValue As String = ""
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "FileNameMirror"
			mIni.GetValue(sValue, "", False)
			Return sValue
		End Get
		Set(ByVal Value As String)
			mIni.Section = "Track" & iTrack.ToString
			mIni.Key = "FileNameMirror"
			mIni.SetValue(Value, False)
		End Set
	End Property
End Class

''' <summary>
''' Chooses a display name and description for a listed file, based on whether the file exists and
''' on its extension.
''' </summary>
Public Class DisplayedFile
	Inherits File
	''' <summary>
	''' Both values stay "Unknown" when the extension is not listed below or when reading the file
	''' throws.
	''' </summary>
	Private msDisplayName As String = "Unknown"
	Private msDisplayDescription As String = "Unknown"
	Public Sub New(ByVal sFile As String)
		MyBase.New(sFile)
		Try
			' For a missing file, only the name is set, to the uppercased file name. For example,
			' "C:\jobs\notes.rtf" gives "NOTES.RTF".
			If System.IO.File.Exists(Win32API.ActualPath(sFile)) = False Then
				msDisplayName = System.IO.Path.GetFileName(sFile).ToUpper
			Else
				' The extension is uppercased, so ".job" and ".JOB" take the same branch.
				Select Case System.IO.Path.GetExtension(sFile).ToUpper
					Case ".JOB"
						' For .JOB, .CASE, .STYLE and .SET files, the whole object is loaded just
						' to read its Title.
						Dim job As New Job(sFile)
						msDisplayName = job.Title
						msDisplayDescription = "Job File"
					Case ".CASE"
						Dim ascs As New ASCase(sFile)
						msDisplayName = ascs.Title
						msDisplayDescription = "Case File"
					Case ".STYLE"
						Dim styl As New Style(sFile)
						msDisplayName = styl.Title
						msDisplayDescription = "Style File"
					Case ".SET"
						Dim dset As New DisplaySet(sFile)
						msDisplayName = dset.Title
						msDisplayDescription = "Set File"
					Case ".AWL"
						msDisplayName = "AudioScribe Word List"
						msDisplayDescription = "AWL File"
					Case ".DRA"
						msDisplayName = "Dragon Voice Data"
						msDisplayDescription = "DRA File"
					Case ".MSS"
						msDisplayName = "Microsoft Voice Data"
						msDisplayDescription = "MSS File"
					Case ".VPS"
						msDisplayName = "IBM Voice Data"
						msDisplayDescription = "VPS File"
					Case ".WAV"
						msDisplayName = "Sound File"
						msDisplayDescription = "WAV File"
					Case ".ASF"
						msDisplayName = "Compressed Sound File"
						msDisplayDescription = "ASF File"
					' MP2 and MP3 share one name and one description.
					Case ".MP2", ".MP3"
						msDisplayName = "Aquired Sound File"
						msDisplayDescription = "MP2 Or MP3 File"
					Case ".RTF"
						msDisplayName = "Document"
						msDisplayDescription = "Rich Text File"
				End Select
			End If
		Catch excProblem As System.Exception
			' If a Title lookup throws, the exception is logged and the name and description keep
			' their "Unknown" values.
			Main.gLogger.WriteException(excProblem, "DisplayedFile", "New")
		End Try
	End Sub
	Public ReadOnly Property DisplayName() As String
		Get
			Return msDisplayName
		End Get
	End Property
	Public ReadOnly Property DisplayDescription() As String
		Get
			Return msDisplayDescription
		End Get
	End Property
End Class
