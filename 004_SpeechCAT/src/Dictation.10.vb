Option Strict On
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.IO

Imports EVDARIA.Utilities
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Imports SpeechCAT.Garrozo
Imports SpeechCAT.DictManualCue


Partial Public Class Dictation
	
	Inherits JobEditor
#Region "Members"
	
	''' <summary>
	''' These delegate types cover a no-argument call, a string, an array, a Boolean-returning call,
	''' and a word array plus a correction flag. The two-integer one is private to this class.
	''' </summary>
	Public Delegate Sub NoArgsDelegate()
	Public Delegate Sub OneStringArgDelegate(ByVal sText As String)
	Public Delegate Sub OneArrayArgDelegate(ByVal array As System.Array)
	Public Delegate Function BooleanDelegate() As Boolean
	Public Delegate Sub DrawWordArrayDelegate(ByVal Array As System.Array, ByVal fIsCorrection As Boolean)
	Private Delegate Sub TwoIntegerArgsDelegate(ByVal i1 as integer, i2 as integer)
#End Region
#Region "Parts"
#Region "Methods"
	''' <summary>
	''' Popup a dialog that allows the user to specify a time
	''' to jump to in the SRE stream.
	''' </summary>
	Private Sub JumpToSRETime()
		
		
		Try
			Using frm As New SpeechCAT.PromptTime
			frm.Text = "Jump To SRE Time"
			
			' The dialog is prefilled with the last time jumped to, which is kept on the job, so
			' reopening it offers the previous values.
			frm.nudHours.Value = mJob.SREHours
			frm.nudMinutes.Value = mJob.SREMinutes
			frm.nudSeconds.Value = mJob.SRESeconds
			
			If frm.ShowDialog(Me) = DialogResult.OK Then
				' The numeric boxes hold Decimal values, so each is converted to Int32 before the
				' stream maps hours, minutes and seconds to a character offset in the transcript.
				Dim nPosition as Integer = mStream.TimeToPosition(System.Convert.ToInt32(frm.nudHours.Value),System.Convert.ToInt32(frm.nudMinutes.Value), System.Convert.ToInt32(frm.nudSeconds.Value)) 
				
				' A zero-length selection at nPosition just places the caret there without
				' selecting text.
				mTranscript.SelectText(nPosition, 0)
				
				' Focus goes to txtWords before the transcript scrolls, so the moved caret ends up
				' visible.
				txtWords.Focus()
				mTranscript.ScrollToCursor()
				mStatus.GoodMsg("Moved to character " + nPosition.ToString, "Msg")
				
				' The time is saved only after OK and a successful move. A cancelled or failed
				' jump leaves the remembered time unchanged.
				mJob.SREHours = System.Convert.ToInt32(frm.nudHours.Value)
				mJob.SREMinutes = System.Convert.ToInt32(frm.nudMinutes.Value)
				mJob.SRESeconds = System.Convert.ToInt32(frm.nudSeconds.Value)
				
			End If  
			End Using
		Catch excProblem As System.Exception
			Main.gLogger.WriteException(excProblem, "Dictation", "JumpToSRETime")
			mStatus.ErrorMsg("There was a Problem moving to that time.")
		End Try
	End Sub
	''' <summary>
	''' Turn on both the SRE and Output.
	''' </summary>
	Protected Sub AllOn()
		
		Try
			' Without a connected feed, the method shows a message and returns, leaving both
			' toolbar buttons as they were.
			If mFeed Is Nothing OrElse mFeed.Connected = False Then
				mStatus.GoodMsg("You are not connected.", "Msg")
				Exit Sub
			End If
			
			
			' Both tools are fetched by key and cast to StateButtonTool. If either is some other
			' tool type, the cast throws and the catch below only logs it.
			Dim tbarSre As StateButtonTool = CType(UltraToolbarsManager.Tools("SRE Mic"), StateButtonTool)
			Dim tbarOutputOn As StateButtonTool = CType(UltraToolbarsManager.Tools("Caption Output"), StateButtonTool)
			tbarSre.Checked = True
			tbarOutputOn.Checked = True
		Catch excProblem As System.Exception
			Main.gLogger.WriteException(excProblem, "Dictation", "AllOn")
		End Try
	End Sub
	Private Sub SRETimeAtCursor()
		Try
			' When mfUseStream is False, the stream is never consulted and only a notice is shown.
			If mfUseStream Then
				' The caret's character offset is mapped to milliseconds, and
				' Garrozo.MillisecondsToGarrozoClock formats that for display.
				Dim nMilliseconds As Integer = mStream.PositionToTime(mTranscript.SelectionStart)
				mStatus.GoodMsg("SRE Time at character position " & mTranscript.SelectionStart.ToString & " is " & Garrozo.MillisecondsToGarrozoClock(nMilliseconds), "Msg")
			Else
				mStatus.GoodMsg("No SRE times are available.", "Msg")
			End If 
		Catch excProblem As System.Exception
			Main.gLogger.WriteException(excProblem, "SRETimeAtCursor", "AllOn")
		End Try
	End Sub
	
	Private Sub mSpchGate_TextArrayNew(ByRef TextArray As System.Array) Handles mSpchGate.TextArrayNew
		' The start and end trace lines are written only while Main.gfLogState is set.
		If Main.gfLogState Then	 Main.gLogger.Write("TextArrayNew Starts")

		Try
			' Most measures added below relate to Specific DNS behaviour wrt. overlap
			Try
				Me.mfWordFell = True

				' Each recognized batch goes to CallDrawWordArray with False as its flag and this
				' handler's name as the last argument.
				Me.CallDrawWordArray(TextArray, False, "mSpchGate_TextArrayNew")
			Catch excProblem As System.Exception
				' The inner catch logs the error and warns the user. The outer catch only logs.
				Main.gLogger.WriteException(excProblem, "Dictation", "TextArrayNew")
				mStatus.WarningMsg("There was a problem with dictation.")
			End Try
		Catch excProblem As System.Exception
			Main.gLogger.WriteException(excProblem, "Dictation", "mSpchGate_TextArrayNew")
		End Try
	
		If Main.gfLogState Then Main.gLogger.Write("TextArrayNew Ends")
	End Sub	

	Private Sub ManageDictationSources()
		' Nothing happens when the microphone is already on.
		If MicIsOn = False Then
			Me.mfSkipWarning = True
			Main.ShowWithHelp( True ,SpchGateLib.eTopicCommand.TopicCommand_DictationSource ,   Nothing ,  Nothing)
		End If		
	End Sub

#End Region
#End Region

    ''' <summary>The recorder's play time kept with the last bookmark.</summary>
    Private msBookmarkPlayTime As String

    ''' <summary>Puts the recorder on the voice track, channel 0, for a typed correction.</summary>
    Protected Sub SetToVoiceTrackGarrozo()
        If GarrozoUI.Channel <> 0 Then GarrozoUI.SwitchChannel(0)
    End Sub

    ''' <summary>Keeps the recorder's play time with the bookmark just set.</summary>
    Protected Sub SetPlayTimeRealTime()
        msBookmarkPlayTime = GarrozoUI.PlayTime
    End Sub

    ''' <summary>Moves the recorder back to the play time kept with the bookmark.</summary>
    Protected Sub JumpToPlayTimeRealTime()
        If msBookmarkPlayTime IsNot Nothing Then GarrozoUI.PlayTime = msBookmarkPlayTime
    End Sub

End Class
