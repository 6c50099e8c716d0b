Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Holds one KeyAssignment per key of the current keypad object, bound as rows of grd. Key presses
''' from that object are turned into commands or note text through the row with the same index.
''' </summary>
Public Class KeyPadInspector

    'enum for keypad commands
    Public Enum KeyPadCommand
        [PLAY] = 0
        [PAUSE] = 1
        [SWITCH] = 2
        [PREVIOUS_MARKER] = 3
        [NEXT_MARKER] = 4
        [REWIND] = 5
        [FORWARD] = 6
        [TIMEOFDAY] = 7
        [OBJECTION] = 8
        [ALERT] = 9
        [QUESTION] = 10
        [ANSWER] = 11
        [RECORD] = 12
        [MARK] = 13
        [WORDSWAP] = 14
        [NEWJOB] = 15
    End Enum

    'member variables
    Private mJob As Job
    ''' <summary>
    ''' Parallel to mKeyPad.Keys: entry i holds key i, and it is read from and saved to slot i of
    ''' Main.gOptions.KeyPadCommand and KeyPadText.
    ''' </summary>
    Private mKeys() As KeyAssignment
    ''' <summary>
    ''' Replaced by each CreateKeyPad call. Because it is WithEvents, the handlers below follow the
    ''' new instance.
    ''' </summary>
    Private WithEvents mKeyPad As KeyPad
    Private mStatus As StatusWrapper
    ''' <summary>
    ''' When False, closing the window only hides it, and the keypad stays in whatever state it was.
    ''' </summary>
    Private mfAllowClose As Boolean
    Private mSizeSaver As FormSizeSaver

    'events
    Public Event KeyPadRequest(ByVal kpr As KeyPadCommand)
    Public Event AddNote(ByVal sText As String)

    'UI variables
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Index 0, "Use Text", sends the key's text as a note. The other entries follow the enum order
    ''' shifted by one, but key presses are matched by these exact strings in mKeyPad_KeyPressed, so
    ''' renaming an entry needs the same change there.
    ''' </summary>
    Private msCommands() As String = New String() {"Use Text", "Play", "Pause", "Switch", "Previous", "Next", "Rewind", "Forward", "Time Of Day", "Objection", "Alert", "Question", "Answer", "Record", "Mark", "Word Swap", "New Job"}

    ''' <summary>
    ''' Order matters: Status must exist before mStatus wraps it, and CreateKeyPad uses mStatus and
    ''' grd. The command list is bound after the grid so the Command column's editor has its items.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mSizeSaver = New FormSizeSaver(Me, New Point(0, 0), New Size(150, 517), Nothing, 1)
        mStatus = New StatusWrapper(Status)

        'add to the KeyPadInspector.New sub under the InitializeComponent() call
        mJob = New Job(sFile)

        'initialize the keypad
        CreateKeyPad()

        ' The string array becomes the drop-down list of the Command column editor set in
        ' grd_InitializeLayout.
        cboCommand.DataSource = msCommands
        cboCommand.DataBind()

    End Sub

#End Region

    Public Property AllowClose() As Boolean
        Get
            Return mfAllowClose
        End Get
        Set(ByVal Value As Boolean)
            mfAllowClose = Value
        End Set
    End Property

    ''' <summary>
    ''' UpdateData commits a pending cell edit into mKeys before the copy, or the last edit would be
    ''' lost. A failure is logged and shown in the status bar, not rethrown.
    ''' </summary>
    Private Sub SaveKeySettings()
        Try
            grd.UpdateData()
            Main.gLogger.Write("Save Key Settings called")
            For i As Integer = 0 To mKeys.GetUpperBound(0)
                Main.gOptions.KeyPadText(i) = mKeys(i).Text
                Main.gOptions.KeyPadCommand(i) = mKeys(i).Command
            Next i
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "KeyPadInspector", "SaveKeySettings")
            mStatus.ErrorMsg("There was a problem saving the key settings.")
        End Try
    End Sub

    ''' <summary>
    ''' Size and key settings are saved on every close attempt, including ones that only hide the
    ''' window. The keypad is disabled only when the close really goes ahead.
    ''' </summary>
    Private Sub KeyPadInspector_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Main.gLogger.Write("KeyPadInspector_Closing Called")
        mSizeSaver.Save()
        SaveKeySettings()
        e.Cancel = Not mfAllowClose
        If e.Cancel = True Then
            Me.Hide()
            Return
        End If

        If Not mKeyPad Is Nothing Then
            mKeyPad.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Runs when the grid is bound. The Command column edits through cboCommand, and ResizeGrid
    ''' runs once the columns exist.
    ''' </summary>
    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)
            .ColHeadersVisible = False
            .Override.RowAppearance.BackColor = Main.gAppAppearance.ColorCourtroom1
            .Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorCourtroom2
            .Columns("Key").Width = 90
            .Columns("Key").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Key").TabStop = False
            .Columns("Command").EditorControl = cboCommand
        End With
        ResizeGrid()
    End Sub

    ''' <summary>
    ''' Settings are saved before DoKeyPad because CreateKeyPad rebuilds mKeys from Main.gOptions.
    ''' Without the save, unsaved grid edits would be overwritten on connect.
    ''' </summary>
    Private Sub Status_ButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinStatusBar.PanelEventArgs) Handles Status.ButtonClick
        If Status.Panels("Connect").Checked Then
            SaveKeySettings()
            DoKeyPad()
        Else
            If Not IsNothing(mKeyPad) Then
                mKeyPad.Enabled = False
                mStatus.GoodMsg("The Keypad is disconnected.", "Msg")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds the pressed key's index by a linear search of mKeyPad.Keys and uses the same index in
    ''' mKeys. A key not in the list does nothing. "Use Text", or any string not matched below,
    ''' raises AddNote with that row's Text.
    ''' </summary>
    Private Sub mKeyPad_KeyPressed(ByVal sKey As String) Handles mKeyPad.KeyPressed
        For i As Integer = 0 To mKeyPad.Keys.GetUpperBound(0)
            If mKeyPad.Keys(i) = sKey Then
                Status.Panels("Letter").Text = " " & sKey & " "
                Select Case mKeys(i).Command
                    Case "Play" : RaiseEvent KeyPadRequest(KeyPadCommand.PLAY)
                    Case "Pause" : RaiseEvent KeyPadRequest(KeyPadCommand.PAUSE)
                    Case "Switch" : RaiseEvent KeyPadRequest(KeyPadCommand.SWITCH)
                    Case "Previous" : RaiseEvent KeyPadRequest(KeyPadCommand.PREVIOUS_MARKER)
                    Case "Next" : RaiseEvent KeyPadRequest(KeyPadCommand.NEXT_MARKER)
                    Case "Rewind" : RaiseEvent KeyPadRequest(KeyPadCommand.REWIND)
                    Case "Forward" : RaiseEvent KeyPadRequest(KeyPadCommand.FORWARD)
                    Case "Time Of Day" : RaiseEvent KeyPadRequest(KeyPadCommand.TIMEOFDAY)
                    Case "Objection" : RaiseEvent KeyPadRequest(KeyPadCommand.OBJECTION)
                    Case "Alert" : RaiseEvent KeyPadRequest(KeyPadCommand.ALERT)
                    Case "Question" : RaiseEvent KeyPadRequest(KeyPadCommand.QUESTION)
                    Case "Answer" : RaiseEvent KeyPadRequest(KeyPadCommand.ANSWER)
                    Case "Record" : RaiseEvent KeyPadRequest(KeyPadCommand.RECORD)
                    Case "Mark" : RaiseEvent KeyPadRequest(KeyPadCommand.MARK)
                    Case "Word Swap" : RaiseEvent KeyPadRequest(KeyPadCommand.WORDSWAP)
                    Case "New Job" : RaiseEvent KeyPadRequest(KeyPadCommand.NEWJOB)
                    Case Else : RaiseEvent AddNote(mKeys(i).Text)
                End Select
                Exit For
            End If
        Next i
    End Sub

    Private Sub mKeyPad_Connected() Handles mKeyPad.Connected
        mStatus.GoodMsg("The Key Pad is connected.", "Msg")
    End Sub

    Private Sub mKeyPad_ErrorMsg(ByVal sMsg As String) Handles mKeyPad.ErrorMsg
        mStatus.ErrorMsg(sMsg)
    End Sub

    Private Sub grd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Resize
        ResizeGrid()
    End Sub

    ''' <summary>
    ''' Up and Down are replaced by simulated Shift+Tab and Tab. The row checks stop movement at the
    ''' first row and at the last index of mKeys.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Select Case e.KeyData
            Case Keys.Up
                e.Handled = True
                If grd.ActiveCell.Row.Index > 0 Then
                    SendKeys.SendWait("+{TAB}")
                End If
            Case Keys.Down
                e.Handled = True
                If grd.ActiveCell.Row.Index < mKeys.GetUpperBound(0) Then
                    SendKeys.SendWait("{TAB}")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Enter acts as Tab, except on the last key row, where it moves backward.
    ''' </summary>
    Private Sub grd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If grd.ActiveCell.Row.Index = mKeys.GetUpperBound(0) Then
                SendKeys.SendWait("+{TAB}")
            Else
                SendKeys.SendWait("{TAB}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' While a cell in column index 1 is being edited, it turns pink. BeforeCellUpdate restores its
    ''' normal color.
    ''' </summary>
    Private Sub grd_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grd.CellChange
        mStatus.Reset()
        With grd.ActiveCell
            If .Column.Index = 1 Then
                .Appearance.BackColor = Color.LightPink
            End If
        End With
    End Sub

    ''' <summary>
    ''' Restores the color that matches the row's parity: even rows get ColorCourtroom1 and odd rows
    ''' ColorCourtroom2, the same as the band's row and alternate appearances.
    ''' </summary>
    Private Sub grd_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles grd.BeforeCellUpdate
        With grd.ActiveCell
            If .Column.Index = 1 Then
                If .Row.Index Mod 2 = 0 Then
                    .Appearance.BackColor = Main.gAppAppearance.ColorCourtroom1
                Else
                    .Appearance.BackColor = Main.gAppAppearance.ColorCourtroom2
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reconnects only if the Connect button is checked. DoKeyPad then builds a fresh keypad from
    ''' the current options.
    ''' </summary>
    Public Sub Reset()
        If Status.Panels("Connect").Checked Then
            DoKeyPad()
        End If
    End Sub

    ''' <summary>
    ''' Picks the keypad class from the KeypadType option, and any unlisted type falls back to
    ''' KeypadGenovation623. The new object is created disabled from this form's view: only DoKeyPad
    ''' enables it.
    ''' </summary>
    Private Sub CreateKeyPad()
        mStatus.Reset()
        If Main.gOptions.KeypadType = "Port 22-Key" Then
            mKeyPad = New KeyPadPort22(Comm)
        ElseIf Main.gOptions.KeypadType = "Unitech K22 RS232" Then
            mKeyPad = New KeyPadUnitechK22RS232(Comm)
        ElseIf Main.gOptions.KeypadType = "Genovation Model 633" Then
            mKeyPad = New KeyPadGenovation633(Comm)
        ElseIf Main.gOptions.KeypadType = "Standard Keyboard" Then
            mKeyPad = New KeypadStandardKeyboard(Comm)
            mStatus.GoodMsg("When using the Standard Keyboard, press ALT + the number.", "Msg")
        Else
            mKeyPad = New KeypadGenovation623(Comm)
        End If

        Me.Text = Main.gOptions.KeypadType

        ' Sized from the keypad's key list, so a 22-key type gives upper bound 21 and reads option
        ' slots 0 to 21.
        ReDim mKeys(mKeyPad.Keys.GetUpperBound(0))
        For i As Integer = 0 To mKeyPad.Keys.GetUpperBound(0)
            mKeys(i) = New KeyAssignment(mKeyPad.Keys(i), Main.gOptions.KeyPadCommand(i), Main.gOptions.KeyPadText(i))
        Next i

        ' Rebinding replaces all grid rows with the new mKeys array.
        grd.DataSource = mKeys
        grd.DataBind()
        Utils.SetNullable(grd)
    End Sub

    ''' <summary>
    ''' The old instance is disabled before it is replaced, since both wrap the same Comm control.
    ''' </summary>
    Private Sub DoKeyPad()
        If Not mKeyPad Is Nothing Then
            mKeyPad.Enabled = False
        End If

        CreateKeyPad()
        mKeyPad.Enabled = True

        ' If Enabled reads back False after being set, the connection did not come up. The Connect
        ' button is then untoggled so it matches.
        If mKeyPad.Enabled = False Then
            Status.Panels("Connect").KeyStateInfo.Toggled = False
        End If
    End Sub

    ''' <summary>
    ''' Gives the Text column the width left over: for a 288-wide grid with columns 0 and 2 at 90
    ''' and 100, it is 288 − 90 − 100 − 32 = 66. Nothing changes before binding, when the band has
    ''' no three columns, or if the result would not be positive.
    ''' </summary>
    Private Sub ResizeGrid()
        With grd.DisplayLayout.Bands(0)
            If .Columns.Count = 3 Then
                If grd.Width - .Columns(0).Width - .Columns(2).Width - 32 > 0 Then
                    .Columns("Text").Width = grd.Width - .Columns(0).Width - .Columns(2).Width - 32
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Disables the keypad without touching the Connect button state.
    ''' </summary>
    Public Sub ClosePort()
        If Not mKeyPad Is Nothing Then
            mKeyPad.Enabled = False
        End If
    End Sub

    Private Sub cboCommand_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCommand.InitializeLayout
        e.Layout.Bands(0).ColHeadersVisible = False
    End Sub

    ''' <summary>
    ''' Turns typed text into the list's exact spelling, for example "play" into "Play". Anything
    ''' not in the list becomes "Use Text". This matters because mKeyPad_KeyPressed compares
    ''' case-sensitively.
    ''' </summary>
    Private Sub grd_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.AfterExitEditMode
        If grd.ActiveCell.Column.Key = "Command" Then
            For i As Integer = 0 To msCommands.GetUpperBound(0)
                If msCommands(i).ToUpper = grd.ActiveCell.Text.ToUpper Then
                    grd.ActiveCell.Value = msCommands(i)
                    Exit Sub
                End If
            Next i
            grd.ActiveCell.Value = msCommands(0)
        End If
    End Sub

    ''' <summary>
    ''' False when no keypad object exists; otherwise the keypad's own answer.
    ''' </summary>
    Public ReadOnly Property IsStandard() As Boolean
        Get
            If Not mKeyPad Is Nothing Then
                Return mKeyPad.IsStandard()
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Connection state is the keypad's Enabled flag.
    ''' </summary>
    Public ReadOnly Property IsConnected() As Boolean
        Get
            If Not mKeyPad Is Nothing Then
                Return mKeyPad.Enabled
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Lets outside code pass key text to the current keypad's Parse. Nothing happens when no
    ''' keypad exists.
    ''' </summary>
    Public Sub ParseKey(ByVal sKey As String)
        If Not mKeyPad Is Nothing Then
            mKeyPad.Parse(sKey)
        End If
    End Sub

    ''' <summary>
    ''' KeyPreview makes the form see keys first. While the keypad is enabled, Alt plus a top-row or
    ''' numeric-pad digit is passed to Parse as its digit string, and the key is suppressed so the
    ''' grid does not get it.
    ''' </summary>
    Private Sub KeyPadInspector_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            If mKeyPad Is Nothing Then Exit Sub
            If mKeyPad.Enabled Then
                Dim iKey As Integer
                If e.Alt = True Then
                    ' D0–D9 and NumPad0–NumPad9 are contiguous ranges, so subtracting the range
                    ' start gives the digit: Alt+NumPad7 gives 7 and Parse("7").
                    If e.KeyCode <= Keys.D9 AndAlso e.KeyCode >= Keys.D0 Then
                        iKey = e.KeyCode - Keys.D0
                        e.Handled = True
                    ElseIf e.KeyCode <= Keys.NumPad9 AndAlso e.KeyCode >= Keys.NumPad0 Then
                        iKey = e.KeyCode - Keys.NumPad0
                        e.Handled = True
                    End If
                End If
                If e.Handled = True Then
                    mKeyPad.Parse(iKey.ToString)
                    e.SuppressKeyPress = True
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "KeyPadInspector", "KeyDown")
        End Try

    End Sub

End Class
