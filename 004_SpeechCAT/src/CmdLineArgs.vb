Option Strict On
Option Explicit On 
''' <summary>
''' Each switch sets its own flag, so one launch can turn on several flags at once, and a flag given
''' twice simply stays True. Every flag starts False and is changed only in the constructor.
''' </summary>
Public Class CmdLineArgs
	Private mfTranscriptionistOnly As Boolean
	Private mfRemoteScopistOnly As Boolean
	Private mfSpeechCATOnly As Boolean
	Private mfGarrozoOnly As Boolean
	Private mfMediaControllerOnly As Boolean
	Private mfGarrozoLiteOnly As Boolean
	Private mfForceSixChannelSetup As Boolean

	''' <summary>
	''' An argument is upper-cased before it is compared, so "six", "Six" and "SIX" all set
	''' ForceSixChannelSetup. An unrecognised switch is ignored, and a Nothing array leaves every
	''' flag False.
	''' </summary>
	Sub New(ByVal sCmdArgs() As String)
		If (Not sCmdArgs Is Nothing) Then
			Dim i As Integer
			For i = 0 To sCmdArgs.GetUpperBound(0)
				' The log line is written before the match, so unrecognised switches are recorded
				' as well.
				gLogger.Write("Command Line: " + sCmdArgs(i).ToUpper)
				Select Case sCmdArgs(i).ToUpper
					Case "TRANSCRIPTION"
						mfTranscriptionistOnly = True
					Case "REMOTESCOPIST"
						mfRemoteScopistOnly = True
					Case "SPEECHCATPRO"
						mfSpeechCATOnly = True
					Case "GARROZOPRO"
						mfGarrozoOnly = True
					Case "GARROZOLITE"
						mfGarrozoLiteOnly = True
					Case "MEDIACONTROLLER"
						mfMediaControllerOnly = True
                    Case "SIX"
                        mfForceSixChannelSetup = True
                End Select
			Next
		End If
	End Sub

	''' <summary>
	''' The read-only properties expose the flags exactly as the constructor left them.
	''' </summary>
	Public ReadOnly Property OnlyTranscriptionist() As Boolean
		Get
			OnlyTranscriptionist = mfTranscriptionistOnly
		End Get
	End Property
	Public ReadOnly Property OnlyRemoteScopist() As Boolean
		Get
			OnlyRemoteScopist = mfRemoteScopistOnly
		End Get
	End Property
	Public ReadOnly Property OnlySpeechCAT() As Boolean
		Get
			OnlySpeechCAT = mfSpeechCATOnly
		End Get
	End Property
	Public ReadOnly Property OnlyGarrozoPro() As Boolean
		Get
			OnlyGarrozoPro = mfGarrozoOnly
		End Get
	End Property
	Public ReadOnly Property OnlyGarrozoLite() As Boolean
		Get
			OnlyGarrozoLite = mfGarrozoLiteOnly
		End Get
	End Property
	Public ReadOnly Property OnlyMediaController() As Boolean
		Get
			OnlyMediaController = mfMediaControllerOnly
		End Get
	End Property
	Public ReadOnly Property ForceSixChannelSetup() As Boolean
		Get
			Return mfForceSixChannelSetup
		End Get
	End Property

End Class
