''' <summary>
''' Hosts the recording panel for one job: Initialize builds a MultiTrackRecorder around the
''' designer's VLC player, timer and counter labels, names the wave files, loads the tracks and lays
''' out one button, slider and meter per input channel. Recorder events for levels, volumes, record
''' time and file appending flow back into the meters, sliders and a progress window, while button
''' and slider handlers call back into the recorder. Mic buttons, the chain button and the owner's
''' ToggleSREMic and StartingRecording handlers coordinate through one-shot ignore flags so a
''' programmatic check change is not treated as a user click. When the voice track is SRE, UI slot 0
''' is reserved for it and recorder indexes are shifted by one.
''' </summary>
Public Class GarrozoUI
    ''' <summary>
    ''' Owns the recording session; created in Initialize, so every member that touches it assumes
    ''' Initialize has run.
    ''' </summary>
    Private WithEvents mRecorder As MultiTrackRecorder
    Private mAutomationSenderVideo As AutomationSenderVideo
    ''' <summary>
    ''' True while the compact two-row layout from SplitPosition is applied; guards against shifting
    ''' the panels twice.
    ''' </summary>
    Private mfDiskTimeLineTwo As Boolean
    ''' <summary>
    ''' Splitter widths below this switch SplitPosition to the two-row layout.
    ''' </summary>
    Private Const mkiDiskTimeCutoff As Integer = 230'230--235 worked well
    Private mpointDiskTimeOriginal As Point
    Private mpointDiskTimeLineTwo As Point
    Private mpointPlayTimeOriginal As Point
    Private mpointPlayTimeLineTwo As Point
    Private mpointMicsOriginal As Point
    Private mpointMicsLineTwo As Point
    Private mpointChannelOriginal As Point
    Private mpointChannelLineTwo As Point
    Private mfRecordError As Boolean
    Private Const miAdjustChannelsLocation As Integer = 21
    Private Const miAdjustChannelsHeight As Integer = 5
    Private Const miAdjustChannelButtonsLocation As Integer = 26
    Private mpointSREMicOriginal As Point
    Private mpointGarrozoMicOriginal As Point
    ''' <summary>
    ''' Currently selected UI channel, matching the Tag of a channel button; 0 is the VR or voice
    ''' track slot.
    ''' </summary>
    Private miChannel As Integer
    ''' <summary>
    ''' Added to a file-track index to get the recorder track index: 1 when the first recorder track
    ''' is skipped as the SRE voice track, else 0.
    ''' </summary>
    Private miTrackStart As Integer
    ''' <summary>
    ''' Subtracted from TrackCount as the loop bound for file tracks: 1 walks every track, 2 walks
    ''' one fewer.
    ''' </summary>
    Private miTrackOffset As Integer
    ''' <summary>
    ''' Added to a recorder channel index to get the position in the button, slider and meter
    ''' arrays: 1 when slot 0 belongs to the voice track.
    ''' </summary>
    Private miUIChannelStart As Integer
    Private mfVoiceTrackIsSRE As Boolean
    ''' <summary>
    ''' Set by CheckChainToggleMic before it calls ToggleMic so ToggleMic does not echo the change
    ''' back through ToggleSREMic; ToggleMic clears it.
    ''' </summary>
    Private mfIgnoreChain As Boolean
    ''' <summary>
    ''' One-shot flags: set right before the code itself changes a mic button so the CheckedChanged
    ''' handler skips its normal reaction once.
    ''' </summary>
    Private mfIgnoreSREMicCheckEvent As Boolean
    Private mfIgnoreGarrozoMicCheckEvent As Boolean

    Private mJob As Job
    ''' <summary>
    ''' Parallel control arrays indexed by UI channel position, the same numbering as the button and
    ''' slider Tags.
    ''' </summary>
    Private mpnlChannel As ControlArrayPanel
    Private mchkChannel As ControlArrayCheck
    Private mtbVolume As ControlArrayTrackBar
    Private mMeters As ControlArrayMeter

    Public Sub New()
        InitializeComponent()
        ' The channel controls in Tag order: the voice track, then channels one to six.
        mpnlChannel = New ControlArrayPanel(pnlChannelVR, pnlChannelOne, pnlChannelTwo, pnlChannelThree, pnlChannelFour, pnlChannelFive, pnlChannelSix)
        mchkChannel = New ControlArrayCheck(chkVR, chkOne, chkTwo, chkThree, chkFour, chkFive, chkSix)
        mtbVolume = New ControlArrayTrackBar(tbVR, tbOne, tbTwo, tbThree, tbFour, tbFive, tbSix)
        mMeters = New ControlArrayMeter(MeterVR, Meter1, Meter2, Meter3, Meter4, Meter5, Meter6)
    End Sub
    ''' <summary>
    ''' Stays False until Initialize succeeds, so tb_ValueChanged does not push slider values to the
    ''' recorder during setup.
    ''' </summary>
    Private mfInitialized As Boolean
    ''' <summary>
    ''' While the voice track is SRE and this is False, both mic handlers force their buttons back
    ''' to unchecked.
    ''' </summary>
    Private mfReadySRE As Boolean
    Private mfUpdatingTimes As Boolean
    Private msLastTime As String
    Private miLastTimeCount As Integer
    Private miLastTimeCountMax As Integer
    Private mfLastTimeDoItTwice As Boolean
    Private mfProcessesStartedRecording As Boolean
#Region "Dynamic Fields To Be Resolved at Runtime"
    Private mlLastMicClickTicks As Long 'mics can only be clicked a certain time after they have been either clicked off or on
    Private mfrmAppending As MessageProgress 'used to display the percentage appended to the file during a complicated backup operation
#End Region

#Region "Event Delegates for Asynchronous Tasks that Techincally do not have to be Asynchronous"
    Private Delegate Sub AppendingFileDelagate(ByVal fileName As String, ByVal percent As Integer)
    Private Delegate Sub DoneAppendingDelagate(ByVal appendError As Boolean)
#End Region

    Public Event RecordError()
    Public Event ChannelChanged(ByVal iChannel As Integer)
    ''' <summary>
    ''' fProcessed is ByRef: a handler must set it True, otherwise ToggleMic may abort with an error
    ''' when the started-recording check is on.
    ''' </summary>
    Public Event StartingRecording(ByVal sRecordTime As String, ByRef fProcessed As Boolean)
    Public Event StoppingRecording()
    ''' <summary>
    ''' iVoiceTrackVolumeLevel is ByRef so the handler can hand back the voice track level for
    ''' MeterVR.
    ''' </summary>
    Public Event RecordTimeChanged(ByVal sRecordTime As String, ByRef iVoiceTrackVolumeLevel As Integer)
    Public Event ToggleSREMic(ByVal fChecked As Boolean)
    Public Event WarningMessage(ByVal sMessage As String)
    Public Event SpecialFileName(ByVal sName As String)

#Region "IsMicCheckable for Transcription Jobs"
    Public ReadOnly Property CanTurnOnMic() As Boolean
        Get
            ' Elapsed time since the last mic click, built from the difference of the two tick
            ' counts.
            Dim timeDifference As TimeSpan = New TimeSpan(System.DateTime.Now.Ticks - mlLastMicClickTicks)
            ' Compares the total elapsed seconds; the warning uses the seconds component, so for
            ' 1.4 seconds it asks the user to wait 2 second(s).
            If timeDifference.TotalSeconds < 3 Then
                If mRecorder.Recording Then
                    RaiseEvent WarningMessage("You have just started recording.  Please wait " + (timeDifference.Seconds + 1).ToString + " second(s), and try again.")
                Else
                    RaiseEvent WarningMessage("You have just stopped recording.  Please wait " + (timeDifference.Seconds + 1).ToString + " second(s), and try again.")
                End If
                Return False
            Else
                Return True
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Builds one GainChannel per recorder channel, with name, device and current gain, or returns
    ''' Nothing when there are no channels.
    ''' </summary>
    Public Function GetGainChannels() As GainChannel()
        If Me.mRecorder.channelCount = 0 Then Return Nothing
        Dim bHalfStereo As Boolean
        Dim gainChannels(Me.mRecorder.channelCount - 1) As GainChannel
        Dim i As Integer
        Dim z As Integer
        ' i walks recorder tracks while z walks channels; starting at 1 skips the SRE voice track.
        If Me.mfVoiceTrackIsSRE = True Then i = 1 Else i = 0

        For z = 0 To gainChannels.GetUpperBound(0)
            gainChannels(z) = New GainChannel
            With gainChannels(z)
                .Name = Me.mRecorder.Name(i)
                .Device = Me.mRecorder.WaveIn(i)
                'Added check for if there IS an SRE Voice Track
                If Me.mfVoiceTrackIsSRE = True Then
                    ' The gain index follows z, shifted by one past the voice track when it is
                    ' SRE.
                    .InitialValue = Me.mRecorder(z + 1)
                Else
                    .InitialValue = Me.mRecorder(z)
                End If

            End With
            ' A stereo track yields two channels with the same name and device: the first visit
            ' only flips bHalfStereo, the second advances i. Tracks mono A then stereo B give
            ' z0=A, z1=B, z2=B.
            If Me.mRecorder.FormatIsStereo(i) Then
                If Not bHalfStereo Then
                    bHalfStereo = True
                Else
                    bHalfStereo = False
                    i += 1
                End If
            Else
                i += 1
            End If
        Next
        Return gainChannels
    End Function
    ''' <summary>
    ''' Default indexer over the recorder's per-channel gain; on an exception it logs, and the
    ''' getter then returns 0.
    ''' </summary>
    Default Public Property Gain(ByVal channel As Integer) As Integer
        Get
            Try
                Return mRecorder(channel)

            Catch ex As Exception
                gLogger.WriteException(ex, "garrozoui", "gainget")
            End Try
        End Get
        Set(ByVal Value As Integer)
            Try
                mRecorder(channel) = Value
            Catch ex As Exception
                gLogger.WriteException(ex, "Gain", "Gain")
            End Try
        End Set
    End Property

    Public Property PlayTime() As String
        Get
            Return Me.lblPlaybackCounter.Text
        End Get

        Set(ByVal Value As String)
            Try
                ' Converts the clock text to seconds, rounded to a whole number for the recorder;
                ' before Initialize there is no recorder and the value is dropped.
                Dim dSeconds As Double = Garrozo.GarrozoClockToSeconds(Value)
                If Not Me.mRecorder Is Nothing Then
                    Me.mRecorder.SetPlaytimeFromSeconds(CInt(dSeconds))
                End If
            Catch exception As Exception
                gLogger.WriteException(exception, "GarrozoUI", "PlayTime")
            End Try
        End Set
    End Property
    Public WriteOnly Property ReadySRE() As Boolean
        Set(ByVal value As Boolean)
            Me.mfReadySRE = value
        End Set
    End Property
    Public ReadOnly Property VoiceTrackIsSRE() As Boolean
        Get
            Return Me.mfVoiceTrackIsSRE
        End Get
    End Property
    Public WriteOnly Property ShowDualMics() As Boolean
        Set(ByVal value As Boolean)
            ' The setter can run before the designer controls exist, so it quits quietly then.
            If Me.chkChain Is Nothing Then Exit Property
            If Me.chkGarrozoMic Is Nothing Then Exit Property
            Me.chkChain.Visible = value
            Me.chkGarrozoMic.Visible = value
            Me.PlaceMicButtons()
        End Set
    End Property
    ''' <summary>
    ''' Positions the two mic buttons from their stored original points according to which are
    ''' visible and which layout is active.
    ''' </summary>
    Private Sub PlaceMicButtons()
        'reset them to original for calculation purposes
        Me.chkSreMic.Location = Me.mpointSREMicOriginal
        Me.chkGarrozoMic.Location = Me.mpointGarrozoMicOriginal
        ' Garrozo mic alone slides left into the SRE mic's place, 50 pixels in the two-row layout
        ' and 47 otherwise; SRE mic alone slides right 45 toward the middle.
        If Me.chkGarrozoMic.Visible Then
            If Not Me.chkSreMic.Visible Then
                If Me.mfDiskTimeLineTwo Then
                    Me.chkGarrozoMic.Left -= 50
                Else
                    Me.chkGarrozoMic.Left -= 47
                End If
            End If
        Else
            Me.chkSreMic.Left += 45
        End If
    End Sub
    ''' <summary>
    ''' Receives the splitter width and switches between the one-row and two-row layouts, then
    ''' resizes the channel label to fit.
    ''' </summary>
    Public WriteOnly Property SplitPosition() As Integer
        Set(ByVal value As Integer)
            Try
                If value < mkiDiskTimeCutoff Then
                    ' Each branch runs only on a real change of layout, because the relative Top
                    ' and Height adjustments would accumulate if repeated.
                    If Not Me.mfDiskTimeLineTwo Then
                        Me.pnlDiskTime.Location = Me.mpointDiskTimeLineTwo
                        Me.pnlDiskTime.SendToBack()
                        Me.pnlPlayTime.Location = Me.mpointPlayTimeLineTwo
                        Me.pnlChannels.Top += 21
                        Me.pnlChannels.Height -= 5
                        Me.pnlChannelButtons.Top += 26
                        Me.pnlMics.Location = Me.mpointMicsLineTwo
                        Me.lblChannel.Location = Me.mpointChannelLineTwo
                        Me.mfDiskTimeLineTwo = True
                    End If
                Else
                    If Me.mfDiskTimeLineTwo Then
                        Me.pnlDiskTime.Location = Me.mpointDiskTimeOriginal
                        Me.pnlPlayTime.Location = Me.mpointPlayTimeOriginal
                        Me.pnlChannels.Top -= 21
                        Me.pnlChannels.Height += 5
                        Me.pnlChannelButtons.Top -= 26
                        Me.pnlMics.Location = Me.mpointMicsOriginal
                        Me.lblChannel.Location = Me.mpointChannelOriginal
                        Me.mfDiskTimeLineTwo = False
                    End If
                End If
                Me.PlaceMicButtons()
                If Not Me.lblChannel Is Nothing Then
                    If Not Me.chkVR Is Nothing Then
                        ' Label width is the splitter width capped at the channels panel; with a
                        ' width of 400 and a panel of 333 it gets 333, and 287 when the 46-wide VR
                        ' button is hidden.
                        Me.lblChannel.Width = Math.Min(value, Me.pnlChannels.Width)
                        If Not Me.chkVR.Visible Then
                            If Me.lblChannel.Width = Me.pnlChannels.Width Then
                                Me.lblChannel.Width -= Me.chkVR.Width
                            End If
                        End If
                    End If
                End If
            Catch exception As Exception
                If Not gLogger Is Nothing Then gLogger.WriteException(exception, "GarrozoUI", "SplitPosition")
            End Try
        End Set
    End Property
    Public ReadOnly Property UpdatingTimes() As Boolean
        Get
            Return mfUpdatingTimes
        End Get
    End Property
    Public Property ChainChecked() As Boolean
        Get
            Return Me.chkChain.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.chkChain.Checked = Value
        End Set
    End Property
    Public ReadOnly Property Channel() As Integer
        Get
            Return Me.miChannel
        End Get
    End Property
    ''' <summary>
    ''' Sets up a job from sFile and returns True only when the recorder loaded and has channels;
    ''' returns False when no channel is present, showing the sound-setup notice, and also after a
    ''' logged exception.
    ''' </summary>
    Public Function Initialize(ByVal sFile As String, ByVal fVoiceTrackIsSRE As Boolean, ByVal fSixChannelSetup As Boolean, ByVal fProcessesStartedRecording As Boolean) As Boolean
        Try
            Me.mfProcessesStartedRecording = fProcessesStartedRecording
            Dim z As Integer
            ' All channel buttons start disabled; InitializeChannels re-enables only those the
            ' recorder provides.
            For z = 0 To Me.mchkChannel.Count - 1
                Me.mchkChannel.Item(z).Enabled = False
            Next
            Me.mfVoiceTrackIsSRE = fVoiceTrackIsSRE
            ' Track shifting applies only when the voice track is SRE and the setup is not the
            ' six-channel one.
            If (Me.mfVoiceTrackIsSRE = True) AndAlso (fSixChannelSetup = False) Then
                Me.miUIChannelStart = 1 'put the start of the track on one forward, skipping the VoiceTrack
                Me.miTrackStart = 1 'put the start of the track on one forward, skipping the SRETrack
                Me.miTrackOffset = 2 'skip one track from the one remainder you would normally skip
            Else
                Me.miUIChannelStart = 0 'put the start of the track on the first one
                Me.miTrackStart = 0 'put the start of the track on the first one
                Me.miTrackOffset = 1 'don't skip a track
            End If

            gLogger.Write("GarrozoUI: Ready to set channels.")
            Me.mJob = New SpeechCAT.Job(sFile)
            If Me.mfVoiceTrackIsSRE Then
                ' The chain starts checked with an SRE voice track so the two mics toggle
                ' together; without one the SRE mic and chain buttons are hidden.
                Me.chkChain.Checked = True
            Else
                Me.chkSreMic.Visible = False
                Me.chkChain.Visible = False
            End If
            ' The recorder drives these controls directly for playback, counters, status labels
            ' and disk time.
            Me.mRecorder = New MultiTrackRecorder(VLC, timerPlayback, lblPlaybackCounter, lblRecordCounter, lblPlaying, lblRecording, lblDiskTime)
            gLogger.Write("Created Garrozo.")
            If mRecorder Is Nothing Then gLogger.Write("mRecorder not set properly") Else gLogger.Write("mRecorder should be working right")
            ' File names must be assigned before the persisted names are used and the tracks are
            ' loaded.
            SetWaveFileNamesToRecord()
            Me.mRecorder.UsePersistedFileNames()
            Dim f As Boolean
            f = Me.mRecorder.Load(fVoiceTrackIsSRE)
            ' Needs the channel and track counts that Load has just filled in.
            Me.InitializeChannels()
            ' Checking VR when it is enabled runs chk_CheckedStateChanged and makes VR the
            ' starting channel.
            Me.chkVR.Checked = Me.chkVR.Enabled
            If Me.mRecorder.channelCount = 0 Then
                With Me.lblRunSoundSetup
                    .BringToFront()
                    .Visible = True
                End With
                Return False
            Else
                PlaceMicButtons()
            End If
            'per AVD-085, hide channels if Garrozo Lite
            If gProduct.GarrozoLite Then
                ' Channels from index 2 on are hidden, leaving VR and channel 1.
                For z = 2 To Me.mchkChannel.Count - 1
                    Me.mchkChannel.Item(z).Visible = False
                Next
            End If
            lblRecording.Top -= 2 'SAL-013
            ' Only after this do slider changes reach the recorder.
            Me.mfInitialized = f
            Return f
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "Initialize")
        End Try
    End Function
    Public Sub Terminate()
        Try
            ' Copies the final record time into the job before the session is closed.
            mJob.RecordTime = mRecorder.RecordTime
            mRecorder.CloseSession()
            CloseVideo()
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "Terminate")
        End Try
    End Sub
    Public Sub Play()
        Try
            If gfLogState Then gLogger.Write("Play: Channel" & miChannel.ToString)
            ' The SRE voice track in slot 0 is not played here; choosing it just stops any
            ' playback.
            If Me.miChannel = 0 AndAlso Me.mfVoiceTrackIsSRE Then
                If mRecorder.Playing Then
                    mRecorder.StopPlayback()
                End If
            Else
                mRecorder.PlaybackChannel = miChannel
                mRecorder.StartPlayback()
            End If
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "Play")
        End Try
    End Sub
    Public Sub PlayStop()
        Try
            If gfLogState Then gLogger.Write("GarrozoUI Play Stop Called.")
            If Me.miChannel = 0 AndAlso Me.mfVoiceTrackIsSRE Then
                If gfLogState Then gLogger.Write("Channel is 0, Voice Track is SRE, Play Stop Exiting.")
                'do nothing
            Else
                mRecorder.StopPlayback()
            End If
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "PlayStop")
        End Try
    End Sub
    ''' <summary>
    ''' Starts or stops recording on all channels when the recorder has any, keeps the Garrozo mic
    ''' button in step, updates the job's file list and, when chained, forwards the change to the
    ''' SRE mic.
    ''' </summary>
    Public Sub ToggleMic(ByVal fChecked As Boolean)
        Dim fProcessed As Boolean
        Try
            With mRecorder
                If .channelCount > 0 Then
                    If fChecked Then
                        If Not .Recording Then
                            ' Captures the counter text before recording starts so
                            ' StartingRecording receives the starting time.
                            Dim msg As String = lblRecordCounter.Text
                            If Not .StartRecord Then
                                MsgBox("There was a problem starting recording!  Please exit this job, make sure your devices are connected and sound setup is correct, and start a new job!  Do not use or add audio to this job as the audio may need to be repaired first!", MsgBoxStyle.Critical, "Problem Starting Recording")
                                Exit Sub
                            End If
                            mlLastMicClickTicks = System.DateTime.Now.Ticks
                            RaiseEvent StartingRecording(msg, fProcessed)
                            ' Runs after recording has already started; when the owner did not
                            ' confirm with fProcessed the user is told to abandon the job.
                            If Me.mfProcessesStartedRecording AndAlso Main.gOptions.UseStartedRecordingCheck AndAlso Not fProcessed Then
                                MsgBox("There was a problem starting recording!  Please exit this job, and start a new job!  Do not use or add audio to this job as the audio may need to be repaired first!", MsgBoxStyle.Critical, "Problem Starting Recording")
                                Exit Sub
                            End If
                            If Not mAutomationSenderVideo Is Nothing Then
                                mAutomationSenderVideo.CaptureStart()
                            End If
                            ' The ignore flag stops the button's CheckedChanged handler from
                            ' calling ToggleMic again.
                            If Not Me.chkGarrozoMic.Checked Then
                                Me.mfIgnoreGarrozoMicCheckEvent = True
                                Me.chkGarrozoMic.Checked = True
                            End If
                        End If
                    Else
                        If Not RecordStop() Then
                            MsgBox("There was a problem stopping recording!  Please exit this job, make sure your devices are connected and sound setup is correct, and start a new job!  Do not use or add audio to this job as the audio may need to be repaired first!", MsgBoxStyle.Critical, "Problem Stopping Recording")
                            Exit Sub
                        End If
                        mlLastMicClickTicks = System.DateTime.Now.Ticks
                        If Not mAutomationSenderVideo Is Nothing Then
                            mAutomationSenderVideo.CaptureStop()
                        End If
                    End If
                    ' Runs after both start and stop so any file that now exists on disk is
                    ' recorded in the job.
                    SetWaveFileNamesForJob()
                End If
            End With
            ' A call that came from CheckChainToggleMic clears the flag here instead of raising
            ' ToggleSREMic, which would bounce back to this method.
            If chkChain.Checked Then
                If Not mfIgnoreChain Then
                    RaiseEvent ToggleSREMic(fChecked)
                Else
                    mfIgnoreChain = False
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "GarrozoUI", "ToggleMic")
            MsgBox("There was a problem toggling the mic!  Please exit this job, make sure your devices are connected and sound setup is correct, and start a new job!  Do not use or add audio to this job as the audio may need to be repaired first!", MsgBoxStyle.Critical, "Problem Toggling The Mic")
        End Try
    End Sub
    ''' <summary>
    ''' Stops an active recording, unchecking the Garrozo mic without re-entering ToggleMic;
    ''' returns True even when nothing was recording.
    ''' </summary>
    Public Function RecordStop() As Boolean
        Try

            ' Exit Function leaves the result at its default, so a record error makes the caller
            ' report a stop failure.
            If Me.mfRecordError Then Exit Function
            With Me.mRecorder
                If .Recording Then
                    ' Raised before the recorder stops, while Recording is still True.
                    RaiseEvent StoppingRecording()

                    If chkGarrozoMic.Checked Then
                        mfIgnoreGarrozoMicCheckEvent = True
                        chkGarrozoMic.Checked = False
                    End If
                    .StopRecord()
                End If
            End With
            Return True
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "RecordStop")
        End Try
        Return False
    End Function
    Public Sub PauseResume()
        If Me.mRecorder.Playing Then
            Me.PlayStop()
        Else
            Me.Play()
        End If
    End Sub
    ''' <summary>
    ''' Entry point for the SRE side to toggle this mic through the chain.
    ''' </summary>
    Public Sub CheckChainToggleMic(ByVal fChecked As Boolean)
        If Not gSpchGate Is Nothing Then
            ' A mic lock blocks only turning the mic off; turning it on still goes through.
            If gSpchGate.MicLock AndAlso Not fChecked Then
                Exit Sub
            End If
        End If
        ' Either the chain is off or this is the echo of a change made here; either way the flag
        ' is cleared so the next toggle acts.
        If Me.chkChain.Checked AndAlso Not Me.mfIgnoreChain Then
            If fChecked Then gLogger.Write("Mic chain to Garrozo")
            Me.mfIgnoreChain = True
            Me.ToggleMic(fChecked)
            Me.mfIgnoreChain = False
        Else
            Me.mfIgnoreChain = False
        End If
    End Sub
    ''' <summary>
    ''' Lets the SRE side show its mic state without the handler raising ToggleSREMic back.
    ''' </summary>
    Public Sub ChangeSREMicButtonState(ByVal fChecked As Boolean)
        ' Meter 0 shows the voice track, so it is zeroed when that mic goes off.
        If Not fChecked Then Me.mMeters(0).LevelValue = 0
        mfIgnoreSREMicCheckEvent = True
        Me.chkSreMic.Checked = fChecked
    End Sub
    ''' <summary>
    ''' Assigns a recording file name, and optionally a mirror name, to each file track that the job
    ''' does not already have a file for.
    ''' </summary>
    Private Sub SetWaveFileNamesToRecord()
        Try
            Dim trackName As Integer
            Dim fMirrorWaves As Boolean = Main.gOptions.MirrorWaveFiles
            ' Month, day, year and 12-hour time with AM/PM designator form the first two parts of
            ' the login-style name.
            Dim sNow As String = Format(Now, "MMddyyyy")
            Dim sNowTime As String = Format(Now, "hhmmsstt")
            Dim StringArray() As String = Nothing
            Dim arrayIndex As Integer
            Dim sName As String = sNow & "_" & sNowTime & "_" & Main.gOptions.Judge.Replace(" ", "") & "_" & _
              Main.gOptions.Division.Replace(" ", "") & "_" & Main.gOptions.Room.Replace(" ", "") & "_" & Main.gOptions.User.Replace(" ", "")
            Dim bSpecial As Boolean
            With Me.mRecorder
                ' With TrackCount 3 and offset 1 this covers tracks 0 to 2; with offset 2 only 0
                ' to 1.
                For trackName = 0 To .TrackCount - Me.miTrackOffset
                    ' An empty job entry means a new track; otherwise the job's existing file is
                    ' reused so the recording continues into it.
                    If Me.mJob(trackName).Length = 0 Then
                        If Not Main.gOptions.UseLogin Then 'no special File Name
                            .FileName(trackName) = UniqueNewFileName(gProduct.PathAudio, "wav", StringArray, "", "", "")
                            If fMirrorWaves Then
                                .FileNameMirror(trackName) = UniqueNewFileName(gProduct.PathWaveMirror, "wav", StringArray, "", "", "")
                            End If
                        Else 'special file format
                            bSpecial = True
                            sName = sName.Replace("/", "")
                            Dim sInsert As String = ""
                            ' Adds a 1-based track number only when there is more than one file
                            ' track; TrackCount 3 and offset 1 give suffixes 1, 2 and 3.
                            If .TrackCount - Me.miTrackOffset > 0 Then 'only use tracknames with multiple tracks
                                sInsert = (trackName + 1).ToString
                            End If
                            .FileName(trackName) = gProduct.PathAudio & sName & sInsert & ".wav"
                            If fMirrorWaves Then
                                .FileNameMirror(trackName) = gProduct.PathWaveMirror & sName & sInsert & ".wav"
                            End If
                        End If
                    Else
                        .FileName(trackName) = Me.mJob(trackName)
                        If fMirrorWaves Then
                            .FileNameMirror(trackName) = Me.mJob.WaveFileMirror(trackName)
                        End If
                    End If
                    ' Collects the upper-cased names chosen so far, mirrors included, and passes
                    ' them to UniqueNewFileName on later tracks.
                    ReDim Preserve StringArray(arrayIndex)
                    StringArray(arrayIndex) = .FileName(trackName).ToUpper
                    arrayIndex += 1

                    If fMirrorWaves Then
                        ReDim Preserve StringArray(arrayIndex)
                        StringArray(arrayIndex) = .FileNameMirror(trackName).ToUpper
                        arrayIndex += 1
                    End If
                Next
            End With
            ' Raised once after the loop so the owner learns the shared base name.
            If bSpecial Then
                RaiseEvent SpecialFileName(sName)
            End If
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "SetWaveFileNamesToRecord")
        End Try
    End Sub
    ''' <summary>
    ''' Copies file, mirror, formats and track name from the recorder into each empty job entry
    ''' whose file exists on disk, then sets the job's file count.
    ''' </summary>
    Private Sub SetWaveFileNamesForJob()
        Dim trackName As Integer
        With Me.mRecorder
            For trackName = 0 To .TrackCount - Me.miTrackOffset
                If Me.mJob(trackName).Length = 0 Then
                    If System.IO.File.Exists(.FileName(trackName)) Then
                        Me.mJob(trackName) = .FileName(trackName)
                        ' Format and name are read at the recorder index shifted by miTrackStart,
                        ' while file names use the unshifted index.
                        Me.mJob.WaveFileMirrorFormat(trackName) = .Format(trackName + Me.miTrackStart)
                        Me.mJob.WaveFileMirror(trackName) = .FileNameMirror(trackName)
                        Me.mJob.WaveFormat(trackName) = .Format(trackName + Me.miTrackStart)
                        Me.mJob.TrackName(trackName) = .Name(trackName + Me.miTrackStart)
                    End If
                End If
            Next
        End With
        ' TrackCount 3 with offset 2 gives a count of 2.
        Me.mJob.WaveFileCount = Me.mRecorder.TrackCount - Me.miTrackOffset + 1
    End Sub
    Private Sub InitializeChannels()
        Dim z As Integer
        Dim iChannel As Integer
        Try
            ' z is still 0 here, so this enables button 0 for the voice track and hides its slider
            ' while keeping its meter, which RaiseRecordTimeChanged feeds.
            If Me.mfVoiceTrackIsSRE Then
                Me.mchkChannel.Item(z).Enabled = True
                Me.tbVR.Enabled = False
                Me.tbVR.Visible = False
                Me.mMeters(0).Enabled = True
            End If
            For z = 0 To Me.mRecorder.channelCount - 1
                Me.mchkChannel.Item(Me.miUIChannelStart + z).Enabled = True
                Me.mtbVolume.Item(Me.miUIChannelStart + z).Enabled = True
                Me.mMeters.Item(Me.miUIChannelStart + z).Enabled = True
            Next
            ' Sliders and meters beyond the recorder's channel count are hidden.
            For z = Me.mRecorder.channelCount To Me.mtbVolume.Count - Me.miUIChannelStart - 1
                Me.mtbVolume.Item(Me.miUIChannelStart + z).Visible = False
                Me.mMeters.Item(Me.miUIChannelStart + z).Visible = False
            Next
            iChannel = 0
            If Me.mfVoiceTrackIsSRE Then
                Me.ToolTip.SetToolTip(Me.mchkChannel(0), "Voice Track")
            End If
            ' Each stereo track occupies two buttons: both get tooltips for their halves, and the
            ' second half's slider is disabled and hidden, which tb_ValueChanged uses to copy
            ' volume to the pair.
            For z = 0 To Me.mRecorder.TrackCount - Me.miTrackOffset
                If Me.mRecorder.FormatIsStereo(z + Me.miTrackStart) Then
                    ' For mono then stereo with no shift, buttons 0, 1 and 2 get the mono track
                    ' and the two halves, and slider 2 is hidden.
                    Me.ToolTip.SetToolTip(Me.mchkChannel(Me.miUIChannelStart + iChannel), MultiTrackRecorder.FirstChannel(Me.mRecorder.Name(z + Me.miTrackStart) & " / " & Me.mRecorder.WaveIn(z + Me.miTrackStart), False))
                    iChannel += 1
                    Me.ToolTip.SetToolTip(Me.mchkChannel(Me.miUIChannelStart + iChannel), MultiTrackRecorder.SecondChannel(Me.mRecorder.Name(z + Me.miTrackStart) & " / " & Me.mRecorder.WaveIn(z + Me.miTrackStart), False))
                    Me.mtbVolume.Item(Me.miUIChannelStart + iChannel).Enabled = False
                    Me.mtbVolume.Item(Me.miUIChannelStart + iChannel).Visible = False
                Else
                    Me.ToolTip.SetToolTip(Me.mchkChannel(Me.miUIChannelStart + iChannel), Me.mRecorder.Name(z + Me.miTrackStart) & " / " & Me.mRecorder.WaveIn(z + Me.miTrackStart))
                End If
                iChannel += 1
            Next
            ' The voice track counts as one more channel in the SRE case before comparing with the
            ' expected count.
            If Me.mfVoiceTrackIsSRE Then
                If iChannel + 1 < Main.gOptions.ExpectedChannelCount Then Me.WrongChannelCountWarning()
            Else
                If iChannel < Main.gOptions.ExpectedChannelCount Then Me.WrongChannelCountWarning()
            End If
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "InitializeChannels")
            MsgBox("There was a problem initializing Garrozo.  Make sure all your devices are plugged in, exit this screen and re-enter, and make sure all your channels are labeled properly.", MsgBoxStyle.Exclamation, "Problem Initializing Garrozo")
        End Try
    End Sub
    Private Sub WrongChannelCountWarning()
        MsgBox("Please Run Sound Setup before starting this job!  Your number of channels is less than it should be!  This may mean a device is unplugged.  Running Sound Setup will show you which device is having trouble.  Do not continue with this realtime session before running Sound Setup!", MsgBoxStyle.Exclamation, "YOU ARE MISSING CHANNELS--DO NOT CONTINUE!")
    End Sub
    Private Sub RaiseRecordTimeChanged()
        Dim iVoiceTrackVolumeLevel As Integer
        Try
            RaiseEvent RecordTimeChanged(Me.lblRecordCounter.Text, iVoiceTrackVolumeLevel)
            ' Only a positive level returned by the handler updates MeterVR.
            If Me.mfVoiceTrackIsSRE AndAlso (iVoiceTrackVolumeLevel > 0) Then
                Me.MeterVR.LevelValue = iVoiceTrackVolumeLevel
            End If
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "RaiseRecordTimeChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Selects iChannel, or the next channel in a cycle when it is -1, by checking the matching
    ''' button and letting its handler do the rest.
    ''' </summary>
    Public Sub SwitchChannel(Optional ByVal iChannel As Integer = -1)
        Try
            Dim c As Integer = Me.mRecorder.channelCount
            ' c counts UI slots, including slot 0 when it holds the voice track.
            If Me.miUIChannelStart = 1 Then
                c += 1
            End If
            If iChannel = -1 Then
                ' With c = 3 the cycle runs 0, 1, 2, 0; an explicit channel of c or more is
                ' ignored.
                If Me.miChannel < (c - 1) Then
                    Me.miChannel = Me.miChannel + 1
                Else
                    Me.miChannel = 0
                End If
            Else
                If iChannel < c Then Me.miChannel = iChannel Else Exit Sub
            End If
            ' Slot 0 is skipped when the VR button is disabled.
            If (Me.miChannel = 0) AndAlso (Not Me.chkVR.Enabled) Then Me.miChannel = 1
            Dim ctl As Infragistics.Win.UltraWinEditors.UltraCheckEditor
            For Each ctl In Me.pnlChannelButtons.Controls
                ' Tag holds the channel as text and is compared with the integer through late
                ' binding.
                If ctl.Tag = Me.miChannel Then
                    ctl.Checked = True
                End If
            Next
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "SwitchChannel")
        End Try
    End Sub
    ''' <summary>
    ''' Makes the channel buttons act as one exclusive group, storing the selection, showing its
    ''' tooltip and raising ChannelChanged.
    ''' </summary>
    Private Sub chk_CheckedStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVR.CheckStateChanged, chkSix.CheckStateChanged, chkOne.CheckStateChanged, chkTwo.CheckStateChanged, chkThree.CheckStateChanged, chkFour.CheckStateChanged, chkFive.CheckStateChanged
        Dim chk As Infragistics.Win.UltraWinEditors.UltraCheckEditor = DirectCast(sender, Infragistics.Win.UltraWinEditors.UltraCheckEditor)

        ' Unchecking the other buttons fires this handler again for each; those calls fall through
        ' here.
        If chk.Checked Then
            Me.miChannel = chk.Tag
            Me.lblChannel.Text = Me.ToolTip.GetToolTip(chk)
            RaiseEvent ChannelChanged(Me.miChannel)
            Dim ctl As Infragistics.Win.UltraWinEditors.UltraCheckEditor
            For Each ctl In Me.pnlChannelButtons.Controls
                If ctl IsNot chk Then
                    ctl.Checked = False
                End If
            Next
            ' Restarts playback so it switches to the new channel.
            If Me.mRecorder.Playing Then
                Me.Play()
            End If
        End If
    End Sub
    Private Sub chkSreMic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSreMic.CheckedChanged
        ' Until the SRE side is ready the button is held unchecked.
        If Me.mfVoiceTrackIsSRE AndAlso (Me.mfReadySRE = False) Then
            Me.chkSreMic.Checked = False
            Exit Sub
        End If
        ' A user click is undone here and passed to the owner via ToggleSREMic;
        ' ChangeSREMicButtonState sets the button with the ignore flag.
        If Me.mfIgnoreSREMicCheckEvent = False Then
            Dim fChecked As Boolean
            With Me.chkSreMic
                fChecked = .Checked
                mfIgnoreSREMicCheckEvent = True
                .Checked = Not .Checked
            End With
            RaiseEvent ToggleSREMic(fChecked)
        End If
        mfIgnoreSREMicCheckEvent = False
    End Sub
    Private Sub chkGarrozoMic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGarrozoMic.CheckedChanged
        If Me.mfVoiceTrackIsSRE AndAlso (Me.mfReadySRE = False) Then
            Me.chkGarrozoMic.Checked = False
            Exit Sub
        End If
        ' The flag set by ToggleMic or RecordStop is consumed by exactly one change.
        If Me.mfIgnoreGarrozoMicCheckEvent Then
            Me.mfIgnoreGarrozoMicCheckEvent = False
        Else
            ToggleMic(chkGarrozoMic.Checked)
        End If
    End Sub
    Public Sub JumpToEnd()
        ' Navigation is refused while mfUpdatingTimes is set.
        If Me.mfUpdatingTimes Then Exit Sub
        Me.mRecorder.PlayFromEnd()
    End Sub
    Public Sub FastForward(ByRef sMsg As String)
        If Me.mfUpdatingTimes Then Exit Sub
        Me.mRecorder.PlaybackFastForward()
    End Sub
    Public Sub Rewind(ByRef sMsg As String)
        If Me.mfUpdatingTimes Then Exit Sub
        Me.mRecorder.PlaybackRewind()
    End Sub
    ''' <summary>
    ''' Pushes a slider value to the recorder volume for the channel in its Tag once Initialize has
    ''' finished.
    ''' </summary>
    Private Sub tb_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSix.ValueChanged, tbFour.ValueChanged, tbTwo.ValueChanged, tbFive.ValueChanged, tbThree.ValueChanged, tbOne.ValueChanged, tbVR.ValueChanged
        Dim tb As TrackBar
        Try
            If Me.mfInitialized Then
                tb = DirectCast(sender, TrackBar)
                Me.mRecorder.Volume(tb.Tag - Me.miUIChannelStart) = tb.Value 'set the volume on the current track bar
                ' A hidden next slider marks the second half of a stereo pair, which receives the
                ' same volume.
                If (tb.Tag + 1) < Me.mtbVolume.Count Then
                    If Me.mtbVolume.Item(tb.Tag + 1).Visible = False Then 'this is a user set channel
                        Me.mRecorder.Volume(tb.Tag + 1 - Me.miUIChannelStart) = tb.Value
                    End If
                End If
                If gfLogState Then gLogger.Write("Volume Track Bar for Channel: " & Convert.ToString(tb.Tag + 1) & " is " + tb.Value.ToString)
            End If
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "ValueChanged")
        End Try
    End Sub
    Public Function IsPlaying() As Boolean
        If Me.mRecorder Is Nothing Then
            Return False
        Else
            If Me.mRecorder.Playing Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Raises the current channel's slider by 10 up to its maximum; 95 becomes 100. The change
    ''' reaches the recorder through tb_ValueChanged.
    ''' </summary>
    Public Sub VolumeUp()
        Dim trackBar As TrackBar = Me.mtbVolume.Item(Me.miChannel)

        If trackBar.Visible Then
            If trackBar.Value <= trackBar.Maximum - 10 Then
                trackBar.Value += 10
            Else
                trackBar.Value = trackBar.Maximum
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lowers by 10 with a floor of 0, so 7 becomes 0, or goes straight to 0 when fMute is set; a
    ''' hidden slider is left alone.
    ''' </summary>
    Public Sub VolumeDown(ByVal fMute As Boolean)
        Dim trackBar As TrackBar = Me.mtbVolume.Item(Me.miChannel)
        If trackBar.Visible Then
            If fMute Then
                trackBar.Value = 0
            Else
                If trackBar.Value >= 10 Then
                    trackBar.Value -= 10
                Else
                    trackBar.Value = 0
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Without a recorder the getter returns the default False.
    ''' </summary>
    Public ReadOnly Property Recording() As Boolean
        Get
            If Not Me.mRecorder Is Nothing Then
                Return Me.mRecorder.Recording
            End If
        End Get
    End Property
    Public Property PlaybackUsingAlternate() As Boolean
        Get

        End Get
        Set(ByVal Value As Boolean)
            Try
            Catch exception As Exception
                If Not gLogger Is Nothing Then
                    gLogger.WriteException(exception, "GarrozoUI", "PlaybackUsingAlternate_Set")
                End If

            End Try
        End Set
    End Property
    ''' <summary>
    ''' Returns True only when the video sender connects, after setting its file and starting the
    ''' preview; the sender is kept so recording starts and stops capture and CloseVideo can close
    ''' it.
    ''' </summary>
    Public Function UseVideo(ByVal sFileName As String) As Boolean
        Try
            mAutomationSenderVideo = New AutomationSenderVideo
            If mAutomationSenderVideo.Connect Then
                mAutomationSenderVideo.SetFileName(sFileName)
                mAutomationSenderVideo.PreviewStart()
                Return True
            End If
        Catch exception As Exception
            If Not gLogger Is Nothing Then gLogger.WriteException(exception, "GarrozoUI", "UseVideo")
        End Try
    End Function
    Public Sub CloseVideo()
        Try
            If Not Me.mAutomationSenderVideo Is Nothing Then
                Me.mAutomationSenderVideo.Close()
            End If
        Catch exception As Exception
            If Not gLogger Is Nothing Then gLogger.WriteException(exception, "GarrozoUI", "CloseVideo")
        End Try
    End Sub
    Public ReadOnly Property MicIsChecked() As Boolean
        Get
            Return Me.chkGarrozoMic.Checked
        End Get
    End Property
    ''' <summary>
    ''' Shows the progress window on the first report and reuses it for later ones, updating the
    ''' file name and percentage.
    ''' </summary>
    Private Sub AppendingFile(ByVal fileName As String, ByVal percent As Integer)
        Try
            If Me.mfrmAppending Is Nothing Then
                Me.mfrmAppending = New MessageProgress
                Me.mfrmAppending.Show(Me)
            End If
            Me.mfrmAppending.MessageText = System.IO.Path.GetFileName(fileName)
            Me.mfrmAppending.ProgressValue = percent
            Me.mfrmAppending.Refresh()
            Me.mfrmAppending.BringToFront()
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "AppendingFile")
        End Try
    End Sub
    ''' <summary>
    ''' Handlers pass the work to the control's UI thread with BeginInvoke, which queues the call
    ''' and returns without waiting.
    ''' </summary>
    Private Sub mRecorder_AppendingFile(ByVal fileName As String, ByVal percent As Integer) Handles mRecorder.AppendingFile
        Try
            Dim d As New AppendingFileDelagate(AddressOf AppendingFile)
            Me.BeginInvoke(d, New Object() {fileName, percent})
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "mRecorder_AppendingFile")
        End Try
    End Sub
    ''' <summary>
    ''' Closes and discards the progress window so a later append starts with a new one, then warns
    ''' if appending failed.
    ''' </summary>
    Private Sub DoneAppending(ByVal appendError As Boolean)
        Try
            If Not Me.mfrmAppending Is Nothing Then
                Me.mfrmAppending.Close()
                Me.mfrmAppending.Dispose()
                Me.mfrmAppending = Nothing
            End If
            If appendError Then
                MsgBox("There was a problem re-entering this job.  The audio was saved as a Backup File.  Exit this job and start a new job.  Call BririZo Support.", MsgBoxStyle.Critical, "Exit this Job.  Call BririZo Support")
            End If
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "mRecorder_DoneAppending")
        End Try
    End Sub
    Private Sub mRecorder_DoneAppending(ByVal appendError As Boolean) Handles mRecorder.DoneAppending
        Try
            Dim d As New DoneAppendingDelagate(AddressOf DoneAppending)
            Me.BeginInvoke(d, New Object() {appendError})
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "mRecorder_DoneAppending")
        End Try
    End Sub
    Private Sub mRecorder_RecordingLevelChanged(ByVal channel As Integer, ByVal level As Integer) Handles mRecorder.RecordingLevelChanged
        Try
            ' Recorder channel 0 lands on meter 1 when slot 0 is reserved for the voice track.
            Me.mMeters.Item(channel + Me.miUIChannelStart).LevelValue = level
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "mRecorder_RecordingLevelChanged")
        End Try
    End Sub
    Public ReadOnly Property RecordTime() As String
        Get
            Return Me.lblRecordCounter.Text
        End Get
    End Property

    Private Sub mRecorder_RecordTimeChanged() Handles mRecorder.RecordTimeChanged
        RaiseRecordTimeChanged()
    End Sub
    Private Sub mRecorder_VolumeChanged(ByVal channel As Integer, ByVal volume As Integer) Handles mRecorder.VolumeChanged
        Try
            ' Shifts past the voice track slot; setting the slider value can run tb_ValueChanged.
            If Me.mfVoiceTrackIsSRE Then channel += 1
            Me.mtbVolume.Item(channel).Value = volume
        Catch exception As Exception
            gLogger.WriteException(exception, "GarrozoUI", "mRecorder_VolumeChanged")
        End Try
    End Sub
End Class
