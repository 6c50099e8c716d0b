#Region "Imports"

Imports System.ComponentModel
Imports System.IO
Imports DorvoLio.TranscriptEditor
Imports DorvoLio.TXTextControl
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports Keyoti.RapidSpell
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.Office.Interop.Word
Imports UtteranceStreamLib
Imports PrimS.Telnet
Imports System.Security.Cryptography
Imports System.Web
Imports DorvoLio.Meter

#End Region

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

#Region "Member Variables"


    'State Info Variables
    'than characters
    'Stream


#End Region

    ''' <summary>
    ''' Runs the close in a fixed order: guard voice data, stop the mic and autosave, record layout
    ''' and toggle states, and save the job. It then either undoes the closing state if e.Cancel
    ''' ended up True, or tears down child forms, the feed, notes and the foot pedal and stamps the
    ''' job as properly closed. Any exception is logged and swallowed, so the close is not blocked
    ''' by it.
    ''' </summary>
    Private Sub JobEditior_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            'when we start to close
            gLogger.WriteTicks("CLOSING starts: JobEditor.")

            'make sure that closing knows that we are closing
            'so that anyone calling these forms isn't surprised
            'that they are closed when they try to get info
            mfClosing = True

            ' The prompt appears only when captioning or the WarnToPreserveVoiceData option is on;
            ' otherwise the close continues with the mic on.
            If mfSREMicOn Then
                'if we are captioning or warn before closing position is turned on
                'then only close the job after the mic is off so that voice data can be migrated to the archive; otherwise, give the option to exit or let everything close without the data being migrated.
                If mfIsCaptioning OrElse gOptions.WarnToPreserveVoiceData Then
                    ' OK cancels the close so the user can turn off the mic first; Cancel falls
                    ' through and the job closes without the voice data.
                    If MsgBox("The SRE mic is on.  Please turn off the SRE mic so that the Voice Data (Speech Engine Audio) can be properly saved." & vbCrLf & vbCrLf & "Select OK, Turn off the SRE Mic and try again.  It is NOT recommened that you select Cancel.  If you select Cancel, you will exit out of this job, and the Speech Engine Audio will NOT BE SAVED!", MsgBoxStyle.OkCancel, "SRE Mic Is Still On--Select OK, And Turn Off The SRE Mic") = MsgBoxResult.Ok Then
                        e.Cancel = True
                        mfClosing = False
                        Exit Sub
                    End If
                End If
                ' Reached either when no warning applies or when the user chose Cancel in the
                ' prompt; GrowLog is then turned on.
                gLogger.Write("Closing job: " + mJob.File + " with SRE Mic On.  Voice Data will not be saved.")
                gOptions.GrowLog = True
            End If


            'turn off the mic if it is on
            'unmute mic in case it was muted
            'since we are turning off, don't undo prior dictation
            MuteUnmuteSREMic(False)

            ' The autosave state is kept so it can be put back if the close is cancelled later on.
            Dim bAutosave As Boolean = timerAutoSave.Enabled
            timerAutoSave.Enabled = False

            'Moved to be after the Mic tests in case the SRE mic is still on and the user wants out (and doesn't save the voice data).  We don't want the stars in the display once we unmute the SRE mic.
            ClearLastUtterance()

            ' Window size and splitter positions are recorded before the save, so they are kept
            ' whether or not the user saves the job.
            SaveSize()
            SliderPositions(False)
            'Added brief forms toolbar toggle state
            gOptions.BriefFormsOn = CType(UltraToolbarsManager.Tools("Brief Forms"), StateButtonTool).Checked
            'Save Clean View information
            gOptions.HideSpeakersAndUntranslates = (Not Me.pnlGrids.Visible)
            'Save toggle states information
            If UltraToolbarsManager.Tools.Exists("Show / Hide Line Numbers") Then
                ' Stored on the job itself rather than on gOptions, so the line-number toggle
                ' stays with this job.
                mJob.HideLineNumbers = CType(UltraToolbarsManager.Tools("Show / Hide Line Numbers"), StateButtonTool).Checked
            End If
            'Call sub to handle manual changed
            If mfDictatedWords OrElse (mfSomethingChanged AndAlso PromptToSave(e.Cancel)) Then
                'Had to rewrote how save job is called, it retruns boolean now that wasn't used
                'go ahead and save the job, so long as it wasn't cancelled during saving
                SaveJob(False, True, True, False, False, True)
            End If

            ' e.Cancel can be True here when the save prompt was cancelled; the editor then stays
            ' open with autosave and the command state restored.
            If e.Cancel Then
                'the job editor is no longer being closed.
                mfClosing = False
                timerAutoSave.Enabled = bAutosave
                ' Both are reset to -1 when the close is abandoned.
                giCmdType = Options.CmdType.None
                giCmd = -1
            Else
                ' Captions are passed through before disconnecting the realtime feed.
                If mFeed IsNot Nothing Then
                    CaptionsPassThrough(True)
                    mFeed.Disconnect()
                End If
                'close other SpeechCAT child forms
                CloseForm(mfrmSendToMultipleSpeechCATScopists)
                ' CloseForm is called for each child form whether or not it was ever opened.
                CloseForm(mfrmPhoneBook)
                CloseForm(mfrmCaptionPreviewWindow)
                CloseForm(mfrmCaptionStatusWindow)
                CloseForm(mfrmCaptionCurrentPosition)
                CloseForm(mfrmRealtimeSettings)
                CloseForm(mfrmTestRealtimeFeedSender)
                CloseForm(mfrmFindReplace)
                CloseForm(mfrmFootPedalSetup)
                ' The keypad inspector must be allowed to close and have its port closed before
                ' CloseForm is called on it.
                If mfrmKeyPadInspector IsNot Nothing Then
                    mfrmKeyPadInspector.AllowClose = True
                    mfrmKeyPadInspector.ClosePort()
                End If
                CloseForm(mfrmKeyPadInspector)
                CloseForm(mfrmKeyPadSetup)
                CloseForm(mfrmAddRealtimeRules)

                ' Speakers and untranslates are saved only when the close goes ahead.
                SaveSpeakersUntranslates()
                If Not Notes Is Nothing Then
                    Notes.Terminate()
                End If
                If Not gFootPedal Is Nothing Then
                    gFootPedal.Close()
                End If

                'This is where the Biggy job info is saved
                mJob.ClosedProperly = True
                ' The close time is taken from the system tick count, alongside ClosedProperly and
                ' the final page count from txtWords.
                mJob.CloseTicks = Win32API.GetTickCount()
                'Track the page count when the user finishes in editor
                mJob.Pages = txtWords.Pages

                gLogger.WriteTicks("CLOSING ends: JobEditor.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Closing")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the job's speakers and untranslates through Main, logging before and after; failures
    ''' are logged and do not stop the close. Overridable so derived editors can change what is
    ''' saved.
    ''' </summary>
    Protected Overridable Sub SaveSpeakersUntranslates()
        Try
            gLogger.Write("Saving speakers from job editor.")
            Main.SaveSpeakersUntrans(mJob, mCase, True, False, False)
            gLogger.Write("Done saving speakers.")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SaveSpeakersUntranslates")
        End Try
    End Sub

    ''';ReplaceSelection
    ''' <summary>
    ''' replace the text in the selection with sNewText
    ''' </summary>
    ''' <param name="sNewText">string to replace whatever is currently in the selection</param>
    ''' <param name="fLeaveSelected">leave text selected (HandleReturn)</param>
    ''' <remarks>this function is called whenever the text is modified. It
    ''' handles the call to modify the stream.
    ''' Insert Text is called which is responsible for the selection inserting
    ''' the string. Insert Text also sets the coloring and calls function to deal
    ''' with fields and macros.</remarks>
    Protected Sub ReplaceSelection(ByVal sNewText As String, ByVal fLeaveSelected As Boolean, ByVal fNoChangeOfState As Boolean, Optional ByVal sel As TXTextControl.Selection = Nothing)

        ' Logging happens only when gfLogState is on.
        If gfLogState Then
            gLogger.Write("ReplaceSelection, New Text: " & sNewText & ", fLeaveSelected: " & fLeaveSelected.ToString & ", fNoChangeOfState: " & fNoChangeOfState.ToString)
        End If

        If sel Is Nothing Then
            sel = txtWords.Selection
        End If

        ' EndUpdate sits after the Try, so it runs even when the edit throws.
        mTranscript.BeginUpdate()

        Try
            With mTranscript
                ' The start and length are read before InsertText changes the selection; the
                ' stream and feed edits need the range as it was.
                Dim iStartPos As Integer = .SelectionStart
                Dim iLengthOfDeletion As Integer = .SelectionLength
                mfSomethingChanged = True
                Dim eState As UtteranceStreamLib.state_t
                Dim clrUttColor As System.Drawing.Color
                ' GetStateAndColor gives both the stream state for the edit and the colour
                ' InsertText uses for the new text.
                eState = GetStateAndColor(iStartPos, fNoChangeOfState, clrUttColor)
                ' First insert text in the transcript window (ScrollCaret()==false) to accomodate deleting selection

                InsertText(sNewText, .SelectionStart, True, False, False, clrUttColor, False, False, "", 0, JobEditor.MacroType.None, "", False, iLengthOfDeletion, False, False, False, False, False)
                ' The transcript has already received "\page "; only the stream and feed get the
                ' single character ChrW(12) instead.
                If sNewText = "\page " Then
                    sNewText = Microsoft.VisualBasic.ChrW(12).ToString
                End If

                ' A Modify result of 0 is treated as a broken stream: the stream is switched off
                ' for this session and on the job, and the feed gets nothing.
                If mfUseStream AndAlso mStream.Modify(sNewText, "", mfOverwrite, iLengthOfDeletion, iStartPos, eState, False, False) = 0 Then
                    ' failed to modify because there is a problem with the stream 
                    gLogger.Write("ERROR: Modify failed at " & iStartPos.ToString & " for text: " & sNewText & ". This also broke the stream")
                    gLogger.WriteForJob(mJob, "ERROR: Modify failed at " & iStartPos.ToString & " for text: " & sNewText & ".", True)

                    'turn off stream!
                    mfUseStream = False
                    ' Once turned off here, nothing in this class turns the stream back on.
                    mJob.UseStream = False
                Else
                    ' The feed is sent an edit only after the stream accepted it and only while
                    ' connected.
                    If mfUseStream AndAlso mFeed IsNot Nothing AndAlso mFeed.Connected Then
                        mFeed.SendModifyText(sNewText, mfOverwrite, iStartPos, iLengthOfDeletion)
                    End If
                End If

                If fLeaveSelected Then
                    'leave the text selected so that when spaces are placed before it, the macro is not destroyed
                    .SelectionStart = iStartPos
                    ' Uses the length after the page conversion: "\page " is 6 characters, but it
                    ' becomes 1, so only 1 character ends up selected.
                    .SelectionLength = sNewText.Length
                End If
            End With
            'this is done outside the with on purpose.
            'the With is suspect to Nothing being referred to.
            'this shouldn't happen but apparently has due to event handlers

            If gfLogState Then
                gLogger.Write("ReplaceSelection Ends.")
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ReplaceSelection")
            ' Exceptions raised by the stream interop also turn the stream off.
            CheckForUtteranceStreamException(ex)
        End Try

        mTranscript.EndUpdate()

    End Sub

    ''' <summary>
    ''' Decides by the exception's Source whether the stream interop raised it; only then are the
    ''' stream flags on this editor and on the job cleared and logged.
    ''' </summary>
    Protected Sub CheckForUtteranceStreamException(ByVal ex As System.Exception)
        If ex.Source = "Interop.UtteranceStreamLib" Then
            mfUseStream = False
            mJob.UseStream = False
            gLogger.Write("Stream is now off for job. UtteranceStreamLib Exception: " & ex.Message & ", " & ex.StackTrace & ", " & ex.Source)

        End If
    End Sub

#Region "Typing Functions - Caps, Cursor Movement, etc."

    ''';InitialCaps
    Private Sub InitialCaps()
        '//Summary:  Change the first letter of the word onto a capital.
        '//PreCondition:  none
        '//PostCondition:  None.
        '//Return value:  none

        mTranscript.BeginUpdate()
        ' Saving and restoring the selection returns the caret to where it was after the word is
        ' rewritten.
        mTranscript.SaveSelection(-1)

        Try
            ' Transcript.InitialCaps gives the capitalised text for the current selection, or
            ' Nothing when there is nothing to change.
            Dim s As String = mTranscript.InitialCaps(False)
            If s IsNot Nothing Then
                ReplaceSelection(s, False, False)
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "InitialCaps")
        End Try

        mTranscript.RestoreSelection(-1)
        mTranscript.EndUpdate()

    End Sub

    ''';AllCaps
    Private Sub AllCaps()
        '//Summary:  Change the entire word to caps.
        '//PreCondition:  none
        '//PostCondition:  None.
        '//Return value:  none

        mTranscript.BeginUpdate()
        ' As in InitialCaps, the selection is saved so the caret goes back to where it was after
        ' the word is replaced.
        mTranscript.SaveSelection(-1)

        Try
            ' Nothing from Transcript.AllCaps means no replacement is made.
            Dim s As String = mTranscript.AllCaps(False)
            If s IsNot Nothing Then
                ReplaceSelection(s, False, False)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "AllCaps")
        End Try

        mTranscript.RestoreSelection(-1)
        mTranscript.EndUpdate()
    End Sub

    ''' <summary>
    ''' Shows the current movement mode in the "Cursor Movement" status panel.
    ''' </summary>
    Private Sub SetWordMovementPanel()

        If mfWordMovement Then
            Status.Panels("Cursor Movement").Text = "W"
        Else
            Status.Panels("Cursor Movement").Text = "C"
        End If

    End Sub


    '''Cursor Movement
    Private Sub CursorMovement()
        'Summary:  Handles the "CursorMovement" Key.  This key toggles the Left / Right
        ' arrow key and the normal movement of the cursor.
        'Written:  11/18/03
        Try
            'Added view mode retriction
            'Don't set mfWordMovement to true if the the selected view for the document is
            '  Page View.
            If txtWords.ViewMode = TXTextControl.ViewMode.PageView AndAlso Not mfWordMovement Then
                ' Only turning word movement on is blocked in Page View; turning it off is always
                ' allowed.
                mStatus.WarningMsg("Move by word is not supported in Page View.")
                Exit Sub
            End If
            mfWordMovement = Not mfWordMovement

            SetWordMovementPanel()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "CursorMovement")
        End Try
    End Sub

    ''';StitchWord
    Private Sub StitchWord()
        '//Summary:  Take the previous word(s) and attach it to our
        '//           word instead of having the space(s) between the words.
        '//PreCondition:  none
        '//PostCondition:  None.
        '//Return value:  none

        With mTranscript

            ' EndUpdate is outside the Try so it runs even when stitching fails.
            .BeginUpdate()

            Try
                ' gOptions.StitchCapsWord is passed through, so the option decides how Transcript
                ' treats capitalisation when joining.
                Dim s As String = .StitchWord(False, gOptions.StitchCapsWord)
                If s IsNot Nothing Then
                    ' The stitched text is left selected so its start is known; the caret then
                    ' moves to its end. For example, stitched text "abc" placed at 10 leaves the
                    ' caret at 13.
                    ReplaceSelection(s, True, False)
                    .SelectionLength = 0
                    .SelectionStart += s.Length
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "JobEditor", "StitchWord")
            End Try

            .EndUpdate()

        End With

    End Sub

    ''' <summary>
    ''' Asks Transcript for the word wrapped in sDelim and sTrailingDelim, then writes it through
    ''' ReplaceSelection. With no selection, the caret goes back to its original position. With a
    ''' selection, the result stays selected, minus any leading space.
    ''' </summary>
    Private Sub EncloseWord(ByVal sDelim As String, Optional ByVal sTrailingDelim As String = "")
        Dim iSelectionStart As Integer = mTranscript.SelectionStart
        Dim iSelectionLength As Integer = mTranscript.SelectionLength

        'if nothing is selected then we will not need to 
        'select what we inserted
        Dim fMarkAsSelected As Boolean = mTranscript.SelectionLength > 0

        Try
            mTranscript.BeginUpdate()

            ' Nothing returned means nothing is written, but the selection is still reset below.
            Dim s As String = mTranscript.EncloseWord(sDelim, sTrailingDelim)

            If s IsNot Nothing Then
                ReplaceSelection(s, fMarkAsSelected, False)
            End If

            If Not fMarkAsSelected Then
                ' For example, a caret at 20 stays at 20 rather than following the inserted
                ' delimiters.
                mTranscript.SelectionStart = iSelectionStart
                mTranscript.SelectionLength = 0
            Else
                'take the space off the front and deselect it
                If Strings.Left(mTranscript.SelectedText, 1) = " " Then
                    iSelectionStart = mTranscript.SelectionStart
                    iSelectionLength = mTranscript.SelectionLength
                    ' For example, a selection at 5 with length 8 becomes start 6, length 7, so
                    ' the leading space is no longer selected.
                    iSelectionStart += 1
                    iSelectionLength -= 1
                    mTranscript.SelectionStart = iSelectionStart
                    mTranscript.SelectionLength = iSelectionLength

                End If
            End If
            ' EndUpdate is inside the Try here, so it is skipped if an exception is thrown.
            mTranscript.EndUpdate()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "EncloseWord")
        End Try
    End Sub

    ''' <summary>
    ''' No trailing delimiter is passed, so what follows the word is left to Transcript.EncloseWord.
    ''' </summary>
    Private Sub SingleQuoteWord()
        'Summary:  Put a single quotation mark before and after the word that
        '  is to the left of the cursor.
        'Written:  11/21/03

        EncloseWord("'")
    End Sub

    ''' <summary>
    ''' As with SingleQuoteWord, only the leading delimiter is passed.
    ''' </summary>
    Private Sub DoubleQuoteWord()
        'Summary:  Put a double quotation mark before and after the word that
        '  is to the left of the cursor.
        'Written:  11/21/03
        EncloseWord("""")
    End Sub

    ''' <summary>
    ''' Deletes the current selection, then removes characters one at a time from the selection
    ''' start while they are whitespace or punctuation. Line breaks and the text boundary stop it.
    ''' Blocked keys and typing-correction bounds end it early.
    ''' </summary>
    Protected Sub DeleteWord()
        'Summary:  Delete all of the letters in the word that is to the left of the
        '  cursor.  Then delete the spaces and punctuation just to the left of the
        '  word.
        'Written:  11/21/03
        Try
            With mTranscript
                .BeginUpdate()

                ' Transcript decides the selection here; the following steps act on whatever it
                ' chooses.
                .GetSelection(False, False) 'whatever is selected is what we want

                ' Both early exits call EndUpdate themselves, since they leave before the one at
                ' the end.
                If DisallowKey(.SelectionStart, .SelectionLength) Then
                    .EndUpdate()
                    Exit Sub
                End If
                'if something is selected, delete it first
                If .SelectionLength > 0 Then
                    ' Deleting the selection first leaves a caret with no length for the
                    ' character-by-character loop.
                    ReplaceSelection("", False, False)
                End If

                'if the user is doing typing correction,
                'then they can't delete above the start of the utt
                If mfTypingCorrection AndAlso mfUseStream AndAlso mStream.IsInHighlightedUterance(.SelectionStart) = 0 Then
                    .EndUpdate()
                    Exit Sub
                End If

                'create the selection to delete preceding whitespaces and punctuation
                .SelectionLength = 1

                'Added this check so that we won't delete blank lines or carriage returns
                If .SelectedText <> vbCrLf Then
                    ' When the first character is whitespace, only whitespace is removed and
                    ' punctuation is kept; otherwise both are removed. For example, starting on
                    ' "," removes ", " together, but starting on a space stops at the comma.
                    Dim fStartedOnWhiteSpace As Boolean = TextUtils.IsWhiteSpace(.SelectedText)

                    'delete whitespace/punctuation till finding word-char
                    Do While TextUtils.IsWhiteSpace(.SelectedText) OrElse _
                        (Not fStartedOnWhiteSpace AndAlso TextUtils.IsPunctuation(.SelectedText, True, False))

                        ' Each pass deletes one character and selects the next, so the loop ends
                        ' at the first word character.
                        ReplaceSelection("", False, False)
                        .SelectionLength = 1

                        ' A one-character selection that cannot be made, or a line break, ends the
                        ' loop before anything more is deleted.
                        If 1 <> .SelectionLength OrElse .SelectedText = vbCrLf Then
                            'we've reached the beginning of the document
                            'Or we reached a carriage return which matches vbCrLf
                            Exit Do
                        End If
                    Loop

                End If

                '''''''
                'cleaning up
                .SelectionLength = 0

            End With
            ' This EndUpdate pairs with the BeginUpdate at the start; the early exits above call
            ' their own.
            mTranscript.EndUpdate()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "DeleteWord")
        End Try
    End Sub


    ''' <summary>
    ''' Like the other enclose commands, it passes only a leading delimiter to EncloseWord.
    ''' </summary>
    Private Sub CommaEnclose()
        'Summary:  Put a comma before and after the word that is to the left of
        '  the cursor.
        'Written:  11/21/03
        EncloseWord(",")
    End Sub

    ''' <summary>
    ''' Passes both delimiters, so the word gets "(" before it and ")" after it.
    ''' </summary>
    Private Sub ParensEnclose()
        'Summary:  Make the word to the left of the cursor have parentheses around
        '  it.
        'Written:  11/25/03

        EncloseWord("(", ")")
    End Sub

    ''' <summary>
    ''' Passes both delimiters, so the word gets "[" before it and "]" after it.
    ''' </summary>
    Private Sub BracketEnclose()
        'Summary:  Make the word to the left of the cursor have bracket around it.
        'Written:  11/25/03
        EncloseWord("[", "]")
    End Sub


    ''' <summary>
    ''' Transcript.SentenceEnd works out the punctuated text, where it goes, and any following
    ''' letter to capitalise; this method applies those changes through ReplaceSelection.
    ''' </summary>
    Private Sub SentenceEnd(ByVal sPunct As String)
        'Summary:  Finish the sentence with the given punctuation, strip spaces at end.
        'Written:  9/29/2004

        mTranscript.BeginUpdate()

        Try
            With mTranscript

                Dim iStartPos As Integer
                Dim iEndPos As Integer
                Dim sText As String = ""
                Dim sOriginalText As String

                ' iStartPos, iEndPos and sText are filled in by Transcript.SentenceEnd; sText is
                ' empty unless a letter needs capitals.
                sOriginalText = .SentenceEnd(sPunct, iStartPos, iEndPos, sText)

                ' The letter at iEndPos is upper-cased first, so that position is used before the
                ' replacement at iStartPos can shift the text.
                If sText.Length = 1 Then

                    'Make next letter caps
                    .SelectionLength = 0
                    .SelectionStart = iEndPos
                    .SelectionLength = 1
                    ReplaceSelection(sText.ToUpper, False, False)
                End If

                .SelectionLength = 0

                ' The selection has no length, so ReplaceSelection inserts the text at iStartPos
                ' and deletes nothing.
                .SelectionStart = iStartPos

                'Make the changes
                ReplaceSelection(sOriginalText, False, False)

                ' Move The Selection by 3, so we account for the punctiation and two trailing spaces
                .SelectionStart += 3
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SentenceEnd")
        End Try

        mTranscript.EndUpdate()

    End Sub

    ''' <summary>
    ''' Public, unlike SentencePeriod, so it can be called from outside this class.
    ''' </summary>
    Public Sub SentenceQuestion()
        'Summary:  Finish the sentence with a ? mark, strip spaces at end.
        'Written:  9/28/2004
        SentenceEnd("?")
    End Sub

    ''' <summary>
    ''' Passes a period to SentenceEnd.
    ''' </summary>
    Private Sub SentencePeriod()
        'Summary:  Finish the sentence with a period, strip spaces at end.
        'Written:  9/29/2004
        SentenceEnd(".")
    End Sub


#End Region

#Region "Word Swap Functions"

    ''' <summary>
    ''' Selects the word at the caret and looks it up in mWordSwaps as it stands. If that fails and
    ''' something was selected, it widens the selection by one character and tries once more. A hit
    ''' replaces the selection through Swap, and the caret always ends at the word's start with
    ''' nothing selected.
    ''' </summary>
    Private Sub WordSwap()
        'Summary:  Go to the word swap file, look up all possible swaps and 
        '  put them in the lower left hand of the word swap list, select the
        '  top one on the list, and display the first choice if the selected
        '  word is not already the display word in the word swap file.
        'Written:  11/18/2003

        Dim iStartPos As Integer

        Try
            With mTranscript

                .BeginUpdate()

                'Summary:  Exchange one word for another in a manner than is configurable
                '  by the case that is selected.
                'Written:  11/18/03

                'find the word to be replaced
                .SelectWord(False, False)
                ' sb is assigned here but never read.
                Dim sb As String = .SelectedText
                ' Recorded so the caret can be put back at the word's start after the swap or the
                ' failed lookup.
                iStartPos = .SelectionStart
                'look up the word first as it was found
                With mWordSwaps
                    ' A successful Find leaves the match in Word and its alternatives in Words,
                    ' which Swap uses.
                    If .Find(mTranscript.SelectedText, False) Then
                        Swap(.Word, .Words)
                    Else
                        'look up the word to see if we need to increase the selection
                        'if nothing is in the selection
                        If mTranscript.SelectionLength > 0 Then
                            'Retest against mTranscript.SelectedText now that we increased the length of the selected text.
                            mTranscript.SelectionLength += 1
                            ' For example, a four-character selection grows to five, so a word
                            ' with one following character, such as a trailing mark, can still
                            ' match.
                            If .Find(mTranscript.SelectedText, False) Then
                                Swap(.Word, .Words)
                            Else
                                'not found
                                gLogger.Write("WordSwap not found: " & mTranscript.SelectedText)
                                mStatus.WarningMsg("A word was not found to swap.")
                            End If
                        Else
                            'not found
                            mStatus.WarningMsg("A word was not found to swap.")
                        End If
                    End If
                End With

                ' The caret is left at the word's start with nothing selected, whatever the lookup
                ' found.
                .SelectText(iStartPos, 0)

            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "WordSwap")
        End Try

        mTranscript.EndUpdate()

    End Sub

    ''' <summary>
    ''' Replaces the current selection with sFoundWord, adjusted to the case of the selected text,
    ''' and shows sWords in the status bar.
    ''' </summary>
    Private Sub Swap(ByVal sFoundWord As String, ByVal sWords As String)
        Try
            'correct the capitalization of the found word
            Dim sNewWord As String
            sNewWord = sFoundWord
            ' sNewWord is passed ByRef and comes back with the case of the text it replaces.
            FixCapitalization(mTranscript.SelectedText, sNewWord)

            'replace the selected word with the newly found word.
            ReplaceSelection(sNewWord, False, False)
            ' The status bar shows the full list of swap choices after the replacement.
            mStatus.GoodMsg(sWords, "Msg")

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Swap")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the capitalisation pattern of sOriginalText onto sNewText in place; for any result
    ''' not listed, sNewText is left as it was passed.
    ''' </summary>
    Private Sub FixCapitalization(ByVal sOriginalText As String, ByRef sNewText As String)
        'Summary:  Look at what sOriginalText is doing and make sNewText match.
        'Written:  11/26/03

        Try
            Select Case GetCapitalization(sOriginalText)
                Case Capitalization.Initial
                    ' ProperCase capitalises the first letter of each word and lowers the rest.
                    ' For example, "Their" swapped with "there" gives "There".
                    sNewText = StrConv(sNewText, VbStrConv.ProperCase)
                Case Capitalization.Upper
                    ' For example, "THEIR" swapped with "there" gives "THERE".
                    sNewText = sNewText.ToUpper
                Case Capitalization.Mixed
                    'do nothing.  The user held down the shift key accidentally
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "FixCapitalization")
        End Try
    End Sub

#End Region

#Region "Toolbar Functions"

    ''' <summary>
    ''' Opens the formatting dialog for the job's style file and reloads the RTF codes once it
    ''' closes.
    ''' </summary>
    Private Sub Formatting()
        'Summary:  Bring up the RTF formatting box and allow the user to 
        '  format the highlighted text.
        'Written:  11/20/2003
        'Changes:
        '  31DEC2003-Added try catch
        '  27DEC2004-Corrected spelling of the Formatiing procedure
        Try
            ' The wait cursor covers only the dialog's construction; it is reset before the modal
            ' dialog is shown.
            Me.Cursor = Cursors.WaitCursor
            ' The dialog is built from mJob.StyleFile, so it works on the formatting of this job.
            Dim RTF As New RTFFormatting(mJob.StyleFile)
            Me.Cursor = Cursors.Default
            ' ShowDialog blocks until the user closes the dialog, so GetRtfCodes reads the codes
            ' after any change.
            RTF.ShowDialog(Me)
            'Immediatly refresh the rtfcode propterties
            GetRtfCodes()
            RTF.Dispose()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Formatting")
        End Try
    End Sub

#End Region

#Region "Keypresses"
    ''' <summary>
    ''' Key handler for editor shortcuts. The Ctrl+NumPad speaker and untranslate shortcuts work
    ''' only while SplitContainer2's first panel is collapsed. Ctrl+Shift+N works regardless.
    ''' </summary>
    Private Sub CaptureCommands(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Handle Ctrl+NumPad5 through NumPad8 at speaker/untrans; these key sequences are faster than the foot pedal
        If SplitContainer2.Panel1Collapsed AndAlso e.Control Then
            ' NumPad5 and NumPad6 press the first and second buttons, NumPad7 switches the
            ' speaker/untrans layout and NumPad8 sorts the untranslates.
            If e.KeyCode = Keys.NumPad5 Then
                ToggleSpeakersPanel()
            ElseIf e.KeyCode = Keys.NumPad6 Then
                ToggleUntranslatesPanel()
            ElseIf e.KeyCode = Keys.NumPad7 Then
                speakerUntransVertSwitch()
            ElseIf e.KeyCode = Keys.NumPad8 Then
                alphabetizeUntrans()
            End If
        End If

        'We need to add the Ctrl+Shift+N key as a shortcut to now move to next
        '  Conflict mark in the file without using the menu.
        If e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.N Then
            ' Jumps to the next conflict mark without the menu.
            MoveToNextConflict()
            Exit Sub
        End If

    End Sub

#End Region

#Region "Window positioning (Slider bars, Window state)"

    ''' <summary>
    ''' With fLoad True, restores splitters, panel collapse states and the font slider from
    ''' gOptions, but only when AdjustScreenSizes is on. With fLoad False, records them, whatever
    ''' that option says. Speaker/untrans split distances are kept separately for vertical and
    ''' horizontal layouts, so switching layout keeps each one.
    ''' </summary>
    Protected Overridable Sub SliderPositions(ByVal fLoad As Boolean)
        'Summary:  We want to set the positions of the sliders to what they were
        '  Last saved to the options object.
        'Written:  11/5/03

        Try
            ' Loading is skipped when screen-size adjustment is off; saving always goes ahead.
            If fLoad AndAlso Not gOptions.AdjustScreenSizes Then
                Exit Sub
            End If
            If gfLogState Then
                gLogger.Write("Setting Slider Positions")
            End If
            With gOptions
                If fLoad Then
                    ' Zero or below means no width was saved, so the designer width stays.
                    If .SpeakerUntransWidth > 0 Then
                        SplitContainer1.Width = .SpeakerUntransWidth
                    End If
                    If .SpeakerUntransIsVeritcal Then
                        'If the veritcal position is -1, it means we don't know what should
                        '  the position be so we will default to the middle
                        If .splitSpeakerUntransVert = -1 Then
                            ' The middle of the container is used when no vertical distance was
                            ' saved; for example, a width of 400 gives a distance of 200.
                            SplitContainer1.SplitterDistance = CInt(SplitContainer1.Width / 2)
                            'Use the Saved Value to restore the position
                        Else
                            SplitContainer1.SplitterDistance = .splitSpeakerUntransVert
                        End If
                    Else
                        SplitContainer1.SplitterDistance = .splitSpeakerAndUntrans
                    End If
                    If .SpeakerUntransFontSize > 0 Then
                        ' Zero or below means no size was saved, so the slider keeps its current
                        ' value.
                        SpeakerUntransFontSizeSlider.Value = .SpeakerUntransFontSize
                    End If
                    If .SpeakerUntransOptionsHidden Then
                        ' Only collapsing is restored here; a saved False leaves the panel as it
                        ' already is.
                        SplitContainer2.Panel1Collapsed = True
                    End If
                    If .SpeakerCollapsed Then
                        SplitContainer1.Panel1Collapsed = True
                    End If

                    If .UntransCollapsed Then
                        SplitContainer1.Panel2Collapsed = True
                    End If
                    ' A main split of 0 means none was saved; the exit also skips the words/grids
                    ' split and the line-number splitter.
                    If .splitMain = 0 Then
                        Exit Sub
                    End If

                    splitMain.SplitPosition = .splitMain
                    If splitWordsAndGrids.Visible Then
                        ' Only restored while that splitter is visible; likewise it is only
                        ' recorded while visible.
                        splitWordsAndGrids.SplitPosition = .splitWordsAndGrids
                    End If
                    'need to record even if fLoad=true in case Adjust is off but generic set is on
                Else 'record whether we want them to adjust or not
                    ' Only the distance for the current orientation is overwritten, so the other
                    ' one is kept for when the layout switches.
                    .splitMain = splitMain.SplitPosition
                    .SpeakerUntransWidth = SplitContainer1.Width
                    If gOptions.SpeakerUntransIsVeritcal Then
                        .splitSpeakerUntransVert = SplitContainer1.SplitterDistance
                    Else
                        .splitSpeakerAndUntrans = SplitContainer1.SplitterDistance
                    End If
                    If splitWordsAndGrids.Visible Then
                        .splitWordsAndGrids = splitWordsAndGrids.SplitPosition
                    End If
                    If SpeakerUntransFontSizeSlider.Value > 0 Then
                        ' A slider value of 0 is not recorded, so a size saved earlier is kept.
                        .SpeakerUntransFontSize = SpeakerUntransFontSizeSlider.Value
                    End If
                    ' Both collapse states are always recorded, so a panel that was expanded again
                    ' is saved as not collapsed.
                    .SpeakerCollapsed = SplitContainer1.Panel1Collapsed
                    .UntransCollapsed = SplitContainer1.Panel2Collapsed
                End If
                ' Reached in both modes unless the load exited early above.
                SetLineNumbersSplitterPosition(fLoad)
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SliderPositions")
        End Try
    End Sub

    ''' <summary>
    ''' Loads or records the line-number splitter position only while it is visible; a hidden
    ''' splitter leaves the saved value alone.
    ''' </summary>
    Protected Overridable Sub SetLineNumbersSplitterPosition(ByVal fLoad As Boolean)
        If Me.splitLineNumbersAndText.Visible Then
            'if it is not visible, we are hiding line numbers
            If fLoad Then
                ' On load, the saved position goes straight from gOptions onto the splitter.
                splitLineNumbersAndText.SplitPosition = gOptions.splitLineNumbersAndText
            Else
                gOptions.splitLineNumbersAndText = splitLineNumbersAndText.SplitPosition
            End If
        End If
    End Sub

    ''';SliderPositionsMediaController
    Protected Sub SliderPositionsMediaController(ByVal fLoad As Boolean)
        'Summary:  We want to set the positions of the sliders to what they were
        '  Last saved to the options object.
        'Written:  11/5/03
        'Changes:
        '  11/5/2003: Add gOptions.Adjust... checks so we can turn off splitter adjustments.

        With gOptions
            ' Loads or records the dictation/media and media/notes splitters. As in
            ' SliderPositions, loading needs AdjustScreenSizes but saving does not.
            If fLoad Then
                If Not .AdjustScreenSizes Then Exit Sub
                splitDictationAndGarrozoNotes.SplitPosition = .splitDictationAndMediaNotes
            Else
                .splitDictationAndMediaNotes = splitDictationAndGarrozoNotes.SplitPosition
            End If

            If fLoad Then
                ' Reached on load only when AdjustScreenSizes is on, since the first load branch
                ' exits otherwise.
                splitGarrozoAndNotes.SplitPosition = .splitMediaAndNotes
            Else
                .splitMediaAndNotes = splitGarrozoAndNotes.SplitPosition
            End If
        End With
    End Sub

    '''Split Main
    Private Sub splitMain_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitMain.SplitterMoved
        'Summary:  Resize the splitter in the notes so that it does not cover up the status bar.
        'Written:  11/18/03

        Status.Top = pnlStatus.Top
        ' Moving the main splitter changes pnlStatus, so the status bar is aligned to it again.
        Status.Height = pnlStatus.Height
        ' The container's actual orientation decides which saved distance is applied again after
        ' the move.
        If SplitContainer1.Orientation = Orientation.Vertical Then
            'If the veritcal position is -1, it means we don't know what should
            '  the position be so we will default to the middle
            If gOptions.splitSpeakerUntransVert = -1 Then
                ' No vertical distance was saved, so the middle is used, as in SliderPositions.
                SplitContainer1.SplitterDistance = CInt(SplitContainer1.Width / 2)
                'Use the Saved Value to restore the position
            Else
                SplitContainer1.SplitterDistance = gOptions.splitSpeakerUntransVert
            End If
        Else
            SplitContainer1.SplitterDistance = gOptions.splitSpeakerAndUntrans
        End If
    End Sub


#End Region

#Region "PlayBack - Highlight, arrow keys"

    ''' <summary>
    ''' Removes the utterance highlight recorded in miLastUtteranceStart/Length by recolouring it
    ''' with the background colour. The range is first extended while the text after it still has
    ''' the utterance colour, so highlight that spread past the recorded end is cleared too. The
    ''' length is always reset to 0, so a second call does nothing.
    ''' </summary>
    Protected Sub ClearLastUtterance()
        Try
            'clear the highlighting on the last utterance highlighted
            If miLastUtteranceLength > 0 Then
                If miLastUtteranceStart > -1 Then
                    With mTranscript
                        'Modified to turn off tracking changes before this to improve performance
                        .BeginUpdate()
                        ' The selection is saved because the loop moves it; it is restored after
                        ' recolouring.
                        .SaveSelection(-1)
                        Dim iStartRange As Integer
                        Dim iDiffInStartRange As Integer
                        Try
                            .SelectionStart = miLastUtteranceStart + miLastUtteranceLength
                            ' The scan begins at the recorded end and moves forward while the
                            ' selection still has the utterance background and the end of the text
                            ' is not reached.
                            Do While .SelectionBackColor.ToArgb = mDisplaySet.ColorUtterance.ToArgb AndAlso .SelectionStart < .TextLength
                                iStartRange = .SelectionStart
                                ' MoveSelectionStart returning False means the caret cannot
                                ' advance, so the scan stops.
                                If Not mTranscript.MoveSelectionStart(True) Then
                                    Exit Do
                                End If
                                ' Each step adds at least 1, so the length keeps growing even when
                                ' the start did not move. For example, start 100, length 10, with
                                ' 3 more highlighted characters, ends with length 13.
                                iDiffInStartRange = Math.Max(.SelectionStart - iStartRange, 1)
                                miLastUtteranceLength += iDiffInStartRange
                            Loop
                            If gfLogState Then
                                gLogger.Write("Clear Last Utterance - start: " & miLastUtteranceStart.ToString & ", length: " & miLastUtteranceLength.ToString)
                            End If
                            ' The whole widened range gets the display set's background colour.
                            .TextColorChange(False, mDisplaySet.ColorBackground, miLastUtteranceStart, miLastUtteranceLength)
                        Catch ex As Exception
                            gLogger.WriteException(ex, "JobEditor", "ClearLaatUtterance2")
                        End Try
                        ' Restore and EndUpdate run even when the inner Try caught an error.
                        .RestoreSelection(-1)
                        .EndUpdate()
                    End With
                End If
                ' Reset even when the start was -1 or below and nothing was recoloured.
                miLastUtteranceLength = 0
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ClearLastUtterance")
        End Try
    End Sub

    ''' <summary>
    ''' Only warns that there is no audio; being Overridable, a derived editor can supply playback.
    ''' </summary>
    Public Overridable Sub PlayVoiceTrack()
        mStatus.WarningMsg("There is no speech audio loaded to play.")
    End Sub

    ''';HighlightUtterance
    Protected Overridable Function HighlightUtterance(ByVal fSelect As Boolean, ByVal fHighlight As Boolean, ByVal fArrowKeyLeft As Boolean, ByVal fArrowKeyRight As Boolean, ByVal fDontPlay As Boolean) As Long
        '''
        ' Highlight the utterance, unhighlight previously hightlighted utterance
        ' fSlect indicates whether the selection area should come into play as the current utterance
        '     if fSelect is true then no arrow keys are passed because that might mess up 
        '      the highlighted area.
        ' fLeftRightKeys use arrow keys to move to next or prev utteranace
        ' if fDontPlay is true, an async play voice track message is not send
        ' returns selection start
        mStatus.WarningMsg("There is no speech information loaded.")
    End Function

    '''NextField
    Protected Overridable Sub NextField(ByVal fForward As Boolean)
        ' Only warns that the SRE is needed; being Overridable, a derived editor can supply field
        ' movement.
        mStatus.WarningMsg("The SRE must be loaded to move by field.")
    End Sub
#End Region

End Class
