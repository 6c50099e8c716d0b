Imports SpeechCAT.UtilitiesWithDependencies
Imports SpeechCAT.LocalVersion.TextUtils
Imports System.ComponentModel

' Requires Reference:  TXTextControl.dll

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

#Region "Class Level Declarations and Properties"

    ' Job data members

    ' DisplaySet data members

    ' Settings from options not in DisplaySet and not user changeable


    'Used as we walk through all the *Q* codes while running reapply formatting.

    'Custom 1 Indent - Set specifically for editor

    'Custom 2 Indent - Set specifically for editor

    'Custom 3 Indent - Set specifically for editor

    'Speaker 1 Indent - Set specifically for editor

    'Speaker 2 Indent - Set specifically for editor


    'Question Answer Indent 

    'Not in options, for it would just confuse most people and add another
    'layer of configuability needed just this once.

    'Status to post items to the text panels

    'Where in case we need to remark a word in typing correction

    'Should the display set name be shown in the Form title bar

    ' Are we using the stream?

#End Region

    ''' <summary>
    ''' F10 and F12 are taken only with no modifier and only while Notes is visible; otherwise
    ''' e.Handled stays False and the key goes on to the control.
    ''' </summary>
    Private Sub JobEditor_KeyDown(sender As System.Object, e As KeyEventArgs)
        Try
            If Not e.Alt AndAlso Not e.Shift AndAlso Not e.Control AndAlso (e.KeyCode = Keys.F10 OrElse e.KeyCode = Keys.F12) Then
                If Notes.Visible Then
                    e.Handled = True
                    If e.KeyCode = Keys.F10 Then
                        Notes.AddF10()
                    Else
                        Notes.AddF12()
                    End If
                End If
            ElseIf (e.Control AndAlso Not e.Shift AndAlso e.KeyCode = Keys.V) OrElse (Not e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.Insert) Then
                ' Paste  Control-V or Shift-Insert
                If Me.ActiveControl.Name = "txtWords" Then
                    ' Handled is set before DisallowKey is checked, so a paste the transcript
                    ' refuses is swallowed rather than passed on to the text control's own paste.
                    e.Handled = True
                    If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then Exit Sub

                    Paste()
                End If
            ElseIf (e.Control AndAlso Not e.Shift AndAlso e.KeyCode = Keys.X) OrElse (Not e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.Delete) Then
                ' Cut  Control-X or Shift-Delete
                If Me.ActiveControl.Name = "txtWords" Then
                    e.Handled = True
                    If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then Exit Sub

                    ' Both cut chords reach this branch, so the key is checked again to send
                    ' Shift-Delete to ShiftDelete and Ctrl-X to Cut.
                    If e.Shift AndAlso e.KeyCode = Keys.Delete Then
                        ShiftDelete()
                    Else
                        Cut()
                    End If
                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "JobEditor_KeyDown")
        End Try
    End Sub

    ' Global text correction functions
    Protected Overridable Sub CapitalizeNextWord(iSelStart As Integer, fNoChangeOfState As Boolean)
        Dim i As Integer
        Dim iLoopCount As Integer

        Try
            With mTranscript
                .BeginUpdate()
                ' Scanning starts at iSelStart and walks one character at a time, skipping only
                ' plain spaces. The first other character ends the scan, whether or not it
                ' changed: for "  hello" from 0, index 2 becomes "H"; a digit or punctuation mark
                ' is left as is and still ends the scan.
                i = iSelStart
                ' iLoopCount is there mainly to protect against an endless loop
                Do While i < .TextLength AndAlso iLoopCount < 5000
                    .SelectionLength = 0
                    .SelectionStart = i
                    .SelectionLength = 1
                    If .SelectedText <> " " Then
                        ' fNoChangeOfState is passed on so that ReplaceSelection, through
                        ' GetStateAndColor, can keep the word's existing correction state and
                        ' color.
                        If .SelectedText.Length = 1 AndAlso .SelectedText <> .SelectedText.ToUpper() Then
                            ReplaceSelection(.SelectedText.ToUpper(), False, fNoChangeOfState, Nothing)
                        End If

                        .SelectionLength = 0
                        ' EndUpdate is called here and again after the loop, so BeginUpdate is
                        ' always paired on both ways out; without it the control would stay
                        ' frozen.
                        .EndUpdate()
                        Exit Sub
                    End If
                    i = i + 1
                    iLoopCount += 1
                Loop
                ' Reached when only spaces lie before the end of the text, or after 5000 steps.
                .SelectionLength = 0
                .EndUpdate()
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "CapitalizeNextWord")
        End Try
    End Sub

    ''' <summary>
    ''' Returns iDotCount dots for the progress message and advances the count by reference, cycling
    ''' 3, 4, 5, 6, then back to 3. Called with 6, it returns six dots and leaves the count at 3.
    ''' </summary>
    Private Function MakeDots(ByRef iDotCount As Integer) As String
        Try
            Dim s As String = ""
            Dim i As Integer

            For i = 0 To iDotCount - 1
                s = s & "."
            Next i
            iDotCount = iDotCount + 1
            If iDotCount > 6 Then
                iDotCount = 3
            End If
            Return s
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "MakeDots")
            Return ""
        End Try
    End Function

    'Fixes all markers in a CaseWatch file.
    Protected Overridable Sub FixCorrectedMarkers()
        ' MakeDots output is appended to this text on every pass, so the dots cycle while the scan
        ' runs.
        Const sMsgOrg As String = "Fixing Corrected Markers, Please Wait (This may take several minutes)"

        Me.Cursor = Cursors.WaitCursor

        mTranscript.BeginUpdate()

        ClearLastUtterance()

        ' We must make sure first that there is some selection in the text
        ' so that the find when we get to the first inserted macro will not
        ' wipe out the last marker before we get there.
        mTranscript.SaveSelection(-1)
        Try
            ' Starts at 3 so the first message shows three dots.
            Dim iDotCount As Integer = 3
            Dim iOpeningFileMarkerIndex As Integer
            Dim iClosingFileMarkerIndex As Integer
            Dim sPossibleMarker As String = Nothing
            Dim sToolKey As String = Nothing
            ' Set to -1 so the first pass always runs. After that, the loop ends once a pass would
            ' start at the same index as the one before it, which keeps the scan from stalling on
            ' one spot.
            Dim iOpeningFileMarkerIndexLast As Integer = -1
            Dim sMsg As String = Nothing
            Dim iUtteranceStart As Integer
            Dim iUtteranceLength As Integer
            Dim iBeginTime As Integer
            Dim iEndTime As Integer

            ' iOpeningFileMarkerIndex starts at 0, so the scan begins at the top of the text.
            While iOpeningFileMarkerIndex >= 0 AndAlso iOpeningFileMarkerIndex < mTranscript.TextLength AndAlso iOpeningFileMarkerIndex <> iOpeningFileMarkerIndexLast
                sMsg = sMsgOrg & MakeDots(iDotCount)
                mStatus.AttentionMsg(sMsg)
                mStatus.Refresh()

                ' When the character here is not a star, a find from the next character locates
                ' the next star; if none is left, the scan is over.
                mTranscript.SelectText(iOpeningFileMarkerIndex, 1)
                If mTranscript.SelectedText = "*" Then
                    ' marker starts right here, get its start index
                    iOpeningFileMarkerIndex = mTranscript.SelectionStart
                Else
                    ' start searching at the next character for the next star
                    mTranscript.SelectText(iOpeningFileMarkerIndex + 1, 0)
                    If Not mTranscript.FindTextEx("*", True, False) Then
                        Exit While
                    End If

                    iOpeningFileMarkerIndex = mTranscript.SelectionStart
                End If

                iOpeningFileMarkerIndexLast = iOpeningFileMarkerIndex

                mTranscript.SelectText(iOpeningFileMarkerIndex + 1, 0)
                ' Finds the star that closes the candidate marker. Example: in "a *Q* b" the
                ' opening star is at 2 and the closing star at 4.
                If Not mTranscript.FindTextEx("*", True, False) Then
                    ' no closing marker found
                    Exit While
                End If
                iClosingFileMarkerIndex = mTranscript.SelectionStart

                ' A gap of 1 means two adjacent stars ("**") with nothing between them, so they
                ' cannot form a marker and the scan moves on.
                If iClosingFileMarkerIndex - iOpeningFileMarkerIndex > 1 Then

                    ' Selects the whole marker with both stars: opening 2 and closing 4 give a
                    ' length of 3, "*Q*".
                    mTranscript.SelectText(iOpeningFileMarkerIndex, iClosingFileMarkerIndex - iOpeningFileMarkerIndex + 1)

                    sPossibleMarker = mTranscript.SelectedText

                    If MatchMarker(sPossibleMarker, sToolKey) Then
                        With mTranscript
                            If mfUseStream Then
                                ' Speaker markers with stream data may cover a whole utterance. If
                                ' the utterance text left after removing the marker passes
                                ' IsAlphaNumeric, only the marker is selected again; if it does
                                ' not, the whole utterance stays selected and InsertMacro replaces
                                ' all of it.
                                If sToolKey.Substring(0, 7) = "Speaker" Then    ' Speaker is first word in every Speaker Macro
                                    If mStream.IsMarkerOrSpeaker(iOpeningFileMarkerIndex) Then
                                        mStream.GetUtterance(iOpeningFileMarkerIndex, False, iUtteranceStart, iUtteranceLength, iBeginTime, iEndTime)
                                        mTranscript.SelectText(iUtteranceStart, iUtteranceLength)
                                        If IsAlphaNumeric(mTranscript.SelectedText.Replace(sPossibleMarker, "")) Then
                                            mTranscript.SelectText(iOpeningFileMarkerIndex, iClosingFileMarkerIndex - iOpeningFileMarkerIndex + 1)
                                        End If
                                    Else
                                        mTranscript.SelectText(iOpeningFileMarkerIndex, iClosingFileMarkerIndex - iOpeningFileMarkerIndex + 1)
                                    End If
                                Else
                                    mTranscript.SelectText(iOpeningFileMarkerIndex, iClosingFileMarkerIndex - iOpeningFileMarkerIndex + 1)
                                End If
                            Else
                                mTranscript.SelectText(iOpeningFileMarkerIndex, iClosingFileMarkerIndex - iOpeningFileMarkerIndex + 1)
                            End If

                            ' InsertMacro replaces the current selection with the macro for
                            ' sToolKey; the True flag is passed the same way in ReapplyFormatting.
                            InsertMacro(sToolKey, True)

                            ' The caret position after insertion is where the scan continues, so
                            ' text the macro inserted is not scanned again.
                            Dim iNextPos As Integer = mTranscript.SelectionStart
                            'See if we have a space to the right of the inserted macro
                            'if so, select it and remove it, then put back to point at insertion.
                            mTranscript.SelectText(iNextPos, 1)
                            ' One space right after the macro is removed so the macro's own
                            ' spacing is not doubled.
                            If mTranscript.SelectedText = " " Then
                                ReplaceSelection("", False, False, Nothing)
                            Else
                                'reset point to beginning of insertion.
                                mTranscript.SelectText(iNextPos, 0)
                            End If

                            iOpeningFileMarkerIndex = mTranscript.SelectionStart
                        End With
                    Else
                        ' keep going
                        iOpeningFileMarkerIndex = iClosingFileMarkerIndex
                    End If
                Else
                    iOpeningFileMarkerIndex = iClosingFileMarkerIndex
                End If
            End While


        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "FixCorrectedMarkers")
        End Try

        ' These run after the Try block, so the selection, screen updating, cursor and status are
        ' restored even when an error is logged.
        mTranscript.RestoreSelection(-1)
        mTranscript.EndUpdate()
        Me.Cursor = Cursors.Default
        mStatus.GoodMsg("Fix Corrected Markers is done.", "Msg")
    End Sub


    ''' <summary>
    ''' Maps marker text to a toolbar macro key, which is returned by reference. The comparisons are
    ''' case-sensitive, and "*NEWCASE*" and "*NEWJOB*" map to the same key.
    ''' </summary>
    Private Function MatchMarker(sPossibleMarker As String, ByRef sToolKey As String) As Boolean
        Try
            If sPossibleMarker = "*Q*" Then
                sToolKey = "Question Macro"
                Return True
            ElseIf sPossibleMarker = "*A*" Then
                sToolKey = "Answer Macro"
                Return True
            ElseIf sPossibleMarker = "*NEWCASE*" OrElse sPossibleMarker = "*NEWJOB*" Then
                sToolKey = "New Case Macro"
                Return True
            Else
                Dim iSpeakerCount As Integer
                ' For speaker and untranslate markers, GetIndex reads a number after the prefix.
                ' Only a number above 0 counts: if it returns 2, the key is "Speaker 2 Macro"; 0
                ' or less makes the text not a marker.
                If Strings.Left(sPossibleMarker, 8) = "*SPEAKER" Then
                    iSpeakerCount = GetIndex(sPossibleMarker, 8, 1)
                    If iSpeakerCount > 0 Then
                        sToolKey = "Speaker " + iSpeakerCount.ToString() + " Macro"
                        Return True
                    End If
                ElseIf Strings.Left(sPossibleMarker, 7) = "*UNTRAN" Then
                    iSpeakerCount = GetIndex(sPossibleMarker, 7, 1)
                    If iSpeakerCount > 0 Then
                        sToolKey = "Untranslate " + iSpeakerCount.ToString + " Macro"
                        Return True
                    End If
                ElseIf Strings.Left(sPossibleMarker, 11).ToUpper = "WWW.*UNTRAN""" Then    ' support for old foolish way
                    iSpeakerCount = GetIndex(sPossibleMarker, 11, 1)
                    If iSpeakerCount > 0 Then
                        sToolKey = "Untranslate " & iSpeakerCount.ToString & " Macro"
                        Return True
                    End If
                End If
            End If
            ' Also reached when a speaker or untranslate marker has no valid number, so callers
            ' skip that text.
            Return False
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "MatchMarker")
            Return False
        End Try
    End Function

    ' Reapply formatting from data in file, only for files with numbers and data
    Private Sub ReapplyFormatting()
        mStatus.AttentionMsg("Validating job files first, please wait...")
        mStatus.Refresh()

        ' Runs before mfUseStream is tested, so the check below reads the flag as it stands after
        ' validation.
        IsCorrectable(True)

        If Not mfUseStream Then
            mStatus.WarningMsg("Can't reapply formatting to a job that used undo or does not have correction data.")
            Exit Sub
        End If

        Dim nLastCodePosition As Integer = -1
        Dim iStartPosition As Integer
        Dim iEndPosition As Integer
        Dim nLength As Integer
        Dim sPossibleMarker As String = Nothing
        Dim sToolKey As String = Nothing
        ' Reset before the walk because the *Q* codes are counted during the walk.
        miQCount = 0

        Me.Cursor = Cursors.WaitCursor

        mTranscript.BeginUpdate()
        Try
            With mTranscript
                ' The stream reports each marker's position and length in turn. Each one is
                ' selected from iEndPosition for nLength characters and replaced by its macro, and
                ' markers that MatchMarker rejects are left alone.
                While mStream.GetNextMarker(iStartPosition, iEndPosition, nLength, sPossibleMarker)
                    ' If the stream returns the same position twice in a row, the walk stops. Exit
                    ' Try skips the success message, and EndUpdate still runs below.
                    If nLastCodePosition = iEndPosition Then
                        mStatus.WarningMsg("Reapply Formatting finished early.")
                        Exit Try
                    End If

                    ' Length is cleared before the start is moved so that the new start is not
                    ' combined with the old selection length.
                    .SelectionLength = 0
                    .SelectionStart = iEndPosition
                    .SelectionLength = nLength
                    mStatus.GoodMsg("Please wait, updating marker at position: " + iEndPosition.ToString(), "Msg")
                    mStatus.Refresh()
                    If MatchMarker(sPossibleMarker, sToolKey) Then
                        InsertMacro(sToolKey, True)
                    End If
                    nLastCodePosition = iEndPosition
                End While
            End With
            mStatus.GoodMsg("Reapplied Formatting.", "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ReapplyFormatting")
            mStatus.ErrorMsg("There was a problem reapplying the formatting.")
        End Try

        ' Runs on every path, including errors and the early stop, so screen updates always
        ' resume.
        mTranscript.EndUpdate()

        Me.Cursor = Cursors.Default

    End Sub

    'Open a job for Readback, causing all Corr tags etc, to be considered
    'a correction.  Do this for a non-file based job (Backed up file).
    Private Sub OpenForReadback()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The readback dialog works from the job's file path rather than from the open editor
            ' text.
            Dim newForm As OpenForReadback = New OpenForReadback(mJob.File)
            Me.Cursor = Cursors.Default
            newForm.ShowDialog(Me)
        Catch ex As Exception
            mStatus.ErrorMsg("There was a problem opening for readback.")
            gLogger.WriteException(ex, "JobEditor", "OpenForReadback")
        End Try

    End Sub
    Private Sub Notes_Warning(ByVal sMessage As String) Handles Notes.Warning
        mStatus.WarningMsg(sMessage)
    End Sub

    Private Sub MediaControl_ErrorMsg(ByVal sMsg As String) Handles MediaControl.ErrorMsg
        mStatus.ErrorMsg(sMsg)
    End Sub

#Region "Text Manipulation"
    ''' <summary>
    ''' With stream data, undo costs the word times and SRE correction. The user must confirm first,
    ''' and the stream is turned off only after the undo has been done.
    ''' </summary>
    Private Sub Undo()
        Try
            If mfUseStream Then
                mStatus.WarningMsg("Using undo will remove times from words and also disallow SRE correction on this job!  Are you sure?")
                Dim x As MsgBoxResult = MsgBox("Using undo will remove times from words and also disallow SRE correction on this job!  Are you sure?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "Undo Will Disallow SRE Correction")
                mStatus.Reset()
                If x = MsgBoxResult.Cancel Then
                    ' Cancel returns before txtWords.Undo, so the text and the stream are left as
                    ' they were.
                    Exit Sub    ' You canceled the Undo
                End If
            End If

            ' Repaint is pain free for the end-user.  Don't disable repainting here.
            txtWords.Undo()

            If mfUseStream Then
                TurnOffStream()
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Undo")
        End Try
    End Sub

#End Region

#Region "Spell Check"
    ''' <summary>
    ''' An empty transcript, or an empty selection when fSelectionOnly is set, stops the check with
    ''' a warning. fSelectionOnly adds only that second test; RapidSpellDialog.Check is called the
    ''' same way in both cases.
    ''' </summary>
    Private Sub SpellCheck(ByVal fSelectionOnly As Boolean)
        Try
            mStatus.Reset()
            If mTranscript.TextLength = 0 Then
                mStatus.WarningMsg("There is nothing to spell check.")
                Exit Sub
            End If
            If fSelectionOnly AndAlso mTranscript.SelectionLength = 0 Then
                mStatus.WarningMsg("There is no selection to spell check.")
                Exit Sub
            End If

            RapidSpellDialog.Check()

            ' Shown after Check returns, however the user left the spell check.
            mStatus.AttentionMsg("The Spell Check has finished.")
        Catch ex As Exception
            mStatus.ErrorMsg("There was a problem running the spell check.")
            gLogger.WriteException(ex, "JobEditor", "SpellCheck")
        End Try
    End Sub
#End Region

#Region "Key Pad"

    Private Sub KeyPad()
        Try
            If mfrmKeyPadInspector Is Nothing Then
                ' Created once, from the job's file path; later calls only show the existing
                ' window again and bring it forward.
                mfrmKeyPadInspector = New KeyPadInspector(mJob.File) With {.Owner = Me}
            End If

            mfrmKeyPadInspector.Show()
            mfrmKeyPadInspector.BringToFront()

            If whatForm = FormType.Dictation Then
                pnlGarrozoAndNotes.Visible = True
                pnlGarrozo.Visible = False
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "KeyPad")
        End Try
    End Sub
    ''' <summary>
    ''' Notes from the inspector are dropped while the Notes window is hidden. The -1.0 time
    ''' argument is passed the same way for every note added from this form.
    ''' </summary>
    Private Sub mfrmKeyPadInspector_AddNote(ByVal sText As String) Handles mfrmKeyPadInspector.AddNote
        If Notes.Visible Then
            Notes.Add(sText, -1.0)
        End If
    End Sub

    ''' <summary>
    ''' Most commands act only while Notes is visible. WORDSWAP and NEWJOB work either way, and the
    ''' play, pause, switch, rewind, forward and record commands do nothing here.
    ''' </summary>
    Private Sub mfrmKeyPadInspector_KeyPadRequest(kpr As KeyPadInspector.KeyPadCommand) Handles mfrmKeyPadInspector.KeyPadRequest
        Select Case kpr
            Case KeyPadInspector.KeyPadCommand.ALERT
                If Notes.Visible Then
                    Notes.AddF10()
                End If
            Case KeyPadInspector.KeyPadCommand.MARK
                If Notes.Visible Then
                    Notes.AddCurrent()
                End If
            Case KeyPadInspector.KeyPadCommand.NEXT_MARKER
                If Notes.Visible Then
                    Notes.MoveNext()
                End If
            Case KeyPadInspector.KeyPadCommand.OBJECTION
                If Notes.Visible Then
                    Notes.Add("Objection", -1.0)
                End If
            Case KeyPadInspector.KeyPadCommand.PREVIOUS_MARKER
                If Notes.Visible Then
                    Notes.MovePrevious()
                End If
            Case KeyPadInspector.KeyPadCommand.PLAY
            Case KeyPadInspector.KeyPadCommand.PAUSE
            Case KeyPadInspector.KeyPadCommand.SWITCH
            Case KeyPadInspector.KeyPadCommand.REWIND
            Case KeyPadInspector.KeyPadCommand.FORWARD
            Case KeyPadInspector.KeyPadCommand.RECORD

            ' The F12 note is added first. When the option is on, the macro goes at the end of the
            ' transcript and the user's selection is saved and restored around it, so the caret
            ' does not move.
            Case KeyPadInspector.KeyPadCommand.ANSWER
                If Notes.Visible Then
                    Notes.AddF12()
                    If mfKeyPadQAInsertsMacro Then
                        mTranscript.SaveSelection(-1)
                        mTranscript.MoveToEnd()
                        InsertMacro("Answer Macro", False)
                        mTranscript.RestoreSelection(-1)
                    End If
                End If
            Case KeyPadInspector.KeyPadCommand.QUESTION
                If Notes.Visible Then
                    Notes.AddF11()
                    If mfKeyPadQAInsertsMacro Then
                        mTranscript.SaveSelection(-1)
                        mTranscript.MoveToEnd()
                        InsertMacro("Question Macro", False)
                        mTranscript.RestoreSelection(-1)
                    End If
                End If
            ' Uses the current local time, formatted by the current culture's default DateTime
            ' format.
            Case KeyPadInspector.KeyPadCommand.TIMEOFDAY
                If Notes.Visible Then
                    Notes.Add(Now.ToString, -1.0)
                End If
            Case KeyPadInspector.KeyPadCommand.WORDSWAP
                WordSwap()
            Case KeyPadInspector.KeyPadCommand.NEWJOB
                ' Inserts at the current selection, unlike the Question and Answer macros, which
                ' go to the end.
                InsertMacro("New Case Macro", False)
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the inspector in step with keypad setup; nothing is done if the inspector has not been
    ''' opened yet.
    ''' </summary>
    Private Sub mfrmKeyPadSetup_Reset() Handles mfrmKeyPadSetup.Reset
        If mfrmKeyPadInspector IsNot Nothing Then
            mfrmKeyPadInspector.Reset()
        End If
    End Sub

#End Region

#Region "Voice Track"

    ''' <summary>
    ''' Only the first track named exactly "Voice Track" is handled: its wave file is passed to
    ''' Main.AcquireFromArray with the job, and then HideUnhideSound is called with False to hide
    ''' it. The loop exits after that match.
    ''' </summary>
    Private Sub HideVoiceTrack()
        Try
            With mJob
                Dim i As Integer
                For i = 0 To .WaveFileCount - 1
                    If .TrackName(i) = "Voice Track" Then
                        Main.AcquireFromArray( _
                            New String() {.WaveFile(i)}, mJob, "")
                        HideUnhideSound(False, .WaveFile(i), .TrackName(i), .WaveFormat(i), mJob)
                        Exit For
                    End If
                Next
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "HideVoiceTrack")
        End Try
    End Sub

#End Region

#Region "Media"

    ''' <summary>
    ''' Loads the media controller with the file and the voice track setting, clears the job's
    ''' first-time flag, and backs up the text and stream.
    ''' </summary>
    Protected Sub ScopeLoad(ByVal sFile As String)
        Try
            InitializeMediaController(sFile, mfVoiceTrack)

            If mJob.FirstTimeInScope Then
                mJob.FirstTimeInScope = False
                'This is actually the first time that the file is being loaded,
                'so it should have no channel information at this stage.  Don't set
                'mJob.LastScopeChannel.
            End If

            ' Back up the file for edit reversal.
            BackupTextAndStream(False)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ScopeLoad")
            mStatus.ErrorMsg("There was a problem loading the editor.")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the caret position and the media time and channel on the job for the next load.
    ''' </summary>
    Protected Sub ScopeClosing()
        Try
            mJob.LastScopeTime = MediaControl.GarrozoTime
            mJob.LastScopePosition = mTranscript.SelectionStart
            mJob.LastScopeChannel = MediaControl.Channel

            ' Read before Notes.Terminate so that the user's time-of-day ordering reaches the
            ' global options.
            gOptions.TimeOfDayIsFirst = Notes.TimeOfDayIsFirst

            Notes.Terminate()

            MediaControl.Terminate()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ScopeClosing")
            mStatus.ErrorMsg("There was a problem closing the editor.")
        End Try
    End Sub

    ''' <summary>
    ''' The default True runs SaveJob before the job's backup, so the backup holds the current
    ''' in-memory text; ScopeLoad passes False to skip that step.
    ''' </summary>
    Private Sub BackupTextAndStream(Optional ByVal fSave As Boolean = True)
        Try
            If fSave Then
                ' Backup the in-memory version of the text
                SaveJob(True, False, True, False, False, True)
            End If
            mJob.BackupTextAndStream()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "BackupTextAndStream")
            mStatus.ErrorMsg("There was a problem backing up the text and stream.")
        End Try
    End Sub

#Region "Debug"

    ''' <summary>
    ''' Writes the stream's debug dump to "debug.stream.log" under DataPathRoot and opens it in
    ''' Notepad; each call overwrites or reuses the same path.
    ''' </summary>
    Private Sub Debug()
        Try
            mStatus.GoodMsg("Text Length: " + mTranscript.TextLength.ToString(), "Msg")

            Dim sPath As String = DataPathRoot() + "debug.stream.log"
            mStream.Debug(sPath, False, False)
            Utils.ShowInNotepad(sPath, mStatus)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Debug")
            mStatus.ErrorMsg("There was a problem showing that stream.")
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Reselects the range stored in miMarkedTextStart and miMarkedTextLength, then refreshes line
    ''' numbers for the new position.
    ''' </summary>
    Private Sub MarkWord()
        Try
            mTranscript.SelectText(miMarkedTextStart, miMarkedTextLength)
            SetLineNumbers()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "MarkWord")
            mStatus.WarningMsg("An error was logged from spell check selecting a word.")
        End Try
    End Sub
#End Region

#Region "Typing Correction"

    ''' <summary>
    ''' Selects iSelLength characters from iSelStart and replaces them through ReplaceSelection with
    ''' True. The style flags only switch bold, italic or underline on, never off. Returns False
    ''' after logging if any step throws.
    ''' </summary>
    Public Function ReplaceTextInEdit(ByVal sOldText As String, ByVal sNewText As String, ByVal iSelStart As Integer, ByVal iSelLength As Integer, ByVal fBold As Boolean, ByVal fItalics As Boolean, ByVal fUnderlined As Boolean) As Boolean
        Try
            If gfLogState Then gLogger.Write("REPLACE: Replacing text at: " & iSelStart.ToString & ".")
            mTranscript.SelectText(iSelStart, iSelLength)
            ReplaceSelection(sNewText, True, False, Nothing)
            If fBold Then mTranscript.FontBold = True
            If fItalics Then mTranscript.FontItalic = True
            If fUnderlined Then mTranscript.FontUnderline = True

            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ReplaceText")
            mStatus.ErrorMsg("There was a problem making that replacement.")
            Return False
        End Try
    End Function

#End Region

#Region "Initialization and Termination"

    Protected Sub SetMargins(ByVal MacroType As MacroType)
        Try
            ' A new ParagraphFormat is built and applied to the selection, so properties not set
            ' here take the defaults of a new format.
            Dim paraformat As TXTextControl.ParagraphFormat = New TXTextControl.ParagraphFormat
            ' *******************************************************************************
            'Added 9/2/2005
            'This is required because we were losing the 'ParagraphFormat' when entering
            'in the JobEditor.  One potential cause is that 'Key Pad Inspector' may be 
            'stealing the focus away from the 'Text Control' (The ApplyFormat event of 
            'TextControl2 doesn't seem to be firing).  This part of the code resolves that 
            'issue until such time that we can further investigate the cause.
            If txtWords.Selection IsNot Nothing AndAlso txtWords.Selection.ParagraphFormat IsNot Nothing Then
                paraformat.Alignment = txtWords.Selection.ParagraphFormat.Alignment
                paraformat.AbsoluteLineSpacing = txtWords.Selection.ParagraphFormat.AbsoluteLineSpacing
            Else
                ' With no selection format to copy, alignment falls back to left alignment.
                paraformat.Alignment = TXTextControl.HorizontalAlignment.Left
            End If
            ' *******************************************************************************
            With paraformat
                ' Macro types not listed here leave the indents at the new format's defaults.
                Select Case MacroType
                    Case MacroType.Question, MacroType.Answer
                        .LeftIndent = miQALeftIndent
                        .RightIndent = miQARightIndent
                        .HangingIndent = miQAFirstLineIndent
                    Case MacroType.Speaker
                        .LeftIndent = miSpeakerLeftIndent
                        .RightIndent = miSpeakerRightIndent
                        .HangingIndent = miSpeakerFirstLineIndent
                    Case MacroType.Speaker2
                        .LeftIndent = miSpeakerLeftIndent2
                        .RightIndent = miSpeakerRightIndent2
                        .HangingIndent = miSpeakerFirstLineIndent2
                    Case MacroType.Custom
                        .LeftIndent = miCustomLeftIndent
                        .RightIndent = miCustomRightIndent
                        .HangingIndent = miCustomFirstLineIndent
                    Case MacroType.Custom2
                        .LeftIndent = miCustomLeftIndent2
                        .RightIndent = miCustomRightIndent2
                        .HangingIndent = miCustomFirstLineIndent2
                    Case MacroType.Custom3
                        .LeftIndent = miCustomLeftIndent3
                        .RightIndent = miCustomRightIndent3
                        .HangingIndent = miCustomFirstLineIndent3
                End Select
            End With
            ' Applied to the paragraphs of the current selection, so the caret must be in the
            ' macro's paragraph when this is called.
            txtWords.Selection.ParagraphFormat = paraformat
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetMargins")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the correction state for text placed at iSelStart and sets colorText to match.
    ''' Without stream data it is always dictation in black. With fNoChangeOfState, the stream's
    ''' existing state at that spot is kept; otherwise new text is keyboard text, or a corrected
    ''' translation when typing correction is on and the stream can toggle that spot.
    ''' </summary>
    Private Function GetStateAndColor(ByVal iSelStart As Integer, ByVal fNoChangeOfState As Boolean, ByRef colorText As System.Drawing.Color) As UtteranceStreamLib.state_t
        If Not mfUseStream Then
            colorText = System.Drawing.Color.Black
            Return UtteranceStreamLib.state_t.ST_DICTATION
        End If

        If fNoChangeOfState Then
            Dim state As UtteranceStreamLib.state_t = mStream.GetState(iSelStart)
            ' A state not listed below leaves colorText as the caller passed it in.
            Select Case state
                Case UtteranceStreamLib.state_t.ST_APPLIED
                    colorText = mDisplaySet.ColorApplied
                Case UtteranceStreamLib.state_t.ST_CORRECTED_TRANSLATION
                    colorText = mDisplaySet.ColorCorrection
                Case UtteranceStreamLib.state_t.ST_DICTATION, UtteranceStreamLib.state_t.ST_UNCORRECTED_EXPANSION
                    colorText = mDisplaySet.ColorDictation
                Case UtteranceStreamLib.state_t.ST_KEYBOARD
                    colorText = mDisplaySet.ColorKeyboard
            End Select
            Return state
        Else
            ' Example: with typing correction on and CanToggle True at the position, the text gets
            ' ColorCorrection and ST_CORRECTED_TRANSLATION; if either is False, it gets
            ' ColorKeyboard and ST_KEYBOARD.
            If mfTypingCorrection Then
                If mStream.CanToggle(iSelStart) Then
                    colorText = mDisplaySet.ColorCorrection
                    Return CType(UtteranceStreamLib.state_t.ST_CORRECTED_TRANSLATION, UtteranceStreamLib.state_t)
                Else
                    colorText = mDisplaySet.ColorKeyboard
                    Return CType(UtteranceStreamLib.state_t.ST_KEYBOARD, UtteranceStreamLib.state_t)
                End If
            Else
                colorText = mDisplaySet.ColorKeyboard
                Return CType(UtteranceStreamLib.state_t.ST_KEYBOARD, UtteranceStreamLib.state_t)
            End If
        End If
    End Function



    ''' <summary>
    ''' The display set name is added only when mfShowDisplaySetName is set.
    ''' </summary>
    Overridable Sub SetTitle()
        Text = "Job: " + mJob.Title + " " + mJob.DisplayDate
        If mfShowDisplaySetName Then
            Text = Text & " Display Set: " & mDisplaySet.Title
        End If
    End Sub

    ''' <summary>
    ''' Turning off the stream is recorded on the job, so it persists. The whole text gets the
    ''' dictation color and the background color over 0 to TextLength, since correction-state colors
    ''' mean nothing without the stream.
    ''' </summary>
    Protected Overridable Sub TurnOffStream()
        Try
            gLogger.Write("Stream was turned off.")

            mJob.UseStream = False
            mJob.TurnedOffStream = True
            mTranscript.TextColorChange(True, mDisplaySet.ColorDictation, 0, mTranscript.TextLength)
            mTranscript.TextColorChange(False, mDisplaySet.ColorBackground, 0, mTranscript.TextLength)
            ' Cleared after the job flags, so later calls such as GetStateAndColor fall back to
            ' plain black dictation.
            mfUseStream = False
            ' Backing up the stream is switched off because there is no longer a stream to keep.
            UltraToolbarsManager.Tools("Backup Text And Stream").SharedProps.Enabled = False
            mfSomethingChanged = True
            gLogger.Write("Stream turned off for this Job")

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "TurnOffStream")
        End Try
    End Sub

    ''' <summary>
    ''' The bookmark is only the caret's character offset, so later edits before it shift what it
    ''' points to.
    ''' </summary>
    Protected Overridable Sub SetBookmark()
        Try
            mJob.Bookmark = mTranscript.SelectionStart
            mStatus.GoodMsg("Bookmark: " + mTranscript.SelectionStart.ToString, "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetBookmark")
        End Try
    End Sub

    Protected Overridable Sub JumpToBookmark()
        Try
            ' No range check is done here; an error from an out-of-range bookmark is caught and
            ' logged.
            mTranscript.SelectionStart = mJob.Bookmark
            mTranscript.ScrollToCursor()
            mStatus.GoodMsg("Jumped To Bookmark: " + mTranscript.SelectionStart.ToString, "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "JumpToBookmark")
        End Try
    End Sub


    ''' <summary>
    ''' Stores the media channel and play time on the job, separately from the text bookmark.
    ''' </summary>
    Protected Sub SetPlayTimeScope()
        Try
            mJob.BookmarkChannel = MediaControl.Channel
            mJob.BookmarkPlayTime = MediaControl.GarrozoTime
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetPlayTimeScope")
        End Try
    End Sub

#End Region



End Class
