Imports System.Math
Imports System.Management
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports System.IO

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Auto save handler: it skips while drawing or typing, and otherwise saves only when dictation
    ''' or another change is pending. Errors are logged and shown in the status bar rather than
    ''' rethrown, so later ticks still try again.
    ''' </summary>
    Private Sub timerAutoSave_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerAutoSave.Tick
        If mfInDrawWordArray OrElse mfInKeyStroke Then
            gLogger.Write("blocking auto save.")
            Exit Sub
        End If

        If (mfDictatedWords OrElse mfSomethingChanged) Then
            Try
                ' This call differs from the save in AssignFromDisplaySet only in its fourth
                ' argument, which is True here and False there.
                SaveJob(True, False, False, True, False, True)
            Catch ex As Exception
                gLogger.WriteException(ex, "JobEditor", "timerAutoSave_Tick")
                mStatus.ErrorMsg("There was a problem with Auto Save.")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Clearing KeyList here limits how long typed keys can build up before they are thrown away.
    ''' </summary>
    Private Sub pageJumpTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pageJumpTimer.Tick
        KeyList.Clear()
    End Sub

    ''' <summary>
    ''' Prepares playback for one media file by showing the notes and media panels and syncing the
    ''' "Time of Day Is First" button to the option. Notes and MediaControl are initialized from the
    ''' same file, then Audio is enabled and Garrozo Mic disabled. If any step throws, the steps
    ''' after it are skipped and only an error message is shown.
    ''' </summary>
    Protected Overridable Sub InitializeMediaController(ByVal sFile As String, ByVal fVoiceTrackPresent As Boolean)
        Try
            'Make the trasncript and the dogit and notes pannels visible
            splitDictationAndGarrozoNotes.Visible = True
            pnlGarrozoAndNotes.Visible = True
            pnlMediaController.BringToFront()

            ' The cast throws if this tool is not a StateButtonTool; the Catch below then stops
            ' the rest of the setup.
            CType(UltraToolbarsManager.Tools.Item("Time of Day Is First"), StateButtonTool).Checked = gOptions.TimeOfDayIsFirst
            Notes.Initialize(sFile, True, gOptions.IgnoreDuplicateNotes, mTranscript)
            MediaControl.Initialize(sFile, fVoiceTrackPresent, False)

            'Let us know we have a media file and can use the media control functionality
            With UltraToolbarsManager
                .Tools.Item("Audio").SharedProps.Enabled = True
                .Tools.Item("Garrozo Mic").SharedProps.Enabled = False
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEdior", "InitializeMediaController")
            mStatus.ErrorMsg("There was a problem initializing Media Controller")
        End Try
    End Sub

    ''' <summary>
    ''' Selects a stretch of transcript. A start or length of -1 means it must be found from the
    ''' time range, and only the stream can do that. If the stream is off, or it leaves a -1 in
    ''' place, nothing is selected and focus stays where it was.
    ''' </summary>
    Protected Sub HighlightRange(ByVal iStartTime As Integer, ByVal iEndTime As Integer, ByVal iSelStart As Integer, ByVal iSelLength As Integer)

        If gfLogState Then gLogger.Write("Highlight Range is clearing last utterance.")
        ' The last utterance is cleared before any new selection is made.
        ClearLastUtterance()
        If iSelStart = -1 OrElse iSelLength = -1 Then
            If mfUseStream Then
                mStream.TimeRangeToSelection(iStartTime, iEndTime, iSelStart, iSelLength)
            End If
        End If

        If iSelStart <> -1 AndAlso iSelLength <> -1 Then
            mTranscript.SelectText(iSelStart, iSelLength)
            mTranscript.SetFocus()
        End If
    End Sub

    ''' <summary>
    ''' Answers the stream's request for the page that holds a character position. It moves the
    ''' caret there, reads or computes the page, then puts the user's selection back.
    ''' </summary>
    Private Sub mStream_PageNumberRequest(ByVal iPosition As Integer, ByRef piPage As Integer) Handles mStream.PageNumberRequest
        Dim iLine As Integer
        Try
            mTranscript.SaveSelection()
            mTranscript.SelectText(iPosition, 0)
            ' In page view the control reports the page itself; otherwise PageAndLineCalculation
            ' derives page and line from the lines-per-page setting.
            If (txtWords.ViewMode = TXTextControl.ViewMode.PageView) Then
                piPage = mTranscript.PageNumber
            Else
                PageAndLineCalculation(mTranscript(miLinesPerPage), miLinesPerPage, iLine, piPage)
            End If

            ' For Review Links we need to adjust the page number so the editor and review will agree on the page number for
            ' For a specific time.
            piPage = piPage - mJob.IndexFirstPage + 1

            ' If anything above throws, this restore is skipped and the caret stays at iPosition.
            mTranscript.RestoreSelection()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "PageNumberRequest")
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the conflicting span with the stream's chosen text. The inner Try makes sure
    ''' EndUpdate always follows BeginUpdate even when the replace fails, so screen updates are not
    ''' left suspended.
    ''' </summary>
    Private Sub mStream_ResolveConflict(ByVal iPosition As Integer, ByVal iLength As Integer, ByVal sText As String) Handles mStream.ResolveConflict_Event
        Try
            If gfLogState Then gLogger.Write("Resolve Conflict Event: " & iPosition.ToString & ", Length: " & iLength.ToString)
            mTranscript.BeginUpdate()
            Try
                mTranscript.SelectText(iPosition, iLength)
                ReplaceSelection(sText, False, False, Nothing)
            Catch ex2 As Exception
                gLogger.WriteException(ex2, "JobEditor", "ResolveConflict2")
                mStatus.WarningMsg("There was a problem resolving conflicts.")
            End Try
            mTranscript.EndUpdate()

            'Move on to the next Conflict 
            If mfConflictsResolutionMovesToNext AndAlso Not mfTypingCorrection Then
                ' Skipped during typing correction, so the caret does not jump away while the user
                ' is typing.
                MoveToNextConflict()
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ResolveConflict")
            mStatus.WarningMsg("There was a problem resolving conflicts.")
        End Try
    End Sub
    ''' <summary>
    ''' Paints every range in the array with the correction colour. An empty array changes nothing,
    ''' and every element must be a range_t or the cast throws.
    ''' </summary>
    Private Sub mStream_ToCorrectionColor(ByRef CorrectionRangeArray As Array) Handles mStream.ToCorrectionColor
        Dim objRange As UtteranceStreamLib.range_t

        Dim icounter As Integer
        For icounter = 0 To CorrectionRangeArray.Length - 1
            objRange = CType(CorrectionRangeArray(icounter), UtteranceStreamLib.range_t)
            mTranscript.TextColorChange(True, mDisplaySet.ColorCorrection, objRange.lStart, objRange.lLength)
        Next
    End Sub
    ''' <summary>
    ''' Paints the given span with the keyboard colour from the current display set.
    ''' </summary>
    Private Sub mStream_ToKeyboardColor(ByVal iStart As Integer, ByVal iLength As Integer) Handles mStream.ToKeyboardColor
        mTranscript.TextColorChange(True, mDisplaySet.ColorKeyboard, iStart, iLength)
    End Sub

    ''' <summary>
    ''' Loads the display set list, the current index and mDisplaySet, starting from the style's
    ''' DisplaySetFile. A False return and an exception give the same error message.
    ''' </summary>
    Private Sub InitializeDisplaySets()
        Try
            If (DisplaySet.LoadDisplaySets(mDisplaySet, msDisplaySetFiles, miDisplaySetIndex, mStyle.DisplaySetFile) = False) Then
                mStatus.ErrorMsg("There was a problem loading Display Sets.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "InitializeDisplaySets")
            mStatus.ErrorMsg("There was a problem loading Display Sets.")
        End Try
    End Sub
    ''' <summary>
    ''' Steps to the next or previous display set and reapplies it to the whole document with
    ''' fChanging set to True. The cursor reset sits outside the Try, so it runs even when switching
    ''' fails.
    ''' </summary>
    Protected Overridable Sub NextDisplaySet(ByVal fForward As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor

            'Get the next display set
            DisplaySet.NextDisplaySet(fForward, msDisplaySetFiles, miDisplaySetIndex)

            'Tell the user we are about to populate
            mStatus.AttentionMsg("Assigning from display set.  This may take a few minutes for larger files.  Please wait...")
            ' Painting the status bar now lets the wait message show before the long reassignment
            ' runs on this same thread.
            Status.Refresh()

            'Create the new displayset
            mDisplaySet = New DisplaySet(msDisplaySetFiles(miDisplaySetIndex))
            gOptions.LastDisplaySetFile = mDisplaySet.File
            AssignFromDisplaySet(True)
            SetTitle()
            mStatus.Reset()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "NextDisplaySet")
            mStatus.ErrorMsg("There was a problem switching display sets.")
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    Protected Overridable Sub SetDocumentMargins()
        Try
            'Use print set rather than display set to print
            If mfIsScope AndAlso Not (mPrintSet Is Nothing) Then
                PrintSet.SetMarginsFromPrintSet(mTranscript, mPrintSet)
            Else
                DisplaySet.SetMarginsFromDisplaySet(mTranscript, mDisplaySet, mfIsScope)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetDocumentMargins")
        End Try
    End Sub
    ''' <summary>
    ''' Applies the current display set without fChanging set, so there is no select-all, no
    ''' line-number reset, no recolor and no save.
    ''' </summary>
    Public Sub captioningDisplaySet()
        Try
            If gfLogState Then
                gLogger.Write("Assigning from Display Set")
            End If
            AssignFromDisplaySet(False)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "captioningDisplaySet")
        End Try
    End Sub
    ''' <summary>
    ''' Always takes margins from the display set, even when a print set is present.
    ''' </summary>
    Public Sub setMarginsFromDisplaySet()
        Try
            DisplaySet.SetMarginsFromDisplaySet(mTranscript, mDisplaySet, mfIsScope)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "setMarginsFromDisplaySet")
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the display set into the editor. With fChanging set to True it also selects all text
    ''' first, so font and colour changes reach the whole document. It then restores the selection,
    ''' saves the job and records the new display set file. The inner Try makes sure EndUpdate still
    ''' runs when a step fails.
    ''' </summary>
    Private Sub AssignFromDisplaySet(ByVal fChanging As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor

            mTranscript.BeginUpdate()
            If fChanging Then
                'save current selection and select all
                mTranscript.SaveSelection()
                ' With everything selected, the size, font and colour calls below apply to all
                ' existing text rather than only to the caret.
                txtWords.SelectAll()
            End If

            Try

                If fChanging Then

                    'Set the line numbers
                    SetLineNumbers()

                End If

                ' set the left and right margins based on the new Display Set.
                SetDocumentMargins()

                ' Set Size, font from Display Set
                DisplaySet.SetSizeAndFontFromDisplaySet(mDisplaySet, mTranscript)

                If fChanging Then
                    ' take care of situations when moving from one display set to another display set.
                    ' e.g. UNIC has lower case letters in roman and  captioning has roman as medial caps.
                    Recolor()
                End If

                ' Set Colors from display set
                DisplaySet.SetColorsFromDisplaySet(mDisplaySet, mTranscript)

                ' The selection is restored before saving, so the save does not happen while
                ' everything is selected.
                If fChanging Then
                    mTranscript.RestoreSelection()
                    SaveJob(True, False, False, False, False, True)

                    mJob.DisplaySetFile = mDisplaySet.File
                End If

                'Set the Speaker Colors
                With ucSpeakers
                    .Color1 = mDisplaySet.ColorSpeakers1
                    .Color2 = mDisplaySet.ColorSpeakers2
                    .Reset()
                End With

                'Set the Untranslate Colors
                With ucUntrans
                    .Color1 = mDisplaySet.ColorUntranslates1
                    .Color2 = mDisplaySet.ColorUntranslates2
                    .Reset()
                End With

                'Set the lines per page
                SetLinesPerPage()
                mTranscript.LinesPerPage = miLinesPerPage
                ' Line numbers share the page background and use the dictation colour for their
                ' text.
                mTranscript.LineNumbersBackColor = mDisplaySet.ColorBackground
                mTranscript.LineNumbersForeColor = mDisplaySet.ColorDictation

                'Paint the line numbers on the dictation screen
                If pnlLineNumbers.Visible Then pnlLineNumbers.Invalidate()

                If gfLogState Then gLogger.Write("Lines per page is: " & miLinesPerPage.ToString)
                If gfLogState Then gLogger.Write("Line Spacing is: " & mTranscript.LineSpacing.ToString)

            Catch ex As Exception
                mStatus.WarningMsg("There was a problem assigning colors.")
                gLogger.WriteException(ex, "JobEditor", "AssignFromDisplaySet")
            End Try

            mTranscript.EndUpdate()


            Me.Cursor = Cursors.Default

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "AssignFromDisplaySet")
        End Try

    End Sub

    ''' <summary>
    ''' Turns a macro key into a dictated token and then into text. It inserts that text over the
    ''' current selection in the original state's colour, mirrors the edit to the stream and feed,
    ''' and puts the caret after it with the next word capitalized.
    ''' </summary>
    Protected Overridable Sub InsertMacro(ByVal sKey As String, Optional ByVal fNoChangeOfState As Boolean = False)
        Try
            '---------------------------------------------------------------------------
            'PURPOSE: Determine which macro is being used and execute it
            'PARAMETERS: sKey - Indicates the key stroke used to execute the macro
            '            fNoChangeOfState - true to not change the state from dictation to correction
            'RETURNS: None
            '---------------------------------------------------------------------------

            Dim sDictatedText As String = Nothing
            Dim sMacro As String
            Dim iNumber As Integer
            Dim fLeft As Boolean
            Dim fRight As Boolean
            Dim iMacroType As MacroType
            Dim iParagraphSpaces As Integer
            Dim fAddSpace As Boolean
            Dim color1 As Color
            Dim sSearchWord As String = Nothing
            Dim sChangeTo As String = Nothing
            Dim sSearchBackWard As String = Nothing
            Dim sChangeBackWard As String = Nothing
            Dim fDontAttemptToReplace As Boolean
            Dim attributes As New WordAttibutes

            Select Case sKey
                Case "12 Hour Time"
                    sDictatedText = "*TIME12*"
                Case "24 Hour Time"
                    sDictatedText = "*TIME24*"
                Case "Short Date"
                    sDictatedText = "*DATESHORT*"
                Case "Medium Date"
                    sDictatedText = "*DATEMEDIUM*"
                Case "Long Date"
                    sDictatedText = "*DATELONG*"

                Case "Answer Macro"
                    sDictatedText = "*A*"
                Case "Question Macro"
                    sDictatedText = "*Q*"
                Case "New Case Macro"
                    InsertNewCase()
                    Return

                ' For example, Speaker Macro with the number 12 gives "*SPEAKER12*", while Roman
                ' Macro with 14 gives "*ROMAN*14", with the number after the closing star.
                Case "Speaker Macro", "Untranslate Macro", "Roman Macro"
                    'Prompt the person for the macro number
                    Dim sMacroName As String
                    If sKey = "Speaker Macro" Then
                        sMacroName = "Speaker"
                    ElseIf sKey = "Untranslate Macro" Then
                        sMacroName = "Untranslate"
                    Else
                        sMacroName = "Roman Numeral"
                    End If

                    Using frmPromptNumber As New PromptNumber(sMacroName, "Insert", Nothing)
                    ' Cancelling the prompt inserts nothing.
                    If frmPromptNumber.ShowDialog = DialogResult.Cancel Then Exit Sub

                    'Take the text and put the number in there
                    If sKey = "Roman Macro" Then
                        If frmPromptNumber.Number > 0 AndAlso frmPromptNumber.Number < 5000 Then
                            sDictatedText = "*ROMAN*" & frmPromptNumber.Number.ToString
                        Else
                            MsgBox("Numbers should be from 1 to 4999", MsgBoxStyle.Information, "Not A Valid Number")
                            Exit Sub
                        End If
                    Else
                        If frmPromptNumber.Number > 0 AndAlso frmPromptNumber.Number < 301 Then
                            If (sKey = "Speaker Macro") Then
                                sDictatedText = "*SPEAKER" & frmPromptNumber.Number.ToString & "*"
                            ElseIf (sKey = "Untranslate Macro") Then
                                sDictatedText = "*UNTRAN" & frmPromptNumber.Number.ToString & "*"
                            End If
                        Else
                            MsgBox("Numbers should be from 1 to 300", MsgBoxStyle.Information, "Not A Valid Number")
                            Exit Sub
                        End If
                    End If
                    End Using

                Case Else
                    'Allow keystrokes with the index specified in the keystroke (e.g. Speaker23, Untranslate7)
                    If (Strings.Left(sKey, 7) = "Speaker") Then
                        iNumber = GetIndex(sKey, 8, 5) 'Function gets index from macro string
                        If iNumber > 0 Then
                            sDictatedText = "*SPEAKER" & iNumber.ToString & "*"
                        End If

                    ElseIf (Strings.Left(sKey, 11) = "Untranslate") Then
                        iNumber = GetIndex(sKey, 12, 5)
                        If iNumber > 0 Then
                            sDictatedText = "*UNTRAN" & iNumber.ToString & "*"
                        End If
                    End If
            End Select

            ' sDictatedText keeps the raw token, while sMacro may be rewritten by
            ' CheckReplaceText. Modify later receives both.
            sMacro = sDictatedText

            ' CheckReplaceText returns its results through ByRef arguments. Of these, only sMacro,
            ' iMacroType and fDontAttemptToReplace are used below.
            Call CheckReplaceText(sMacro, sChangeBackWard,
                fLeft, fDontAttemptToReplace, iMacroType, iParagraphSpaces,
                sSearchBackWard, sSearchWord, sChangeTo, 0, False, 0, "", fRight, attributes, fAddSpace)

            ' The selection is captured before inserting, so the stream is told exactly which span
            ' was overwritten.
            Dim myStart As Integer = mTranscript.SelectionStart
            Dim myLength As Integer = mTranscript.SelectionLength
            ' Reads the state of the text at the insert point before it changes; that state goes
            ' to Modify, and color1 comes back as the colour for the new text.
            Dim intOrigState As UtteranceStreamLib.state_t = GetStateAndColor(myStart, fNoChangeOfState, color1)


            Call InsertText(sMacro, myStart, True, False, False, color1, False, True, "", 0, iMacroType, "", False, myLength, False, False, False, False, False)
            SetMargins(iMacroType)
            If mfUseStream Then
                If gfLogState Then
                    gLogger.Write("sMacro:" & sMacro & "|sDictated:" & sDictatedText & "|iSelLength:" & (myLength).ToString & "|iSelStart:" & myStart.ToString)
                End If
                ' A failed Modify turns the stream off for this session and for the saved job, but
                ' the text already inserted stays in the transcript.
                If mStream.Modify(sMacro, sDictatedText, mfOverwrite, myLength, myStart, intOrigState, False, fDontAttemptToReplace) = False Then
                    gLogger.Write("Stream Modify failed for Macro")
                    gLogger.WriteForJob(mJob, "ERROR: Modify failed at " & myStart.ToString & " for text: " & sMacro & ".", True)
                    mfUseStream = False
                    mJob.UseStream = False
                Else
                    If Not mFeed Is Nothing AndAlso mFeed.Connected Then mFeed.SendModifyText(sMacro, mfOverwrite, myStart, myLength)
                End If
            End If
            ' Each CR LF pair counts as one position here. For example, inserting "Q." & vbCrLf
            ' (four characters) moves myStart forward by three.
            myStart += sMacro.Replace(vbCrLf, vbCr).Length

            If gfLogState Then gLogger.Write("|" & mTranscript.SelectedText & "|" & mTranscript.SelectionStart.ToString & "|")
            ' Capitalization is applied from just past the inserted macro, before the caret is
            ' placed there.
            CapitalizeNextWord(myStart, fNoChangeOfState)
            mTranscript.SelectionStart = myStart

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "InsertMacro")

        End Try
    End Sub

    ''' <summary>
    ''' Converts end-line, space, new-line and new-paragraph tags from the recognizer into real
    ''' text, in all-lower or all-upper case only; mixed case such as "&lt;Np&gt;" is left alone.
    ''' Because sWord is ByRef, replacements made before an exception are kept.
    ''' </summary>
    Protected Sub ReplaceSpeechGATECharacters(ByRef sWord As String)
        Try
            'Convert the speechgate characters for end line, space, nl and np to a cr, blank or blank blank cr.
            sWord = sWord.Replace("<e>", vbCrLf)
            sWord = sWord.Replace("<s>", " ")
            sWord = sWord.Replace("<nl>", vbCrLf)
            sWord = sWord.Replace("<np>", vbCrLf & vbCrLf)
            sWord = sWord.Replace("<E>", vbCrLf)
            sWord = sWord.Replace("<S>", " ")
            sWord = sWord.Replace("<NL>", vbCrLf)
            sWord = sWord.Replace("<NP>", vbCrLf & vbCrLf)
            ' This runs after the space tags are expanded, so "word<s>.<s>next" becomes "word .
            ' next" and then "word. next".
            sWord = sWord.Replace(" . ", ". ") 'Dragon sometimes sends ". " for periods.
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ReplaceSpeechGATECharacters")
        End Try
    End Sub


End Class
