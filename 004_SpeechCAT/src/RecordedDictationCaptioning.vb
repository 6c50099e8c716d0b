''' <summary>
''' Speech-recognition captioning window that runs beside a separate playback program. It launches
''' that program, learns its window handle from a reply message, and then forwards toolbar actions,
''' mic state, bookmarks and saved speakers to it with posted messages. Messages the program posts
''' back are handled in WndProc.
''' </summary>
Public Class RecordedDictationCaptioning

    ''' <summary>
    ''' Marker kinds whose members line up with the WM_QUESTION, WM_ANSWER, WM_SPEAKER and
    ''' WM_NEW_JOB message ids.
    ''' </summary>
    Public Enum MarkerType
        Question
        Answer
        Speaker
        NewJob
    End Enum

    ''' <summary>
    ''' WM_USER is the Win32 base for private message ids, and every id below is an offset from it.
    ''' The playback program must use the same numbering, so changing any offset breaks the
    ''' exchange. WM_USER itself is also received, as the handshake that carries the playback window
    ''' handle.
    ''' </summary>
    Private WM_USER As Integer = &H400
    Private WM_MIC_ON As Integer = WM_USER + 1
    Private WM_MIC_OFF As Integer = WM_USER + 2
    Private WM_SHUT_DOWN As Integer = WM_USER + 3
    Private WM_MINIMIZE As Integer = WM_USER + 4
    Private WM_RESTORE As Integer = WM_USER + 5
    Private WM_GOTO_CHANNEL As Integer = WM_USER + 6
    Private WM_SWITCH_CHANNEL As Integer = WM_USER + 7
    Private WM_FIRST_NOTE As Integer = WM_USER + 8
    Private WM_LAST_NOTE As Integer = WM_USER + 9
    Private WM_NEXT_NOTE As Integer = WM_USER + 10
    Private WM_PREVIOUS_NOTE As Integer = WM_USER + 11
    Private WM_PLAY As Integer = WM_USER + 12
    Private WM_PAUSE_RESUME As Integer = WM_USER + 13
    Private WM_REWIND As Integer = WM_USER + 14
    Private WM_FAST_FORWARD As Integer = WM_USER + 15
    Private WM_VOLUME_UP As Integer = WM_USER + 16
    Private WM_VOLUME_DOWN As Integer = WM_USER + 17
    Private WM_MINIMIZE_VOLUME As Integer = WM_USER + 18
    Private WM_SWITCH_PLAYBACK_DEVICE As Integer = WM_USER + 19
    Private WM_VIDEO_CAPTURE As Integer = WM_USER + 20
    Private WM_CHANNEL_CHANGED As Integer = WM_USER + 21
    Private WM_PLAY_STOP As Integer = WM_USER + 22
    Private WM_QUESTION As Integer = WM_USER + 23
    Private WM_ANSWER As Integer = WM_USER + 24
    Private WM_SPEAKER As Integer = WM_USER + 25
    Private WM_NEW_JOB As Integer = WM_USER + 26
    Private WM_SET_PLAYBACK_TIME As Integer = WM_USER + 27
    Private WM_LOAD_SPEAKER As Integer = WM_USER + 28
    Private WM_SET_BOOKMARK As Integer = WM_USER + 29
    Private WM_SRE_VOLUME_LEVEL As Integer = WM_USER + 30
    Private WM_SRE_IS_READY As Integer = WM_USER + 31
    Private WM_STARTING_RECORDING As Integer = WM_USER + 32
    Private WM_MIC_LOCK As Integer = WM_USER + 33
    Private WM_SELECT_TEXT As Integer = WM_USER + 35
    Private WM_KEYPAD_0 As Integer = WM_USER + 35
    Private WM_KEYPAD_1 As Integer = WM_USER + 36
    Private WM_KEYPAD_2 As Integer = WM_USER + 37
    Private WM_KEYPAD_3 As Integer = WM_USER + 38
    Private WM_KEYPAD_4 As Integer = WM_USER + 39
    Private WM_KEYPAD_5 As Integer = WM_USER + 40
    Private WM_KEYPAD_6 As Integer = WM_USER + 41
    Private WM_KEYPAD_7 As Integer = WM_USER + 42
    Private WM_KEYPAD_8 As Integer = WM_USER + 43
    Private WM_KEYPAD_9 As Integer = WM_USER + 44
    ''' <summary>
    ''' Path passed to the constructor and handed on to the playback program's command line at load.
    ''' </summary>
    Private msFile As String
    ''' <summary>
    ''' Window handle of the playback program, which every PostMessage in this class targets. It
    ''' stays zero until the WM_USER handshake arrives in WndProc.
    ''' </summary>
    Private mhWndGarrozo As Int32
    ''' <summary>
    ''' Created in SetSize and used again by SaveSize, so SetSize must run first.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver

    ''' <summary>
    ''' Copy of the readback delay option, refreshed each time OptionsChanged runs.
    ''' </summary>
    Private miSecondsReadbackDelay As Integer


    ''' <summary>
    ''' The base constructor receives the same file. After the designer setup, the audio and
    ''' full-screen tools are enabled and Rewind and Fast Forward are added to the extra toolbar.
    ''' The mic tools are arranged so that Mic Lock shows only with dual mic control, the playback
    ''' program's mic button is hidden, and the recognition-only mic is shown.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile)

        InitializeComponent()
        msFile = sFile

        'Set page view mode
        If Main.gOptions.PageViewRealtime Then
            ' Applied only when the PageViewRealtime option is set; otherwise the control keeps
            ' its existing view mode.
            txtWords.ViewMode = 256
        End If

        UltraToolbarsManager.Tools("Audio").SharedProps.Enabled = True

        'Turn on full screen mode for the receipient control.
        UltraToolbarsManager.Tools("Full Screen Mode").SharedProps.Enabled = True
        UltraToolbarsManager.Tools("Full Screen Mode").SharedProps.Visible = True

        UltraToolbarsManager.Tools("Full Screen Mode (Receiver)").SharedProps.Enabled = True
        UltraToolbarsManager.Tools("Full Screen Mode (Receiver)").SharedProps.Visible = True

        ' These tool keys come back through ToolClick as "Rewind" and "Fast Forward" and are
        ' posted to the playback program.
        UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Rewind")
        UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Fast Forward")

        UltraToolbarsManager.Tools("Mic Lock").SharedProps.Visible = Main.gOptions.DualMicControl
        UltraToolbarsManager.Tools("Garrozo Mic").SharedProps.Visible = False
        UltraToolbarsManager.Tools("SRE Mic Only").SharedProps.Visible = True
        UltraToolbarsManager.Tools("SRE Mic Only").SharedProps.Enabled = True


    End Sub


    ''' <summary>
    ''' Posting WM_SHUT_DOWN makes the playback program close together with this window. Because the
    ''' message is posted, closing does not wait for a reply.
    ''' </summary>
    Private Sub RecordedDictationCaptioning_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_SHUT_DOWN, CType(0, IntPtr), CType(0, IntPtr))
    End Sub

    ''' <summary>
    ''' Runs the base option refresh first, then re-reads the readback delay.
    ''' </summary>
    Protected Overrides Sub OptionsChanged()
        MyBase.OptionsChanged()
        miSecondsReadbackDelay = Main.gOptions.ReadbackDelay
    End Sub

    ''' <summary>
    ''' Shell starts the playback program with the quoted file path, this window's handle (so it can
    ''' post back), the mode "Captioning", the secure-path flag, "true" and the open-mic style flag.
    ''' Shell returns without waiting, so the program's own handle arrives later through WM_USER.
    ''' </summary>
    Private Sub RecordedDictationCaptioning_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'open Garrozo
        Try
            ' When the backup option is set, the job's text and stream are backed up before the
            ' playback program starts.
            If Main.gOptions.RealtimeBacksUpAsScope Then mJob.BackupTextAndStream()
            'open Garrozo
            Shell(Main.gProduct.PathBinary & "Garrozo\Garrozo.exe """ & msFile & """ " & Handle.ToString & " Captioning " & Main.gProduct.UseSecurePath.ToString & " true " & mStyle.OpenMic.ToString, AppWinStyle.NormalFocus)
            ' Channel 1 is assumed until the first WM_CHANNEL_CHANGED arrives.
            miChannel = 1
        Catch ex As Exception
            ' A launch failure is only logged. The form still opens, and the playback handle stays
            ' zero.
            Main.gLogger.WriteException(ex, "RecordedDictationCaptioning", "load")

        End Try
    End Sub

    ''' <summary>
    ''' Restores the position saved under the key "RecordedDictationCaptioning". A failure is logged
    ''' and shown in the status bar.
    ''' </summary>
    Public Overrides Sub SetSize()
        'Position the form based upon how it was last closed
        Try
            mSizeSaver = New FormSizeSaver(Me, "RecordedDictationCaptioning", 1)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RecordedDictation", "SetSize")
            mStatus.ErrorMsg("There was a problem setting the window size.")
        End Try
    End Sub

    ''' <summary>
    ''' If SetSize failed, mSizeSaver is Nothing here, and the resulting exception is caught and
    ''' reported like any other save failure.
    ''' </summary>
    Public Overrides Sub SaveSize()
        ' Save the dimensions for next time
        Try
            mSizeSaver.Save()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RecordedDictationCaptioning", "SaveSize")
            mStatus.ErrorMsg("There was a problem saving the window size.")
        End Try
    End Sub


    ''' <summary>
    ''' The two playback-notes splitters are hidden before the base class positions the sliders,
    ''' both on load and later.
    ''' </summary>
    Protected Overrides Sub SliderPositions(ByVal fLoad As Boolean)
        Try
            splitDictationAndGarrozoNotes.Visible = False
            splitGarrozoAndNotes.Visible = False
            MyBase.SliderPositions(fLoad)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RecordedDictation", "SliderPositions")
            mStatus.ErrorMsg("There was a problem setting the slider positions.")
        End Try
    End Sub

    ''' <summary>
    ''' Minimize and restore of this window are mirrored to the playback program. After that, the
    ''' private messages from the program are handled. Every message, handled or not, then goes on
    ''' to MyBase.WndProc, so default processing still happens.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_SYSCOMMAND As Integer = &H112
        Const SC_MINIMIZE As Integer = &HF020
        Const SC_RESTORE As Integer = &HF120

        Try
            Select Case m.Msg
                Case WM_SYSCOMMAND
                    ' Only the system commands SC_MINIMIZE and SC_RESTORE are forwarded; other
                    ' system commands reach only the base.
                    Select Case m.WParam
                        Case SC_MINIMIZE
                            Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_MINIMIZE, CType(0, IntPtr), CType(0, IntPtr))
                        Case SC_RESTORE
                            Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_RESTORE, CType(0, IntPtr), CType(0, IntPtr))
                    End Select
                ' Handshake from the launched program, with its window handle in WParam. With dual
                ' mic control, the lock is turned on as soon as the link exists.
                Case WM_USER
                    mhWndGarrozo = CType(m.WParam, Integer)
                    If Main.gOptions.DualMicControl Then CType(UltraToolbarsManager.Tools("Mic Lock"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True

                ' Mic on and off requests from the playback program call the base toggle directly,
                ' bypassing this class's override, so they are not posted back as WM_MIC_ON or
                ' WM_MIC_OFF.
                Case WM_MIC_ON
                    MyBase.ToggleSREMic(True)
                Case WM_MIC_OFF
                    MyBase.ToggleSREMic(False)
                Case WM_CHANNEL_CHANGED
                    ' WParam carries the new channel, and a nonzero LParam is passed as the
                    ' playing flag.
                    ChannelChanged(CInt(m.WParam), m.LParam <> 0)
                Case WM_SET_BOOKMARK
                    ' The playback program reports a bookmark as a channel in WParam and a
                    ' position in seconds in LParam. The position is stored as a clock string for
                    ' JumpToBookmark.
                    mJob.BookmarkChannel = CType(m.WParam, Integer)
                    mJob.BookmarkPlayTime = Garrozo.SecondsToGarrozoClock(CLng(m.LParam))
                Case WM_STARTING_RECORDING
                    Try
                        'Synch Gate's TimeStamp Property is always behind Garrozo's clock
                        'as SpchGate is initialized with the first DatReady event while Garrozo is
                        'initialized with the start of recording.  This difference is the lag and it
                        'progressively grows.  Thus, we need to reset the time stamp.  The m.WParam has
                        'the length of the initial odd recording piece.
                        Dim sGarrozo As String = Garrozo.SecondsToGarrozoClock(CLng(m.WParam))
                        ' Example: a WParam of 75 seconds gives a clock string. If that string
                        ' parses as 00:01:15, DateDiff from midnight is 75 seconds, and
                        ' multiplying by 1000 gives 75000 milliseconds for ResetTimeStamp.
                        Dim lSpchGateNewTimeStamp As Integer
                        lSpchGateNewTimeStamp = CInt(DateDiff(DateInterval.Second, CDate("00:00:00"), CDate(sGarrozo)) * 1000)

                        ' A nonzero return is treated as failure and only logged. Success details
                        ' are written only when state logging is on.
                        If mSpchGate.ResetTimeStamp(0, lSpchGateNewTimeStamp) <> 0 Then
                            Main.gLogger.Write("ERROR: ResetTimeStamp was not successful.")
                        ElseIf Main.gfLogState Then
                            Main.gLogger.Write("Timestamp set to: " & lSpchGateNewTimeStamp.ToString)
                            Main.gLogger.Write("Checking TimeStamp: " & mSpchGate.TimeStamp.ToString)
                        End If
                    Catch ex As Exception
                        Main.gLogger.WriteException(ex, "RecordedDictationCaptioning", "GarrozoUI_StartingRecording")
                        mStatus.ErrorMsg("There was a problem adjusting the time stamp.")
                    End Try
                Case WM_MIC_LOCK
                    ' A nonzero WParam checks Mic Lock and zero unchecks it, which is the state
                    ' ToggleSREMic consults.
                    CType(UltraToolbarsManager.Tools("Mic Lock"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = (m.WParam <> 0)
                Case WM_SELECT_TEXT
                    Try
                        Dim iStart As Integer = CInt(m.WParam)
                        Dim iLength As Integer = CInt(m.LParam)
                        ' A negative length means "to the end". For example, with TextLength 500
                        ' and start 100, the length becomes 399.
                        If iLength < 0 Then iLength = mTranscript.TextLength - iStart - 1
                        mTranscript.SelectText(iStart, iLength)
                        mTranscript.ScrollToCursor()
                    Catch ex As Exception
                        ' Selection errors are only logged, and the message still reaches the base
                        ' WndProc.
                        Main.gLogger.WriteException(ex, "RecordedDictationCaptioning", "WM_SELECT_TEXT")
                    End Try
            End Select
            MyBase.WndProc(m)
        Catch ex As Exception
            ' Exceptions from the base WndProc also end up here and are logged, not rethrown.
            Main.gLogger.WriteException(ex, "RecordedDictationCaptioning", "WndProc")
        End Try
    End Sub

    ''' <summary>
    ''' Switching to a nonzero channel while the recognition engine is playing restarts play in both
    ''' the engine and the playback program. Channel 0 instead stops the playback program and plays
    ''' the voice track here. For example, channel 2 during engine play posts WM_PLAY, while channel
    ''' 0 posts WM_PLAY_STOP and then calls PlayVoiceTrack.
    ''' </summary>
    Private Sub ChannelChanged(ByVal iChannel As Integer, ByVal fGarrozoIsPlaying As Boolean)
        Try
            miChannel = iChannel
            'PlayVoiceTrack
            If mSpchGate.IsPlaying AndAlso iChannel <> 0 Then
                mSpchGate.Play(0, SpchGateLib.ePlayCommand.PlayCommand_Play, 0, 0)
                Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_PLAY, CType(0, IntPtr), CType(0, IntPtr))
            End If
            If iChannel = 0 Then
                Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_PLAY_STOP, CType(0, IntPtr), CType(0, IntPtr))
                'PlayVoiceTrack
                PlayVoiceTrack()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RecordedDictationCaptioning", "ChannelChanged")
        End Try

    End Sub

    ''' <summary>
    ''' Without dual mic control, every toggle is forwarded to the playback program. With it, a
    ''' toggle is forwarded only while Mic Lock is checked. The local recognition mic is toggled
    ''' through the base in every case.
    ''' </summary>
    Protected Overrides Function ToggleSREMic(ByVal fChecked As Boolean) As Boolean
        'When on Dual mic control and locked - ignore any mic comands from the 
        'transcriptionist.  Garrozo uses WM_MIC_LOCK to know when to tell speech recognition 
        'to turn the mic on/off.
        If Main.gOptions.DualMicControl = False OrElse CType(UltraToolbarsManager.Tools("Mic Lock"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            If fChecked Then
                Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_MIC_ON, CType(0, IntPtr), CType(0, IntPtr))
            Else
                Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_MIC_OFF, CType(0, IntPtr), CType(0, IntPtr))
            End If

        End If
        Return MyBase.ToggleSREMic(fChecked)
    End Function


    ''' <summary>
    ''' Maps toolbar keys to posted messages with zero parameters. The exceptions are Mic Lock,
    ''' which sends its checked state, and SRE Mic Only, which is handled locally. Keys not listed
    ''' here are left to other handlers.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick

        Try
            Select Case e.Tool.Key
                Case "Play"
                    ' While a correction is being typed, Play asks the playback program to go to
                    ' the channel instead of toggling play.
                    If mfTypingCorrection Then
                        'If typing a correction - go to the position in voice you are correcting
                        'otherwise play toggles between play and stop.
                        Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_GOTO_CHANNEL, CType(0, IntPtr), CType(0, IntPtr))
                    Else
                        Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_PLAY, CType(0, IntPtr), CType(0, IntPtr))

                    End If
                Case "Forward - Go to Next"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_NEXT_NOTE, CType(0, IntPtr), CType(0, IntPtr))
                Case "Rewind - Go to Previous"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_PREVIOUS_NOTE, CType(0, IntPtr), CType(0, IntPtr))
                Case "Go to First Marker"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_FIRST_NOTE, CType(0, IntPtr), CType(0, IntPtr))
                Case "Go to Last Marker"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_LAST_NOTE, CType(0, IntPtr), CType(0, IntPtr))
                Case "Switch Channel"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_SWITCH_CHANNEL, CType(0, IntPtr), CType(0, IntPtr))
                Case "Pause / Resume"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_PAUSE_RESUME, CType(0, IntPtr), CType(0, IntPtr))
                Case "Rewind"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_REWIND, CType(0, IntPtr), CType(0, IntPtr))
                Case "Fast Forward"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_FAST_FORWARD, CType(0, IntPtr), CType(0, IntPtr))
                Case "Volume Up"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_VOLUME_UP, CType(0, IntPtr), CType(0, IntPtr))
                Case "Volume Down"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_VOLUME_DOWN, CType(0, IntPtr), CType(0, IntPtr))
                Case "Minimize Volume"
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_MINIMIZE_VOLUME, CType(0, IntPtr), CType(0, IntPtr))
                Case "Mic Lock"
                    Dim but As Infragistics.Win.UltraWinToolbars.StateButtonTool = CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool)
                    ' CInt(True) is -1 in Visual Basic, so a checked lock posts WParam -1 and an
                    ' unchecked one posts 0. The receiving side only needs a nonzero test, like
                    ' the WM_MIC_LOCK case in WndProc.
                    Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_MIC_LOCK, CType(CInt(but.Checked), IntPtr), CType(0, IntPtr))
                Case "SRE Mic Only"
                    SREMicOnly()
            End Select
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RecordedDictationCaptioning", "ToolClick")
            mStatus.ErrorMsg("There was a problem clicking a button.")
        End Try
    End Sub


    ''' <summary>
    ''' Flips only the local recognition mic through the base toggle and never posts to the playback
    ''' program.
    ''' </summary>
    Private Sub SREMicOnly()
        Try
            MyBase.ToggleSREMic(Not mfSREMicOn)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RecordedDictationCaptioning", "SREMicOnly")
        End Try
    End Sub

    ''' <summary>
    ''' The base validates the request and fills sTime. Only when the base returns True is that time
    ''' converted to whole seconds and posted to the playback program. WM_PLAY follows only if fPlay
    ''' is set.
    ''' </summary>
    Public Overrides Function SetPlaybackTime(ByVal Button As System.Windows.Forms.MouseButtons, ByVal fPlay As Boolean, ByRef sTime As String, ByRef iTime As Integer) As Boolean

        If MyBase.SetPlaybackTime(Button, fPlay, sTime, iTime) Then

            'set the playback time in Garrozo
            Dim lTotalSeconds As Integer = CInt(Garrozo.GarrozoClockToSeconds(sTime))
            Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_SET_PLAYBACK_TIME, CType(lTotalSeconds, IntPtr), CType(0, IntPtr))

            If fPlay Then
                Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_PLAY, CType(0, IntPtr), CType(0, IntPtr))
            End If

            mStatus.GoodMsg("Playback time set to " & sTime & ".", "Msg")
            Return True

        End If

    End Function

    ''' <summary>
    ''' The go-to-channel post is queued before the base correction check runs.
    ''' </summary>
    Protected Overrides Sub TypingCorrectionCheck()
        If mfTypingCorrection Then
            Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_GOTO_CHANNEL, CType(0, IntPtr), CType(0, IntPtr))
        End If
        MyBase.TypingCorrectionCheck()
    End Sub

    ''' <summary>
    ''' Keeps the base bookmark behaviour unchanged.
    ''' </summary>
    Protected Overrides Sub SetBookmark()
        MyBase.SetBookmark()
    End Sub

    ''' <summary>
    ''' The base jumps the text first. The two posts then arrive in order: first the channel, then
    ''' the time that WM_SET_BOOKMARK stored.
    ''' </summary>
    Protected Overrides Sub JumpToBookmark()
        MyBase.JumpToBookmark()
        Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_GOTO_CHANNEL, CType(mJob.BookmarkChannel, IntPtr), CType(0, IntPtr))

        Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_SET_PLAYBACK_TIME, _
        CType(Garrozo.GarrozoClockToSeconds(mJob.BookmarkPlayTime), IntPtr), CType(0, IntPtr))

    End Sub

    ''' <summary>
    ''' The index of the saved speaker goes in WParam so that the playback program loads that
    ''' speaker.
    ''' </summary>
    Private Sub speakerSaved(ByVal index As Integer) Handles ucSpeakers.SpeakerSaved
        Try
            Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_LOAD_SPEAKER, CType(index, IntPtr), CType(0, IntPtr))
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RecordeedDicationCaptioning", "speakerSaved")
        End Try
    End Sub


    ''' <summary>
    ''' Tells the playback program that recognition is ready, then enables the SRE Mic button.
    ''' Because it touches the toolbar, it is run on the form's thread through BeginInvoke.
    ''' </summary>
    Private Sub SetReadySRE()
        Try
            'declare WM_CLIENT_READY as 0x400 & 31
            Win32API.PostMessage(CType(mhWndGarrozo, IntPtr), WM_SRE_IS_READY, CType(0, IntPtr), CType(0, IntPtr))
            UltraToolbarsManager.Tools("SRE Mic").SharedProps.Enabled = True
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RecordedDictationCaptioning", "SetReadySRE")
        End Try
    End Sub

    ''' <summary>
    ''' BeginInvoke queues SetReadySRE on the form's UI thread and returns without waiting.
    ''' </summary>
    Private Sub mSpchGate_LoadSessionSuccess() Handles mSpchGate.LoadSessionSuccess
        Dim myDelegate As New NoArgsDelegate(AddressOf SetReadySRE)
        BeginInvoke(myDelegate)
    End Sub

    ''' <summary>
    ''' A topic change is handled as readiness again, so WM_SRE_IS_READY is posted once more.
    ''' </summary>
    Private Sub mSpchGate_TopicChanged(ByVal sNewTopic As String) Handles mSpchGate.TopicChanged
        Dim myDelegate As New NoArgsDelegate(AddressOf SetReadySRE)
        BeginInvoke(myDelegate)
    End Sub

End Class
