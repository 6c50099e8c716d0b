Imports Infragistics.Win

''' <summary>
''' Couples the GarrozoUI recorder/player with the mSpchGate speech engine. GarrozoUI events
''' arrive through Handles clauses, while the mSpchGate_ handlers hand their work to the UI
''' thread with BeginInvoke. The flags mfIgnoreGarrozoCheck and mfSkipWarning carry one-shot
''' signals between handlers, and each is cleared by the handler that reads it.
''' </summary>
Public Class RecordedNotelessDictation

    ''' <summary>
    ''' The base constructor runs first with the same file names, then InitializeComponent, so
    ''' every control touched below already exists.
    ''' </summary>
    Public Sub New(ByVal sFile As String, ByVal sTranscribeFile As String)
        MyBase.New(sFile, sTranscribeFile)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' A failure anywhere in this block is only logged, so the window still opens; a throw
        ' before Initialize also means Initialize is never called.
        Try
#Region " SplitterControls "
            ' The notes panel is hidden and the media controller is replaced by pnlGarrozo
            ' filling its parent, which is the noteless layout.
            Me.splitDictationAndGarrozoNotes.Visible = True
            Me.splitGarrozoAndNotes.Visible = False

            Me.pnlNotes.Visible = False
            Me.pnlGarrozoAndNotes.Visible = True

            Me.pnlMediaController.Visible = False
            Me.pnlGarrozo.Dock = DockStyle.Fill
#End Region

#Region " ToolBar "
            Me.UltraToolbarsManager.Tools("Audio").SharedProps.Enabled = True
            Me.UltraToolbarsManager.Tools("SRE Mic Only").SharedProps.Enabled = True

            ' Rewind and Fast Forward are added at run time to the extra toolbar, and
            ' ToolClick routes them to the private Rewind and FastForward methods.
            Me.UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Rewind")
            Me.UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Fast Forward")

            ' The device-switch button is added only when the option is on and a device name
            ' is set, so a blank name hides the button even with the option enabled.
            If gOptions.UseAdditionalPlaybackDevice AndAlso gOptions.AdditionalPlaybackDevice.Length > 0 Then Me.UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Switch Playback Device")
            Me.UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Gain")
#End Region

            gLogger.Write("Initializing Garrozo.")
            ' The Initialize result is kept in mfGarrozoOk; Activated closes the window when
            ' it is False, and SaveJob only touches the recorder when it is True.
            mfGarrozoOk = Me.GarrozoUI.Initialize(sFile, True, gOptions.SixChannelSoundSetup, True)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "New")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the requested state to the Garrozo chain check before the base toggles the
    ''' speech engine mic, so both mics change together.
    ''' </summary>
    Protected Overrides Function ToggleSREMic(ByVal fChecked As Boolean) As Boolean
        Try
            Me.GarrozoUI.CheckChainToggleMic(fChecked)

            Return MyBase.ToggleSREMic(fChecked)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "ToggleSREMic")
            mStatus.ErrorMsg("There was a problem toggling the SRE Mic.")
        End Try
    End Function

    ''' <summary>
    ''' During typing correction, Garrozo is put on the voice track before the base check runs.
    ''' </summary>
    Protected Overrides Sub TypingCorrectionCheck()
        'Need to set Garrozo to the voicetrack.
        If mfTypingCorrection Then
            SetToVoiceTrackGarrozo()
        End If

        MyBase.TypingCorrectionCheck()
    End Sub

    ''' <summary>
    ''' The base bookmark is set first, then the real-time play position is recorded.
    ''' </summary>
    Protected Overrides Sub SetBookmark()
        MyBase.SetBookmark()

        SetPlayTimeRealTime()
    End Sub

    ''' <summary>
    ''' The base jump happens first, then the real-time play position is restored.
    ''' </summary>
    Protected Overrides Sub JumpToBookmark()
        MyBase.JumpToBookmark()

        JumpToPlayTimeRealTime()
    End Sub

    ''' <summary>
    ''' The mic counts as on if either Garrozo is recording or the base reports the speech
    ''' engine mic on.
    ''' </summary>
    Protected Overrides Function MicIsOn() As Boolean
        Try
            Return (Me.GarrozoUI.Recording OrElse MyBase.MicIsOn())
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "MicIsOn")
            mStatus.ErrorMsg("There was a problem checking the Mic state.")
        End Try
    End Function

    ''' <summary>
    ''' CloseVideo runs before Terminate. Errors are only logged, so closing the window is never
    ''' cancelled here.
    ''' </summary>
    Private Sub RecordedNotelessDictation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            Me.GarrozoUI.CloseVideo()

            Me.GarrozoUI.Terminate()
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "Closing")
        End Try
    End Sub

    Private Sub splitDictationAndGarrozoNotes_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitDictationAndGarrozoNotes.SplitterMoved
        Try
            ' Copies the splitter position into GarrozoUI each time the user drags it.
            Me.GarrozoUI.SplitPosition = Me.splitDictationAndGarrozoNotes.SplitPosition
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "splitDictationAndGarrozoNotes_SplitterMoved")
            mStatus.ErrorMsg("There was a problem saving a position.")
        End Try
    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            Select Case e.Tool.Key
                Case "Play"
                    ' In typing correction, Play switches Garrozo to channel 0 (the same
                    ' channel TypingCorrectionCheck selects) instead of starting normal
                    ' playback.
                    If mfTypingCorrection Then
                        Me.GarrozoUI.SwitchChannel(0)
                    Else
                        Me.GarrozoUI.Play()
                    End If
                Case "Switch Channel"
                    ' Passing -1 leaves the choice of the next channel to SwitchChannel; the
                    ' Load handler makes the same call.
                    Me.GarrozoUI.SwitchChannel(-1) 'Need to change the utt jumping code down in Play()
                Case "Pause / Resume"
                    Me.GarrozoUI.PauseResume()
                Case "Garrozo Mic"
                    'Have a variable that when jumping is true...then dont run this code in the jump to the next utterance...condition will help control code when mike's are on auto toggle...
                    If (mfIgnoreGarrozoCheck) Then
                        mfIgnoreGarrozoCheck = False
                    Else
                        ' The button's new checked state is passed straight to the Garrozo
                        ' mic.
                        Me.GarrozoUI.ToggleMic(CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
                    End If

                Case "SRE Mic Only"
                    SREMicOnly()
                Case "Rewind"
                    Me.Rewind()
                Case "Fast Forward"
                    FastForward()
                Case "Volume Up"
                    Me.GarrozoUI.VolumeUp()
                Case "Volume Down"
                    ' The False and True arguments tell a normal volume step apart from
                    ' dropping the volume to its minimum.
                    Me.GarrozoUI.VolumeDown(False)
                Case "Minimize Volume"
                    Me.GarrozoUI.VolumeDown(True)
                Case "Switch Playback Device"
                    ' Each click flips the playback device between the primary and the
                    ' alternate.
                    Me.GarrozoUI.PlaybackUsingAlternate = Not Me.GarrozoUI.PlaybackUsingAlternate
            End Select

        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictation", "ToolClick")
            mStatus.ErrorMsg("There was a problem clicking a button.")
        End Try
    End Sub

    ''' <summary>
    ''' Toggles only the speech engine mic. ChainChecked is cleared so the toggle does not reach
    ''' the Garrozo mic, and MyBase.ToggleSREMic is called directly because the override would
    ''' call CheckChainToggleMic. The saved chain setting is restored afterwards.
    ''' </summary>
    Protected Sub SREMicOnly()
        Try
            Dim fChainedCheck As Boolean = Me.GarrozoUI.ChainChecked

            Me.GarrozoUI.ChainChecked = False
            MyBase.ToggleSREMic(Not mfSREMicOn)

            Me.GarrozoUI.ChainChecked = fChainedCheck

            mStatus.GoodMsg("Toggled SRE Mic ONLY.", "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "SREMicOnly")
            mStatus.ErrorMsg("Problem toggling just the SRE Mic.")
        End Try
    End Sub

    ''' <summary>
    ''' The base returns the utterance time in milliseconds. Only a positive time moves
    ''' Garrozo, after conversion to its clock format, so a result of 0 leaves the player where
    ''' it is.
    ''' </summary>
    Protected Overrides Function HighlightUtterance(ByVal fSelect As Boolean, ByVal fHighlight As Boolean, ByVal fArrowKeyLeft As Boolean, ByVal fArrowKeyRight As Boolean, ByVal fDontPlay As Boolean) As Long
        Try
            Dim iTime As Integer = MyBase.HighlightUtterance(fSelect, fHighlight, fArrowKeyLeft, fArrowKeyRight, fDontPlay)

            If iTime > 0 Then Me.GarrozoUI.PlayTime = Garrozo.MillisecondsToGarrozoClock(iTime)
            Return iTime
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "HighlightUtterance")
            mStatus.ErrorMsg("Problem highlighting the utterance.")
        End Try
    End Function

    Protected Overrides Sub SliderPositions(ByVal fLoad As Boolean)
        ' When loading with AdjustScreenSizes off, nothing is changed, not even the base split
        ' positions; saving always goes ahead.
        If fLoad And Not gOptions.AdjustScreenSizes Then
            Exit Sub
        End If

        Try
            MyBase.SliderPositions(fLoad)

            With gOptions
                If fLoad Then
                    ' A splitMain of 0 ends the load after the base step, so the stored
                    ' dictation splitter value is not applied.
                    If .splitMain = 0 Then Exit Sub

                    Me.splitDictationAndGarrozoNotes.SplitPosition = .splitDictationAndGarrozoNotes
                Else
                    ' Saving copies the current splitter position back into gOptions.
                    .splitDictationAndGarrozoNotes = Me.splitDictationAndGarrozoNotes.SplitPosition
                End If
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "SliderPositions")
            mStatus.ErrorMsg("There was a problem setting the slider positions.")
        End Try
    End Sub

    ''' <summary>
    ''' Sets fProcessed to True after the time stamp attempt, even when ResetTimeStamp returns
    ''' an error, because that error is only logged.
    ''' </summary>
    Private Sub GarrozoUI_StartingRecording(ByVal sRecordTime As String, ByRef fProcessed As Boolean) Handles GarrozoUI.StartingRecording
        Try
            'This needs to set the time stamp for the recording to the current length of the file.

            Dim iTimeMS As Int32 = DateDiff(DateInterval.Second, CDate("00:00:00"), CDate(sRecordTime)) * 1000

            'Gets ms from the beginning...
            Dim resetTimeStamprc As SpchGateLib.asrc = mSpchGate.ResetTimeStamp(0, iTimeMS)

            ' Any nonzero return code is treated as failure; on success the requested and
            ' actual time stamps are logged only when gfLogState is set.
            If resetTimeStamprc <> 0 Then
                'Got an error.
                gLogger.Write("ERROR: ResetTimeStamp was not successful.")
            Else
                If gfLogState Then
                    gLogger.Write("Timestamp set to: " & iTimeMS.ToString)
                    gLogger.Write("Checking TimeStamp: " & mSpchGate.TimeStamp.ToString)
                End If
            End If

            fProcessed = True
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "GarrozoUI_StartingRecording")
            mStatus.ErrorMsg("There was a problem adjusting the time stamp.")
        End Try
    End Sub

    ''' <summary>
    ''' Sets mfIgnoreGarrozoCheck before unchecking the button, so the ToolClick this raises
    ''' skips ToggleMic.
    ''' </summary>
    Private Sub GarrozoUI_StoppingRecording() Handles GarrozoUI.StoppingRecording
        Try
            mfIgnoreGarrozoCheck = True 'Need to stop Garrozo from getting its hands on the Mic toggle
            CType(Me.UltraToolbarsManager.Tools("Garrozo Mic"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "GarrozoUI_StoppingRecording")
            mStatus.ErrorMsg("There was a problem stopping the recording.")
        End Try

    End Sub

    ''' <summary>
    ''' A mic toggle raised by Garrozo goes through the overridden ToggleSREMic, so the chain
    ''' check runs for it too.
    ''' </summary>
    Private Sub GarrozoUI_ToggleSREMic(ByVal fChecked As Boolean) Handles GarrozoUI.ToggleSREMic
        ToggleSREMic(fChecked)
    End Sub

    ''' <summary>
    ''' Garrozo passes iVoiceTrackVolumeLevel ByRef to receive the speech engine level in its
    ''' own scale.
    ''' </summary>
    Private Sub GarrozoUI_RecordTimeChanged(ByVal sRecordTime As String, ByRef iVoiceTrackVolumeLevel As Integer) Handles GarrozoUI.RecordTimeChanged
        Try
            If gfLogState Then gLogger.Write("Garrozo Time is: " & sRecordTime)

            Try
                ' The level is scaled by 32/100, so a VuLevel of 50 gives 16 and 75 gives 24.
                ' If reading the level fails, 0 is sent back.
                iVoiceTrackVolumeLevel = CType(mSpchGate.VuLevel * 32 / 100, Integer)
            Catch ex As Exception
                gLogger.WriteException(ex, "RecordedDictation", "GarrozoUI_RecordTimeChanged")
                iVoiceTrackVolumeLevel = 0
            End Try
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "GarrozoUI_RecordTimeChanged (outer catch)")
            mStatus.ErrorMsg("There was a problem updating the notes time.")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through mSpchGate_MicOn. It mirrors the mic state on the Garrozo
    ''' button and clears the status bar.
    ''' </summary>
    Private Sub SpchGateMicOn()
        Try
            Me.GarrozoUI.ChangeSREMicButtonState(True)
            mStatus.Reset()

            ' mfSkipWarning suppresses the not-recording warning for one call only, because it
            ' is reset to False below every time.
            If Not mfSkipWarning Then
                If Not Me.GarrozoUI.Recording Then
                    mStatus.WarningMsg("WARNING: The SRE Mic is on, but Garrozo is not recording!")
                End If
            End If

            mfSkipWarning = False
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "SpchGateMicOn")
            mStatus.ErrorMsg("There was a problem with the mic.")
        End Try
    End Sub

    Private Sub SpchGateMicOff()
        Try
            'If we are locking the mic, lets add a note here.
            If mSpchGate.MicLock Then
                Notes.Add("Mic Lock: Voice Track mic went off, toggling...", -1)
            End If

            Me.GarrozoUI.ChangeSREMicButtonState(False)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "SpchGateMicOff")
            mStatus.ErrorMsg("There was a problem with the mic.")
        End Try
    End Sub

    ''' <summary>
    ''' Speech engine events are not assumed to arrive on the UI thread, so the work is queued
    ''' with BeginInvoke and runs later without blocking the sender.
    ''' </summary>
    Private Sub mSpchGate_MicOn() Handles mSpchGate.MicOn
        Dim d As New NoArgsDelegate(AddressOf SpchGateMicOn)

        Me.BeginInvoke(d)
    End Sub

    Private Sub mSpchGate_MicOff() Handles mSpchGate.MicOff
        Dim d As New NoArgsDelegate(AddressOf SpchGateMicOff)

        Me.BeginInvoke(d)
    End Sub

    ''' <summary>
    ''' Channel 0 is played through PlayVoiceTrack and other channels through Garrozo. Each
    ''' branch stops the other player first, so only one plays.
    ''' </summary>
    Private Sub GarrozoUI_ChannelChanged(ByVal iChannel As Integer) Handles GarrozoUI.ChannelChanged
        miChannel = iChannel

        If mSpchGate.IsPlaying Then
            If iChannel <> 0 Then
                ' The speech engine playback is stopped with PCM_STOP before Garrozo starts
                ' on the new channel.
                mSpchGate.Play(0, SpchGateLib.ePlayCommand.PlayCommand_Stop, 0, 0)
                Me.GarrozoUI.Play()
            End If
        End If

        ' Checked after the branch above, so switching to channel 0 while Garrozo plays moves
        ' playback to PlayVoiceTrack.
        If iChannel = 0 AndAlso Me.GarrozoUI.IsPlaying() Then
            'This means that Garrozo is playing the voicetrack but SpchGate is playing the meidalayer.
            Me.GarrozoUI.PlayStop()
            Me.PlayVoiceTrack()
        End If
    End Sub

    ''' <summary>
    ''' Stops any Garrozo playback; errors are only logged so the caller's correction playback
    ''' still goes ahead.
    ''' </summary>
    Protected Overrides Sub BeforeCorrectionPlayback()
        Try
            Me.GarrozoUI.PlayStop()
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedNotelessDictation", "BeforeCorrectionPlayback")
        End Try
    End Sub

    ''' <summary>
    ''' When the window is closing, a running recording is stopped before the base saves the
    ''' job. It is skipped when Garrozo failed to initialize, and for saves that are not
    ''' closing.
    ''' </summary>
    Public Overrides Function SaveJob(ByVal fRtfFileOnly As Boolean, ByVal fClosing As Boolean, ByVal fClearLastUtterance As Boolean, ByVal fAutoSave As Boolean, ByVal fFromUtteranceSummary As Boolean, ByVal fDoNotSaveSpeechFiles As Boolean) As Boolean
        Try
            If mfGarrozoOk Then
                'If we are closing, it is possible that we are stopped or paused and the options changed.
                If fClosing AndAlso Me.GarrozoUI.Recording Then Me.GarrozoUI.RecordStop()
            End If

            MyBase.SaveJob(fRtfFileOnly, fClosing, fClearLastUtterance, fAutoSave, fFromUtteranceSummary, fDoNotSaveSpeechFiles)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictation", "SaveJob")
            mStatus.ErrorMsg("There was a problem stopping recording to save the job.")
        End Try
    End Function

    Private Sub RecordedNotelessDictation_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        ' Activated fires on every focus change, so mfDisplayedCloseMsg makes the message box
        ' and the close happen only once.
        If Not mfGarrozoOk AndAlso Not mfDisplayedCloseMsg Then
            mfDisplayedCloseMsg = True

            MsgBox("Please run Sound Setup!", MsgBoxStyle.MsgBoxSetForeground Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, "Please Run Sound Setup")
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' GarrozoUI fills sHotKeyText ByRef, and that text is shown in the status bar. Rewind
    ''' works the same way.
    ''' </summary>
    Private Sub FastForward()
        Dim sHotKeyText As String = Nothing

        Me.GarrozoUI.FastForward(sHotKeyText)

        mStatus.GoodMsg(sHotKeyText, "Msg")
    End Sub

    Private Sub Rewind()
        Dim sHotKeyText As String = Nothing

        Me.GarrozoUI.Rewind(sHotKeyText)

        mStatus.GoodMsg(sHotKeyText, "Msg")
    End Sub

    ''' <summary>
    ''' The base fills sTime and iTime ByRef. Only when it succeeds does Garrozo get sTime as
    ''' its play position and, if fPlay is set, start playing, without checking whether the
    ''' media layer is playing.
    ''' </summary>
    Public Overrides Function SetPlaybackTime(ByVal Button As System.Windows.Forms.MouseButtons, ByVal fPlay As Boolean, ByRef sTime As String, ByRef iTime As Integer) As Boolean
        If MyBase.SetPlaybackTime(Button, fPlay, sTime, iTime) Then
            mStatus.GoodMsg("Playback time set to " & sTime & ".", "Msg")

            'Need to set the playing time of Garrozo here and pass a bool to play here.
            'Bypass checking if the media layer is playing.
            Me.GarrozoUI.PlayTime = sTime

            If fPlay Then
                Me.GarrozoUI.Play()
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' On load, channel 0 triggers the same SwitchChannel(-1) call that the Switch Channel
    ''' button makes.
    ''' </summary>
    Private Sub RecordedDictation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If miChannel = 0 Then Me.GarrozoUI.SwitchChannel(-1) 'Need to change the utt jumping code down in Play()
    End Sub

    ''' <summary>
    ''' Marks GarrozoUI as having the speech engine ready. It runs on the UI thread through the
    ''' two mSpchGate_ handlers below.
    ''' </summary>
    Private Sub SetReadySRE()
        Me.GarrozoUI.ReadySRE = True
    End Sub

    ''' <summary>
    ''' Both a successful session load and a topic change queue SetReadySRE in the same way.
    ''' </summary>
    Private Sub mSpchGate_LoadSessionSuccess() Handles mSpchGate.LoadSessionSuccess
        Dim d As New NoArgsDelegate(AddressOf SetReadySRE)

        Me.BeginInvoke(d)
    End Sub

    Private Sub mSpchGate_TopicChanged(ByVal sNewTopic As System.String) Handles mSpchGate.TopicChanged
        Dim d As New NoArgsDelegate(AddressOf SetReadySRE)

        Me.BeginInvoke(d)
    End Sub

    ''' <summary>
    ''' After the base reacts to changed options, the dual-mic setting drives both the Garrozo
    ''' dual-mic display and the visibility of the Garrozo Mic button, and the duplicate-notes
    ''' option is copied to Notes.
    ''' </summary>
    Protected Overrides Sub OptionsChanged()
        MyBase.OptionsChanged()

        Me.GarrozoUI.ShowDualMics = gOptions.DualMicControl
        Me.UltraToolbarsManager.Tools("Garrozo Mic").SharedProps.Visible = gOptions.DualMicControl

        Notes.IgnoreDuplicateNotes = gOptions.IgnoreDuplicateNotes
    End Sub

End Class
