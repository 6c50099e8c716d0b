Public Class KeyPadNumlock

    ''' <summary>
    ''' Turns the numeric keypad on or off. Only the Connect status panel sets it. While False,
    ''' KeyUp ignores NumPad keys and grd_KeyDown lets them type into the grid.
    ''' </summary>
    Public mfConnected As Boolean

    Private mJob As Job
    ''' <summary>
    ''' Labels for the ten key rows. Position i here, in mKeyAssignments and in the grid's row index
    ''' all refer to the same key, and KeyPressed finds the row by matching its label.
    ''' </summary>
    Private msKeys() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
    ''' <summary>
    ''' One entry per key, bound to grd as its data source. CreateKeyPad rebuilds it from the job or
    ''' the shared options, and SaveKeySettings writes it back.
    ''' </summary>
    Private mKeyAssignments() As KeyAssignment
    Private mStatus As StatusWrapper
    Private mSizeSaver As FormSizeSaver
    ''' <summary>
    ''' Number of cell changes for which speaker-name completion is skipped. Backspace sets it to 4
    ''' in grd_KeyDown and grd_CellChange counts it down.
    ''' </summary>
    Private miDisregardCount As Integer

    ''' <summary>
    ''' Requests the host handles. KeyPressed maps a key's command text to one of these.
    ''' </summary>
    Public Enum KeyPadCommand
        PLAY
        PAUSE
        [SWITCH]
        PREVIOUS_MARKER
        NEXT_MARKER
        REWIND
        FORWARD
        TIMEOFDAY
        OBJECTION
        ALERT
        QUESTION
        ANSWER
        RECORD
        MARK
        NEWJOB
    End Enum

    Public Delegate Sub KeyPadRequestEventHandler(ByVal kpr As KeyPadCommand)
    Public Event KeyPadRequest As KeyPadRequestEventHandler

    ''' <summary>
    ''' Raised with a key's Text when its command is not a playback command, which includes "Use
    ''' Text" and every "Speaker n".
    ''' </summary>
    Public Delegate Sub AddNoteEventHandler(ByVal sText As String)
    Public Event AddNote As AddNoteEventHandler

    ''' <summary>
    ''' iSpeaker is zero-based: editing the row assigned "Speaker 2" raises it with 1.
    ''' </summary>
    Public Delegate Sub SpeakerChangedEventHandler(ByVal iSpeaker As Integer)
    Public Event SpeakerChanged As SpeakerChangedEventHandler

    Public Sub New(ByVal sFile As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'saves last set dimensions and settings for the form
        mSizeSaver = New FormSizeSaver(Me, New Point(0, 0), New Size(150, 517), Nothing, 1)

        ' mStatus and mJob must exist before CreateKeyPad, which resets the status bar and reads
        ' the job's keypad flag and settings.
        mStatus = New StatusWrapper(Status)

        mJob = New Job(sFile)
        Call CreateKeyPad()
        ' The designer starts the checkbox checked, so for a job on the global keypad this
        ' assignment raises CheckedChanged, which recolors the button and rebuilds the keypad a
        ' second time.
        If Not LocalKeypadCheckbox Is Nothing Then LocalKeypadCheckbox.Checked = mJob.UsesLocalKeyPad

        If mJob.UsesLocalKeyPad Then
            Me.Text = "Numeric Key Pad - Local"
        Else
            Me.Text = "Numeric Key Pad - Global"
        End If

        ' The dropdown lists msCommands. Its field initializer has already run here, since VB runs
        ' instance initializers before the rest of the constructor body.
        cboCommand.DataSource = msCommands
        cboCommand.DataBind()

        Status.Panels("Connect").Checked = True
    End Sub

    Private Sub SaveKeySettings()

        Try
            ' Commits a cell still in edit mode to its KeyAssignment, so the loops below save what
            ' is on screen.
            grd.UpdateData()
            'only one can be set 
            'if job doesn't use local use the global
            If mJob.UsesLocalKeyPad Then
                ' Writes to exactly one store, the job's local settings or the shared options, as
                ' chosen by the job's current flag. The other store is left untouched.
                For i As Integer = 0 To mKeyAssignments.GetUpperBound(0)
                    mJob.LocalKeyPadText(i) = mKeyAssignments(i).Text
                    mJob.LocalKeyPadCommand(i) = mKeyAssignments(i).Command
                Next
            Else
                For i As Integer = 0 To mKeyAssignments.GetUpperBound(0)
                    Main.gOptions.KeyPadText(i) = mKeyAssignments(i).Text
                    Main.gOptions.KeyPadCommand(i) = mKeyAssignments(i).Command
                Next
            End If
        Catch ex As Exception
            Call Main.gLogger.WriteException(ex, "KeyPadNumlock", "SaveKeySettings")
            ' The failure is logged and shown on the status bar, and the caller is not told.
            mStatus.ErrorMsg("There was a problem saving the key settings.")
        End Try
    End Sub

    Private Sub KeyPadNumlock_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try

            ' Both saves share one Try. A failure is logged and the close still goes ahead because
            ' Cancel is never set. If the size save throws, the key settings are not saved.
            mSizeSaver.Save()
            Call SaveKeySettings()
        Catch ex As Exception
            Call Main.gLogger.WriteException(ex, "KeyPadNumlock", "KeyPadNumlock_Closing")
        End Try
    End Sub

    Private Sub grd_AfterCellUpdate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grd.AfterCellUpdate
        Try
            ' Cells(1) holds the command and Cells(2) the text. Only "Speaker n" rows act: typing
            ' SMITH on a "Speaker 2" row sets mJob.Speakers(1) to SMITH, stores the command for
            ' that row index in the current store, and raises SpeakerChanged(1).
            Dim sKey As String = grd.ActiveRow.Cells(1).Text
            Dim sValue As String = grd.ActiveRow.Cells(2).Text
            Dim iSpeaker As Integer
            'check if we have new speaker info
            If IsSpeaker(sKey, iSpeaker) Then
                'if so set info
                mJob.Speakers(iSpeaker) = sValue
                'update Xml file
                If mJob.UsesLocalKeyPad Then
                    mJob.LocalKeyPadCommand(grd.ActiveRow.Index) = sKey
                Else
                    Main.gOptions.KeyPadCommand(grd.ActiveRow.Index) = sKey
                End If
                RaiseEvent SpeakerChanged(iSpeaker)
            End If
        Catch ex As Exception
            Call Main.gLogger.WriteException(ex, "KeyPadNumlock", "grd_AfterCellUpdate")
        End Try
    End Sub

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        'set col and row properties so look like a headed grid
        band.ColHeadersVisible = False

        ' Rows are 30 high with alternating colors. grd_BeforeCellUpdate restores the same colors
        ' on a cell after it is edited.
        band.Override.CellAppearance.TextVAlign = Infragistics.Win.VAlign.Middle
        band.Override.DefaultRowHeight = 30
        band.Override.RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
        band.Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2

        band.Columns("Key").Width = 90
        band.Columns("Key").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        band.Columns("Key").TabStop = False

        band.Columns("Command").Width = 200
        ' The Command column is edited through the hidden cboCommand dropdown, whose list is
        ' msCommands.
        band.Columns("Command").EditorControl = cboCommand

        cboCommand.DropDownWidth = 200

        ' The last column, the text, stretches to fill the grid width.
        e.Layout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

    End Sub

    'this now becomes the way we enable disable form
    Private Sub Status_ButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinStatusBar.PanelEventArgs) Handles Status.ButtonClick

        Dim Panel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = Status.Panels("Connect")

        ' Checked turns the keypad on: current edits are saved first, then mfConnected lets numpad
        ' keys fire commands. Unchecked lets keys type into the grid instead.
        If Panel.Checked Then
            SaveKeySettings()
            mfConnected = True
            Panel.Text = "Enabled"
        Else
            mfConnected = False
            Panel.Text = "Disabled"
        End If
        Panel = Nothing
    End Sub

    Public Sub KeyPressed(ByVal sKey As String)

        ' Searches the key labels in order. A key not in msKeys does nothing, and the first match
        ' exits.
        For i As Integer = 0 To msKeys.GetUpperBound(0)
            If msKeys(i) = sKey Then

                ' Shows the key in the Letter panel only while the status bar exists and is not
                ' disposed.
                If Not Me.Status Is Nothing AndAlso Not Me.Status.IsDisposed AndAlso Not Me.Status.Panels Is Nothing Then
                    Status.Panels("Letter").Text = " " & sKey & " "
                End If

                ' Matching is by exact string, so a command must have the casing used in
                ' msCommands, which grd_AfterExitEditMode enforces. Anything else falls to AddNote
                ' with the key's Text, which for speaker keys is the speaker name set by
                ' CreateKeyPad.
                Select Case mKeyAssignments(i).Command
                    Case "Play"
                        RaiseEvent KeyPadRequest(KeyPadCommand.PLAY)
                    Case "Pause / Resume Audio Playback"
                        RaiseEvent KeyPadRequest(KeyPadCommand.PAUSE)
                    Case "Switch"
                        RaiseEvent KeyPadRequest(KeyPadCommand.SWITCH)
                    Case "Previous"
                        RaiseEvent KeyPadRequest(KeyPadCommand.PREVIOUS_MARKER)
                    Case "Next"
                        RaiseEvent KeyPadRequest(KeyPadCommand.NEXT_MARKER)
                    Case "Rewind"
                        RaiseEvent KeyPadRequest(KeyPadCommand.REWIND)
                    Case "Forward"
                        RaiseEvent KeyPadRequest(KeyPadCommand.FORWARD)
                    Case "Time Of Day"
                        RaiseEvent KeyPadRequest(KeyPadCommand.TIMEOFDAY)
                    Case "Objection"
                        RaiseEvent KeyPadRequest(KeyPadCommand.OBJECTION)
                    Case "Alert"
                        RaiseEvent KeyPadRequest(KeyPadCommand.ALERT)
                    Case "Question"
                        RaiseEvent KeyPadRequest(KeyPadCommand.QUESTION)
                    Case "Answer"
                        RaiseEvent KeyPadRequest(KeyPadCommand.ANSWER)
                    Case "Record"
                        RaiseEvent KeyPadRequest(KeyPadCommand.RECORD)
                    Case "Mark"
                        RaiseEvent KeyPadRequest(KeyPadCommand.MARK)
                    Case "New Job"
                        RaiseEvent KeyPadRequest(KeyPadCommand.NEWJOB)
                    Case Else
                        RaiseEvent AddNote(mKeyAssignments(i).Text)
                End Select
                Exit Sub
            End If
        Next
    End Sub

    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown

        Dim iSpeaker As Integer

        ' While connected, numpad digits are swallowed here so they never type into a cell. The
        ' form-level KeyUp handler turns them into key presses.
        If e.KeyCode <= Keys.NumPad9 AndAlso e.KeyCode >= Keys.NumPad0 AndAlso mfConnected Then
            e.Handled = True
            e.SuppressKeyPress = True
            Exit Sub
        End If

        Dim iKey As Integer
        ' Alt plus a top-row digit fires a key whether or not the keypad is connected: Alt+3 gives
        ' Keys.D3 minus Keys.D0 = 3, so KeyPressed("3") runs.
        If e.Alt AndAlso e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9 Then
            iKey = e.KeyCode - Keys.D0
            e.SuppressKeyPress = True
            e.Handled = True
            Me.KeyPressed(iKey.ToString)
            Exit Sub
        End If

        ' Up and Down become Shift+Tab and Tab, so the arrows walk through cells, stopping at row
        ' 0 and at the last key row.
        Select Case e.KeyData
            Case Keys.Up
                'disable up arrow
                e.Handled = True
                If grd.ActiveCell.Row.Index > 0 Then SendKeys.SendWait("+{TAB}")
            Case Keys.Down
                'disable down arrow
                e.Handled = True
                If grd.ActiveCell.Row.Index < mKeyAssignments.GetUpperBound(0) Then SendKeys.SendWait("{TAB}")
            Case Else
                'store a speaker that has just been keyed
                Try
                    ' Backspace in the text cell of a speaker row arms miDisregardCount, so
                    ' completion in grd_CellChange does not refill the characters just deleted.
                    If ((Not grd Is Nothing) AndAlso (Not grd.ActiveRow Is Nothing) AndAlso _
                    (Not grd.DataSource Is Nothing)) AndAlso (grd.ActiveCell.Column.Index = 2) Then
                        If IsSpeaker(grd.ActiveRow.Cells(1).Text, iSpeaker) Then
                            If e.KeyCode = Keys.Back Then
                                miDisregardCount = 4
                            End If
                        End If
                    End If
                Catch ex As Exception
                    Call Main.gLogger.WriteException(ex, "Speakers", "grd_KeyDown")
                End Try
        End Select
    End Sub

    Private Sub grd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress

        ' Enter is swallowed and sent as Tab, or as Shift+Tab on the last key row, so editing moves
        ' between cells.
        If CStr(e.KeyChar) = vbCr Then
            e.Handled = True
            If grd.ActiveCell.Row.Index = mKeyAssignments.GetUpperBound(0) Then
                SendKeys.SendWait("+{TAB}")
            Else
                SendKeys.SendWait("{TAB}")
            End If
        End If
    End Sub


    Private Sub grd_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grd.CellChange

        'this is done after the value is set, and before the buffer is copied

        mStatus.Reset()  'reset the status bar

        Dim oCell As Infragistics.Win.UltraWinGrid.UltraGridCell = grd.ActiveCell
        ' Pink marks a changed cell until grd_BeforeCellUpdate restores the row color.
        oCell.Appearance.BackColor = Color.LightPink

        Dim iSpeaker As Integer
        ' Goes on for every column except the text column, and for the text column only on speaker
        ' rows. The inner check then narrows the work to the text cell of a speaker row.
        If oCell.Column.Index <> 2 OrElse IsSpeaker(oCell.Row.Cells(1).Text, iSpeaker) Then

            oCell = Nothing

            Try
                'only do if in command command column
                If ((Not grd Is Nothing) AndAlso (Not grd.ActiveRow Is Nothing) AndAlso _
                  (Not grd.DataSource Is Nothing)) AndAlso (grd.ActiveCell.Column.Index = 2) Then

                    'if command is "Speaker n"...
                    If IsSpeaker(grd.ActiveRow.Cells(1).Text, iSpeaker) Then

                        '... and command column value is empty...
                        If e.Cell.Text = "" Then
                            '...cancel the speaker"
                            CType(grd.ActiveRow.ListObject, FileCountedTextTripple).Text2 = ""
                        End If

                        'ingore key presses while doing the magic
                        '...so each time a keypress is entered the magic will take effect but it is ignored.
                        If miDisregardCount > 0 Then
                            ' After Backspace sets the count to 4, its own change and the next two
                            ' are skipped (4 to 3, 2, 1). The third change after that brings the
                            ' count to 0 and completion runs again.
                            miDisregardCount -= 1
                        End If

                        If miDisregardCount = 0 Then
                            ' MatchComplete is cleared before each lookup.
                            Main.gSpeakerInfo.MatchComplete = False
                            'we're in the command column and typing in a command name or part of a command name
                            'look for a matching speaker command ...but break away if a match is found
                            'If we find another speaker command then replace it if it has been found
                            'by looking in the SpeakerInfo.ListBox
                            If Main.gSpeakerInfo.Find(e.Cell.Text, "") AndAlso Not grd.ActiveCell Is Nothing AndAlso grd.ActiveCell.IsInEditMode Then
                                ' Completes the typed prefix in place. If JO is typed with the
                                ' caret at 2 and JONES matches, the value becomes JONES, the caret
                                ' stays at 2 and NES is selected, so the next keystroke overwrites
                                ' the suggestion.
                                Dim uCell As Infragistics.Win.UltraWinGrid.UltraGridCell = grd.ActiveRow.Cells("Text")
                                Dim iStartChar As Integer = uCell.SelStart
                                uCell.Value = Main.gSpeakerInfo.Speaker.ShortName
                                uCell.SelStart = iStartChar
                                uCell.SelLength = uCell.Text.Length - iStartChar 'select the end of the name
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                Call Main.gLogger.WriteException(ex, "Speakers", "grd_CellChange")
            End Try

        End If
    End Sub

    Private Sub grd_BeforeCellUpdate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles grd.BeforeCellUpdate
        Dim oCell As Infragistics.Win.UltraWinGrid.UltraGridCell = grd.ActiveCell
        ' Even rows take ColorGrid1 and odd rows ColorGrid2, the same alternation set in
        ' grd_InitializeLayout, which clears the pink edit mark.
        If oCell.Row.Index Mod 2 = 0 Then
            oCell.Appearance.BackColor = Main.gAppAppearance.ColorGrid1
        Else
            oCell.Appearance.BackColor = Main.gAppAppearance.ColorGrid2
        End If
        oCell = Nothing
    End Sub


    ''' <summary>
    ''' Sets the dropdown order. Index 0, "Use Text", is the fallback for keyed text that matches no
    ''' command. IsSpeaker parses the "Speaker n" entries.
    ''' </summary>
    Private msCommands() As String = {"Use Text", "Play", "Pause / Resume Audio Playback", _
                                      "Switch", "Previous", "Next", "Rewind", "Forward", _
                                      "Time Of Day", "Objection", "Alert", "Question", _
                                      "Answer", "Record", "Mark", "New Job", _
                                      "Speaker 1", "Speaker 2", "Speaker 3", "Speaker 4", _
                                      "Speaker 5", "Speaker 6", "Speaker 7", "Speaker 8", _
                                      "Speaker 9", "Speaker 10"}

    Private Function IsSpeaker(ByVal sCommand As String, ByRef iSpeakerIndex As Integer) As Boolean
        Try
            If sCommand.StartsWith("Speaker ") Then
                ' Converts the text after "Speaker" to a zero-based index: "Speaker 10" leaves "
                ' 10", which converts to 10, giving index 9.
                iSpeakerIndex = Convert.ToInt32(sCommand.Substring("Speaker".Length)) - 1
                Main.gLogger.Write("IsSpeaker: " & sCommand & ":" & iSpeakerIndex.ToString)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' On a parse failure the error is logged and the function returns False, with
            ' iSpeakerIndex not set.
            Call Main.gLogger.WriteException(ex, "KeyPadNumlock", "IsSpeaker")
        End Try
    End Function

    Private Sub CreateKeyPad()
        mStatus.Reset() 'reset the status bar

        ' Makes one assignment per key, indices 0 to 9, to match msKeys.
        ReDim mKeyAssignments(msKeys.GetUpperBound(0))

        If mJob.UsesLocalKeyPad Then
            Dim sText As String
            Call Main.gLogger.Write("Job uses local Keypad")
            For i As Integer = 0 To msKeys.GetUpperBound(0)
                sText = mJob.LocalKeyPadText(i)
                Dim iSpeaker As Integer
                ' Speaker keys show the job's current speaker name instead of the stored text, so
                ' a renamed speaker appears after a rebuild.
                If IsSpeaker(mJob.LocalKeyPadCommand(i), iSpeaker) Then
                    sText = mJob.Speakers(iSpeaker)
                    Call Main.gLogger.Write("This is a speaker: " & sText)
                End If
                Call Main.gLogger.Write("CreateKeyPad: " & mJob.LocalKeyPadCommand(i) & ":" & sText & ":" & i.ToString & ":" & msKeys(i))
                mKeyAssignments(i) = New KeyAssignment(msKeys(i), mJob.LocalKeyPadCommand(i), sText)
            Next
        Else
            Call Main.gLogger.Write("Job uses Universal Keypad")
            For i As Integer = 0 To msKeys.GetUpperBound(0)
                ' Global settings come from the shared options, but speaker names still come from
                ' this job.
                Dim sText As String = Main.gOptions.KeyPadText(i)
                Dim iSpeaker As Integer
                If IsSpeaker(Main.gOptions.KeyPadCommand(i), iSpeaker) Then
                    sText = mJob.Speakers(iSpeaker)
                End If
                mKeyAssignments(i) = New KeyAssignment(msKeys(i), Main.gOptions.KeyPadCommand(i), sText)
            Next
        End If
        ' Rebinding replaces every grid row from the stores, which is why UpdateSpeaker calls
        ' SaveKeySettings before rebuilding.
        grd.DataSource = mKeyAssignments
        grd.DataBind()

        Call Utils.SetNullable(grd)
    End Sub

    Private Sub cboCommand_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCommand.InitializeLayout
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)
        band.ColHeadersVisible = False
        band.Override.DefaultRowHeight = 30
        band.Override.CellAppearance.TextVAlign = Infragistics.Win.VAlign.Middle
        band.Columns(0).Width = 180
    End Sub

    Private Sub grd_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.AfterExitEditMode
        'use keyed text to choose a command
        If grd.ActiveCell.Column.Key = "Command" Then
            For i As Integer = 0 To msCommands.GetUpperBound(0)
                ' A case-insensitive match turns what was typed into the exact command text
                ' KeyPressed expects: "play" becomes "Play", and text matching no command becomes
                ' "Use Text".
                If msCommands(i).ToUpper = grd.ActiveCell.Text.ToUpper Then
                    grd.ActiveCell.Value = msCommands(i)
                    Exit Sub
                End If
            Next
            grd.ActiveCell.Value = msCommands(0)  '"Use Text"
        End If
    End Sub

    Private Sub KeyPadNumlock_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' KeyPreview routes grid keys here too. Only unmodified NumPad0 to NumPad9 act, and
            ' only while connected.
            If Not mfConnected Then Exit Sub

            Dim iKey As Integer

            'only for numpad key
            If e.Alt OrElse e.Control OrElse e.Shift Then Exit Sub

            If e.KeyCode <= Keys.NumPad9 AndAlso e.KeyCode >= Keys.NumPad0 Then
                ' NumPad7 minus NumPad0 gives 7, so KeyPressed("7") runs.
                iKey = e.KeyCode - Keys.NumPad0
                e.Handled = True
            End If
            If e.Handled Then
                Me.KeyPressed(iKey.ToString)
                e.SuppressKeyPress = True
            End If
        Catch ex As Exception
            Call Main.gLogger.WriteException(ex, "KeyPadNumlock", "KeyDown")
        End Try

    End Sub

    Public Sub UpdateSpeaker(ByVal sName As String, ByVal iNumber As Integer)
        Try
            Dim iSpkr As Integer
            Call Main.gLogger.Write(Me.Name & ":" & CStr(iNumber))
            For i As Integer = 0 To Me.mKeyAssignments.GetUpperBound(0)
                ' iNumber is one-based: 3 matches the key assigned "Speaker 3" (index 2). The
                ' keypad is saved and then rebuilt so that key's text picks up the name from the
                ' job. If no key has that speaker, the grid is left alone.
                If IsSpeaker(mKeyAssignments(i).Command, iSpkr) AndAlso iSpkr + 1 = iNumber Then
                    Call Me.SaveKeySettings()
                    Call Me.CreateKeyPad()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            Call Main.gLogger.WriteException(ex, "KeyPadNumlock", "UpdateSpeaker")
        End Try
    End Sub

    Private Sub LocalKeypadCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalKeypadCheckbox.CheckedChanged
        Try
            If Not LocalKeypadCheckbox Is Nothing AndAlso Not mJob Is Nothing Then
                ' Stores the flag on the job, then CreateKeyPad reloads every key from the store
                ' the flag now selects. SaveKeySettings later writes only to that store.
                mJob.UsesLocalKeyPad = LocalKeypadCheckbox.Checked
                If mJob.UsesLocalKeyPad Then
                    LocalKeypadCheckbox.BackColor = Color.PaleGreen
                    Me.Text = "Numeric Key Pad - Local"
                    LocalKeypadCheckbox.Text = "Job Uses Local Keypad"
                Else
                    LocalKeypadCheckbox.BackColor = Color.LightCoral
                    Me.Text = "Numeric Key Pad - Global"
                    LocalKeypadCheckbox.Text = "Job Uses Global Keypad"
                End If
                CreateKeyPad()
            End If
        Catch ex As Exception
            Call Main.gLogger.WriteException(ex, "KeyPadNumlock", "LocalKeypadCheckbox_CheckedChanged")
        End Try

    End Sub
End Class
