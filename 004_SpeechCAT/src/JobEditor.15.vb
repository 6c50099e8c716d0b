#Region "Imports"

Imports SpeechCAT.Constants
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.Win32
Imports TXTextControl


#End Region

Partial Public Class JobEditor
        Inherits System.Windows.Forms.Form

#Region " Private variables "

#End Region

#Region " Controls "

#End Region

#Region " Word Edits "

    ''' <summary>
    ''' Toggles the punctuation under the cursor, falling back to the character just left of it.
    ''' Example: with the cursor at 10 right after a "?" at 9, the first try on character 10 fails,
    ''' so character 9 is selected and toggled. SaveSelection and RestoreSelection bracket the work,
    ''' so the caret ends where it started whether or not a toggle happened.
    ''' </summary>
    Private Sub PeriodOrQuestionMark()
        mTranscript.BeginUpdate()
        mTranscript.SaveSelection(-1)

        Try
            Dim fDone As Boolean = False

            mTranscript.SelectionLength = 1
            fDone = PeriodToQuestionMarkToPeriod()

            ' If the cursor is not on one, try the character to the left.
            If Not fDone AndAlso mTranscript.SelectionStart > 0 Then
                mTranscript.SelectionLength = 0
                mTranscript.SelectionStart -= 1
                mTranscript.SelectionLength = 1
                fDone = PeriodToQuestionMarkToPeriod()
            End If

            If fDone Then
                mStatus.Reset()
            Else
                mStatus.WarningMsg("The cursor is not on a question mark or period.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "PeriodOrQuestionMark")
            mStatus.ErrorMsg("There was a problem executing that command.")
        End Try

        mTranscript.RestoreSelection(-1)
        mTranscript.EndUpdate()
    End Sub
    ''' <summary>
    ''' Builds the word at the cursor with sSuffix attached through mTranscript.AppendToWord and
    ''' puts it back through ReplaceSelection, so the edit takes the same path as a typed
    ''' replacement. The selection is saved and restored around the edit, and the whole change is
    ''' drawn as one update.
    ''' </summary>
    Private Sub AddToWord(ByVal sSuffix As String)
        mTranscript.BeginUpdate()
        mTranscript.SaveSelection(-1)

        Try
            Dim sWord As String = mTranscript.AppendToWord(False, sSuffix)
            ReplaceSelection(sWord, False, False, Nothing)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "AddToWord")
            mStatus.ErrorMsg("There was a problem executing that command.")
        End Try

        mTranscript.RestoreSelection(-1)
        mTranscript.EndUpdate()
    End Sub

#End Region

#Region " Find & Replace "
    Private Sub ChangeFont()
        mTranscript.ChangeFont(Me)
    End Sub
    Private Sub SaveAsRichTextFile()
        Utils.SaveAsRichTextFile(mTranscript, Me)
    End Sub
    ''' <summary>
    ''' Any time the form gets focus, it goes on to the transcript so typing lands in the text.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        mTranscript.SetFocus()
    End Sub

#Region " Find & Replace FindReplace events "

    ''' <summary>
    ''' Shows the find/replace message, and sends focus back to the text when the find/replace form
    ''' is no longer showing.
    ''' </summary>
    Private Sub mfrmFindReplace_AttentionMsg(ByVal sMsg As String) Handles mfrmFindReplace.AttentionMsg
        mStatus.AttentionMsg(sMsg)

        Try    ' Needed because sometimes the find/replace form is gone when this is called.
            If Not mfrmFindReplace.Visible Then txtWords.Focus()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Editor", "mfrmFindReplace_AttentionMsg")
        End Try
    End Sub
    ''' <summary>
    ''' After a Replace All, the editor is raised and the text takes focus so typing can go on at
    ''' once.
    ''' </summary>
    Private Sub mfrmFindReplace_DoneWithReplaceAll() Handles mfrmFindReplace.DoneWithReplaceAll
        Me.BringToFront()
        txtWords.Focus()
    End Sub
    Private Sub mfrmFindReplace_ErrorMsg(ByVal sMsg As String) Handles mfrmFindReplace.ErrorMsg
        mStatus.ErrorMsg(sMsg)
    End Sub
    Private Sub mfrmFindReplace_GoodMsg(ByVal sMsg As String) Handles mfrmFindReplace.GoodMsg
        mStatus.GoodMsg(sMsg, "Msg")
    End Sub

#End Region
#End Region

    ''' <summary>
    ''' Only the panel keyed "Cancel" raises mfCancel; clicks on other panels are ignored.
    ''' </summary>
    Private Sub Status_ButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinStatusBar.PanelEventArgs) Handles Status.ButtonClick
        If e.Panel.Key = "Cancel" Then mfCancel = True
    End Sub

#Region " Screen layout and Display "


    ''' <summary>
    ''' Shows the speaker and untranslate grids beside the text, or lets the text fill the window.
    ''' fSetOptions decides whether the choice is also saved as HideSpeakersAndUntranslates, so
    ''' layout changes can be applied without being remembered. On show, the splitter distance comes
    ''' from the option that matches the current orientation, the same two options
    ''' JobEditor_FormClosing writes back.
    ''' </summary>
    Protected Sub ShowHideSpeakersAndUntranslates(ByVal fShow As Boolean, ByVal fSetOptions As Boolean)
        If gfLogState Then gLogger.Write("ShowHideSpeakersAndUntranslates")

        Try

            If fShow Then   ' Changes to Show Speakers and Untranslates.

                pnlGrids.Visible = True
                splitWordsAndGrids.Visible = True
                SplitContainer2.Visible = True
                SplitContainer1.Visible = True

                If gOptions.SpeakerUntransIsVeritcal Then
                    If gOptions.splitSpeakerUntransVert = -1 Then   ' This is a new options file (never been set), assume half the width.
                        ' Example: a 900-pixel-wide container gets its splitter at 450.
                        SplitContainer1.SplitterDistance = CInt(SplitContainer1.Width / 2)
                    Else
                        SplitContainer1.SplitterDistance = gOptions.splitSpeakerUntransVert
                    End If

                Else

                    SplitContainer1.SplitterDistance = gOptions.splitSpeakerAndUntrans
                End If

                ' The text panel docks left while the grids show and fills the form when they are
                ' hidden.
                pnlWordsAndLineNumbers.Dock = DockStyle.Left

                SliderPositions(True)

                ' If Show then Hide is False.
                If fSetOptions Then gOptions.HideSpeakersAndUntranslates = False

            Else

                pnlGrids.Visible = False
                pnlWordsAndLineNumbers.Dock = DockStyle.Fill
                splitWordsAndGrids.Visible = False
                SplitContainer2.Visible = False

                ' If Hide then Hide is True.
                If fSetOptions Then gOptions.HideSpeakersAndUntranslates = True

            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ShowHideSpeakersAndUntranslates")
            mStatus.WarningMsg("There was a problem showing or hiding the speakers and untranslates.")
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the job flag, the transcript's line-number mode and both line-number controls in step.
    ''' The job stores the inverse (HideLineNumbers), and the splitter is set to the saved width
    ''' only when the column is shown.
    ''' </summary>
    Protected Overridable Sub ShowHideLineNumbers(ByVal fShow As Boolean)
        If gfLogState Then gLogger.Write("ShowHideLineNumbers")

        Try
            ' Add a line numbers column to a left-hand end of the text control.
            ' Hide the column when not wanted.
            mJob.HideLineNumbers = Not fShow
            mTranscript.LineNumbers = fShow
            splitLineNumbersAndText.Visible = fShow
            pnlLineNumbers.Visible = fShow

            If fShow Then splitLineNumbersAndText.SplitPosition = gOptions.splitLineNumbersAndText

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ShowHideLineNumbers")
            mStatus.WarningMsg("There was a problem showing or hiding the line numbers.")
        End Try
    End Sub

    ''' <summary>
    ''' Asks the stream to insert time stamps across the whole job. This works only for jobs that
    ''' use the stream, and HasTimeStamps is set only when the stream reports success. The stamp
    ''' style, time of day or elapsed, comes from the job style.
    ''' </summary>
    Private Sub InsertTimeStamps()
        Try
            ' We do not want to put time stamps on a job more than once.
            If mJob.HasTimeStamps Then
                mStatus.WarningMsg("This job already has time stamps.")
                Exit Sub
            End If

            mStatus.GoodMsg("Inserting time stamps, please wait...", "Msg")
            Status.Refresh()    ' Need this so text shows immediately.

            ' Check to see if the stream is ok.
            If mJob.UseStream AndAlso mStream.InsertTimeStamps(mStyle.TimeStampsAreTimeOfDay, False) Then
                mStatus.AttentionMsg("Done inserting time stamps.")
                mJob.HasTimeStamps = True
            Else
                mStatus.WarningMsg("Time stamps can not be inserted for this job.")
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "InsertTimeStamps")
            mStatus.ErrorMsg("There was a problem inserting time stamps.")
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of InsertTimeStamps: it needs existing stamps and a stream job, and it clears
    ''' HasTimeStamps only on success. RemovedTimeStamps is set after the attempt, whatever its
    ''' outcome, but not on the early exit or on an exception.
    ''' </summary>
    Private Sub RemoveTimeStamps()
        Try
            If Not mJob.HasTimeStamps Then
                mStatus.WarningMsg("This job does not have time stamps to remove.")
                Exit Sub
            End If

            mStatus.GoodMsg("Removing time stamps, please wait...", "Msg")
            Status.Refresh()    ' Need this so text shows immediately.

            ' Check to see if the stream is ok.
            If mJob.UseStream AndAlso mStream.RemoveTimeStamps() Then
                mStatus.AttentionMsg("Done removing time stamps.")
                mJob.HasTimeStamps = False
            Else
                mStatus.WarningMsg("Time stamps can not be removed for this job.")
            End If
            mJob.RemovedTimeStamps = True
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "RemoveTimeStamps")
            mStatus.ErrorMsg("There was a problem removing time stamps.")
        End Try
    End Sub

    ''' <summary>
    ''' Applies one time stamp edit at a text position. To insert, it replaces the single character
    ''' at iPosition with sText and colors it in the keyboard color. To remove, it deletes iLength
    ''' characters and leaves a line break in their place. Only the insert path saves and restores
    ''' the user's selection.
    ''' </summary>
    Private Sub mStream_TimeStamp(ByVal iPosition As Integer, ByVal iLength As Integer, ByVal fRemove As Boolean, ByVal sText As String) Handles mStream.TimeStamp
        Try
            If Not fRemove Then
                mTranscript.SaveSelection(-1)
                mTranscript.BeginUpdate()

                Try
                    mTranscript.SelectionLength = 0
                    mTranscript.SelectionStart = iPosition
                    mTranscript.SelectionLength = 1
                    mTranscript.SelectedText = ""
                    mTranscript.SelectionLength = 0
                    mTranscript.SelectionStart = iPosition
                    mTranscript.SelectedText = sText
                    mTranscript.SelectionStart = iPosition
                    ' Colors all but the last character of the stamp. Example: a 12-character
                    ' sText at position 200 colors 200 through 210.
                    mTranscript.SelectionLength = sText.Length - 1
                    mTranscript.SelectionForeColor = mDisplaySet.ColorKeyboard
                Catch ex As Exception
                    gLogger.WriteException(ex, "JobEditor", "TimeStampInner")
                End Try

                mTranscript.RestoreSelection(-1)
                mTranscript.EndUpdate()

            Else
                ' Have to do this remove AFTER we get the time stamp so that we calculate
                ' the proper time of all the following time stamps.
                Try

                    mTranscript.SelectionLength = 0
                    mTranscript.SelectionStart = iPosition
                    mTranscript.SelectionLength = iLength
                    mTranscript.SelectedText = ""
                    mTranscript.SelectionLength = 0
                    mTranscript.SelectionStart = iPosition
                    mTranscript.SelectedText = vbNewLine

                Catch ex As Exception
                    gLogger.WriteException(ex, "JobEditor", "TimeStampInner2")
                End Try
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "TimeStamp")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a key that deletes iLength characters from iStart must be blocked. The
    ''' large-deletion check comes first, and it may show a dialog. Outside correction mode, or for
    ''' zero or one character, nothing is blocked. When the stream reports conflicts in the range,
    ''' the key is allowed even if it crosses utterances. Otherwise a crossing selection is refused
    ''' with a warning. Any exception allows the key.
    ''' </summary>
    Private Function DisallowKey(ByVal iStart As Integer, ByVal iLength As Integer) As Boolean
        Try
            If Not IsLargeDeletionOK(iLength) Then Return True

            If Not mfUseStream OrElse Not mfTypingCorrection OrElse iLength < 2 Then Return False

            Dim fCrosses, fHasConflicts As Boolean

            fCrosses = mStream.SelectionCrossesUtterances(fHasConflicts, iStart, iLength)
            If fHasConflicts Then Return False

            If fCrosses Then
                mStatus.WarningMsg("When in correction mode, your selection can not cross utterances.")
                mfResetDisallowKeyMsg = True
            ElseIf mfResetDisallowKeyMsg Then
                mfResetDisallowKeyMsg = False
                mStatus.Reset()
            End If
            Return fCrosses
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditior", "DisallowKey")
            Return False
        End Try
    End Function

#End Region

#Region " Edit "


    ''' <summary>
    ''' Backspace handler in three stages. First, correction-mode rules: no backspace at an
    ''' utterance start, and none into text outside the highlighted utterance. Second, a non-empty
    ''' selection is deleted through ReplaceSelection. Third, with no selection, the character
    ''' before the cursor is removed, widened over a whole time stamp and its line ends. Each stage
    ''' has its own Try, so a failure in one stage does not run the next. Deletions are echoed to a
    ''' connected feed.
    ''' </summary>
    Private Sub DoBackSpace()
        If Not mfReadOnly Then
            With mTranscript
                ' Deal with cases where you are in correction mode and in an utterance.
                Try
                    ' DisallowKey also runs the large-deletion check, so a selection reaches
                    ' the large-deletion test once on this path.
                    If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then Exit Sub

                    If mfUseStream AndAlso mfTypingCorrection Then

                        If mStream.IsUtteranceStart(.SelectionStart) Then
                            mStatus.WarningMsg("In correction mode, you may not backspace when at the start of the utterance.")
                            mfClearDoBackSpaceMessage = True

                            Exit Sub
                        End If

                        ' A lone caret whose left neighbor lies outside the highlighted utterance
                        ' is refused silently, but the flag still makes a later successful
                        ' backspace clear the status bar.
                        If mTranscript.SelectionLength = 0 AndAlso .SelectionStart > 0 AndAlso _
                          Not mStream.IsInHighlightedUterance(.SelectionStart - 1) Then

                            mfClearDoBackSpaceMessage = True
                            Exit Sub
                        End If
                        If mfClearDoBackSpaceMessage Then
                            mStatus.Reset()
                            mfClearDoBackSpaceMessage = False
                        End If
                    End If
                Catch ex As Exception
                    gLogger.WriteException(ex, "JobEditor", "DoBackSpace 1")
                    Exit Sub
                End Try

                ' Deal with backspacing when there are characters selected.
                Try
                    Dim iStart As Integer
                    Dim iLength As Integer

                    iStart = .SelectionStart
                    iLength = .SelectionLength
                    ' With a selection, the stream is updated inside ReplaceSelection, so only the
                    ' feed is told here. It gets the start and length captured before the
                    ' deletion.
                    If .SelectionLength > 0 Then

                        If gfLogState Then gLogger.Write("Backspace")

                        ' Basically, we delete all the words that are within the selection.
                        ReplaceSelection("", False, False, Nothing)
                        If mFeed IsNot Nothing AndAlso mFeed.Connected Then
                            mFeed.SendKey(Keys.Back, True, iStart, iLength)
                        End If


                        If gfLogState Then gLogger.Write("Backspace Ends")

                        mTranscript.ScrollToCursor()
                        Exit Sub
                    End If
                Catch ex As Exception
                    gLogger.WriteException(ex, "JobEditor", "DoBackSpace 2")
                    Exit Sub
                End Try

                ' Try needed for in case of trying to backspace at the beginning of the text.
                Try
                    ' No characters are selected so back space deletes the character to the left.
                    If .SelectionStart > 0 Then
                        .BeginUpdate()
                        Dim iStart As Integer, iLength As Integer, sText As String
                        Dim iStreamLimit As Integer

                        ' This part extends the selection over a time stamp if the cursor is at the end of a time stamp.
                        iStreamLimit = mTranscript.SelectionStart
                        Try
                            mTranscript.MoveSelectionStart(False)

                            ' Set the length to be iStreamLimit minus the selection start.
                            .SelectionLength = iStreamLimit - .SelectionStart

                            iLength = .SelectionLength
                            iStart = .SelectionStart

                            ' See if the time stamp is at the end of the line.
                            If iStart > 0 AndAlso Microsoft.VisualBasic.Left(.SelectedText, 1) = vbLf Then
                                .SelectionLength = 0
                                .SelectionStart = iStart - 1
                                .SelectionLength = 1
                                If .SelectedText = vbCr Then
                                    iStart = iStart - 1
                                    iLength = iLength + 1
                                End If
                            End If

                            ' See if the next character is a line feed or not so we can delete it also.
                            If iStart + iLength < .TextLength Then
                                .SelectionLength = 0
                                .SelectionStart = iStart + iLength
                                .SelectionLength = 1
                                If .SelectedText = vbLf Then iLength = iLength + 1
                            End If


                            .SelectionLength = 0
                            .SelectionStart = iStart
                            .SelectionLength = iLength
                            ' The deleted text is captured before it is removed, because the
                            ' stream's Remove receives it along with the range. Outside correction
                            ' mode the third argument is True.
                            sText = .SelectedText
                            .SelectedText = ""

                            If mfUseStream Then
                                If Not mStream.Remove(iStart, iLength, Not mfTypingCorrection, False, sText) Then
                                    gLogger.Write("Error: Remove failed for: " & iStart.ToString & ", " & iLength.ToString & "'" & sText.ToString & "'")
                                End If
                            End If

                            If mFeed IsNot Nothing AndAlso mFeed.Connected Then
                                mFeed.SendKey(Keys.Back, True, iStart, iLength)
                            End If

                        Catch ex As Exception
                            gLogger.WriteException(ex, "JobEditor", "DoBackSpace 3")
                        End Try

                        .EndUpdate()
                        mTranscript.ScrollToCursor() ' New on 8/2/06 to try to solve problem of white audio bar.

                    End If
                Catch ex As Exception
                    gLogger.WriteException(ex, "JobEditor", "DoBackSpace 4")
                End Try

            End With
        End If
    End Sub

#End Region

#Region " Tools "

    ''' <summary>
    ''' Reports the caret's character index. When the stream is on, it also shows the matching audio
    ''' time, in milliseconds and as a Garrozo clock string.
    ''' </summary>
    Private Sub CharacterPosition()
        Try
            Dim s As String
            Dim iTime As Integer

            s = "Character Postition: " & mTranscript.SelectionStart.ToString & ".  "

            If Not mfUseStream Then
                s = s & "The stream is turned off."
            Else
                iTime = mStream.PositionToTime(mTranscript.SelectionStart)
                s = s & "Position Time: " & iTime.ToString & " (Milliseconds), " & Garrozo.MillisecondsToGarrozoClock(iTime) & " (Garrozo Time)."
            End If

            mStatus.GoodMsg(s, "Msg")

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "CharacterPosition")
        End Try

    End Sub

#End Region

#Region " Conflicts "

    ''' <summary>
    ''' Gate run before tools. Listed keys, and any key starting with "Show" or "Hide" (for example
    ''' "Show Line Numbers"), always pass. Every other key is refused with a warning while editing
    ''' is not ready or a session is still loading. The key check is case-sensitive. If an exception
    ''' is thrown, the function falls through without an explicit Return, so the caller gets False.
    ''' </summary>
    Protected Function InitializationCheck(ByVal sKey As String) As Boolean
        Try
            ' Certain allowed tunrs temporarily on the mic.
            If sKey = "Mic Lock" OrElse sKey = "Caption Output" OrElse sKey = "Caption Placement Window" OrElse _
               sKey = "Caption Preview Window" OrElse sKey = "Caption Status Window" OrElse _
               sKey = "Time of Day Is First" OrElse sKey = "Use Conflicts" OrElse _
               sKey = "Brief Forms" OrElse sKey = "Cursor Movement" OrElse sKey = "Auto Save" OrElse _
               Microsoft.VisualBasic.Left(sKey, 4) = "Show" OrElse Microsoft.VisualBasic.Left(sKey, 4) = "Hide" OrElse _
               sKey = "Add Comma To Numbers" _
               Then

                ' Do nothing.
            Else
                If Not mfReadyForEditing OrElse mfLoadingSession Then
                    mStatus.WarningMsg("Initialization is ongoing, please wait...")
                    gLogger.Write("Tool is: " & sKey)

                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "InitializationCheck")
        End Try

    End Function

    ''' <summary>
    ''' Turns the stream back on for a job where it is off. It asks first, with Cancel as the
    ''' default button. It marks text and stream as auto-saved and clears TurnedOffStream. The
    ''' editor's own state is not switched over, which is why the user is told to re-enter the job.
    ''' </summary>
    Protected Sub TurnOnStream()
        Try

            If mJob.UseStream Then
                mStatus.AttentionMsg("The stream is already on for this job.")
                Exit Sub
            End If

            If MsgBox("This is NOT RECOMMENDED and can lead to messing up the dication file, are you sure?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
              "Turn On Stream?") <> MsgBoxResult.Ok Then Exit Sub

            mJob.AutoSavedText = True
            mJob.AutoSavedStream = True
            mJob.UseStream = True
            mJob.TurnedOffStream = False ' So when you go to edit this in the Re-edit tool, you get a wordy, all caps warning.

            mStatus.AttentionMsg("The stream is now on.  Please exit and re-enter this job before using it.")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "TurnOnStream")
        End Try
    End Sub

    ''' <summary>
    ''' Makes the stream's time-stamp operations accept a stream it would otherwise refuse, so
    ''' RemoveTimeStamps can still run.
    ''' </summary>
    Protected Sub AllowBadStreamForTimeStamps()
        mStream.TimeStampsAllowsBadStreams = True ' So we let the user remove the time stamps.
    End Sub
    ''' <summary>
    ''' Removes every space from the selected text and puts the result back through
    ''' ReplaceSelection. It does nothing when there is no selection.
    ''' </summary>
    Private Sub RemoveSpaces()
        Try
            If mTranscript.SelectedText.Length = 0 Then Exit Sub
            ReplaceSelection(Replace(mTranscript.SelectedText, " ", ""), True, False, Nothing)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "RemoveSpaces")
        End Try
    End Sub

#End Region

#Region " Views & Broadcast "

    ''' <summary>
    ''' Full screen hides every toolbar. Leaving it shows only MainMenu, Toolbar and
    ''' AdditionalToolbar, docked in rows 0, 1 and 2 in that order, so any other toolbar stays
    ''' hidden until shown some other way.
    ''' </summary>
    Private Sub FullScreenMode(ByVal fFull As Boolean)
        Try
            With UltraToolbarsManager
                If fFull Then
                    Dim i As Integer

                    ' Hide all of the ToolBars.
                    For i = 0 To .Toolbars.Count - 1
                        .Toolbars(i).Visible = False
                    Next
                Else
                    ' Show the main ToolBars.

                    .Toolbars("MainMenu").Visible = True
                    .Toolbars("MainMenu").DockedRow = 0

                    .Toolbars("Toolbar").Visible = True
                    .Toolbars("Toolbar").DockedRow = 1

                    .Toolbars("AdditionalToolbar").Visible = True
                    .Toolbars("AdditionalToolbar").DockedRow = 2
                End If
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "FullScreenMode")
        End Try
    End Sub
    ''' <summary>
    ''' Asks the remote viewer at the other end of the feed to go full screen or back. It needs a
    ''' connected feed and sends nothing otherwise.
    ''' </summary>
    Private Sub FullScreenModeReceiver(ByVal fFull As Boolean)
        If mFeed Is Nothing OrElse Not mFeed.Connected Then
            mStatus.ErrorMsg("The feed is not connected.")
            Exit Sub
        End If
        mFeed.SendFullScreen(fFull)
    End Sub

#End Region

#Region " Renumber Q's "
    ''' <summary>
    ''' Renumbers question lines through the stream. The count must be reset first, because
    ''' mStream_Q increments it for each question it rewrites. Exceptions from the stream pass are
    ''' logged and reported instead of the "Done" message, and the Q's already rewritten keep
    ''' their new numbers.
    ''' </summary>
    Private Sub RenumberQs()
        Try
            If Not mJob.UseStream Then
                mStatus.ErrorMsg("This job can not re-number Q's")
                Exit Sub
            End If

            miQCount = 0 'Set the quesiton number to 0 before starting Q number corrent 

            mStatus.AttentionMsg("Renumbering Q's, Please Wait...")
            mTranscript.SaveSelection(-1)

            Try ' Because this sometimes gets a Q position out of order error.
                mStream.RenumberQs()
            Catch ex As Exception
                gLogger.WriteException(ex, "JobEditor", "Renumber Q's")
                mTranscript.RestoreSelection(-1)
                mStatus.ErrorMsg("There was a problem renumbering the Q's")
                Exit Sub
            End Try
            mTranscript.RestoreSelection(-1)
            mStatus.GoodMsg("Done renumbering Q's.", "Msg")

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Renumber Q's")
            mStatus.ErrorMsg("There was a problem renumbering the Q's")
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites one question's number. It finds the first tab in the question text. When the tab is
    ''' past the third character, the characters between the first one and the two just before the
    ''' tab are replaced with the next count. Example: a tab at 1-based position 6 gives n = 6, so 3
    ''' characters starting at iPosition + 1 are replaced. Text with no tab, or with an early tab,
    ''' is skipped, and the count does not advance.
    ''' </summary>
    Private Sub mStream_Q(ByVal iPosition As Integer, ByVal iLength As Integer) Handles mStream.Q
        mTranscript.BeginUpdate()

        Dim n As Integer

        Try
            mTranscript.SelectText(iPosition, iLength)
            n = InStr(mTranscript.SelectedText, vbTab)
            If n > 3 Then
                miQCount = miQCount + 1
                mTranscript.SelectText(iPosition + 1, n - 3)
                ReplaceSelection(miQCount.ToString, False, True, Nothing)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Renumber Q")
            mStatus.ErrorMsg("There was a problem renumbering a Question.")
        End Try
        mTranscript.EndUpdate()
    End Sub

#End Region

#Region " Conflicts "

    ''' <summary>
    ''' Passes a plain caret position to the stream's ClickAt. A range selection, or a job without
    ''' the stream, does nothing.
    ''' </summary>
    Private Sub ResolveConflict()
        Try
            If mfUseStream AndAlso mTranscript.SelectionStart >= 0 AndAlso _
               mTranscript.SelectionLength = 0 Then

                mStream.ClickAt(mTranscript.SelectionStart)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ResolveConflict")
        End Try
    End Sub

    ''' <summary>
    ''' Public entry so other windows can trigger next-conflict navigation.
    ''' </summary>
    Public Sub outsideConflictCall()
        MoveToNextConflict()
    End Sub

    ''' <summary>
    ''' Searches forward from the current selection for the stream's next conflict. On success the
    ''' caret is collapsed at iPos, as it stands after the call, and scrolled into view. When
    ''' conflicts are not tracked, the user is sent to the Reformat menu instead.
    ''' </summary>
    Private Sub MoveToNextConflict()
        Try
            If mfUseStream Then
                Dim iPos As Integer, iLength As Integer

                iPos = mTranscript.SelectionStart
                iLength = mTranscript.SelectionLength
                If Not mStream.GetNextConflict(iPos, iLength) Then
                    mStatus.AttentionMsg("Move to next conflict: starting from character " & iPos.ToString & ", no more conflicts were found.")
                Else
                    mTranscript.SelectText(iPos, 0)
                    mStatus.GoodMsg("Moved to position " & iPos.ToString)
                    mTranscript.ScrollToCursor()
                End If
            Else
                mStatus.WarningMsg("Move to next conflict: this job no longer tracks Conflicts.  Use Remove Conflicts on the Reformat menu if you wish to remove them all at once.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "MoveToNextConflict")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Large deletions only matter with the stream on. A selection at least miLargeDeletionAmount
    ''' long is refused outright, or confirmed by a dialog whose default is Cancel. Example: with
    ''' the amount at 500, 499 characters pass silently and 500 trigger the rule. When the amount is
    ''' zero or less, every length qualifies. Any exception counts as not OK.
    ''' </summary>
    Protected Function IsLargeDeletionOK(ByVal iSelLength As Integer) As Boolean
        Try
            If mfUseStream AndAlso iSelLength >= miLargeDeletionAmount Then
                If mfDisallowLargeDeletions Then
                    Return False
                Else
                    If mfWarnOnLargeDeletions Then
                        If MsgBox("You are about to replace a large amount of text, are you sure?", _
                                  MsgBoxStyle.OkCancel Or MsgBoxStyle.Information Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.MsgBoxSetForeground, _
                                  "Large Text Replacement, Are You Sure?") = MsgBoxResult.Cancel Then Return False
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditior", "IsLargeDeletionOK")
            Return False
        End Try
    End Function

#Region " Other Events "

    ''' <summary>
    ''' Saves the grid splitter under the option that matches its orientation, so vertical and
    ''' horizontal layouts each keep their own distance for ShowHideSpeakersAndUntranslates. It also
    ''' stores the Cursor Movement toggle state.
    ''' </summary>
    Private Sub JobEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try
            If SplitContainer1.Orientation = Orientation.Vertical Then
                gOptions.splitSpeakerUntransVert = SplitContainer1.SplitterDistance
            Else
                gOptions.splitSpeakerAndUntrans = SplitContainer1.SplitterDistance
            End If

            gOptions.UseWordMovement = CType(UltraToolbarsManager.Tools("Cursor Movement"), StateButtonTool).Checked
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "FormClosing")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Blanks or restores the remote viewer's screen. It runs only when the style's viewer is
    ''' "SpeechCAT" and the feed is connected. Otherwise it warns and sends nothing.
    ''' </summary>
    Private Sub BlackenViewer(ByVal fBlacken As Boolean)
        Try
            If mStyle.Viewer <> "SpeechCAT" Then
                mStatus.WarningMsg("Blacken SpeechCAT Viewer may only be used when the receiver is SpeechCAT Viewer.")
                Exit Sub
            End If

            If mFeed Is Nothing OrElse Not mFeed.Connected Then
                mStatus.WarningMsg("The Realtime Feed is not connected.")
                Exit Sub
            Else
                If TypeOf mFeed Is RealTimeFeedSender Then
                    mFeed.SendBlackenViewer(fBlacken)

                    If fBlacken Then
                        mStatus.GoodMsg("Blackened Viewer.", "Msg")
                    Else
                        mStatus.GoodMsg("Viewer is no longer blackened.", "Msg")
                    End If
                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "BlackenViewer")
        End Try
    End Sub

#Region " Print Set "
    ''' <summary>
    ''' Opens the print set editor modally on this job's print set and disposes the form after it
    ''' closes. Changes are whatever the editor made to the mPrintSet object it was given.
    ''' </summary>
    Private Sub PrintSetJobOnly()
        Try
            Dim frmPrintSetEditor As PrintSetEditor

            frmPrintSetEditor = New PrintSetEditor(True)
            frmPrintSetEditor.PrintSet = mPrintSet
            frmPrintSetEditor.ShowDialog(Me)
            frmPrintSetEditor.Dispose()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "PrintSetJobOnly")
        End Try
    End Sub
#End Region


End Class
