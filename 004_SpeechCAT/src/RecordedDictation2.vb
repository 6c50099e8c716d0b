''' <summary>
''' Transcription window for recorded dictation that runs the external Garrozo player as a separate
''' process and talks to it only through posted window messages. Toolbar clicks, numeric keys, mic
''' changes, bookmarks and speech markers are forwarded to Garrozo, and Garrozo's replies are
''' decoded in WndProc.
''' </summary>
Public Class RecordedDictation2

  ''' <summary>
  ''' Question, Answer and NewJob (0, 1, 3) are added to WM_QUESTION in SendMarker, so their order
  ''' must stay in step with WM_QUESTION, WM_ANSWER and WM_NEW_JOB. Speaker is the one value routed
  ''' separately.
  ''' </summary>
  Enum MarkerType
    Question
    Answer
    Speaker
    NewJob
  End Enum

  ''' <summary>
  ''' Private message numbers in the WM_USER range (1024 and up), posted to Garrozo and received
  ''' back in WndProc. Both windows must agree on these values, so renumbering one side breaks the
  ''' link.
  ''' </summary>
  Private WM_MIC_ON As Integer = 1024 + 1
  Private WM_MIC_OFF As Integer = 1024 + 2
  Private WM_SHUT_DOWN As Integer = 1024 + 3
  Private WM_MINIMIZE As Integer = 1024 + 4
  Private WM_RESTORE As Integer = 1024 + 5
  Private WM_GOTO_CHANNEL As Integer = 1024 + 6
  Private WM_SWITCH_CHANNEL As Integer = 1024 + 7
  Private WM_FIRST_NOTE As Integer = 1024 + 8
  Private WM_LAST_NOTE As Integer = 1024 + 9
  Private WM_NEXT_NOTE As Integer = 1024 + 10
  Private WM_PREVIOUS_NOTE As Integer = 1024 + 11
  Private WM_PLAY As Integer = 1024 + 12
  Private WM_PAUSE_RESUME As Integer = 1024 + 13
  Private WM_REWIND As Integer = 1024 + 14
  Private WM_FAST_FORWARD As Integer = 1024 + 15
  Private WM_VOLUME_UP As Integer = 1024 + 16
  Private WM_VOLUME_DOWN As Integer = 1024 + 17
  Private WM_MINIMIZE_VOLUME As Integer = 1024 + 18
  Private WM_SWITCH_PLAYBACK_DEVICE As Integer = 1024 + 19
  Private WM_VIDEO_CAPTURE As Integer = 1024 + 20
  Private WM_CHANNEL_CHANGED As Integer = 1024 + 21
  Private WM_PLAY_STOP As Integer = 1024 + 22
  Private WM_QUESTION As Integer = 1024 + 23
  Private WM_ANSWER As Integer = 1024 + 24
  Private WM_SPEAKER As Integer = 1024 + 25
  Private WM_NEW_JOB As Integer = 1024 + 26
  Private WM_SET_PLAYBACK_TIME As Integer = 1024 + 27
  Private WM_LOAD_SPEAKER As Integer = 1024 + 28
  Private WM_SET_BOOKMARK As Integer = 1024 + 29
  Private WM_SRE_VOLUME_LEVEL As Integer = 1024 + 30
  Private WM_SRE_IS_READY As Integer = 1024 + 31
  Private WM_STARTING_RECORDING As Integer = 1024 + 32
  Private WM_MIC_LOCK As Integer = 1024 + 33
  Private WM_SELECT_TEXT As Integer = 1024 + 35
  ''' <summary>
  ''' Keypad digit n maps to 1024 + 35 + n, so KeyDown can add the digit to WM_KEYPAD_0. WM_UNTRANS
  ''' and WM_PLAYBACK_JUMP_TO_END continue that run at offsets 45 and 46.
  ''' </summary>
  Private WM_KEYPAD_0 As Integer = 1024 + 35
  Private WM_KEYPAD_1 As Integer = 1024 + 1 + 35
  Private WM_KEYPAD_2 As Integer = 1024 + 2 + 35
  Private WM_KEYPAD_3 As Integer = 1024 + 3 + 35
  Private WM_KEYPAD_4 As Integer = 1024 + 4 + 35
  Private WM_KEYPAD_5 As Integer = 1024 + 5 + 35
  Private WM_KEYPAD_6 As Integer = 1024 + 6 + 35
  Private WM_KEYPAD_7 As Integer = 1024 + 7 + 35
  Private WM_KEYPAD_8 As Integer = 1024 + 8 + 35
  Private WM_KEYPAD_9 As Integer = 1024 + 9 + 35
  Private WM_UNTRANS As Integer = 1024 + 10 + 35
  Private WM_PLAYBACK_JUMP_TO_END As Integer = 1024 + 11 + 35


  Private msFile As String
  ''' <summary>
  ''' Garrozo's window handle, learned from the WM_USER message it sends after start-up. Until that
  ''' arrives it is zero, and every PostMessage in this class targets handle zero.
  ''' </summary>
  Private mhWndGarrozo As Integer

  Private mSizeSaver As FormSizeSaver

  ''' <summary>
  ''' Seconds subtracted from speech timestamps before markers are sent. It stays zero until
  ''' OptionsChanged or the Readback Delay prompt sets it.
  ''' </summary>
  Private miSecondsReadbackDelay As Integer

  Public Sub New(ByVal sFile As String, ByVal sTranscribeFile As String)
    MyBase.New(sFile, sTranscribeFile, True)

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    msFile = sFile

    ' The page-view option switches the text control into a different view mode.
    If Main.gOptions.PageViewRealtime Then txtWords.ViewMode = CType(256, TXTextControl.ViewMode)

    ' Turns on the audio, readback-delay and full-screen tools for this window. It also adds
    ' Rewind and Fast Forward to the additional toolbar, which ToolClick forwards to Garrozo.
    UltraToolbarsManager.Tools("Audio").SharedProps.Enabled = True
    UltraToolbarsManager.Tools("Readback Delay").SharedProps.Enabled = True
    UltraToolbarsManager.Tools("Readback Delay").SharedProps.Visible = True
    UltraToolbarsManager.Tools("Full Screen Mode").SharedProps.Enabled = True
    UltraToolbarsManager.Tools("Full Screen Mode").SharedProps.Visible = True
    UltraToolbarsManager.Tools("Full Screen Mode (Receiver)").SharedProps.Enabled = True
    UltraToolbarsManager.Tools("Full Screen Mode (Receiver)").SharedProps.Visible = True

    Me.UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Rewind")
    Me.UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Fast Forward")

    ' Mic Lock only appears with dual mic control. The Garrozo Mic tool is hidden in favour of
    ' SRE Mic Only, which toggles just the speech engine's mic.
    UltraToolbarsManager.Tools("Mic Lock").SharedProps.Visible = Main.gOptions.DualMicControl
    UltraToolbarsManager.Tools("Garrozo Mic").SharedProps.Visible = False
    UltraToolbarsManager.Tools("SRE Mic Only").SharedProps.Visible = True
    UltraToolbarsManager.Tools("SRE Mic Only").SharedProps.Enabled = True

  End Sub

  Private Sub RecordedDictation2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' Closing this window tells Garrozo to shut down as well, so the helper does not outlive the
    ' form.
    Win32API.PostMessage(mhWndGarrozo, WM_SHUT_DOWN, 0, 0)
  End Sub

  Protected Overrides Sub OptionsChanged()
    MyBase.OptionsChanged()
    ' Reloads the delay from global options so a change made elsewhere reaches CheckReplaceText.
    miSecondsReadbackDelay = Main.gOptions.ReadbackDelay
  End Sub

#Region " Readback Delay "

  Private Sub ReadbackDelay()
    Try
      ' Cancel leaves the delay untouched. Any other result clamps a negative entry to 0 and
      ' stores it both in the global options and in the field used for marker times.
      Dim oPrompt As New PromptNumber("Readback Delay (Seconds)", "OK", "Enter A Number Of Seconds To Subtract For Dictation Lag Time")
      oPrompt.Number = miSecondsReadbackDelay
      If oPrompt.ShowDialog(Me) <> DialogResult.Cancel Then
        Dim iNewReadbackDelay As Integer = oPrompt.Number
        If iNewReadbackDelay < 0 Then iNewReadbackDelay = 0
        Main.gOptions.ReadbackDelay = iNewReadbackDelay
        miSecondsReadbackDelay = iNewReadbackDelay
      End If
    Catch Ex As Exception
      Main.gLogger.WriteException(Ex, "RecordedDictation", "ReadbackDelay")
    End Try
  End Sub

#End Region

  Private Sub RecordedDictation2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    Try
      ' Key codes 96–105 are NumPad0–NumPad9 with no modifier. Example: NumPad7 (103) − NumPad0
      ' (96) = 7, giving WM_KEYPAD_0 + 7. Keys are only swallowed and forwarded while the style
      ' uses an open mic; otherwise they reach the editor normally.
      If e.KeyCode >= 96 AndAlso e.KeyCode <= 105 AndAlso _
         e.Shift = False AndAlso _
         e.Control = False AndAlso _
         e.Alt = False Then
        If mStyle.OpenMic Then
          e.Handled = True
          e.SuppressKeyPress = True
          Dim iKey As Integer = CInt(e.KeyCode - CInt(Keys.NumPad0))
          Win32API.PostMessage(mhWndGarrozo, CUInt(WM_KEYPAD_0 + iKey), 0, 0)
        End If
      ElseIf e.Alt AndAlso e.KeyCode >= 48 AndAlso e.KeyCode <= 57 AndAlso _
        e.Shift = False AndAlso _
        e.Control = False Then
        If mStyle.OpenMic Then
          e.Handled = True
          e.SuppressKeyPress = True
          Dim iKey As Integer = CInt(e.KeyCode - CInt(Keys.D0))
          Win32API.PostMessage(mhWndGarrozo, CUInt(WM_KEYPAD_0 + iKey), 0, 0)
        End If
      End If
    Catch Ex As Exception
      Main.gLogger.WriteException(Ex, "RecordDictation2", "RecordedDictation2_KeyDown")
    End Try
  End Sub

  Private Sub RecordedDictation2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      ' When the option is set, the text and stream are backed up before Garrozo is launched.
      If Main.gOptions.RealtimeBacksUpAsScope Then mJob.BackupTextAndStream()
      ' Launches Garrozo with the audio file in quotes, this form's handle (so it can post back),
      ' the writer role, the secure-path flag, and the open-mic flag. Shell returns without
      ' waiting for Garrozo to be ready.
      Shell(Main.gProduct.PathBinary & "Garrozo\Garrozo.exe" & " """ & msFile & """ " & Handle.ToString() & " Writer " & Main.gProduct.UseSecurePath.ToString & " true " & mStyle.OpenMic.ToString, AppWinStyle.NormalFocus)
      ' Channel 1 is assumed at start; WM_CHANNEL_CHANGED updates it later.
      miChannel = 1
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "recordeddict2", "load")
    End Try

  End Sub

  Overrides Sub AddTools()
    Try
      ' Open For Readback is shown and enabled before the base class adds its own tools.
      Me.UltraToolbarsManager.Tools("Open For Readback").SharedProps.Visible = True
      Me.UltraToolbarsManager.Tools("Open For Readback").SharedProps.Enabled = True
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "recordeddict2", "AddTools")
    End Try
    MyBase.AddTools()
  End Sub

  Overrides Sub SetSize()
    Try
      ' SaveSize relies on the saver created here. If SetSize has not run, mSizeSaver is Nothing,
      ' and the failure is logged and reported as an error message.
      mSizeSaver = New FormSizeSaver(Me, "RecordedDictation2", 1)
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordedDictation", "SetSize")
      mStatus.ErrorMsg("There was a problem setting the window size.")
    End Try
  End Sub

  Overrides Sub SaveSize()
    Try
      mSizeSaver.Save()
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordedDictation2", "SaveSize")
      mStatus.ErrorMsg("There was a problem saving the window size.")
    End Try
  End Sub

  Protected Overrides Sub SliderPositions(ByVal fLoad As Boolean)
    Try
      ' Both Garrozo-related splitters are hidden before the base class positions the remaining
      ' sliders.
      splitDictationAndGarrozoNotes.Visible = False
      splitGarrozoAndNotes.Visible = False
      MyBase.SliderPositions(fLoad)
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordedDictation", "SliderPositions")
      mStatus.ErrorMsg("There was a problem setting the slider positions.")
    End Try
  End Sub

  Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
    Try
      Select Case m.Msg
        Case Win32API.WM_SYSCOMMAND
          ' Mirrors minimize and restore of this window onto Garrozo so both windows change state
          ' together.
          Select Case m.WParam
            Case Win32API.SC_MINIMIZE
              Win32API.PostMessage(mhWndGarrozo, WM_MINIMIZE, 0, 0)
            Case Win32API.SC_RESTORE
              Win32API.PostMessage(mhWndGarrozo, WM_RESTORE, 0, 0)
          End Select

        Case &H400 'WM_USER
          ' Garrozo announces itself with WM_USER carrying its window handle in wParam. From here
          ' on, posted messages reach it, and with dual mic control the Mic Lock starts checked.
          mhWndGarrozo = m.WParam.ToInt32()
          SetMHWnd(mhWndGarrozo)
          If Main.gOptions.DualMicControl Then
            CType(UltraToolbarsManager.Tools("Mic Lock"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
          End If

        ' Calls the base toggle directly instead of the override, so a mic change reported by
        ' Garrozo is not posted straight back to it.
        Case WM_MIC_ON
          MyBase.ToggleSREMic(True)

        Case WM_MIC_OFF
          MyBase.ToggleSREMic(False)

        Case WM_CHANNEL_CHANGED
          ChannelChanged(CType(m.WParam, Integer), m.LParam <> IntPtr.Zero)

        Case WM_SET_BOOKMARK
          ' Garrozo reports the bookmark channel in wParam and the time in seconds in lParam. The
          ' time is kept as a Garrozo clock string, and JumpToBookmark converts it back.
          mJob.BookmarkChannel = CInt(m.WParam)
          mJob.BookmarkPlayTime = Garrozo.SecondsToGarrozoClock(CLng(m.LParam))

        Case WM_STARTING_RECORDING
          Try
            ' The start seconds are turned into a clock string and measured from midnight in
            ' milliseconds. A clock string of 00:01:30 gives 90 × 1000 = 90,000 ms. The speech
            ' engine's time stamp is reset to that value, and a nonzero result is logged as a
            ' failure.
            Dim sStartTime As String = Garrozo.SecondsToGarrozoClock(CLng(m.WParam))
            Dim iStartTime As Integer = CInt(DateDiff(DateInterval.Second, _
                                                      CDate("00:00:00"), _
                                                      CDate(sStartTime)) * 1000)
            If mSpchGate.ResetTimeStamp(0, iStartTime) <> 0 Then
              Main.gLogger.Write("ERROR: ResetTimeStamp was not successful.")
            Else
              If Main.gfLogState Then
                Main.gLogger.Write("Timestamp set to: " & iStartTime.ToString)
                Main.gLogger.Write("Checking TimeStamp: " & mSpchGate.TimeStamp.ToString)
              End If
            End If
          Catch ex As Exception
            Main.gLogger.WriteException(ex, "RecordedDictation2", "GarrozoUI_StartingRecording")
            mStatus.ErrorMsg("There was a problem adjusting the time stamp.")
          End Try

        Case WM_MIC_LOCK
          ' Any nonzero wParam means Garrozo has the lock on.
          CType(UltraToolbarsManager.Tools("Mic Lock"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = (m.WParam <> IntPtr.Zero)

        Case WM_SELECT_TEXT
          Try
            Dim iSelStart As Integer = CInt(m.WParam)
            Dim iSelLength As Integer = CInt(m.LParam)
            ' A negative length means "to the end": with TextLength 100 and start 40, the length
            ' becomes 100 − 40 − 1 = 59.
            If iSelLength < 0 Then iSelLength = mTranscript.TextLength - iSelStart - 1
            mTranscript.SelectText(iSelStart, iSelLength)
            mTranscript.ScrollToCursor()
          Catch ex As Exception
            Main.gLogger.WriteException(ex, "RecordedDictation2", "WM_SELECT_TEXT")
          End Try

        Case WM_PLAYBACK_JUMP_TO_END
          mTranscript.MoveToEnd()

      End Select
      ' The base WndProc always runs after the custom handling, so standard messages and the base
      ' class's own processing still happen.
      MyBase.WndProc(m)
    Catch Ex As Exception
      Main.gLogger.WriteException(Ex, "RecordedDictation2", "WndProc")
    End Try
  End Sub

  Private Sub ChannelChanged(ByVal iChannel As Integer, ByVal fGarrozoIsPlaying As Boolean)
    Try
      ' Channel 0 is the speech engine's own voice track. For any other channel, playback of the
      ' voice track is paused and Garrozo is told to play instead.
      miChannel = iChannel
      If mSpchGate.IsPlaying AndAlso iChannel <> 0 Then
        ' Make sure that the PlayStop button is on the correct state.
        mSpchGate.Play(0, SpchGateLib.ePlayCommand.PlayCommand_Pause, 0, 0)
        Win32API.PostMessage(mhWndGarrozo, WM_PLAY, 0, 0)
      End If
      If iChannel = 0 Then
        ' Switching to channel 0 stops Garrozo and starts the voice track, so only one source
        ' plays at a time.
        Win32API.PostMessage(mhWndGarrozo, WM_PLAY_STOP, 0, 0)
        PlayVoiceTrack()
      End If
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordedDictation2", "ChannelChanged")
    End Try
  End Sub

  Protected Overrides Function ToggleSREMic(ByVal fChecked As Boolean) As Boolean
    Try
      ' Garrozo's mic follows the speech mic unless dual mic control is on with Mic Lock
      ' unchecked. The speech engine's mic is toggled in every case.
      If Not Main.gOptions.DualMicControl OrElse _
        CType(UltraToolbarsManager.Tools("Mic Lock"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
        If fChecked Then
          Win32API.PostMessage(mhWndGarrozo, WM_MIC_ON, 0, 0)
        Else
          Win32API.PostMessage(mhWndGarrozo, WM_MIC_OFF, 0, 0)
        End If
      End If
      Return MyBase.ToggleSREMic(fChecked)
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordedDictation2", "ToggleSREMic")
    End Try
  End Function

  ''' <summary>
  ''' Speaker markers pack the time and speaker number into one wParam and are dropped when the
  ''' number is below 1. The others use WM_QUESTION offset by the enum value. The transcript length
  ''' in lParam tells Garrozo where in the text the marker falls.
  ''' </summary>
  Private Sub SendMarker(ByVal Type As MarkerType, ByVal iSRETimeSeconds As Integer, Optional ByVal iSpeakerNumber As Integer = -1)
    If (Type = MarkerType.Speaker) Then
      If (iSpeakerNumber >= 1) Then
        Dim wPacked As IntPtr = Utils.PackIntegers(iSRETimeSeconds, iSpeakerNumber)
        Win32API.PostMessage(mhWndGarrozo, WM_SPEAKER, wPacked, mTranscript.TextLength)
      End If
      Return
    End If
    Win32API.PostMessage(mhWndGarrozo, WM_QUESTION + CInt(Type), iSRETimeSeconds, mTranscript.TextLength)
  End Sub

  Protected Overrides Sub CheckReplaceText(ByRef sWord As String, ByRef sFile As String, ByRef fIsMacro As Boolean, ByRef fIsMarkerOrSpeaker As Boolean, ByRef MacroType As JobEditor.MacroType, ByRef iSpeakerNumber As Integer, ByRef sSpeakerText As String, ByRef sNewPunct As String, ByRef sPreviousWord As String, ByRef iSelStart As Integer, ByVal fCheckAddPunct As Boolean, ByVal iTime As Integer, ByRef sExtraText As String, ByRef fIsPeriod As Boolean, ByVal attributes As WordAttibutes, ByRef PreNL As Boolean)
    Try
      MyBase.CheckReplaceText(sWord, sFile, fIsMacro, fIsMarkerOrSpeaker, MacroType, iSpeakerNumber, sSpeakerText, sNewPunct, sPreviousWord, iSelStart, fCheckAddPunct, iTime, sExtraText, fIsPeriod, attributes, PreNL)
      ' The word time in milliseconds becomes seconds less the readback delay. For 125,400 ms with
      ' a 3-second delay, 125.4 − 3 = 122.4, which CInt rounds to 122. Words earlier than the
      ' delay give negative times, which are sent as they are.
      Dim iSREPlayTime As Double = iTime / 1000
      iSREPlayTime -= miSecondsReadbackDelay
      ' Markers are only sent when punctuation checking is requested, and only for the four marker
      ' macro types. Speaker and Speaker2 both map to a speaker marker.
      If fCheckAddPunct Then
        Select Case MacroType
          Case JobEditor.MacroType.Question
            SendMarker(MarkerType.Question, CInt(iSREPlayTime))
          Case JobEditor.MacroType.Answer
            SendMarker(MarkerType.Answer, CInt(iSREPlayTime))
          Case JobEditor.MacroType.Speaker, JobEditor.MacroType.Speaker2
            SendMarker(MarkerType.Speaker, CInt(iSREPlayTime), iSpeakerNumber)
          Case JobEditor.MacroType.NewJob
            SendMarker(MarkerType.NewJob, CInt(iSREPlayTime))
        End Select
      End If
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordedDictation2", "CheckReplaceText")
      mStatus.ErrorMsg("There was a problem replacing text.")
    End Try
  End Sub

  Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
    Try
      Select Case e.Tool.Key
        Case "Play"
          ' During typing correction, Play first sends Garrozo back to its channel rather than
          ' starting playback.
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
          Dim stb As Infragistics.Win.UltraWinToolbars.StateButtonTool = CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool)
          ' CInt(True) is −1 in Visual Basic, so wParam is −1 when checked and 0 when not. The
          ' echo back in WM_MIC_LOCK treats any nonzero value as checked.
          Win32API.PostMessage(mhWndGarrozo, WM_MIC_LOCK, CInt(stb.Checked), 0)
        Case "SRE Mic Only"
          SREMicOnly()
        Case "Readback Delay"
          ReadbackDelay()
      End Select
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordedDictation", "ToolClick")
      mStatus.ErrorMsg("There was a problem clicking a button.")
    End Try
  End Sub

  Private Sub SREMicOnly()
    Try
      ' Toggles only the speech engine's mic through the base class, bypassing the override so
      ' Garrozo's mic is left alone.
      MyBase.ToggleSREMic(Not mfSREMicOn)
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordedDictation2", "SREMicOnly")
    End Try
  End Sub

  Public Overrides Function SetPlaybackTime(ByVal Button As MouseButtons, ByVal fPlay As Boolean, ByRef sTime As String, ByRef iTime As Integer) As Boolean
    Try
      Dim iTmp1 As Integer = mTranscript.SelectionStart
      Dim iTmp2 As Integer = mTranscript.SelectionLength
      ' On a right click past the first two characters, the caret steps back two characters and
      ' selects the word there, so the base lookup reads that word's time. The original selection
      ' is put back only when the base call succeeds.
      If (mTranscript.SelectionStart > 2) AndAlso (Button = MouseButtons.Right) Then
        mTranscript.SelectionStart = mTranscript.SelectionStart - 2
        mTranscript.SelectWord(False, False)
      End If

      If MyBase.SetPlaybackTime(Button, fPlay, sTime, iTime) Then
        ' Garrozo takes the time as whole seconds, so the clock string from the base class is
        ' converted before posting. Playback starts only when fPlay is set.
        Dim iPlayTime As Integer = CInt(Garrozo.GarrozoClockToSeconds(sTime))
        Win32API.PostMessage(mhWndGarrozo, WM_SET_PLAYBACK_TIME, iPlayTime, 0)
        If fPlay Then Win32API.PostMessage(mhWndGarrozo, WM_PLAY, 0, 0)
        mStatus.GoodMsg("Playback time set to " & sTime & ".", "Msg")
        mTranscript.SelectionStart = iTmp1
        mTranscript.SelectionLength = iTmp2
        SetPlaybackTime = True
      End If
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordedDictation2", "SetPlaybackTime")
    End Try
  End Function

  Protected Overrides Sub TypingCorrectionCheck()
    ' In typing-correction mode Garrozo is sent back to its channel before the base check runs.
    If mfTypingCorrection Then Win32API.PostMessage(mhWndGarrozo, WM_GOTO_CHANNEL, 0, 0)
    MyBase.TypingCorrectionCheck()
  End Sub

  Protected Overrides Sub SetBookmark()
    MyBase.SetBookmark()

  End Sub

  Protected Overrides Sub JumpToBookmark()
    MyBase.JumpToBookmark()
    ' The channel is posted before the time, and posted messages are handled in order, so the seek
    ' applies to the bookmarked channel.
    Win32API.PostMessage(mhWndGarrozo, WM_GOTO_CHANNEL, mJob.BookmarkChannel, 0)
    Win32API.PostMessage(mhWndGarrozo, WM_SET_PLAYBACK_TIME, CLng(Garrozo.GarrozoClockToSeconds(mJob.BookmarkPlayTime)), 0)
  End Sub

#Region "Load Speaker in Garrozo"
  Private Sub speakerSaved(ByVal index As Integer) Handles ucSpeakers.SpeakerSaved
    Try
      ' Passes the saved speaker's index so Garrozo can load that speaker.
      Win32API.PostMessage(mhWndGarrozo, WM_LOAD_SPEAKER, index, 0)
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordeedDication2", "speakerSaved")
    End Try
  End Sub
#End Region

  Private Sub SetReadySRE()
    Try
      ' Tells Garrozo the speech engine is ready and enables the SRE Mic tool.
      Win32API.PostMessage(mhWndGarrozo, WM_SRE_IS_READY, 0, 0)
      UltraToolbarsManager.Tools("SRE Mic").SharedProps.Enabled = True
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "RecordedDictation2", "SetReadySRE")
    End Try
  End Sub

  Private Sub mSpchGate_LoadSessionSuccess() Handles mSpchGate.LoadSessionSuccess
    ' BeginInvoke runs SetReadySRE on the form's thread, where toolbar changes belong, and returns
    ' without waiting. Both a loaded session and a topic change lead to the same ready signal.
    Dim dlgtSetReadySRE As New NoArgsDelegate(AddressOf SetReadySRE)
    BeginInvoke(dlgtSetReadySRE)
  End Sub

  Private Sub mSpchGate_TopicChanged(ByVal sNewTopic As String) Handles mSpchGate.TopicChanged
    Dim dlgtSetReadySRE As New NoArgsDelegate(AddressOf SetReadySRE)
    BeginInvoke(dlgtSetReadySRE)
  End Sub


End Class
