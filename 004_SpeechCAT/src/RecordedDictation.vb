Option Strict On
Option Explicit On

''' <summary>
''' Recorded-dictation editor built on Dictation. It ties the speech gate (mSpchGate) to the
''' Garrozo recorder (GarrozoUI) and to the Notes marker list, so each recording, mic change,
''' speaker macro and playback jump shows up in all three. Recording state in GarrozoUI decides
''' whether the form may close, whether the mic counts as on, and what happens on save or kill.
''' </summary>
Public Class RecordedDictation
    Inherits Dictation

    ''' <summary>
    ''' Created by SetSize and used by SaveSize; if SaveSize runs first, the null reference is
    ''' caught, logged and reported in the status bar.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver
    ''' <summary>
    ''' Copy of gOptions.UseSRETimesForDictatedMarkers, refreshed in OptionsChanged;
    ''' CheckReplaceText reads it to choose between utterance time and playback time for markers.
    ''' </summary>
    Private mfUseSRETimesForDictatedMarkers As Boolean
    ''' <summary>
    ''' Seconds subtracted from utterance times in CheckReplaceText. It is set from gOptions in
    ''' OptionsChanged and from the Readback Delay dialog, which never stores a negative value.
    ''' </summary>
    Private miSecondsReadbackDelay As Integer
    ''' <summary>
    ''' Checked by GarrozoUI_RecordError before it shows the fatal message and kills the program.
    ''' </summary>
    Private mfRecordError As Boolean

    '***************START HERE, CONSTRUCTOR FOR THE DICTATION

    Public Sub New(ByVal sFile As String, ByVal sTranscribeFile As String)
        ' The base constructor runs before InitializeComponent, so the toolbar and panel controls
        ' used below already exist when they are configured.
        MyBase.New(sFile, sTranscribeFile)
        Try
            InitializeComponent()

            ' Switches the text control to the fast page view only when the realtime option asks
            ' for it; otherwise it keeps the view set by the designer or the base class.
            If gOptions.PageViewRealtime Then
                txtWords.ViewMode = TXTextControl.ViewMode.PageView_Fast
            End If

            ' Shows the Garrozo and Notes area that only the recorded form uses.
            splitDictationAndGarrozoNotes.Visible = True
            pnlGarrozoAndNotes.Visible = True

            'Enable tools for recorded dictation

            pnlMediaController.Visible = False
            ' Turns on the shared toolbar tools that only work when audio is recorded alongside
            ' the text.
            UltraToolbarsManager.Tools("Audio").SharedProps.Enabled = True

            ' Handled in ToolClick by SREMicOnly, which toggles the speech mic with chaining held
            ' off.
            UltraToolbarsManager.Tools("SRE Mic Only").SharedProps.Enabled = True

            'Enable Slowed Voice Track button

            UltraToolbarsManager.Tools("Readback Delay").SharedProps.Enabled = True
            ' Opens the ReadbackDelay prompt, whose value is subtracted from utterance times for
            ' markers.
            UltraToolbarsManager.Tools("Readback Delay").SharedProps.Visible = True

            ' Enables and shows the full screen tool.
            UltraToolbarsManager.Tools("Full Screen Mode").SharedProps.Enabled = True
            UltraToolbarsManager.Tools("Full Screen Mode").SharedProps.Visible = True

            ' Enables and shows the receiver variant of the full screen tool.
            UltraToolbarsManager.Tools("Full Screen Mode (Receiver)").SharedProps.Enabled = True
            UltraToolbarsManager.Tools("Full Screen Mode (Receiver)").SharedProps.Visible = True

            'Add foot pedal button to the toolbar

            UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Foot Pedal")
            ' Pedal and pedal setup tools are added to the main toolbar; pedal actions arrive
            ' through Notes.PedalAction.
            UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Foot Pedal Setup")

            'Add key pad

            UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Key Pad")
            ' Adds the key pad and its setup tool to the main toolbar.
            UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Key Pad Setup")

            ' Rewind and Fast Forward map to the private helpers that report Garrozo's message in
            ' the status bar.
            UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Rewind")
            ' Fast Forward goes through the FastForward helper in ToolClick.
            UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Fast Forward")

            ' The device switch is offered only when the option is on and a device name is set; an
            ' empty name hides the tool even when the option is enabled.
            If gOptions.UseAdditionalPlaybackDevice AndAlso gOptions.AdditionalPlaybackDevice.Length > 0 Then
                ' Its click flips GarrozoUI.PlaybackUsingAlternate.
                UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Switch Playback Device")
            End If

            ' Adds the Gain tool and makes it visible.
            UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Gain")
            UltraToolbarsManager.Tools("Gain").SharedProps.Visible = True

            ' Logs the start of Garrozo setup.
            gLogger.Write("Initializing Garrozo.")
            ' The result is stored in mfGarrozoOk. Activated uses a False value to ask for Sound
            ' Setup and close, and SaveJob uses it to skip stopping the recorder.
            mfGarrozoOk = GarrozoUI.Initialize(sFile, True, gOptions.SixChannelSoundSetup, True)

            ' Logs the start of Notes setup.
            gLogger.Write("Initializing Notes.")
            ' Sets the toolbar state from the saved option before Notes starts; Closing writes
            ' Notes.TimeOfDayIsFirst back to gOptions.
            DirectCast(UltraToolbarsManager.Tools("Time of Day Is First"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = gOptions.TimeOfDayIsFirst
            ' Notes share the job file and transcript with the editor and follow the
            ' duplicate-note option, which OptionsChanged can change later.
            Notes.Initialize(sFile, False, gOptions.IgnoreDuplicateNotes, mTranscript)

            ' Logs that Notes setup finished.
            gLogger.Write("Initialized Notes.")
        Catch ex As Exception
            ' A failure part way through is only logged, so the form can open with some tools
            ' missing or with Garrozo not set up.
            gLogger.WriteException(ex, "RecordedDictation", "New")
        End Try

    End Sub

    ' Toggle SRE
    Protected Overrides Function ToggleSREMic(ByVal fChecked As Boolean) As Boolean
        ' CheckChainToggleMic runs before the base toggle, so the Garrozo voice track can follow
        ' the speech mic. SREMicOnly calls the base method directly to avoid this step.
        Try
            'Decide if the voicetrack is streaming.
            GarrozoUI.CheckChainToggleMic(fChecked)

            'Determine mic type.
            Return MyBase.ToggleSREMic(fChecked)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictation", "ToggleSREMic")
            mStatus.ErrorMsg("There was a problem toggling the SRE Mic.")
        End Try
    End Function 'ToggleSREMic

    ' SRE
    'Trap a 'type-in' correction (when not in Playback mode) so that assumptions can be made about the Deferred type corrections
    'that would never be presented to the VR system.
    Protected Overrides Sub TypingCorrectionCheck()
        ' A typed correction switches playback to the voice track before the base class handles
        ' the correction.
        If mfTypingCorrection Then
            ' Sets playback to the voice track before the base correction handling.
            SetToVoiceTrackGarrozo()
        End If
        ' The base check always runs, whether or not a typed correction was made.
        MyBase.TypingCorrectionCheck()
    End Sub

    'Handle an individual Bookmark (i.e. Find A Word feature)
    Protected Overrides Sub SetBookmark()
        ' After the base class stores the bookmark, the current Garrozo play time is kept
        ' alongside it.
        MyBase.SetBookmark()

        ' Keeps the current Garrozo play time with the bookmark.
        SetPlayTimeRealTime()
    End Sub

    'Jump back to a bookmark
    Protected Overrides Sub JumpToBookmark()
        ' After the base jump, Garrozo playback moves to the time saved by SetBookmark.
        MyBase.JumpToBookmark()

        ' Moves Garrozo playback to the time saved with the bookmark.
        JumpToPlayTimeRealTime()
    End Sub


    'Place a text marker on the screen. Give special treatment for the push to talk commands.
    ' SRE
    Protected Overrides Sub CheckReplaceText(ByRef sWord As String, ByRef sFile As String, ByRef fIsMacro As Boolean, _
    ByRef fIsMarkerOrSpeaker As Boolean, ByRef MacroType As JobEditor.MacroType, ByRef iSpeakerNumber As Integer, _
    ByRef sSpeakerText As String, ByRef sNewPunct As String, ByRef sPreviousWord As String, ByRef iSelStart As Integer, _
    ByVal fCheckAddPunct As Boolean, ByVal iTime As Integer, ByRef sExtraText As String, ByRef fIsPeriod As Boolean, _
    ByVal attributes As WordAttibutes, ByRef PreNL As Boolean)
        ' The base class places the text first; it fills MacroType, sSpeakerText and
        ' iSpeakerNumber, which decide which marker is added here.
        Try
            ' All ByRef arguments are passed on, so values the base class changes are returned to
            ' the caller.
            MyBase.CheckReplaceText(sWord, sFile, fIsMacro, fIsMarkerOrSpeaker, MacroType, iSpeakerNumber, sSpeakerText, _
                sNewPunct, sPreviousWord, iSelStart, fCheckAddPunct, iTime, sExtraText, fIsPeriod, attributes, PreNL)

            'Store time from SRE utterance in seconds.  Measure from the time of the utterance because dictation lag time will be off.
            'If UseSRETimesForDictatedMarkers is checked, pass this value to add.  Else, the value is set to -1 and the playback time is used.
            Dim dSeconds As Double = -1

            ' iTime is in milliseconds. For example, 125000 with a delay of 3 gives 125 - 3 = 122
            ' seconds, which Notes.Add receives as the marker time.
            If mfUseSRETimesForDictatedMarkers Then dSeconds = (Convert.ToDouble(iTime) / 1000) - miSecondsReadbackDelay

            ' Markers are added only when punctuation checking was asked for, so the same macro
            ' without it adds no note.
            If fCheckAddPunct Then
                ' Each macro kind maps to a fixed note label; other macro kinds add no note.
                Select Case MacroType
                    ' A Question macro adds a Question note.
                    Case JobEditor.MacroType.Question
                        Notes.Add("Question", dSeconds)
                    ' An Answer macro adds an Answer note.
                    Case JobEditor.MacroType.Answer
                        Notes.Add("Answer", dSeconds)
                    ' Both speaker macro kinds share one note format.
                    Case JobEditor.MacroType.Speaker, JobEditor.MacroType.Speaker2
                        ' Speaker text wins when present. With no text, speaker 2 gives the note
                        ' "Speaker: 2".
                        If Not sSpeakerText Is Nothing Then ' (SC-53) 
                            ' Uses the speaker's text in the note.
                            Notes.Add("Speaker: " & sSpeakerText, dSeconds)
                        Else
                            ' Falls back to the speaker number when there is no speaker text.
                            Notes.Add("Speaker: " & iSpeakerNumber.ToString, dSeconds)
                        End If
                    ' A New Job macro adds a New Job note.
                    Case JobEditor.MacroType.NewJob
                        Notes.Add("New Job", dSeconds)
                End Select
            End If
        Catch ex As Exception
            ' Errors are logged and reported in the status bar, and are not passed on.
            gLogger.WriteException(ex, "RecordedDictation", "CheckReplaceText")
            mStatus.ErrorMsg("There was a problem replacing text.")
        End Try
    End Sub


    'Set the size of the window per the saved value when possible
    Public Overrides Sub SetSize()
        ' The saver is built with this form and the key RecordedDictation, so its size is kept
        ' apart from other dictation windows.
        Try
            ' Creates the saver for this form under the RecordedDictation key.
            mSizeSaver = New FormSizeSaver(Me, "RecordedDictation", 1)
        Catch ex As Exception
            ' Logs the failure and shows an error message.
            gLogger.WriteException(ex, "RecordedDictation", "SetSize")
            mStatus.ErrorMsg("There was a problem setting the window size.")
        End Try
    End Sub

    'Enable changing the size of the window from here
    Public Overrides Sub SaveSize()
        ' Uses the saver created by SetSize.
        Try
            ' Stores the current window size through the saver.
            mSizeSaver.Save()
        Catch ex As Exception
            ' Logs the failure and shows an error message.
            gLogger.WriteException(ex, "RecordedDictation", "SaveSize")
            mStatus.ErrorMsg("There was a problem saving the window size.")
        End Try
    End Sub

    ''' <summary>
    ''' Tears down Garrozo and Notes when the close goes ahead.
    ''' </summary>
    Private Sub RecordedDictation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Any error during teardown is logged and does not stop the close.
        Try
            ' A cancelled close leaves Garrozo and Notes running, as does one while recording:
            ' FormClosing, which is raised after Closing, then cancels it.
            If Not e.Cancel AndAlso Not GarrozoUI.Recording Then
                ' Logs the start of the close with its tick count.
                gLogger.WriteTicks("CLOSING starts: Recorded Dictation.")

                'Stop SR playing.
                GarrozoUI.CloseVideo()

                ' Ends the Garrozo session once playback has stopped.
                GarrozoUI.Terminate()

                ' Read before Notes.Terminate, so the user's choice is still available to save
                ' into gOptions.
                gOptions.TimeOfDayIsFirst = Notes.TimeOfDayIsFirst

                ' Notes is ended last, after its setting has been saved.
                Notes.Terminate()

                ' Logs the end of the close with its tick count.
                gLogger.WriteTicks("CLOSING ends: Recorded Dictation.")
            End If
        Catch ex As Exception
            ' Logs the failure without a status message.
            gLogger.WriteException(ex, "RecordedDictation", "Closing")
        End Try
    End Sub

    '*** TOOLBAR SETTINGS

    Private Sub splitDictationAndGarrozoNotes_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitDictationAndGarrozoNotes.SplitterMoved
        ' Passes the new splitter position to GarrozoUI each time the user drags it.
        Try
            ' Sends the current splitter position to GarrozoUI.
            GarrozoUI.SplitPosition = splitDictationAndGarrozoNotes.SplitPosition
        Catch ex As Exception
            ' Logs the failure and shows an error message.
            gLogger.WriteException(ex, "RecordedDictation", "splitDictationAndGarrozoNotes_SplitterMoved")
            mStatus.ErrorMsg("There was a problem saving a position.")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the toolbar keys that only apply to recorded dictation; keys not listed here are
    ''' ignored by this handler.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        ' Errors from any button are logged and reported in the status bar.
        Try

            ' Chooses the action by the clicked tool's key.
            Select Case CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key
                ' During a typed correction, Play switches to channel 0, the voice track, instead
                ' of playing Garrozo audio.
                Case "Play"
                    ' Switches to channel 0 rather than starting Garrozo playback.
                    If mfTypingCorrection Then
                        GarrozoUI.SwitchChannel(0)
                    Else
                        ' Starts Garrozo playback when no typed correction is in progress.
                        GarrozoUI.Play()
                    End If
                ' The four marker-navigation keys move through Notes; moving to a note raises
                ' PlayingNote, which sets the play time and highlight.
                Case "Forward - Go to Next"
                    ' Moves to the next marker.
                    Notes.MoveNext()
                ' Previous marker.
                Case "Rewind - Go to Previous"
                    ' Moves to the previous marker.
                    Notes.MovePrevious()
                ' First marker.
                Case "Go to First Marker"
                    ' Moves to the first marker.
                    Notes.MoveFirst()
                ' Last marker.
                Case "Go to Last Marker"
                    ' Moves to the last marker.
                    Notes.MoveLast()
                ' Switch Channel key.
                Case "Switch Channel"
                    ' Passes the same -1 argument that the pedal and Load use for a channel
                    ' switch.
                    GarrozoUI.SwitchChannel(-1)
                ' Pause / Resume key.
                Case "Pause / Resume"
                    ' Pauses or resumes Garrozo playback.
                    GarrozoUI.PauseResume()
                ' Garrozo Mic key.
                Case "Garrozo Mic"
                    ' Set just before the code changes this button's Checked state, so a click
                    ' raised by that change clears the flag and does not toggle the mic a second
                    ' time.
                    If mfIgnoreGarrozoCheck Then
                        ' Clears the flag so the next real click toggles the mic.
                        mfIgnoreGarrozoCheck = False
                    Else
                        ' A real click passes the button's new checked state to GarrozoUI to
                        ' start or stop recording.
                        GarrozoUI.ToggleMic(DirectCast(CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
                    End If
                ' SRE Mic Only key.
                Case "SRE Mic Only"
                    ' Toggles only the speech mic, with chaining held off.
                    SREMicOnly()
                ' Rewind key.
                Case "Rewind"
                    ' Uses the Rewind helper, which shows Garrozo's message.
                    Rewind()
                ' Fast Forward key.
                Case "Fast Forward"
                    ' Uses the FastForward helper, which shows Garrozo's message.
                    FastForward()
                ' Volume Up key.
                Case "Volume Up"
                    ' Raises Garrozo volume.
                    GarrozoUI.VolumeUp()
                ' Volume Down key.
                Case "Volume Down"
                    ' The False argument makes this an ordinary step down.
                    GarrozoUI.VolumeDown(False)
                ' Minimize Volume key.
                Case "Minimize Volume"
                    ' The True argument is used for minimizing instead of stepping.
                    GarrozoUI.VolumeDown(True)
                ' Switch Playback Device key.
                Case "Switch Playback Device"
                    ' Flips between the main and alternate playback device each click.
                    GarrozoUI.PlaybackUsingAlternate = Not GarrozoUI.PlaybackUsingAlternate
                ' Readback Delay key.
                Case "Readback Delay"
                    ' Opens the prompt for the readback delay.
                    ReadbackDelay()
            End Select

        Catch ex As Exception
            ' Logs the failure with the ToolClick name.
            gLogger.WriteException(ex, "RecordedDictation", "ToolClick")
            ' Shows a status message for the failed button.
            mStatus.ErrorMsg("There was a problem clicking a button.")
        End Try
    End Sub

    'Toggle the Mic button for SRE
    Protected Sub SREMicOnly()
        ' Errors are logged and reported; chaining is not restored if the toggle throws.
        Try
            'Turn Chaining Off to always give SRE
            Dim fChainChecked As Boolean = GarrozoUI.ChainChecked
            ' Chaining is cleared for the duration of the toggle.
            GarrozoUI.ChainChecked = False

            ' Holds the result of the base toggle.
            Dim fSREMicOn As Boolean
            ' Captured before the toggle because mfSREMicOn may change during it; this decides
            ' whether the message says ON or OFF.
            Dim fOn As Boolean = Not mfSREMicOn
            ' Calls the base method directly, which skips this class's Garrozo chain check, so
            ' only the speech mic changes.
            fSREMicOn = MyBase.ToggleSREMic(Not mfSREMicOn)

            'Reset chaining
            GarrozoUI.ChainChecked = fChainChecked

            ' The status message and note are added only when the base toggle returns True.
            If fSREMicOn Then
                ' Builds the note text, for example "Turned ON SRE Mic ONLY.".
                Dim sMsg As String = "Turned "
                ' The word depends on the state captured before the toggle.
                If fOn Then
                    ' Uses ON when the mic was being turned on.
                    sMsg = sMsg & "ON"
                Else
                    ' Uses OFF when the mic was being turned off.
                    sMsg = sMsg & "OFF"
                End If
                ' The same text goes to the status bar and to a note.
                mStatus.GoodMsg(sMsg & " SRE Mic ONLY.", "Msg")
                ' A time of -1 lets Notes use the current playback time.
                Notes.Add(sMsg & " SRE Mic ONLY.", -1)
            End If
        Catch ex As Exception
            ' Logs the failure under the Recorded Dictation name.
            gLogger.WriteException(ex, "Recorded Dictation", "SREMicOnly")
            ' Shows a status message for the failed toggle.
            mStatus.ErrorMsg("Problem toggling just the SRE Mic.")
        End Try
    End Sub

    ''' <summary>
    ''' Adds Garrozo positioning to the base highlight, so the recording follows the selected
    ''' utterance.
    ''' </summary>
    Protected Overrides Function HighlightUtterance(ByVal fSelect As Boolean, ByVal fHighlight As Boolean, ByVal fArrowKeyLeft As Boolean, ByVal fArrowKeyRight As Boolean, ByVal fDontPlay As Boolean) As Long
        ' Errors are logged and reported in the status bar.
        Try
            ' The base class returns the utterance start in milliseconds, and it is narrowed to
            ' Integer for the Garrozo clock conversion.
            Dim iUttStartTime As Integer = CInt(MyBase.HighlightUtterance(fSelect, fHighlight, fArrowKeyLeft, fArrowKeyRight, fDontPlay))

            'If no time is sent back, then that means we don't have playback times.
            If iUttStartTime > 0 Then GarrozoUI.PlayTime = Garrozo.MillisecondsToGarrozoClock(iUttStartTime)
            ' Hands the base time on to the caller.
            Return iUttStartTime
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "HighlightUtterance")
            ' Shows a status message for the failed highlight.
            mStatus.ErrorMsg("Problem highlighting the utterance.")
        End Try
    End Function

    'Handle updating the wave form and showing the note just played
    Private Sub Notes_PlayingNote(ByVal sStartTime As String, ByVal sStatus As String, ByVal iStartTime As Integer, ByVal iEndTime As Integer, ByVal iSelStart As Integer, ByVal iSelLength As Integer) Handles Notes.PlayingNote
        ' Fired by Notes when a marker is played. The same marker sets the status text, the
        ' Garrozo position and the text highlight, so all three stay in step.
        Try
            'Show what just happened
            mStatus.GoodMsg(sStatus, "Msg")

            'Audio note
            GarrozoUI.PlayTime = sStartTime

            'Choose the period of text for the recently played audio note
            HighlightRange(iStartTime, iEndTime, iSelStart, iSelLength)
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "PlayingNote")
            ' Shows a status message for the failed note.
            mStatus.ErrorMsg("There was a problem playing the note.")
        End Try
    End Sub

    ' POSITIONING SPLITTERS ON SCREEN
    Protected Overrides Sub SliderPositions(ByVal fLoad As Boolean)
        ' Loading is skipped completely when screen-size adjustment is off; saving always goes
        ' ahead.
        If (fLoad And Not gOptions.AdjustScreenSizes) Then Return
        ' Errors are logged and reported in the status bar.
        Try
            ' The base class handles its own splitters first.
            MyBase.SliderPositions(fLoad)

            ' Reads and writes the splitter values in gOptions.
            With gOptions
                ' On load, saved positions are applied to the splitters; on save, the current
                ' positions are written to gOptions.
                If fLoad Then
                    ' A zero splitMain on load leaves both of this class's splitters as they are.
                    If .splitMain = 0 Then Return
                    ' Applies the saved dictation/Garrozo splitter position.
                    splitDictationAndGarrozoNotes.SplitPosition = .splitDictationAndGarrozoNotes
                Else
                    ' Saves the dictation/Garrozo splitter position.
                    .splitDictationAndGarrozoNotes = splitDictationAndGarrozoNotes.SplitPosition
                End If

                ' The inner splitter follows the same load and save rule.
                If fLoad Then
                    ' Applies the saved Garrozo/Notes splitter position.
                    splitGarrozoAndNotes.SplitPosition = .splitGarrozoAndNotes
                Else
                    ' Saves the Garrozo/Notes splitter position.
                    .splitGarrozoAndNotes = splitGarrozoAndNotes.SplitPosition
                End If
            End With

        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "SliderPositions")
            ' Shows a status message for the failed splitter update.
            mStatus.ErrorMsg("There was a problem setting the slider positions.")
        End Try
    End Sub

    'MOST AT BOTTOM AS WAVEFORM IS COMPLETELY EXPANDED

    'Adjust the garrozo time stamp when starting a recording and add a note
    Private Sub GarrozoUI_StartingRecording(ByVal sRecordTime As String, ByRef fProcessed As Boolean) Handles GarrozoUI.StartingRecording
        ' Two separate Try blocks mean the note and the button update still run when the timestamp
        ' reset fails.
        Try

            'Tell the SpchGate what time it is when the recording is started

            'Convert the garrozo clock value to milliseconds
            Dim iCurrentTime As Integer = CInt(DateDiff(DateInterval.Second, CType("00:00:00", Date), _
                CType(sRecordTime, Date)) * 1000)

            'Tell SpchGate the current timestamp of the garrozo time
            If mSpchGate.ResetTimeStamp(0, iCurrentTime) <> 0 Then
                ' Any non-zero result from ResetTimeStamp is treated as a failure and only logged.
                gLogger.Write("ERROR: ResetTimeStamp was not successful.")
            Else
                ' With state logging on, both the value sent and the value read back are written,
                ' so they can be compared.
                If gfLogState Then
                    ' Logs the value sent to the gate.
                    gLogger.Write("Timestamp set to: " & iCurrentTime.ToString)
                    ' Logs the value the gate reports back.
                    gLogger.Write("Checking TimeStamp: " & mSpchGate.TimeStamp.ToString)
                End If
            End If
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "GarrozoUI_StartingRecording")
            ' Shows a status message for the failed timestamp adjustment.
            mStatus.ErrorMsg("There was a problem adjusting the time stamp.")
        End Try

        'Add to the notes
        Try
            ' The -1 time lets Notes use its own current time for the Started Recording marker,
            ' which FindStartedRecording looks for.
            Notes.Add("Started Recording", -1)

            ' Tells GarrozoUI the start event was handled.
            fProcessed = True
            ' Set before Checked changes, so ToolClick ignores the button change and does not call
            ' ToggleMic again.
            mfIgnoreGarrozoCheck = True
            ' Shows the Garrozo Mic button as on while recording.
            DirectCast(UltraToolbarsManager.Tools("Garrozo Mic"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
        Catch ex As Exception
            ' Logs the failure under a second name so it can be told apart from the first block.
            gLogger.WriteException(ex, "RecordedDictation", "GarrozoUI_StartingRecording2")
            ' Shows a status message for the failed mic update.
            mStatus.ErrorMsg("There was a problem adjusting the Garrozo Mic.")
        End Try
    End Sub

    'Add the Stopped Recording note to the notes
    Private Sub GarrozoUI_StoppingRecording() Handles GarrozoUI.StoppingRecording
        ' Errors are logged and reported in the status bar.
        Try
            ' Adds the matching Stopped Recording marker.
            Notes.Add("Stopped Recording", -1)

            ' Same guard as in StartingRecording, this time for unchecking the button.
            mfIgnoreGarrozoCheck = True
            ' Shows the Garrozo Mic button as off.
            DirectCast(UltraToolbarsManager.Tools("Garrozo Mic"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "GarrozoUI_StoppingRecording")
            ' Shows a status message for the failed stop.
            mStatus.ErrorMsg("There was a problem stopping the recording.")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the overridden ToggleSREMic, so the chain check runs as for any other mic toggle.
    ''' </summary>
    Private Sub GarrozoUI_ToggleSREMic(ByVal fChecked As Boolean) Handles GarrozoUI.ToggleSREMic
        ' Forwards the checked state to the overridden toggle.
        ToggleSREMic(fChecked)
    End Sub

    ' Pass the record time from the garrozo object into the notes so that it is ready to insert as required by the macro.
    '
    ' Also volume levels are set here
    Private Sub GarrozoUI_RecordTimeChanged(ByVal sRecordTime As String, ByRef iVoiceTrackVolumeLevel As Integer) Handles GarrozoUI.RecordTimeChanged
        ' Notes receives the record time first; a failure reading the VU level then only affects
        ' the volume.
        Try
            ' Keeps the Notes time current so macros can insert it.
            Notes.GarrozoTime = sRecordTime
            ' The inner handler keeps a VU failure from raising a status error.
            Try
                'vu range 1-100 convert to 0 to 31
                iVoiceTrackVolumeLevel = CInt(mSpchGate.VuLevel * 32 / 100)
            Catch ex As Exception
                ' Logs the VU failure.
                gLogger.WriteException(ex, "RecordedDictation", "GarrozoUI_RecordTimeChanged")
                ' A failed VU read reports silence back to GarrozoUI.
                iVoiceTrackVolumeLevel = 0
            End Try
        Catch ex As Exception
            ' Logs the failure from the outer block.
            gLogger.WriteException(ex, "RecordedDication", "GarrozoUI_RecordTimeChanged (outer catch)")
            ' Shows a status message for the failed notes time update.
            mStatus.ErrorMsg("There was a problem updating the notes time.")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through mSpchGate_MicOn.
    ''' </summary>
    Private Sub SpchGateMicOn()
        ' Errors are logged and reported in the status bar.
        Try
            ' Sets the Garrozo speech mic button to on.
            GarrozoUI.ChangeSREMicButtonState(True)

            ' Clears the status bar before any warning is shown.
            mStatus.Reset()

            ' mfSkipWarning suppresses the not-recording warning for one mic-on event; it is
            ' cleared below either way.
            If mfSkipWarning = False Then
                ' The warning only appears when Garrozo is not recording.
                If Not GarrozoUI.Recording Then
                    ' Warns that speech input is not being recorded.
                    mStatus.WarningMsg("WARNING: The SRE Mic is on, but Garrozo is not recording!")
                End If
            End If
            ' Always cleared, so the warning returns on the next mic-on event.
            mfSkipWarning = False
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDication", "SpchGateMicOn")
            ' Shows a status message for the mic problem.
            mStatus.ErrorMsg("There was a problem with the mic.")
        End Try
    End Sub

    ' Handle the turning on of MIC_ON from SpchGate
    Private Sub mSpchGate_MicOn() Handles mSpchGate.MicOn
        ' Builds a delegate to SpchGateMicOn.
        Dim dTellSRGateMicWentOn As NoArgsDelegate = New NoArgsDelegate(AddressOf SpchGateMicOn)
        ' BeginInvoke queues the work on the form's UI thread and returns at once, so the gate
        ' event does not wait for UI work.
        MyBase.BeginInvoke(dTellSRGateMicWentOn)
    End Sub

    ' Handle a mic off from SpchGate
    Private Sub mSpchGate_MicOff() Handles mSpchGate.MicOff
        ' Builds a delegate to SpchGateMicOff.
        Dim dTellSRGateMicWentOff As NoArgsDelegate = New NoArgsDelegate(AddressOf SpchGateMicOff)
        ' Queues SpchGateMicOff on the UI thread in the same way as mic-on.
        MyBase.BeginInvoke(dTellSRGateMicWentOff)
    End Sub

    'Handle the turning off of MIC_OFF from the SRGate
    Private Sub SpchGateMicOff()
        ' Errors are logged and reported in the status bar.
        Try
            ' Adds a note while MicLock is set; the button is updated either way.
            If (mSpchGate.MicLock = True) Then
                ' Records the mic drop in the notes.
                Notes.Add("Mic Lock: Voice Track mic went off, toggling...", -1)
            End If
            ' Sets the Garrozo speech mic button to off.
            GarrozoUI.ChangeSREMicButtonState(False)
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDication", "SpchGateMicOff")
            ' Shows a status message for the mic-off problem.
            mStatus.ErrorMsg("There was a problem when the mic went off.")
        End Try
    End Sub


    '****************************************

    Private Sub GarrozoUI_ChannelChanged(ByVal iChannel As Integer) Handles GarrozoUI.ChannelChanged
        ' Stores the channel that the pedal's Play action and Load read later.
        miChannel = iChannel

        ' Only one player runs at a time: moving away from channel 0 hands playback from the gate
        ' to Garrozo.
        If mSpchGate.IsPlaying Then
            'Stop playback
            If iChannel <> 0 Then
                ' Stops the gate's playback with a stop command.
                mSpchGate.Play(0, SpchGateLib.ePlayCommand.PlayCommand_Stop, 0, 0) ' SpchGate will realize there's no audio playing
                ' Starts Garrozo playback on the new channel.
                GarrozoUI.Play()
            End If
        End If

        ' Moving to channel 0 while Garrozo is playing hands playback back to the voice track.
        If iChannel = 0 Then
            'If we switched to the voice track and it was playing, stop Garrozo playback
            If GarrozoUI.IsPlaying Then
                ' Stops Garrozo playback.
                GarrozoUI.PlayStop()
                ' Starts voice track playback in its place.
                PlayVoiceTrack()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops Garrozo before correction playback starts, so the two players do not overlap.
    ''' </summary>
    Protected Overrides Sub BeforeCorrectionPlayback()
        ' Errors are only logged.
        Try
            'Stop Garrozo playback
            GarrozoUI.PlayStop()
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "BeforeCorrectionPlayback")
        End Try
    End Sub

    'Stop recording before attempting to save the Job
    Public Overrides Function SaveJob(ByVal fRtfFileOnly As Boolean, ByVal fClosing As Boolean, ByVal fClearLastUtterance As Boolean, ByVal fAutoSave As Boolean, ByVal fFromUtteranceSummary As Boolean, ByVal fDoNotSaveSpeechFiles As Boolean) As Boolean
        ' Errors are logged and reported in the status bar.
        Try
            ' The recorder is stopped only when saving on close with a working Garrozo; autosaves
            ' and ordinary saves leave recording running.
            If mfGarrozoOk Then
                If fClosing Then
                    ' Only stops the recorder if it is recording.
                    If GarrozoUI.Recording Then
                        ' Stops the recording before the job is saved.
                        GarrozoUI.RecordStop()
                    End If
                End If 'fclosing
            End If 'mfGarrozoOk
            ' The base save runs in every case.
            MyBase.SaveJob(fRtfFileOnly, fClosing, fClearLastUtterance, fAutoSave, fFromUtteranceSummary, fDoNotSaveSpeechFiles)
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "SaveJob")
            ' Shows a status message for the failed save.
            mStatus.ErrorMsg("There was a problem stopping recording to save the job.")
        End Try
    End Function

    ''' <summary>
    ''' After the base load, the view moves to the newest marker when there are any notes.
    ''' </summary>
    Public Overrides Function LoadJob() As Boolean
        ' Errors are only logged.
        Try
            ' Keeps the base result to return it after moving.
            Dim fRtn As Boolean = MyBase.LoadJob()

            'Jump to end
            If Notes.Exist Then
                ' Moves to the last marker.
                Notes.MoveLast()
            End If
            ' Returns the base load result.
            Return fRtn
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "LoadJob")
        End Try
    End Function

    'If no sound card - that is, mfGarrozoOk is false, show the message to run sound setup and close the job
    Private Sub RecordedDictation_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' Errors are only logged.
        Try
            ' Acts only when Garrozo failed to start in the constructor.
            If Not mfGarrozoOk Then
                ' Activated fires on every focus change; this flag limits the message and close to
                ' one time.
                If Not mfDisplayedCloseMsg Then
                    ' Set before the message box so a repeated activation does not show it again.
                    mfDisplayedCloseMsg = True
                    ' Asks the user to run Sound Setup.
                    MsgBox("Please run Sound Setup!", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, "Please Run Sound Setup")

                    ' Closes the form without a working Garrozo.
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictation", "Activated")
        End Try
    End Sub

    'Handle pedal actions specific to recorded dictations
    Private Sub mFootPedal_PedalAction(ByVal sAction As String) Handles Notes.PedalAction
        ' Errors are only logged.
        Try
            'this is taken care of in the SharedPedalAction routine, then, the only action for the footpedal
            '  is to play or stop playing
            If gFootPedal.SetupOnly Then Return
            'Tell mFootPedal to give pedal controls to the TextControl

            Select Case sAction
                ' On channel 0 the voice track is played first, then Garrozo Play is called in
                ' every case.
                Case "Play"
                    ' Plays the voice track on channel 0.
                    If miChannel = 0 Then
                        ' Starts voice track playback.
                        PlayVoiceTrack()
                    Else
                        ' Otherwise shows the action name.
                        mStatus.GoodMsg(sAction, "Msg")
                    End If

                    ' Garrozo Play runs for every channel.
                    GarrozoUI.Play()
                ' Pause pedal.
                Case "Pause"
                    ' Shows the action name.
                    mStatus.GoodMsg(sAction, "Msg")
                    ' Stops Garrozo playback.
                    GarrozoUI.PlayStop()
                ' Step Back pedal.
                Case "Step Back"
                    ' Shows the action name.
                    mStatus.GoodMsg(sAction, "Msg")
                    ' Rewinds through the helper.
                    Rewind()
                ' Step Forward pedal.
                Case "Step Forward"
                    ' Shows the action name.
                    mStatus.GoodMsg(sAction, "Msg")
                    ' Fast forwards through the helper.
                    FastForward()
                ' Stop Record pedal.
                Case "Stop Record"
                    ' Shows the action name.
                    mStatus.GoodMsg(sAction, "Msg")

                    'Toggle the Mic button so that Garrozo will request a record stop
                    GarrozoUI.ToggleMic(False)
                ' Record pedal.
                Case "Record"
                    ' Shows the action name.
                    mStatus.GoodMsg(sAction, "Msg")

                    'Toggle the Mic button so that Garrozo will request a record start
                    GarrozoUI.ToggleMic(True)
                ' Pause With Back Step pedal.
                Case "Pause With Back Step"
                    ' Shows the action name.
                    mStatus.GoodMsg(sAction, "Msg")
                    ' Stops playback before stepping back.
                    GarrozoUI.PlayStop()
                    ' Steps back after stopping.
                    Rewind()
                ' Switch Track pedal.
                Case "Switch Track"
                    ' Shows the action name.
                    mStatus.GoodMsg(sAction, "Msg")
                    ' Switches channel with the same -1 argument as the toolbar button.
                    GarrozoUI.SwitchChannel(-1)
            End Select

        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "mFootPedal_PedalAction")
        End Try
    End Sub

    ''' <summary>
    ''' GarrozoUI fills sMsg by reference; the text is then shown in the status bar.
    ''' </summary>
    Private Sub FastForward()
        ' Starts empty for GarrozoUI to fill.
        Dim sMsg As String = Nothing
        ' Moves Garrozo forward and gets the message to show.
        GarrozoUI.FastForward(sMsg)
        ' Shows Garrozo's message.
        mStatus.GoodMsg(sMsg, "Msg")
    End Sub

    ''' <summary>
    ''' Same pattern as FastForward, in the other direction.
    ''' </summary>
    Private Sub Rewind()
        ' Starts empty for GarrozoUI to fill.
        Dim sMsg As String = Nothing
        ' Moves Garrozo back and gets the message to show.
        GarrozoUI.Rewind(sMsg)
        ' Shows Garrozo's message.
        mStatus.GoodMsg(sMsg, "Msg")
    End Sub

    'Set the playback time from the utterance line.  During playback, get the garrozo time from the SRE utterance
    Public Overrides Function SetPlaybackTime(ByVal Button As System.Windows.Forms.MouseButtons, ByVal fPlay As Boolean, ByRef sTime As String, ByRef iTime As Integer) As Boolean
        ' Garrozo is moved only when the base class found a time; the base fills sTime, which is
        ' then passed straight to GarrozoUI.PlayTime.
        If MyBase.SetPlaybackTime(Button, fPlay, sTime, iTime) Then
            ' Shows the new playback time.
            mStatus.GoodMsg("Playback time set to " & sTime & ".", "Msg")
            ' Moves Garrozo to the new time.
            GarrozoUI.PlayTime = sTime
            ' Starts playback only when the caller asked for it.
            If fPlay Then
                ' Starts Garrozo playback.
                GarrozoUI.Play()
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' Blocks closing while the recorder runs, so audio is not cut off part way through.
    ''' </summary>
    Private Sub RecordedDictation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Errors are only logged.
        Try
            'Cancel close if we're still recording
            If GarrozoUI.Recording Then
                ' Cancels the close.
                e.Cancel = True
                ' Tells the user to stop recording first.
                MsgBox("Stop recording first.")
                ' Leaves the handler with the close cancelled.
                Return
            End If
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "FormClosing")
        End Try
    End Sub

    ''' <summary>
    ''' Errors are only logged.
    ''' </summary>
    Private Sub RecordedDictation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Added at load; its checked state was already set from gOptions in the constructor.
            UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Time of Day Is First")
            ' A form starting on channel 0 makes one channel switch with the -1 argument.
            If miChannel = 0 Then
                ' Uses the same -1 switch as the Switch Channel button.
                GarrozoUI.SwitchChannel(-1)
            End If
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "Load")
        End Try
    End Sub

    ' Handle the finished initialized of AllSR
    Private Sub SetReadySRE()
        ' Marks speech recognition as ready for GarrozoUI.
        GarrozoUI.ReadySRE = True
    End Sub

    ''' <summary>
    ''' Queues SetReadySRE on the UI thread when the gate loads a session.
    ''' </summary>
    Private Sub mSpchGate_LoadSessionSuccess() Handles mSpchGate.LoadSessionSuccess
        ' Builds a delegate to SetReadySRE.
        Dim dTellSRGateLoadSessionSuccess As NoArgsDelegate = New NoArgsDelegate(AddressOf SetReadySRE)
        ' Queues it on the form's UI thread.
        MyBase.BeginInvoke(dTellSRGateLoadSessionSuccess)
    End Sub

    'Handle a change to the vocabulary
    Private Sub mSpchGate_TopicChanged(ByVal sNewTopic As String) Handles mSpchGate.TopicChanged
        ' A topic change marks speech ready again by the same UI-thread route as a session load.
        Dim dTellSREmain As NoArgsDelegate = New NoArgsDelegate(AddressOf SetReadySRE)
        ' Queues it on the form's UI thread.
        MyBase.BeginInvoke(dTellSREmain)
    End Sub


    ' Handle the SetTime event in the Notes window
    Private Sub Notes_SetTime() Handles Notes.SetTime
        ' Gives Notes the current recorder time when it asks for one.
        Notes.GarrozoTime = GarrozoUI.RecordTime
    End Sub

    'Handle any changes to the user options from OptionsDlg
    Protected Overrides Sub OptionsChanged()
        ' The base class applies its own options first.
        MyBase.OptionsChanged()

        ' Refreshes the cached fields used by CheckReplaceText.
        miSecondsReadbackDelay = gOptions.ReadbackDelay
        ' Refreshes the flag for using utterance times on markers.
        mfUseSRETimesForDictatedMarkers = gOptions.UseSRETimesForDictatedMarkers

        ' Dual mic display in GarrozoUI and the Garrozo Mic button both follow the same option.
        GarrozoUI.ShowDualMics = gOptions.DualMicControl

        'Do not show garrozo mic if not dual mic sound card 
        UltraToolbarsManager.Tools("Garrozo Mic").SharedProps.Visible = gOptions.DualMicControl

        ' Passes the duplicate-note option on to Notes.
        Notes.IgnoreDuplicateNotes = gOptions.IgnoreDuplicateNotes
    End Sub

    'Assure that all utterances with index pointers to a now gone audio file are deleted
    Protected Overrides Sub KillSRE()
        ' Errors are logged; the program still ends afterwards.
        Try
            ' Stops the recording before the base teardown.
            If GarrozoUI.Recording Then
                ' Stops the recorder.
                GarrozoUI.RecordStop()
            End If
            ' Runs the base teardown.
            MyBase.KillSRE()
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "KillSRE")
        End Try

        'Kill the whole program.
        End
    End Sub

    ''' <summary>
    ''' Errors are only logged.
    ''' </summary>
    Private Sub ReadbackDelay()
        Try
            'Get the number from the user.
            Dim oPromptNumber As New PromptNumber("Readback Delay (Seconds)", "OK", "Enter A Number Of Seconds To Subtract For Dictation Lag Time")
            ' The prompt opens with the current delay.
            oPromptNumber.Number = miSecondsReadbackDelay
            ' Any result other than Cancel is accepted.
            If oPromptNumber.ShowDialog(Me) <> DialogResult.Cancel Then
                ' Reads the number the user entered.
                Dim iSeconds As Integer = oPromptNumber.Number
                ' Negative input becomes 0; for example, -5 is stored as 0.
                If iSeconds < 0 Then iSeconds = 0
                'Set in options
                gOptions.ReadbackDelay = iSeconds
                ' Updates the cached field.
                miSecondsReadbackDelay = iSeconds
            End If
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "ReadbackDelay")
        End Try
    End Sub

    ''' <summary>
    ''' Counts the mic as on while Garrozo records, even when the speech mic itself is off.
    ''' </summary>
    Protected Overrides Function MicIsOn() As Boolean
        ' Errors are logged and reported in the status bar.
        Try
            ' Garrozo recording alone is enough to return True.
            Return (GarrozoUI.Recording OrElse MyBase.MicIsOn())
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "JobEditor", "MicIsOn")
            ' Shows a status message for the failed check.
            mStatus.ErrorMsg("There was a problem checking the Mic state.")
        End Try
    End Function

    'Is the last note the "Started Recording" note.  It better be...
    Private Sub FindStartedRecording()
        ' Errors are logged and reported in the status bar.
        Try
            ' InStr returns 0 when the text is missing, so any last note without "Started
            ' Recording" ends the program.
            If InStr(Notes.LastNote, "Started Recording") <= 0 Then
                ' Tells the user the job will save and the program will end.
                MsgBox("Error: The Started Recording note was not found!!!! the Job will save and then the program will end so that you may start a new job!", MsgBoxStyle.Critical, "Error, Please Start A New Job")
                ' KillSRE stops recording and ends the process itself.
                KillSRE()
                End
            End If
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "RecordedDictation", "FindStartedRecording")
            ' Shows a status message for the failed check.
            mStatus.ErrorMsg("There was a problem looking for the Started Recording note.")
        End Try
    End Sub

    ''' <summary>
    ''' A recorder failure is treated as fatal: the user is told, then KillSRE stops recording and
    ''' ends the process.
    ''' </summary>
    Private Sub GarrozoUI_RecordError() Handles GarrozoUI.RecordError
        ' Errors are only logged.
        Try
            ' Acts only while mfRecordError is False.
            If Not mfRecordError Then
                'Garrozo has an issue.
                gLogger.Write("Garrozo is not recording!  A device may have come unplugged.  The program must terminate.  Text will be saved.  Audio will be preserved but the Repair Utility may need to be run later.  Please check your setup and start a new job!  ")
                ' Shows the fatal message before the program ends.
                MsgBox("Garrozo is not recording!  A device may have come unplugged.  The program must terminate.  Audio will be preserved but the Repair Utility may need to be run later.  Please check your setup and start a new job!  ", MsgBoxStyle.Critical, "Garrozo IS NOT RECORDING, Check Setup And Start A New Job.")
                ' Logs the hard kill.
                gLogger.Write("Hard Kill")
                ' Stops recording and ends the process.
                KillSRE()
                End
            End If 'mfRecordError
        Catch ex As Exception
            ' Logs the failure.
            gLogger.WriteException(ex, "Record", "RecordError")
        End Try
    End Sub

End Class
