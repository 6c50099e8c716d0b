''' <summary>
''' Hosts the recording session. GarrozoUI records and plays audio, and Notes holds the timestamped
''' notes. This form routes toolbar clicks, window messages, keys, foot pedal actions and keypad
''' commands to one or the other. It also copies the record time and the play position between the
''' two so the notes stay in step with the audio.
''' </summary>
Public Class Record
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Job file path given to the constructor; it feeds the Job, both child controls and any
    ''' KeyPadInspector.
    ''' </summary>
    Private msFile As String
    ''' <summary>
    ''' Holds the result of GarrozoUI.Initialize from the constructor; Record_Activated reads it
    ''' once and closes the form when it is False.
    ''' </summary>
    Private mfGarrozoOk As Boolean  'Set at the app level to see if the user has a good setup.
    ''' <summary>
    ''' Wraps the status bar; it stays Nothing if the constructor throws before creating it, which
    ''' is why Handler tests it.
    ''' </summary>
    Private mStatus As StatusWrapper
#Region " Tool Forms "
    ''' <summary>
    ''' Tool windows are created on first use and reused after that; Record_Closing closes the three
    ''' below, while the gains window is disposed and rebuilt each time Gains runs.
    ''' </summary>
    Protected WithEvents mfrmFootPedalSetup As FootpedalSetup
    Protected WithEvents mfrmKeyPadInspector As KeyPadInspector
    Protected WithEvents mfrmKeyPadSetup As KeyPadSetup
    Private WithEvents mfrmGains As Gains
#End Region
    ''' <summary>
    ''' Saves the form's size and location; created in the constructor and written back in
    ''' Record_Closing.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver

    ''' <summary>
    ''' Makes the splitter restore and the sound setup check in Record_Activated happen on the first
    ''' activation only.
    ''' </summary>
    Private mfActivated As Boolean
    ''' <summary>
    ''' ClosedProperly is False from construction and becomes True only at the end of a closing pass
    ''' that got through without an exception.
    ''' </summary>
    Private mJob As Job
    ''' <summary>
    ''' Set once the record error has been reported, so repeated RecordError events show nothing
    ''' more.
    ''' </summary>
    Private mfRecordError As Boolean
    ''' <summary>
    ''' One-shot flag: when True, the next ToolClick keeps the current status message instead of
    ''' resetting it, then clears the flag.
    ''' </summary>
    Private mfIgnoreReset As Boolean
    ''' <summary>
    ''' One-shot flag: when True, the next FootPedal call returns True without toggling the pedal,
    ''' then clears the flag.
    ''' </summary>
    Private mfIgnoreFootPedal As Boolean


#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' The Job and status wrapper are built before GarrozoUI and Notes are initialized, and
    ''' SwitchChannel(0) comes last. Any exception is logged and swallowed, so the form is still
    ''' returned partly set up; if it comes before GarrozoUI.Initialize, mfGarrozoOk stays False
    ''' and the first activation closes the form.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            ' Sends unhandled exceptions on the UI thread to Handler for logging.
            AddHandler Application.ThreadException, AddressOf Handler
            UltraToolbarsManager.Tools("Edit").SharedProps.Visible = False
            msFile = sFile
            mJob = New Job(msFile)
            ' Stays False until Record_Closing finishes, so a session that ends any other way
            ' leaves the job flagged as not closed properly.
            mJob.ClosedProperly = False
            mStatus = New StatusWrapper(Status)

            mfGarrozoOk = Me.GarrozoUI.Initialize(sFile, False, gOptions.SixChannelSoundSetup, True)
            CType(UltraToolbarsManager.Tools("Time of Day Is First"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = gOptions.TimeOfDayIsFirst


            'If this is garrozo lite and it is a new job then do things to make it easy.
            Dim fLite As Boolean = False
            ' Only a Lite product opening a job whose tag file does not exist yet counts as a new
            ' Lite job.
            If gProduct.GarrozoLite AndAlso Not System.IO.File.Exists(mJob.TagFile) Then fLite = True


            Notes.Initialize(sFile, False, gOptions.IgnoreDuplicateNotes, Nothing)

            If fLite Then
                ' Builds the first note from the job. Example: title "Smith", an empty job note
                ' and UseLogin off give "Job: Smith". A job note is appended with no separator,
                ' and the login fields each follow a comma, with one trailing space.
                Dim sJobTitle As String = "Job: " & mJob.Title
                If (mJob.Note.Length > 0) Then sJobTitle += mJob.Note
                If gOptions.UseLogin = True Then sJobTitle += (", " & gOptions.User & ", " & gOptions.Judge & ", " & gOptions.Division & ", " & gOptions.Room) + " "
                Notes.Add(sJobTitle, -1)
            End If
            ' The button shows on the toolbar only when an additional playback device is
            ' configured.
            Me.UltraToolbarsManager.Toolbars(0).Tools("Switch Playback Device").SharedProps.Visible = gOptions.UseAdditionalPlaybackDevice

            'This preserves the size for most classes.
            mSizeSaver = New FormSizeSaver(Me, Nothing, FormSizeSaver.PartsToSave.SizeAndLocation)

            'assume user cannot bypass licensing by editing registry
            If gOptions.EngineCount = 0 Then Me.UltraToolbarsManager.Tools("Transcribe").SharedProps.Visible = False

            'initialize gains
            Me.UltraToolbarsManager.Tools("Gain").SharedProps.Visible = True

            'Has to be called after all initializations.
            Me.GarrozoUI.SwitchChannel(0)  'Needed to make sure test for recording works.
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "New")
        End Try
    End Sub
#End Region


#Region " Microphone Shortcut Keys "
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Try
            ' &H400 is WM_USER. Its WParam carries the character code of the hotkey letter: 82, 83
            ' and 78 are R, S and N. Stop acts only when the mic shortcut option is on, while
            ' start always acts. The message still reaches MyBase.WndProc after it is handled or
            ' after an exception.
            If m.Msg = &H400 Then
                ' Recognize id of the local hotkeys
                Select Case m.WParam
                    Case 82 ' start record hotkey, alt+R
                        Me.GarrozoUI.ToggleMic(True)
                    Case 83 ' stop record hotkey, alt+S
                        If gOptionsRecorder.MicShortcutIsEnabled Then Me.GarrozoUI.ToggleMic(False)
                    Case 78 ' jump to notes window hotkey, alt+N
                        GiveFocusToNotesWindow()
                End Select
            End If
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "WndProc")
        End Try
        MyBase.WndProc(m)
    End Sub
#End Region


    'A simple way to handle unexpected exceptions.
    Private Sub Handler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        Try
            ' Every exception is logged with the sender in the method name. The user sees a
            ' warning only when the status wrapper exists and the exception's Source does not
            ' begin with "infragistics"; the first 12 characters are compared case-insensitively.
            gLogger.WriteException(e.Exception, "Record", "Handler-" & sender.ToString)

            'don't report infragistics errors - they don't cause me any problems. (files from end users sometimes
            ' cause infragistics to throw errors due to corrupted records)
            If Not mStatus Is Nothing AndAlso Strings.Left(e.Exception.Source, 12).ToLower <> "infragistics" Then
                mStatus.WarningMsg("An error was logged.  Exit and re-enter if possible.")
            End If
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "Handler-where is your God now?")
        End Try
    End Sub

    Private Sub Record_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        RemoveHandler Application.ThreadException, AddressOf Handler
    End Sub

    ''' <summary>
    ''' Disposes any earlier gains window and builds a new one from the gain channels GarrozoUI
    ''' reports now, so the window opens with current levels. Changes come back through
    ''' mfrmGains_GainChanged. The window is shown with this form as its owner.
    ''' </summary>
    Private Sub Gains()
        'Original code assumed garrozo pro when it opened gains.
        Try

            'If the refrence of the form is not null, it may have been
            'closed by the user.  There is no problem.
            If Not (mfrmGains Is Nothing) Then
                mfrmGains.Dispose()
                mfrmGains = Nothing
            End If

            'Call UI to provide gain levels.
            Dim gainChannels() As GainChannel = Me.GarrozoUI.GetGainChannels()
            mfrmGains = New Gains(gProduct.GarrozoPro, True, gainChannels)
            mfrmGains.Show(Me)
        Catch oException As System.Exception
            'something went wrong...
            gLogger.WriteException(oException, "JobEditor", "Gains")
        End Try

    End Sub

    ''' <summary>
    ''' The note's status text goes to the Msg panel and its start time is handed to GarrozoUI as
    ''' PlayTime; the time and selection integers are not used here.
    ''' </summary>
    Private Sub Notes_PlayingNote(ByVal sStartTime As String, ByVal sStatus As String, ByVal iStartTime As Integer, ByVal iEndTime As Integer, ByVal iSelStart As Integer, ByVal iSelLength As Integer) Handles Notes.PlayingNote
        Try
            Status.Panels("Msg").Text = sStatus
            Me.GarrozoUI.PlayTime = sStartTime
        Catch oException As Exception
            'something went wrong...
            gLogger.WriteException(oException, "Record", "Playing Note")
            mStatus.ErrorMsg("There was a problem when playing a note.")
        End Try
    End Sub


    ''' <summary>
    ''' Pull path: Notes asks for the time and gets GarrozoUI's current record time.
    ''' GarrozoUI_RecordTimeChanged is the push path that keeps the same property current.
    ''' </summary>
    Private Sub Notes_SetTime() Handles Notes.SetTime
        Notes.GarrozoTime = Me.GarrozoUI.RecordTime
    End Sub

    ''' <summary>
    ''' Passes the file name that GarrozoUI announces on to Notes.
    ''' </summary>
    Private Sub GarrozoUI_SpecialFileName(ByVal sName As String) Handles GarrozoUI.SpecialFileName
        Try
            Notes.SpecialFileName = sName
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "GarrozoUI_SpecialFileName")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the start note and reports through fProcessed that it was handled; if Add throws,
    ''' fProcessed keeps whatever value GarrozoUI passed in.
    ''' </summary>
    Private Sub GarrozoUI_StartingRecording(ByVal sRecordTime As String, ByRef fProcessed As Boolean) Handles GarrozoUI.StartingRecording
        Try
            Notes.Add("Started Recording", -1)
            fProcessed = True
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "StartingRecording")
            mStatus.ErrorMsg("There was a problem adding a note.")
        End Try
    End Sub

    Private Sub GarrozoUI_StoppingRecording() Handles GarrozoUI.StoppingRecording
        Try
            Notes.Add("Stopped Recording", -1)
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "StoppingRecording")
            mStatus.ErrorMsg("There was a problem adding a note.")
        End Try
    End Sub

    ''' <summary>
    ''' Notes.GarrozoTime follows every record time change; the volume level argument is left
    ''' untouched.
    ''' </summary>
    Private Sub GarrozoUI_RecordTimeChanged(ByVal sRecordTime As String, ByRef iVoiceTrackVolumeLevel As Integer) Handles GarrozoUI.RecordTimeChanged
        Try
            Notes.GarrozoTime = sRecordTime
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "RecordTimeChanged")
            mStatus.ErrorMsg("There was a problem when the record time changed.")
        End Try
    End Sub

    ''' <summary>
    ''' Each change in the gains window goes straight to the matching GarrozoUI channel.
    ''' </summary>
    Private Sub mfrmGains_GainChanged(ByVal channel As Integer, ByVal value As Integer) Handles mfrmGains.GainChanged
        Try
            Me.GarrozoUI.Gain(channel) = value
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "gainchangled")
        End Try
    End Sub

#Region " Form State Management"

    'whenever the form is activated, check if sound card has been setup.  Also
    'force the splitter to not keep moving.

    Private Sub Record_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Try
            ' Activated fires every time the form regains focus; the flag lets this block run only
            ' once. A stored splitter position of 0 means nothing was saved, so the designer
            ' layout stays.
            If mfActivated = False Then
                mfActivated = True

                'Set the position of the divider
                If gOptions.splitGarrozoAndNotes <> 0 Then
                    Me.splitGarrozoAndNotes.SplitPosition = gOptions.splitGarrozoAndNotes
                End If
                If Not mfGarrozoOk Then
                    MsgBox("Please run Sound Setup!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Please Run Sound Setup")
                    ' Closing from here goes through Record_Closing like any other close.
                    Me.Close()
                End If
            End If
        Catch oException As System.Exception
            'something went wrong and we cannot record.
            gLogger.WriteException(oException, "Record", "Activated")
            mStatus.ErrorMsg("There was a problem activating Record.")
        End Try
    End Sub


#End Region

#Region " Toolbar Processing "
    ''' <summary>
    ''' Each click clears the status bar first, unless mfIgnoreReset asks to keep the message from
    ''' the previous pass. Keys are the tool keys from the designer; Find and Replace do nothing
    ''' here.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            If mfIgnoreReset Then
                mfIgnoreReset = False
            Else
                mStatus.Reset()
            End If

            Select Case e.Tool.Key
                Case "Gain"
                    Gains()
                Case "Time of Day Is First"
                    Me.Notes.TimeOfDayIsFirst = CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
                Case "Open For Readback"
                    OpenForReadback()
                Case "Playback Jump To End"
                    PlaybackJumpToEnd()
                Case "Rewind"
                    Rewind()
                Case "Fast Forward"
                    FastForward()
                Case "Move To Next Marker"
                    Me.Notes.MoveNext()
                Case "Move To Previous Marker"
                    Me.Notes.MovePrevious()
                Case "Transcribe"
                    Me.Transcribe()
                Case "Pause / Resume"
                    Me.GarrozoUI.PauseResume()
                Case "Play"
                    Me.GarrozoUI.Play()
                Case "Exit"
                    Me.Close()
                Case "Manual"
                    UtilitiesWithDependencies.Manual()

                Case "Play / Pause"
                    Me.GarrozoUI.PauseResume()
                Case "Switch Channel"
                    ' Toolbar, pedal and keypad all switch channel with -1; only the constructor
                    ' passes 0.
                    Me.GarrozoUI.SwitchChannel(-1)
                Case "First Marker"
                    Me.Notes.MoveFirst()
                Case "Last Marker"
                    Me.Notes.MoveLast()
                Case "Last Marker Hotkey"
                    Me.Notes.MoveLast()
                Case "Manual"
                    UtilitiesWithDependencies.Manual()
                Case "Exit"
                    Me.Close()

                Case "Find"
                Case "Replace"
                Case "Foot Pedal"
                    ' A False result means the toggle failed, so the button's check state is
                    ' flipped back. If that change raises ToolClick again, the two flags make the
                    ' second pass keep the status message and leave the pedal alone.
                    If Not (FootPedal()) Then
                        mfIgnoreReset = True
                        mfIgnoreFootPedal = True
                        'toggle value since the toggle state was changed with the click
                        CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = Not CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
                    End If
                Case "Foot Pedal Setup"
                    FootPedalSetup()
                Case "Key Pad"
                    gLogger.Write("Key Pad Clicked")
                    KeyPad(False)
                Case "Key Pad Setup"
                    gLogger.Write("Key Pad Setup Clicked")
                    SCUtils.OpenKeyPadSetup(mfrmKeyPadSetup, mStatus, "Record")
                Case "Volume Up"
                    Me.GarrozoUI.VolumeUp()
                Case "Volume Down"
                    Me.GarrozoUI.VolumeDown(False)
                Case "Minimize Volume"
                    Me.GarrozoUI.VolumeDown(True)
                Case "Switch Playback Device"
                    ' Each click flips between the main and the alternate playback device.
                    Me.GarrozoUI.PlaybackUsingAlternate = Not Me.GarrozoUI.PlaybackUsingAlternate
                Case "Start Record"
                    Me.GarrozoUI.ToggleMic(True)
                Case "Stop Record"
                    Me.GarrozoUI.ToggleMic(False)
                Case "Jump To Notes Window"
                    GiveFocusToNotesWindow()
            End Select

        Catch oException As Exception
            'something went wrong and we cannot record.
            gLogger.WriteException(oException, "Record", "ToolClick")
            mStatus.ErrorMsg("There was a problem processing that request.")
        End Try
    End Sub


    'The name of this sub is a bit confusing.  It fast forwards from
    'the current location to 3 seconds before the end.
    Private Sub FastForward()
        Dim sMsg As String = Nothing
        ' GarrozoUI fills sMsg, and it is shown as a good message in the Msg panel.
        Me.GarrozoUI.FastForward(sMsg)
        mStatus.GoodMsg(sMsg, "Msg")
    End Sub


    'This sub backs up from the current location by 3 seconds.
    Private Sub Rewind()
        Dim sMsg As String = Nothing
        Me.GarrozoUI.Rewind(sMsg)
        Me.mStatus.GoodMsg(sMsg, "Msg")
    End Sub


    Private Sub Transcribe()
        ' The code that opened the form can read DialogResult Yes after it closes. Record_Closing
        ' can still cancel the close while recording.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

#End Region

    'A pedal action is used both for keypad functions and for garrozo functions.
    'By putting it here I can make sure I handle all possibilities.
    Private Sub PedalAction(ByVal sAction As String) Handles Notes.PedalAction

        'Do not process foot pedal actions if footpedal is in setup mode.
        If gFootPedal.SetupOnly Then
            ' FootPedalSetup turns setup mode on. While it is on, every action is refused with
            ' this message, so pedal presses made during setup do not drive playback or notes.
            mStatus.AttentionMsg("Foot Pedal Setup Is Open")
            Exit Sub
        End If

        ' Each known action is echoed to the Msg panel before it runs; unknown action names fall
        ' through with no effect.
        Select Case sAction
            Case "Play"
                mStatus.GoodMsg(sAction, "Msg")
                Me.GarrozoUI.Play()
            Case "Pause"
                mStatus.GoodMsg(sAction, "Msg")
                Me.GarrozoUI.PlayStop()
            Case "Step Back"
                mStatus.GoodMsg(sAction, "Msg")
                Rewind()
            Case "Step Forward"
                mStatus.GoodMsg(sAction, "Msg")
                FastForward()
            Case "Stop Record"
                mStatus.GoodMsg(sAction, "Msg")
                Me.GarrozoUI.ToggleMic(False)
            Case "Record"
                mStatus.GoodMsg(sAction, "Msg")
                Me.GarrozoUI.ToggleMic(True)
            Case "Pause With Back Step"
                mStatus.GoodMsg(sAction, "Msg")
                ' Playback stops before the step back, so the position ends up behind the point
                ' where it paused.
                Me.GarrozoUI.PlayStop()
                Rewind()
            Case "Switch Track"
                mStatus.GoodMsg(sAction, "Msg")
                Me.GarrozoUI.SwitchChannel(-1)
            Case "Question", "Answer"
                mStatus.GoodMsg(sAction, "Msg")
                ' Question and Answer go in as plain text notes, not through the AddF11 and AddF12
                ' calls used by keys and keypad.
                Me.Notes.Add(sAction, -1)
        End Select
    End Sub


    Private Sub Record_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim iDigit As Integer
        With e

            ' KeyPreview is on, so the form sees these keys before the focused child. Only plain
            ' keys and Alt-only combinations are handled; any Ctrl or Shift leaves the key alone.
            If Not .Control AndAlso Not .Shift Then

                If .Alt Then
                    ' Keys.D1..D9 are 49..57 and NumPad1..NumPad9 are 97..105, so subtracting Keys.D0
                    ' or Keys.NumPad0 gives the digit: Alt+7 gives 55 - 48 = 7. The key is marked handled
                    ' even when SendToKeypad does not forward it.
                    If .KeyCode >= Keys.D1 AndAlso .KeyCode <= Keys.D9 Then
                        iDigit = .KeyCode - Keys.D0
                        SendToKeypad(iDigit)
                        e.Handled = True
                        e.SuppressKeyPress = True
                    ElseIf .KeyCode >= Keys.NumPad1 AndAlso .KeyCode <= Keys.NumPad9 Then
                        iDigit = .KeyCode - Keys.NumPad0
                        SendToKeypad(iDigit)
                        e.Handled = True
                        e.SuppressKeyPress = True
                    Else
                        Select Case .KeyCode
                            Case Keys.P       'Play
                                Me.GarrozoUI.Play()
                                e.Handled = True
                            Case Keys.M       'Mark
                                Me.Notes.AddCurrent()
                                e.Handled = True
                            Case Keys.S       'radio button shortcut key
                                If gOptionsRecorder.MicShortcutIsEnabled Then Me.GarrozoUI.ToggleMic(False)
                                If gfLogState Then gLogger.Write("SC Stop called")
                                e.Handled = True
                            Case Keys.R       'radio button shortcut key
                                Me.GarrozoUI.ToggleMic(True)
                                e.Handled = True
                            Case Keys.N       'Notes
                                GiveFocusToNotesWindow()
                                e.Handled = True
                        End Select
                    End If
                Else
                    'F keys
                    Select Case .KeyCode
                        ' F10, F11 and F12 add the same notes the keypad sends for ALERT, QUESTION
                        ' and ANSWER.
                        Case Keys.F10
                            Me.Notes.AddF10()
                            e.Handled = True
                        Case Keys.F11
                            Me.Notes.AddF11()
                            e.Handled = True
                        Case Keys.F12
                            Me.Notes.AddF12()
                            e.Handled = True

                    End Select
                End If
            End If

            'only set if handled
            If e.Handled Then e.SuppressKeyPress = True
        End With
    End Sub


    ''' <summary>
    ''' Returns whether the toggle worked; when mfIgnoreFootPedal is set, it clears the flag and
    ''' reports success without touching the pedal. After a real toggle, an open setup window is
    ''' told to refresh its pedal. On an exception it logs and returns False.
    ''' </summary>
    Private Function FootPedal() As Boolean
        Try
            If mfIgnoreFootPedal Then
                mfIgnoreFootPedal = False
                Return True
            Else
                Dim fOk As Boolean = Notes.ToggleFootPedal(Options.FootPedalOptionSrc.FromRecord, Me.commFootPedal)
                If Not (mfrmFootPedalSetup Is Nothing) Then mfrmFootPedalSetup.SetFootPedal()

                Return fOk
            End If
        Catch oException As System.Exception
            'something went wrong and we cannot record.
            gLogger.WriteException(oException, "Record", "FootPedal")
        End Try
    End Function


    Private Sub FootPedalSetup()
        ' With no pedal object yet, the button is checked first; SetupOnly is set on gFootPedal
        ' next, so the pedal object has to exist by then.
        If gFootPedal Is Nothing Then CType(UltraToolbarsManager.Tools("Foot Pedal"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
        If mfrmFootPedalSetup Is Nothing Then mfrmFootPedalSetup = New FootpedalSetup(Options.FootPedalOptionSrc.FromRecord)
        ' Setup mode makes PedalAction refuse pedal input while the setup window is in use.
        gFootPedal.SetupOnly = True

        mfrmFootPedalSetup.Show()
        mfrmFootPedalSetup.BringToFront()
    End Sub

    ''' <summary>
    ''' After a setup reset, a checked pedal is toggled twice, off and back on, so it restarts; an
    ''' unchecked pedal is left alone.
    ''' </summary>
    Private Sub mfrmFootPedalSetup_Reset() Handles mfrmFootPedalSetup.Reset
        If CType(UltraToolbarsManager.Tools("Foot Pedal"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            Notes.ToggleFootPedal(Options.FootPedalOptionSrc.FromRecord, Me.commFootPedal)  ' If on then off
            Notes.ToggleFootPedal(Options.FootPedalOptionSrc.FromRecord, Me.commFootPedal)  'turn off and restart
        End If
    End Sub

#Region " User Triggered Closing Code "
    Private Sub Record_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' The close is refused while recording, which also holds back Transcribe and Exit
            ' until recording stops.
            If Me.GarrozoUI.Recording Then
                e.Cancel = True
                MsgBox("Stop recording first.")
                Exit Sub
            End If

            ' Settings are copied into gOptions before the controls shut down, so they are read
            ' while the controls still hold them.
            gOptions.splitGarrozoAndNotes = Me.splitGarrozoAndNotes.SplitPosition

            Utils.CloseForm(mfrmFootPedalSetup)
            ' The inspector gets AllowClose before CloseForm is called on it.
            If Not (mfrmKeyPadInspector Is Nothing) Then mfrmKeyPadInspector.AllowClose = True
            Utils.CloseForm(mfrmKeyPadInspector)
            Utils.CloseForm(mfrmKeyPadSetup)

            Me.GarrozoUI.Terminate()
            ' Read from Notes before Notes.Terminate runs.
            gOptions.TimeOfDayIsFirst = Notes.TimeOfDayIsFirst
            Notes.Terminate()
            If Not (gFootPedal Is Nothing) Then gFootPedal.Close()

            mSizeSaver.Save()
            ' Reached only if every step above got through without an exception.
            mJob.ClosedProperly = True
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "Closing")
        End Try
    End Sub

    Private Sub Record_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'Force the audio card to properly resize by giving it the full width of the form.
        Me.GarrozoUI.SplitPosition = Me.Width
    End Sub

#End Region


    ''' <summary>
    ''' Notes messages map onto status wrapper levels: attention here, good messages in the Msg
    ''' panel, errors, and warnings in Notes_Warning.
    ''' </summary>
    Private Sub Notes_Attention(ByVal sMessage As String) Handles Notes.Attention
        mStatus.AttentionMsg(sMessage)
    End Sub

    Private Sub Notes_Status(ByVal sMessage As String) Handles Notes.Status
        mStatus.GoodMsg(sMessage, "Msg")
    End Sub

    Private Sub Notes_ErrorMsg(ByVal sMessage As String) Handles Notes.ErrorMsg
        mStatus.ErrorMsg(sMessage)
    End Sub

    ''' <summary>
    ''' Autoclose is only logged. The inspector is created once for the job file and shown again on
    ''' later calls.
    ''' </summary>
    Private Sub KeyPad(ByVal Autoclose As Boolean)
        gLogger.Write("KeyPad Opened, Autoclose: " & Autoclose.ToString)
        If mfrmKeyPadInspector Is Nothing Then mfrmKeyPadInspector = New KeyPadInspector(msFile)
        mfrmKeyPadInspector.Show()
        mfrmKeyPadInspector.BringToFront()
    End Sub

    Private Sub mfrmKeyPadInspector_AddNote(ByVal sText As String) Handles mfrmKeyPadInspector.AddNote
        Me.Notes.Add(sText, -1)
    End Sub

    ''' <summary>
    ''' Keypad commands reuse the calls made by the toolbar and keys; FORWARD and REWIND show
    ''' GarrozoUI's message the same way FastForward and Rewind do. TIMEOFDAY adds Now.ToString as
    ''' note text, so its format follows the current culture.
    ''' </summary>
    Private Sub mfrmKeyPadInspector_KeyPadRequest(ByVal kpr As KeyPadInspector.KeyPadCommand) Handles mfrmKeyPadInspector.KeyPadRequest
        Dim sMsg As String = Nothing
        Select Case kpr
            Case KeyPadInspector.KeyPadCommand.ALERT
                Me.Notes.AddF10()
            Case KeyPadInspector.KeyPadCommand.ANSWER
                Me.Notes.AddF12()
            Case KeyPadInspector.KeyPadCommand.FORWARD
                Me.GarrozoUI.FastForward(sMsg)
                mStatus.GoodMsg(sMsg, "Msg")
            Case KeyPadInspector.KeyPadCommand.MARK
                Me.Notes.AddCurrent()
            Case KeyPadInspector.KeyPadCommand.NEXT_MARKER
                Me.Notes.MoveNext()
            Case KeyPadInspector.KeyPadCommand.OBJECTION
                Me.Notes.Add("Objection", -1)
            Case KeyPadInspector.KeyPadCommand.PAUSE
                If gfLogState Then gLogger.Write("Keypad Pause Resume request.")
                Me.GarrozoUI.PauseResume()
            Case KeyPadInspector.KeyPadCommand.PLAY
                If gfLogState Then gLogger.Write("Keypad Play request.")
                Me.GarrozoUI.Play()
            Case KeyPadInspector.KeyPadCommand.PREVIOUS_MARKER
                Me.Notes.MovePrevious()
            Case KeyPadInspector.KeyPadCommand.QUESTION
                Me.Notes.AddF11()
            Case KeyPadInspector.KeyPadCommand.RECORD
                Me.GarrozoUI.ToggleMic(True)
            Case KeyPadInspector.KeyPadCommand.REWIND
                Me.GarrozoUI.Rewind(sMsg)
                mStatus.GoodMsg(sMsg, "Msg")
            Case KeyPadInspector.KeyPadCommand.SWITCH
                Me.GarrozoUI.SwitchChannel(-1)
            Case KeyPadInspector.KeyPadCommand.TIMEOFDAY
                Me.Notes.Add(Now.ToString, -1)
        End Select
    End Sub

    Private Sub mfrmKeyPadSetup_Reset() Handles mfrmKeyPadSetup.Reset
        ' A keypad setup reset passes on to an open inspector.
        If Not (mfrmKeyPadInspector Is Nothing) Then mfrmKeyPadInspector.Reset()
    End Sub


    Private Sub Record_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' universalkeys2 gets this form's window handle as a 32-bit integer argument.
            ' KillProcess is called with the same name before launch and again in
            ' Record_FormClosed, which ties the helper to this form's lifetime. Shell does not
            ' wait for it.
            If gOptions.UseUniversalKeys Then
                Utils.KillProcess("universalkeys2")
                Shell(gProduct.PathBinary & "universalkeys2.exe " & Me.Handle.ToInt32.ToString, AppWinStyle.NormalNoFocus, False)
            End If

            ' Replaces the designer caption with the job title and display date.
            Me.Text = "Job: " & mJob.Title & " " & mJob.DisplayDate
            ForceToFront(Me)

            'Force the audio card to properly resize by giving it the full width of the form.
            Me.GarrozoUI.SplitPosition = Me.Width

            ' The constructor sets this check state too; it is set again at load.
            CType(UltraToolbarsManager.Tools("Time of Day Is First"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = gOptions.TimeOfDayIsFirst
        Catch oException As System.Exception
            gLogger.WriteException(oException, "Record_Load", "Record")
        End Try
    End Sub

    Private Sub PlaybackJumpToEnd()
        Try
            Me.GarrozoUI.JumpToEnd()
        Catch oException As Exception
            'the user gets a song if we do not catch this exception.
            gLogger.WriteException(oException, "Record", "PlaybackJumpToEnd")
        End Try
    End Sub


    Private Sub OpenForReadback()
        Try
            ' Only Lite refuses readback while recording; other products can open readback during
            ' a recording.
            If Me.GarrozoUI.Recording AndAlso gProduct.GarrozoLite Then
                mStatus.WarningMsg("Garrozo is currently recording.  Please stop recording before using Open For Readback.")
                gLogger.Write("Garrozo was running, did not run OpenForReadback")
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            ' Take all the notes from the file

            Dim OFR As New OpenForReadback(mJob.File)

            ' The cursor is restored before ShowDialog, so the wait cursor covers only the
            ' OpenForReadback constructor reading the notes.
            Me.Cursor = Cursors.Default

            ' Pop up the visual aid window
            OFR.ShowDialog(Me)

        Catch oException As Exception
            mStatus.ErrorMsg("There was a problem opening for readback.")
            gLogger.WriteException(oException, "JobEditor", "OpenForReadback")
        End Try
    End Sub


    Private Sub GarrozoUI_RecordError() Handles GarrozoUI.RecordError
        Try
            If mfRecordError Then Exit Sub
            gLogger.Write("Garrozo is not recording!  A device may have come unplugged.  The program must terminate.  Text will be saved.  Audio will be preserved but the Repair Utility may need to be run later.  Please check your setup and start a new job!  ")
            MsgBox("Garrozo is not recording!  A device may have come unplugged.  The program must terminate.  Audio will be preserved but the Repair Utility may need to be run later.  Please check your setup and start a new job!  ", MsgBoxStyle.Critical, "Garrozo IS NOT RECORDING, Check Setup And Start A New Job.")
            ' The flag is set just before End. End stops the program at once, so Record_Closing
            ' never runs: ClosedProperly stays False, and GarrozoUI.Terminate and Notes.Terminate
            ' are skipped.
            mfRecordError = True
            End
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "RecordError")
        End Try
    End Sub

    Private Sub Notes_Warning(ByVal sMessage As String) Handles Notes.Warning
        Try
            Me.mStatus.WarningMsg(sMessage)
        Catch oException As Exception
            gLogger.WriteException(oException, "Record", "Notes_Warning")
        End Try
    End Sub

    Private Function SendToKeypad(ByVal iDigit As Integer) As Boolean

        Try

            ' A digit reaches the keypad only when the inspector exists, is visible, and reports
            ' IsStandard and IsConnected. The result is True when the digit was forwarded and
            ' False otherwise, including after an exception.
            If (Not (mfrmKeyPadInspector Is Nothing) AndAlso mfrmKeyPadInspector.Visible AndAlso mfrmKeyPadInspector.IsStandard AndAlso mfrmKeyPadInspector.IsConnected) Then

                'ParseKey will extract ALERT QUESTION etc from the text.
                mfrmKeyPadInspector.ParseKey(iDigit.ToString)

                Return True
            Else
                Return False
            End If

        Catch oException As Exception
            'the user gets a song if we do not catch this exception.
            gLogger.WriteException(oException, "JobEditor", "SendToKeypad")
        End Try
    End Function

#Region " Methods used to send focus to the Notes Window "
    Private Sub GiveFocusToNotesWindow()
        Try
            ' Wrapped so that a focus failure is only logged.
            Me.Notes.SetFocusToNotes()
        Catch oException As Exception
            'the user gets a song if we do not catch this exception.
            gLogger.WriteException(oException, "Record", "GiveFocusToNotesWindow")
        End Try
    End Sub
#End Region

#Region " Shortcut Key Procesing "

    Private Sub Record_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Runs only after the close has gone through, so a close cancelled in Record_Closing
            ' leaves universalkeys2 running.
            If gOptions.UseUniversalKeys Then Utils.KillProcess("universalkeys2")

        Catch oException As Exception
            'something went wrong
            gLogger.WriteException(oException, "Record", "Record_FormClosed")
        End Try
    End Sub

#End Region

End Class
