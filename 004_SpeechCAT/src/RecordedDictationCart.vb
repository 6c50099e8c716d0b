Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports SpchGateLib
Imports System.Runtime.InteropServices

''' <summary>
''' Recorded-dictation cart that works the companion Garrozo process by posting window messages to
''' the handle Garrozo reports back, and takes its replies in WndProc. Every command here is a
''' PostMessage, so this form never waits for Garrozo to act on it.
''' </summary>
Public Class RecordedDictationCart
    Inherits SpeechCAT.Cart

#Region "Windows Messages"

    ''' <summary>
    ''' WM_USER is the Windows base for private messages, and every code below is an offset from it.
    ''' Garrozo must use the same offsets both ways. WM_USER itself is the handshake message:
    ''' WndProc reads Garrozo's window handle from its WParam.
    ''' </summary>
    Private WM_USER As Integer = &H400

    ''' <summary>
    ''' WM_MIC_ON and WM_MIC_OFF go both ways. ToggleSREMic posts them to Garrozo, and WndProc
    ''' receives them to switch the speech engine mic through the base class.
    ''' </summary>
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
    ''' <summary>
    ''' Only ever received. WndProc passes WParam as the new channel and LParam (nonzero or not) to
    ''' ChannelChanged.
    ''' </summary>
    Private WM_CHANNEL_CHANGED As Integer = WM_USER + 21
    Private WM_PLAY_STOP As Integer = WM_USER + 22
    ''' <summary>
    ''' WM_QUESTION through WM_NEW_JOB must stay consecutive and in MarkerType order. SendMarker
    ''' builds the non-speaker codes as WM_QUESTION + Type, so NewJob (3) gives WM_USER + 26.
    ''' </summary>
    Private WM_QUESTION As Integer = WM_USER + 23
    Private WM_ANSWER As Integer = WM_USER + 24
    Private WM_SPEAKER As Integer = WM_USER + 25
    Private WM_NEW_JOB As Integer = WM_USER + 26
    ''' <summary>
    ''' Both SetPlaybackTime and JumpToBookmark send whole seconds in WParam.
    ''' </summary>
    Private WM_SET_PLAYBACK_TIME As Integer = WM_USER + 27
    Private WM_LOAD_SPEAKER As Integer = WM_USER + 28
    ''' <summary>
    ''' Received from Garrozo with the channel in WParam and seconds in LParam; WndProc stores both
    ''' on the job for JumpToBookmark to send back later.
    ''' </summary>
    Private WM_SET_BOOKMARK As Integer = WM_USER + 29
    Private WM_SRE_VOLUME_LEVEL As Integer = WM_USER + 30
    Private WM_SRE_IS_READY As Integer = WM_USER + 31
    ''' <summary>
    ''' Received with the recording start in seconds in WParam; WndProc uses it to re-base the
    ''' speech engine timestamp.
    ''' </summary>
    Private WM_STARTING_RECORDING As Integer = WM_USER + 32
    ''' <summary>
    ''' Two-way: ToolClick sends the Mic Lock button state, and WndProc sets the button from
    ''' Garrozo's WParam.
    ''' </summary>
    Private WM_MIC_LOCK As Integer = WM_USER + 33
    ''' <summary>
    ''' Received with the selection start in WParam and the length in LParam.
    ''' </summary>
    Private WM_SELECT_TEXT As Integer = WM_USER + 35
    'RapidTypist keypad messages
    Private WM_KEYPAD_0 As Integer = WM_USER + 35
    ''' <summary>
    ''' The keypad codes must stay contiguous because KeyDown posts WM_KEYPAD_0 + digit. For
    ''' example, NumPad7 or Alt+7 posts WM_USER + 42.
    ''' </summary>
    Private WM_KEYPAD_1 As Integer = WM_USER + 36
    Private WM_KEYPAD_2 As Integer = WM_USER + 37
    Private WM_KEYPAD_3 As Integer = WM_USER + 38
    Private WM_KEYPAD_4 As Integer = WM_USER + 39
    Private WM_KEYPAD_5 As Integer = WM_USER + 40
    Private WM_KEYPAD_6 As Integer = WM_USER + 41
    Private WM_KEYPAD_7 As Integer = WM_USER + 42
    Private WM_KEYPAD_8 As Integer = WM_USER + 43
    Private WM_KEYPAD_9 As Integer = WM_USER + 44

#End Region 'Windows Messages

    ''' <summary>
    ''' Given to the base constructor and passed again, quoted, on Garrozo's command line in Load.
    ''' </summary>
    Private msFile As String 'path to file (e.g. D:\Sure\MyJob.dwt)
    ''' <summary>
    ''' Stays zero until Garrozo posts WM_USER with its handle, so commands posted before that
    ''' handshake have no Garrozo window as their target.
    ''' </summary>
    Private mhWndGarrozo As Integer 'handle of Garrozo UI window
    ''' <summary>
    ''' Created only in SetSize, so SaveSize depends on SetSize having run first.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver 'for saving the form's size and position between loads
    ''' <summary>
    ''' Refreshed in OptionsChanged, and subtracted from each word's time in CheckReplaceText before
    ''' a marker is sent.
    ''' </summary>
    Private miSecondsReadbackDelay As Integer     'the number of seconds before a line is heard that SpeechGate subtracts 
    ''' <summary>
    ''' Each value is added to WM_QUESTION for every marker but Speaker, which uses its own packed
    ''' WM_SPEAKER message.
    ''' </summary>
    Public Enum MarkerType
        Question = 0
        Answer
        Speaker
        NewJob
    End Enum

    ''' <summary>
    ''' The base constructor runs first and InitializeComponent before the toolbar changes, because
    ''' those changes look tools up by key in the inherited toolbar manager.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        '** The text can be a DWT or SRS file path

        MyBase.New(sFile)

        InitializeComponent()

        msFile = sFile

        ' Start up in page view if the option for it is set
        If gOptions.PageViewRealtime Then
            txtWords.ViewMode = TXTextControl.ViewMode.PageView
        End If

        UltraToolbarsManager.Tools("Audio").SharedProps.Enabled = True
        UltraToolbarsManager.Tools("Full Screen Mode").SharedProps.Enabled = True
        UltraToolbarsManager.Tools("Full Screen Mode").SharedProps.Visible = True
        UltraToolbarsManager.Tools("Full Screen Mode (Receiver)").SharedProps.Enabled = True
        UltraToolbarsManager.Tools("Full Screen Mode (Receiver)").SharedProps.Visible = True

        ' These two tools are added at run time, and their clicks are handled in ToolClick as
        ' WM_REWIND and WM_FAST_FORWARD.
        UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Rewind")
        UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Fast Forward")

        ' Mic Lock is shown only under dual mic control, the same option that gates mic forwarding
        ' in ToggleSREMic.
        UltraToolbarsManager.Tools("Mic Lock").SharedProps.Visible = gOptions.DualMicControl

        ' Hides Garrozo Mic and shows SRE Mic Only, whose click runs SREMicOnly and switches the
        ' speech engine mic alone.
        UltraToolbarsManager.Tools("Garrozo Mic").SharedProps.Visible = False
        UltraToolbarsManager.Tools("SRE Mic Only").SharedProps.Visible = True
        UltraToolbarsManager.Tools("SRE Mic Only").SharedProps.Enabled = True
    End Sub

    ''' <summary>
    ''' Posted as the form closes; the form does not wait for Garrozo to exit.
    ''' </summary>
    Private Sub RecordedDictationCart_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Close Garrozo
        Win32API.PostMessage(mhWndGarrozo, WM_SHUT_DOWN, 0, 0)
    End Sub

    Protected Overrides Sub OptionsChanged()
        MyBase.OptionsChanged()

        ' Kept in a field so CheckReplaceText can read the delay for each word without going back
        ' to gOptions.
        miSecondsReadbackDelay = gOptions.ReadbackDelay
    End Sub


    Private Sub RecordedDictationCart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '** Alt+1 picked up inside transcript and this, means it is picked up when a checklist item is selected, but that is not much of a problem
        Dim iKey As Integer

        Try
            ' Only with open mic, and only for plain keypad digits or Alt plus a top-row digit
            ' with no Shift or Ctrl. Such keys are swallowed so they reach Garrozo and not the
            ' transcript.
            If e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9 AndAlso _
                    e.Shift = False AndAlso e.Control = False AndAlso e.Alt = False AndAlso _
                    mStyle.OpenMic Then
                e.Handled = True
                e.SuppressKeyPress = True
                ' The Keys values for NumPad0 to NumPad9 are consecutive, so subtracting NumPad0
                ' gives the digit; NumPad3 gives 3.
                iKey = e.KeyCode - Keys.NumPad0
                Win32API.PostMessage(mhWndGarrozo, WM_KEYPAD_0 + iKey, 0, 0)
            ElseIf e.Alt AndAlso e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9 AndAlso _
                    e.Shift = False AndAlso e.Control = False AndAlso mStyle.OpenMic Then
                e.Handled = True
                e.SuppressKeyPress = True
                iKey = e.KeyCode - Keys.D0
                Win32API.PostMessage(mhWndGarrozo, WM_KEYPAD_0 + iKey, 0, 0)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictationCart", "RecordedDictationCart_KeyDown")
        End Try
    End Sub

    Private Sub RecordedDictationCart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The backup is made before Garrozo starts, so it holds the job as it was on load.
            If gOptions.RealtimeBacksUpAsScope Then mJob.BackupTextAndStream()
            ' The command line gives Garrozo the quoted file path, this form's window handle to
            ' post replies to, the word Cart, the secure-path flag, a literal true and the
            ' open-mic flag. Shell returns without waiting, and the handle comes back later
            ' through WM_USER.
            Shell(gProduct.PathBinary + "Garrozo\Garrozo.exe """ + msFile + """ " + Me.Handle.ToString() + " Cart " + gProduct.UseSecurePath.ToString + " true " + mStyle.OpenMic.ToString(), AppWinStyle.NormalFocus)
            ' Starts on channel 1, which ChannelChanged treats as a Garrozo channel and not the
            ' speech engine voice track (channel 0).
            miChannel = 1
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictationCart", "load")
        End Try

    End Sub

    Public Overrides Sub SetSize()
        Try
            mSizeSaver = New FormSizeSaver(Me, "RecordedDictationCart", 1)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictation", "SetSize")
            mStatus.ErrorMsg("There was a problem setting the window size.")
        End Try
    End Sub

    Public Overrides Sub SaveSize()
        '** Saves the window size
        Try
            mSizeSaver.Save()
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictationCart", "SaveSize")
            mStatus.ErrorMsg("There was a problem saving the window size.")
        End Try
    End Sub

    Protected Overrides Sub SliderPositions(ByVal fLoad As Boolean)

        Try
            ' Both splitters are hidden before the base lays out the sliders, so it works only
            ' with the panes that stay visible.
            splitDictationAndGarrozoNotes.Visible = False
            splitGarrozoAndNotes.Visible = False
            MyBase.SliderPositions(fLoad)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictation", "SliderPositions")
            mStatus.ErrorMsg("There was a problem setting the slider positions.")
        End Try
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'Allows the program to send back and forth messages.

        Try
            Select Case m.Msg
                ' Minimizing or restoring this form is mirrored to the Garrozo window.
                Case WM_SYSCOMMAND
                    '** Allows form to be minimized
                    If m.WParam = SC_MINIMIZE Then
                        Win32API.PostMessage(mhWndGarrozo, WM_MINIMIZE, 0, 0)
                    ElseIf m.WParam = SC_RESTORE Then
                        Win32API.PostMessage(mhWndGarrozo, WM_RESTORE, 0, 0)
                    End If

                Case WM_USER
                    mhWndGarrozo = CInt(m.WParam)
                    ' Once Garrozo has reported in, Mic Lock starts checked under dual mic
                    ' control, which lets ToggleSREMic forward mic changes at once.
                    If gOptions.DualMicControl Then CType(UltraToolbarsManager.Tools("Mic Lock"), StateButtonTool).Checked = True

                Case WM_MIC_ON
                    MyBase.ToggleSREMic(True)

                Case WM_MIC_OFF
                    MyBase.ToggleSREMic(False)

                Case WM_CHANNEL_CHANGED
                    ChannelChanged(CInt(m.WParam), m.LParam <> 0)

                Case WM_SET_BOOKMARK
                    mJob.BookmarkChannel = CInt(m.WParam)
                    ' The seconds are stored as a Garrozo clock string, which JumpToBookmark
                    ' turns back into seconds.
                    mJob.BookmarkPlayTime = Garrozo.SecondsToGarrozoClock(CLng(m.LParam))

                Case WM_STARTING_RECORDING
                    Try
                        Dim sTime As String = Garrozo.SecondsToGarrozoClock(CLng(m.WParam))
                        ' The clock string is measured from midnight and turned into milliseconds.
                        ' If the string reads 00:01:30, DateDiff gives 90 and lTime becomes 90000,
                        ' which becomes the engine's new timestamp.
                        Dim lTime As Integer = DateDiff(DateInterval.Second, CDate("00:00:00"), CDate(sTime)) * 1000
                        ' A result other than asrcOK is only logged. The readback is logged only
                        ' when gfLogState is set.
                        If mSpchGate.ResetTimeStamp(0, lTime) <> asrc.asrc_SUCCESS Then
                            gLogger.Write("ERROR: ResetTimeStamp was not successful.")
                        ElseIf gfLogState Then
                            gLogger.Write("Timestamp set to: " & lTime.ToString)
                            gLogger.Write("Checking TimeStamp: " & mSpchGate.TimeStamp.ToString)
                        End If
                    Catch ex As Exception
                        gLogger.WriteException(ex, "RecordedDictationCart", "GarrozoUI_StartingRecording")
                        mStatus.ErrorMsg("There was a problem adjusting the time stamp.")
                    End Try

                Case WM_MIC_LOCK
                    CType(UltraToolbarsManager.Tools("Mic Lock"), StateButtonTool).Checked = m.WParam <> 0

                Case WM_SELECT_TEXT
                    Try
                        Dim iStart As Integer = CInt(m.WParam)
                        Dim iLength As Integer = CInt(m.LParam)

                        '**If iLength it is negative then it is the mins in from the end of the word
                        If iLength < 0 Then iLength = mTranscript.TextLength - iStart - 1

                        mTranscript.SelectText(iStart, iLength)

                        ' Scrolling after the selection brings the selected text into view.
                        mTranscript.ScrollToCursor()
                    Catch ex As Exception
                        gLogger.WriteException(ex, "RecordedDictationCart", "WM_SELECT_TEXT")
                    End Try


            End Select
            ' Every message reaches the base WndProc after its case has run, including Garrozo's
            ' own messages.
            MyBase.WndProc(m)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictationCart", "WndProc")
        End Try
    End Sub


    ''' <summary>
    ''' Channel 0 is the speech engine voice track; any other number is a Garrozo channel.
    ''' </summary>
    Private Sub ChannelChanged(ByVal iChannel As Integer, ByVal fGarrozoIsPlaying As Boolean)
        Try
            miChannel = iChannel

            ' Don't play the voice if it should not be playing
            If mSpchGate.IsPlaying AndAlso iChannel <> 0 Then
                mSpchGate.Play(0, ePlayCommand.PlayCommand_Play, 0, 0)
                Win32API.PostMessage(mhWndGarrozo, WM_PLAY, 0, 0)
            End If

            ' Moving to channel 0 stops Garrozo first, then plays the voice track.
            If iChannel = 0 Then
                Win32API.PostMessage(mhWndGarrozo, WM_PLAY_STOP, 0, 0)
                PlayVoiceTrack()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictationCart", "ChannelChanged")
        End Try
    End Sub

    Protected Overrides Function ToggleSREMic(ByVal fChecked As Boolean) As Boolean
        ' Garrozo is told only when dual mic control is off or Mic Lock is checked. The base
        ' toggles the engine mic in every case.
        If Not gOptions.DualMicControl OrElse CType(UltraToolbarsManager.Tools("Mic Lock"), StateButtonTool).Checked Then
            If fChecked Then
                Win32API.PostMessage(mhWndGarrozo, WM_MIC_ON, 0, 0)
            Else
                Win32API.PostMessage(mhWndGarrozo, WM_MIC_OFF, 0, 0)
            End If
        End If
        MyBase.ToggleSREMic(fChecked)
    End Function

    Private Sub SendMarker(ByVal Type As MarkerType, ByVal iSRETimeSeconds As Integer, Optional ByVal iSpeakerNumber As Integer = -1)
        If Type = MarkerType.Speaker Then
            ' A speaker number below 1, including the default of -1, sends nothing. Otherwise the
            ' seconds and speaker number share one WParam through Utils.PackIntegers.
            If iSpeakerNumber >= 1 Then
                Dim lParm As Int64 = Utils.PackIntegers(iSRETimeSeconds, iSpeakerNumber)
                Win32API.PostMessage(mhWndGarrozo, WM_SPEAKER, lParm, mTranscript.TextLength)
            End If
        Else
            ' LParam carries the transcript length at the moment the marker is sent, as its
            ' position in the text. Answer (1) posts WM_ANSWER.
            Win32API.PostMessage(mhWndGarrozo, WM_QUESTION + Type, iSRETimeSeconds, mTranscript.TextLength)

        End If

    End Sub

    Protected Overrides Sub CheckReplaceText(ByRef sWord As String, ByRef sFile As String, ByRef fIsMacro As Boolean, ByRef fIsMarkerOrSpeaker As Boolean, ByRef MacroType As JobEditor.MacroType, ByRef iSpeakerNumber As Integer, ByRef sSpeakerText As String, ByRef sNewPunct As String, ByRef sPreviousWord As String, ByRef iSelStart As Integer, ByVal fCheckAddPunct As Boolean, ByVal iTime As Integer, ByRef sExtraText As String, ByRef fIsPeriod As Boolean, ByVal attributes As WordAttibutes, ByRef PreNL As Boolean)

        Try
            ' The base call runs first because it fills MacroType and iSpeakerNumber, which the
            ' Select below reads.
            MyBase.CheckReplaceText(sWord, sFile, fIsMacro, fIsMarkerOrSpeaker, MacroType, iSpeakerNumber, sSpeakerText, sNewPunct, sPreviousWord, iSelStart, fCheckAddPunct, iTime, sExtraText, fIsPeriod, attributes, PreNL)

            ' The engine time is in milliseconds. With iTime 65000 and a 5-second delay, dTime is
            ' 60, and CInt then rounds it to a whole second.
            Dim dTime As Double = iTime / 1000
            dTime -= miSecondsReadbackDelay
            'Don't want to check adding punct unless really adding punct
            If fCheckAddPunct Then
                Select Case MacroType
                    Case JobEditor.MacroType.Question
                        SendMarker(MarkerType.Question, CInt(dTime))
                    Case JobEditor.MacroType.Answer
                        SendMarker(MarkerType.Answer, CInt(dTime))
                    Case JobEditor.MacroType.Speaker, JobEditor.MacroType.Speaker2
                        SendMarker(MarkerType.Speaker, CInt(dTime), iSpeakerNumber)
                    Case JobEditor.MacroType.NewJob
                        SendMarker(MarkerType.NewJob, CInt(dTime))
                End Select
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictationCart", "CheckReplaceText")
            mStatus.ErrorMsg("There was a problem replacing text.")
        End Try
    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            Select Case e.Tool.Key
                Case "Play"
                    ' During typing correction, Play posts WM_GOTO_CHANNEL in place of WM_PLAY.
                    If mfTypingCorrection Then
                        Win32API.PostMessage(mhWndGarrozo, WM_GOTO_CHANNEL, 0, 0)
                    Else
                        Win32API.PostMessage(mhWndGarrozo, WM_PLAY, 0, 0)
                    End If
                Case "Forward - Go to Next"
                    Win32API.PostMessage(mhWndGarrozo, WM_NEXT_NOTE, 0, 0)
                Case "Rewind - Go to Previous"
                    Win32API.PostMessage(mhWndGarrozo, WM_PREVIOUS_NOTE, 0, 0)
                Case "Go to First Marker"
                    Win32API.PostMessage(mhWndGarrozo, WM_FIRST_NOTE, 0, 0)
                Case "Go to Last Marker"
                    Win32API.PostMessage(mhWndGarrozo, WM_LAST_NOTE, 0, 0)
                Case "Switch Channel"
                    Win32API.PostMessage(mhWndGarrozo, WM_SWITCH_CHANNEL, 0, 0)
                Case "Pause / Resume"
                    Win32API.PostMessage(mhWndGarrozo, WM_PAUSE_RESUME, 0, 0)
                Case "Rewind"
                    Win32API.PostMessage(mhWndGarrozo, WM_REWIND, 0, 0)
                Case "Fast Forward"
                    Win32API.PostMessage(mhWndGarrozo, WM_FAST_FORWARD, 0, 0)
                Case "Volume Up"
                    Win32API.PostMessage(mhWndGarrozo, WM_VOLUME_UP, 0, 0)
                Case "Volume Down"
                    Win32API.PostMessage(mhWndGarrozo, WM_VOLUME_DOWN, 0, 0)
                Case "Minimize Volume"
                    Win32API.PostMessage(mhWndGarrozo, WM_MINIMIZE_VOLUME, 0, 0)
                Case "Mic Lock"
                    ' VB turns the Boolean into -1 for True and 0 for False. The WM_MIC_LOCK case
                    ' in WndProc reads any nonzero value as checked.
                    Win32API.PostMessage(mhWndGarrozo, WM_MIC_LOCK, CType(e.Tool, StateButtonTool).Checked, 0)
                Case "SRE Mic Only"
                    SREMicOnly()
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictation", "ToolClick")
            mStatus.ErrorMsg("There was a problem clicking a button.")
        End Try
    End Sub

    Private Sub SREMicOnly()
        Try
            ' Calls the base directly and not this class's override, so Garrozo is not told of
            ' the change.
            MyBase.ToggleSREMic(Not mfSREMicOn)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictationCart", "SREMicOnly")
        End Try
    End Sub
    Public Overrides Function SetPlaybackTime(ByVal Button As System.Windows.Forms.MouseButtons, ByVal fPlay As Boolean, ByRef sTime As String, ByRef iTime As Integer) As Boolean
        ' Garrozo is updated only when the base accepts the time. The clock string is sent as
        ' seconds, followed by WM_PLAY when fPlay is set.
        If MyBase.SetPlaybackTime(Button, fPlay, sTime, iTime) Then
            Dim iSeconds As Integer = Garrozo.GarrozoClockToSeconds(sTime)
            Win32API.PostMessage(mhWndGarrozo, WM_SET_PLAYBACK_TIME, iSeconds, 0)
            If fPlay Then Win32API.PostMessage(mhWndGarrozo, WM_PLAY, 0, 0)
            mStatus.GoodMsg("Playback time set to " & sTime & ".", "Msg")
            Return True
        End If
    End Function

    Protected Overrides Sub TypingCorrectionCheck()
        If mfTypingCorrection Then
            ' Garrozo is posted to before the base check runs.
            Win32API.PostMessage(mhWndGarrozo, WM_GOTO_CHANNEL, 0, 0)
        End If
        MyBase.TypingCorrectionCheck()
    End Sub

    Protected Overrides Sub SetBookmark()

        MyBase.SetBookmark()

    End Sub

    Protected Overrides Sub JumpToBookmark()

        MyBase.JumpToBookmark()

        ' The channel is posted before the time, so the time is set after Garrozo has switched to
        ' the bookmarked channel.
        Win32API.PostMessage(mhWndGarrozo, WM_GOTO_CHANNEL, mJob.BookmarkChannel, 0)
        Win32API.PostMessage(mhWndGarrozo, WM_SET_PLAYBACK_TIME, Garrozo.GarrozoClockToSeconds(mJob.BookmarkPlayTime), 0)

    End Sub

    Private Sub speakerSaved(ByVal index As Integer) Handles ucSpeakers.SpeakerSaved
        '** Load speaker macro.
        Try
            ' The index of the saved speaker goes to Garrozo in WParam.
            Win32API.PostMessage(mhWndGarrozo, WM_LOAD_SPEAKER, index, 0)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordeedDictationCart", "speakerSaved")
        End Try
    End Sub

    Private Sub SetReadySRE()
        Try
            Win32API.PostMessage(mhWndGarrozo, WM_SRE_IS_READY, 0, 0)
            ' SRE Mic is enabled only once the engine signals a loaded session or a topic change.
            UltraToolbarsManager.Tools("SRE Mic").SharedProps.Enabled = True
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedDictationCart", "SetReadySRE")
        End Try
    End Sub

    Private Sub mSpchGate_LoadSessionSuccess() Handles mSpchGate.LoadSessionSuccess
        ' BeginInvoke queues SetReadySRE on the form's thread, where the toolbar can be updated,
        ' without blocking the caller.
        Dim DoneLoadTopic As New NoArgsDelegate(AddressOf SetReadySRE)
        Me.BeginInvoke(DoneLoadTopic)

    End Sub

    Private Sub mSpchGate_TopicChanged(ByVal sNewTopic As String) Handles mSpchGate.TopicChanged
        Dim DoneLoadTopic As New NoArgsDelegate(AddressOf SetReadySRE)
        Me.BeginInvoke(DoneLoadTopic)
    End Sub

End Class
