Option Strict Off
Option Explicit On

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

    ''' <summary>
    ''' Returns True to let the text control run its own handling of the key, and False when the key
    ''' is handled here or must be dropped. Every bare Exit Function returns the Boolean default
    ''' False, so read-only and DisallowKey exits swallow the key. Keys that produce text set
    ''' sNewText, and control then reaches the shared insertion path at the end. Keys that only move
    ''' the caret or run a command leave sNewText as Nothing, and nothing is inserted.
    ''' </summary>
    Public Overridable Function KeyStroke(e As KeyEventArgs) As Boolean
        Try
            Dim sNewText As String
            Dim i As Integer
            Dim start_s, start_em, stop_s, stop_em As Integer


            ' Exiting without assigning returns False, so the key is neither handled nor passed
            ' on.
            If mfInDrawWordArray Then
                gLogger.Write("Text Falling, Blocked Keyboard.")
                Exit Function
            End If

            ' Stays Nothing for keys that only move or run a command. Any non-Nothing value sends
            ' control into the brief-form and insertion path at the end.
            sNewText = Nothing
            mfUpdateLines = False
            With e
                Dim fShift As Boolean
                Dim fControl As Boolean
                Dim fAlt As Boolean
                fShift = (.Shift)
                fControl = (.Control)
                fAlt = (.Alt)

                ' Shift+End and Ctrl+Home go straight to the control so it can extend the
                ' selection or jump to the top.
                If fShift Then
                    If .KeyCode = Keys.End Then
                        KeyStroke = True
                        Exit Function
                    End If
                End If

                If fControl Then
                    If .KeyCode = Keys.Home Then
                        KeyStroke = True
                        Exit Function
                    End If
                End If

                ' Ctrl+End toggles. The first press from anywhere saves the caret and returns
                ' True, so the control moves to the end. A press while already at the end restores
                ' the saved caret and returns False. Example: caret at 120 in 500 characters; the
                ' first press saves 120 and the control goes to 500; the second press, at 500,
                ' puts the caret back at 120.
                If fControl AndAlso .KeyCode = Keys.End Then
                    If mTranscript.SelectionStart = mTranscript.TextLength Then
                        mTranscript.SelectionStart = miControlEndSelStart

                        mfUpdateLines = True
                        mTranscript.ScrollToCursor()
                        KeyStroke = False
                        Exit Function
                    Else
                        miControlEndSelStart = mTranscript.SelectionStart

                        mfUpdateLines = True
                        mTranscript.ScrollToCursor()
                        KeyStroke = True
                        Exit Function
                    End If
                End If
                ' Only Ctrl+Shift+N is handled here. Other Ctrl+Shift keys are only logged and
                ' continue to the Ctrl+Shift block below.
                If fControl Then
                    If fShift Then
                        With .KeyCode
                            Select Case e.KeyCode
                                Case Keys.N
                                    MoveToNextConflict()
                                    KeyStroke = True
                                    Exit Function
                                Case Else
                                    gLogger.Write("Key Stroke Captured Key Code: " & .ToString)
                                    gLogger.Write("Outside Key Stroke Captured Key Code: " & .ToString)
                            End Select
                        End With
                    End If
                End If

                ' In correction mode this falls through to the unmodified-key branch near the end,
                ' which calls MoveToNextUtterance instead of scrolling.
                If Not fControl AndAlso (.KeyCode = Keys.PageUp OrElse .KeyCode = Keys.PageDown) Then
                    If mfTypingCorrection Then
                        'don't do default handler, which scrolls text and moves cursor 
                    Else
                        'allow default handler, which scrolls text but doesn't move cursor
                        KeyStroke = True
                        Exit Function
                    End If
                End If

                ' Up and Down always use the control's own caret movement.
                If .KeyCode = Keys.Up OrElse .KeyCode = Keys.Down Then
                    KeyStroke = True
                    Exit Function
                End If

                ' In word-movement mode the transcript moves the caret itself, by word or by
                ' character with Ctrl, and extends the selection with Shift. The function returns
                ' False so the control does not move the caret a second time.
                If .KeyCode = Keys.Left OrElse .KeyCode = Keys.Right Then
                    If mfWordMovement Then
                        If Not fControl Then
                            mTranscript.WordMovement((.KeyCode = Keys.Left), fShift)
                        Else
                            mTranscript.CharacterMovement((.KeyCode = Keys.Left), fShift)
                        End If
                        mTranscript.ScrollToCursor()
                    Else
                        KeyStroke = True
                    End If
                    Exit Function
                End If

                ' Ctrl+Shift combinations always end here, so they never insert text. DisallowKey
                ' is checked against the current selection before any command runs.
                If fControl AndAlso Not fAlt Then
                    If fShift Then
                        If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                        Select Case .KeyCode

                            Case Keys.OemQuotes
                                If mfReadOnly Then Exit Function
                                DoubleQuoteWord()

                            Case Keys.Delete
                                If mfReadOnly Then Exit Function
                                Cut()

                            Case Else
                                KeyStroke = True
                        End Select

                        Exit Function
                    End If
                End If

                ' With Alt alone, only Alt+P is handled, by playing the voice track. Every other
                ' Alt key is passed to the control.
                If fAlt AndAlso Not fControl AndAlso Not fShift Then
                    If .KeyCode = Keys.P Then
                        PlayVoiceTrack()
                        KeyStroke = False
                        Exit Function
                    Else
                        KeyStroke = True
                    End If
                    Exit Function
                End If

                ' Ctrl-only commands. Commands that change text check the read-only flag and
                ' DisallowKey first. Ctrl+C, Ctrl+A and Ctrl+PageUp/PageDown do not change text
                ' and skip DisallowKey. Keys not listed return True for default handling.
                If fControl AndAlso Not fAlt AndAlso Not fShift Then
                    Select Case .KeyCode
                        Case Keys.Z 'try and put it here so we don't end up in the AI alternate utterance highlighted. This also overrides the mZ that moves to an AI alternate utterance when the cursor is in there. 

                            If mfReadOnly Then Exit Function

                            If gfLogState Then gLogger.Write("Keystroke calling Highlight Utterance.")
                            HighlightUtterance(True, False, False, False, False)

                        Case Keys.OemMinus
                            If mfReadOnly Then Exit Function
                            If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                            StitchWord()

                        Case Keys.Oemcomma
                            If mfReadOnly Then Exit Function
                            If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                            CommaEnclose()

                        Case Keys.OemOpenBrackets
                            If mfReadOnly Then Exit Function
                            If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                            BracketEnclose()

                        Case Keys.C
                            KeyStroke = True

                        Case Keys.V
                            If mfReadOnly Then Exit Function
                            If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                            Paste()

                        Case Keys.D
                            If mfReadOnly Then Exit Function
                            If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                            DeleteWord()

                        Case Keys.X
                            If mfReadOnly Then Exit Function
                            If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                            Cut()

                        Case Keys.OemQuotes
                            If mfReadOnly Then Exit Function
                            If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                            SingleQuoteWord()

                        Case Keys.OemPeriod
                            If mfReadOnly Then Exit Function
                            SentencePeriod()

                        Case Keys.OemQuestion
                            If mfReadOnly Then Exit Function
                            SentenceQuestion()

                        ' Ctrl+PageUp and Ctrl+PageDown move the caret to the previous or next
                        ' punctuation mark through the transcript and return False.
                        Case Keys.PageUp
                            mTranscript.PreviousPunctuation()
                        Case Keys.PageDown
                            mTranscript.NextPunctuation()


                        Case Keys.D9
                            If mfReadOnly Then Exit Function
                            If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                            ParensEnclose()

                        Case Keys.Enter
                            If mfReadOnly Then Exit Function
                            If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                            PageBreak()

                        ' Selects all text directly on the control and returns False, so the
                        ' default Ctrl+A handling does not also run.
                        Case Keys.A
                            txtWords.SelectAll()
                        Case Keys.Delete ' ctrl - del acts like shift - ctrl - del 
                            If mfReadOnly Then Exit Function
                            If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function
                            Cut()
                        Case Keys.Back
                            ' Delete one word Back
                            DeleteWordBackSpace()
                            KeyStroke = False
                        Case Else
                            KeyStroke = True
                    End Select
                    Exit Function
                End If

                ' Shift-only keys. DisallowKey is checked before anything else, so even
                ' Shift+Backspace is refused inside a disallowed selection.
                If fShift AndAlso Not fAlt AndAlso Not fControl Then
                    If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then KeyStroke = False : Exit Function

                    If .KeyCode = Keys.Back Then
                        DoBackSpace() '' handled by event ok 
                        Exit Function
                    End If

                    ' Keys.A to Keys.Z share their values with the ASCII capitals, so Chr gives
                    ' the letter. With Caps Lock off, Shift gives uppercase; with it on, Shift
                    ' gives lowercase. Example: Shift+A with Caps Lock off gives "A".
                    If .KeyCode >= Keys.A AndAlso .KeyCode <= Keys.Z Then
                        If mfReadOnly Then Exit Function
                        If Status.Panels("CapsLock").KeyStateInfo.Toggled = False Then
                            sNewText = UCase(Chr(.KeyCode))
                        Else
                            sNewText = LCase(Chr(.KeyCode))
                        End If
                    ' Shifted top-row digits map to the symbols printed above them on a US layout.
                    ElseIf .KeyCode >= Keys.D0 AndAlso .KeyCode <= Keys.D9 Then
                        If mfReadOnly Then Exit Function
                        'shift pressed
                        Select Case .KeyCode
                            Case Keys.D0 : sNewText = ")"
                            Case Keys.D1 : sNewText = "!"
                            Case Keys.D2 : sNewText = "@"
                            Case Keys.D3 : sNewText = "#"
                            Case Keys.D4 : sNewText = "$"
                            Case Keys.D5 : sNewText = "%"
                            Case Keys.D6 : sNewText = "^"
                            Case Keys.D7 : sNewText = "&"
                            Case Keys.D8 : sNewText = "*"
                            Case Keys.D9 : sNewText = "("
                        End Select
                    ElseIf .KeyCode = Keys.Tab Then
                        If mfReadOnly Then Exit Function
                        sNewText = ControlChars.Tab
                    ' When the style makes tilde move the dictation cursor, Shift+tilde moves to a
                    ' field with False. In that case nothing is inserted and no read-only check
                    ' applies.
                    ElseIf .KeyCode = Keys.Oemtilde Then
                        If mStyle.TildaMovesDictationCursor = False Then
                            If mfReadOnly Then Exit Function
                            sNewText = "~"
                        Else
                            NextField(False)
                        End If
                    ElseIf .KeyCode = Keys.OemPipe Then
                        If mfReadOnly Then Exit Function
                        sNewText = "|"
                    ElseIf .KeyCode = Keys.OemQuotes Then
                        If mfReadOnly Then Exit Function
                        sNewText = """"
                    ElseIf .KeyCode = Keys.Oemplus Then
                        If mfReadOnly Then Exit Function
                        sNewText = "+"
                    ElseIf .KeyCode = Keys.OemMinus Then
                        If mfReadOnly Then Exit Function
                        sNewText = "_"
                    ElseIf .KeyCode = Keys.Oemcomma Then
                        If mfReadOnly Then Exit Function
                        sNewText = "<"
                    ElseIf .KeyCode = Keys.OemPeriod Then
                        If mfReadOnly Then Exit Function
                        sNewText = ">"
                    ElseIf .KeyCode = Keys.OemOpenBrackets Then
                        If mfReadOnly Then Exit Function
                        sNewText = "{"
                    ElseIf .KeyCode = Keys.OemCloseBrackets Then
                        If mfReadOnly Then Exit Function
                        sNewText = "}"
                    ElseIf .KeyCode = Keys.OemSemicolon Then
                        If mfReadOnly Then Exit Function
                        sNewText = ":"
                    ElseIf .KeyCode = Keys.OemQuestion Then
                        If mfReadOnly Then Exit Function
                        sNewText = "?"
                    ' Shift+Insert pastes and Shift+Delete runs ShiftDelete. Neither sets
                    ' sNewText, so the insertion path is skipped.
                    ElseIf .KeyCode = Keys.Insert Then
                        If mfReadOnly Then Exit Function
                        Paste()
                    ElseIf .KeyCode = Keys.Delete Then
                        If mfReadOnly Then Exit Function
                        ShiftDelete()
                    ElseIf .KeyCode = Keys.Space Then
                        If mfReadOnly Then Exit Function
                        sNewText = " "
                    End If
                ElseIf Not fAlt AndAlso Not fShift AndAlso Not fControl Then
                    ' Home, End and Escape are exempt from DisallowKey so the user can still
                    ' navigate out of a disallowed selection.
                    If Not (.KeyCode = Keys.Home) AndAlso Not (.KeyCode = Keys.End) AndAlso Not (.KeyCode = Keys.Escape) AndAlso DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then
                        KeyStroke = False : Exit Function
                    End If
                    If .KeyCode = Keys.Home OrElse .KeyCode = Keys.End Then
                        KeyStroke = True
                        Exit Function
                    End If
                    If .KeyCode >= Keys.A AndAlso .KeyCode <= Keys.Z Then
                        If mfReadOnly Then Exit Function
                        If Status.Panels("CapsLock").KeyStateInfo.Toggled = False Then
                            sNewText = LCase(Chr(.KeyCode))
                        Else
                            sNewText = UCase(Chr(.KeyCode))
                        End If
                    ' iKey is the digit 0 to 9. If the caret sits in a recognition conflict, the
                    ' digit picks that alternative and nothing is typed. Otherwise Keys.D0 equals
                    ' ASCII "0", so Chr(Keys.D0 + iKey) gives the digit. Example: NumPad3 gives
                    ' iKey 3 and Chr(51), which is "3".
                    ElseIf .KeyCode >= Keys.NumPad0 AndAlso .KeyCode <= Keys.NumPad9 Then
                        If mfReadOnly Then Exit Function
                        Dim iKey As Integer
                        iKey = .KeyCode - Keys.NumPad0
                        If mfUseStream Then
                            If mStream.IsConflicts(mTranscript.SelectionStart, start_s, start_em) Then
                                mStream.ResolveConflict(start_s, iKey)
                                Exit Function
                            End If
                        End If
                        sNewText = Chr(Keys.D0 + iKey)
                    ElseIf .KeyCode = Keys.Divide Then
                        If mfReadOnly Then Exit Function
                        sNewText = "/"
                    ElseIf .KeyCode = Keys.Multiply Then
                        If mfReadOnly Then Exit Function
                        sNewText = "*"
                    ElseIf .KeyCode = Keys.Add Then
                        If mfReadOnly Then Exit Function
                        sNewText = "+"
                    ElseIf .KeyCode = Keys.Subtract Then
                        If mfReadOnly Then Exit Function
                        sNewText = "-"
                    ElseIf .KeyCode = Keys.Decimal Then
                        If mfReadOnly Then Exit Function
                        sNewText = "."
                    ElseIf .KeyCode >= Keys.D0 AndAlso .KeyCode <= Keys.D9 Then
                        If mfReadOnly Then Exit Function

                        ' A top-row digit resolves a conflict at the caret the same way as a
                        ' keypad digit, and inserts the digit only when there is no conflict.
                        If mfUseStream Then
                            Dim iKey As Integer
                            iKey = .KeyCode - Keys.D0
                            If mStream.IsConflicts(mTranscript.SelectionStart, stop_s, stop_em) Then
                                mStream.ResolveConflict(stop_s, iKey)
                                Exit Function
                            End If
                        End If
                        sNewText = Chr(.KeyCode)
                    ElseIf .KeyCode = Keys.Tab Then
                        If mfReadOnly Then Exit Function
                        sNewText = ControlChars.Tab
                    ElseIf .KeyCode = Keys.Enter Then
                        If mfReadOnly Then Exit Function
                        sNewText = vbCrLf
                    ElseIf .KeyCode = Keys.Space Then
                        If mfReadOnly Then Exit Function
                        sNewText = " "
                    ' Insert only flips overwrite mode and updates the status panel. No text
                    ' changes.
                    ElseIf .KeyCode = Keys.Insert Then
                        If mfReadOnly Then Exit Function
                        mfOverwrite = Not mfOverwrite
                        If mfOverwrite = False Then
                            Status.Panels("Insert Mode").Text = "Insert" ' INS toggles from insertion to overwrite
                        Else
                            Status.Panels("Insert Mode").Text = "Overwrite"
                        End If
                    ' Delete removes the selection, or the single character at the caret when
                    ' nothing is selected. It does this in the control first, then in mStream,
                    ' then sends it to the feed, all with the same start, length and removed text.
                    ElseIf .KeyCode = Keys.Delete Then
                        If mfReadOnly Then Exit Function
                        Dim stop_sd As Integer
                        Dim stringToRemove As String = ""

                        With mTranscript

                            ' At or past the end there is nothing to delete, so the key is
                            ' swallowed.
                            If .SelectionStart >= .TextLength Then Exit Function
                            i = .SelectionStart
                            .BeginUpdate()

                            Try
                                If .SelectionLength = 0 Then
                                    .SelectionLength = 1
                                End If

                                If .SelectionLength = 0 Then
                                    .SelectionLength = 2
                                End If

                                ' Length captured before the selection is emptied, so the stream
                                ' and feed receive the length actually removed. Example: caret at
                                ' 10 with no selection becomes length 1, and the stream gets
                                ' Remove(10, 1, ...).
                                stop_sd = .SelectionLength

                                If gfLogState Then gLogger.Write("Deleting Text: " & .SelectedText)

                                stringToRemove = .SelectedText

                                .SelectedText = ""

                            Catch ex As Exception
                                gLogger.WriteException(ex, "JobEditor", "KeyStroke")
                            End Try

                            ' Runs after the Try/Catch, so the control always leaves update mode
                            ' even if the deletion threw.
                            .EndUpdate()

                            ' moved here from below after removing from textcontrol 
                            If mfUseStream Then
                                ' A failed Remove is only logged. Unlike a failed Modify, it
                                ' leaves the stream switched on.
                                If Not (mStream.Remove(i, stop_sd, Not mfTypingCorrection, False, stringToRemove)) Then
                                    gLogger.Write("Error: Remove failed for: " & i.ToString() & ", " & stop_sd.ToString & "'" & stringToRemove.ToString() & "'")
                                End If

                                ' The feed is told about the deletion whether or not the stream is
                                ' in use. Only the logging for a missing or disconnected feed
                                ' differs between the two branches.
                                If Not mFeed Is Nothing AndAlso mFeed.Connected Then
                                    If gfLogState Then gLogger.Write("Sending Delete Key")
                                    mFeed.SendKey(Keys.Delete, mfOverwrite, i, stop_sd)
                                Else
                                    If gfLogState Then
                                        If Not mFeed Is Nothing AndAlso Not mFeed.Connected Then
                                            gLogger.Write("mFeed is not connected")
                                        Else
                                            If mFeed Is Nothing Then gLogger.Write("mFeed is nothing")
                                        End If
                                    End If
                                End If
                            Else
                                If Not mFeed Is Nothing AndAlso mFeed.Connected Then
                                    If gfLogState Then gLogger.Write("Sending Delete Key")
                                    mFeed.SendKey(Keys.Delete, mfOverwrite, i, stop_sd)
                                Else
                                    If gfLogState Then
                                        If Not mFeed Is Nothing AndAlso Not mFeed.Connected Then
                                            gLogger.Write("mFeed is not connected")
                                        Else
                                            gLogger.Write("mFeed is nothing")
                                        End If
                                    End If
                                End If
                            End If
                        End With
                        Exit Function
                    ' Backspace is handled entirely by DoBackSpace, and the insertion path is
                    ' skipped.
                    ElseIf .KeyCode = Keys.Back Then
                        DoBackSpace()
                        Exit Function
                    Else
                        'do defaults
                        If .KeyCode = Keys.Oemtilde Then
                            If mStyle.TildaMovesDictationCursor = False Then
                                If mfReadOnly Then Exit Function
                                sNewText = "`"
                            Else
                                ' Plain tilde moves to a field with True when the style uses tilde
                                ' for the dictation cursor. Otherwise it inserts a backtick.
                                NextField(True)
                            End If
                        ElseIf .KeyCode = Keys.OemPipe Then
                            If mfReadOnly Then Exit Function
                            sNewText = "\"
                        ElseIf .KeyCode = Keys.OemBackslash Then
                            If mfReadOnly Then Exit Function
                            sNewText = "\"
                        ElseIf .KeyCode = Keys.OemQuotes Then
                            If mfReadOnly Then Exit Function
                            sNewText = "'"
                        ElseIf .KeyCode = Keys.Oemplus Then
                            If mfReadOnly Then Exit Function
                            sNewText = "="
                        ElseIf .KeyCode = Keys.OemMinus Then
                            If mfReadOnly Then Exit Function
                            sNewText = "-"
                        ElseIf .KeyCode = Keys.Oemcomma Then
                            If mfReadOnly Then Exit Function
                            sNewText = ","
                        ElseIf .KeyCode = Keys.OemPeriod Then
                            If mfReadOnly Then Exit Function
                            sNewText = "."
                        ElseIf .KeyCode = Keys.OemOpenBrackets Then
                            If mfReadOnly Then Exit Function
                            sNewText = "["
                        ElseIf .KeyCode = Keys.OemCloseBrackets Then
                            If mfReadOnly Then Exit Function
                            sNewText = "]"
                        ElseIf .KeyCode = Keys.OemQuestion Then
                            If mfReadOnly Then Exit Function
                            sNewText = "/"
                        ElseIf .KeyCode = Keys.OemSemicolon Then
                            If mfReadOnly Then Exit Function
                            sNewText = ";"
                        ElseIf (.KeyCode >= Keys.NumPad0 AndAlso .KeyCode <= Keys.NumPad9) Then
                            If Status.Panels("NumLock").Enabled = True Then
                                If mfReadOnly Then Exit Function
                                sNewText = Strings.Right(.KeyCode.ToString, 1)
                            End If
                        ' In correction mode, PageDown and PageUp go to the next or previous
                        ' utterance. Outside correction mode they returned earlier to the
                        ' control's scrolling.
                        ElseIf .KeyCode = Keys.PageDown Then
                            If mfTypingCorrection Then
                                If mfReadOnly Then Exit Function
                                MoveToNextUtterance(True)
                            End If
                        ElseIf .KeyCode = Keys.PageUp Then
                            If mfTypingCorrection Then
                                If mfReadOnly Then Exit Function
                                MoveToNextUtterance(False)
                            End If
                        End If
                    End If
                End If
            End With
            'sNewText is a string, or being used to build a string, to enter in, unless

            If Not sNewText Is Nothing Then
                ' Clears the brief-form token when the caret is not just past the last insertion,
                ' meaning the user moved between keystrokes. Example: "a" inserted at 40 leaves
                ' the caret at 41, and the next character gives 41 - 1 = 40, so the token is kept.
                ' After a click to 70, 70 - 1 = 69, so the token is cleared. Enter is exempt so it
                ' can still end and expand the token.
                If mTranscript.SelectionStart - sNewText.Length <> miLastSelStart AndAlso msLastToken.Length > 0 AndAlso Not sNewText = vbCrLf Then      'had been action=movement 
                    msLastToken = ""
                End If
            End If


            If Not sNewText Is Nothing Then
                mfSomethingChanged = True
                ' brief forms
                If Not mfTypingCorrection OrElse mfUseBriefFormsInCorrectionMode Then
                    If mfBriefFormsOn Then

                        ' build up and convert brief forms 
                        If vbCrLf = sNewText OrElse " " = sNewText OrElse vbTab = sNewText OrElse TextUtils.IsPunctuation(sNewText, True, False) Then
                            If msLastToken.Length > 0 Then
                                ' look for last token in brief forms 
                                Dim form As BriefForm
                                If mTextBriefForms.BriefFormsAreCaseSensitive Then
                                    form = mTextBriefForms.Find(msLastToken)
                                Else
                                    form = mTextBriefForms.Find(msLastToken.ToLower)
                                End If
                                Dim sPlain As String = ""

                                If Not form Is Nothing Then
                                    sPlain = form.LongFormText
                                    ' A token whose first character equals its own uppercase form
                                    ' gets an expansion with a capital first letter. Example:
                                    ' token "Pt" with long form "patient" becomes "Patient".
                                    If msLastToken.Substring(0, 1) = msLastToken.Substring(0, 1).ToUpper Then
                                        sPlain = sPlain.Substring(0, 1).ToUpper & Mid(sPlain, 2)
                                    End If
                                Else
                                    ' The RTF set is searched with the token exactly as typed.
                                    ' sPlain stays empty because RTF forms are inserted from a
                                    ' file, not as text.
                                    form = mRTFBriefForms.Find(msLastToken)
                                End If
                                ' The typed token is removed from the control, the stream and the
                                ' feed before the expansion goes in. Example: token "pt" with the
                                ' caret at 52 gives iBeginSel 50, so the 2 characters at 50 are
                                ' removed and the caret is left at 50.
                                If Not form Is Nothing Then
                                    With mTranscript
                                        Dim iBeginSel As Integer = .SelectionStart - msLastToken.Length
                                        .BeginUpdate()
                                        Try
                                            .SelectText(iBeginSel, msLastToken.Length)
                                            Dim longform = .SelectedText
                                            .SelectedText = ""
                                            .SelectionLength = 0
                                            .SelectionStart = iBeginSel
                                            If mfUseStream Then
                                                If Not (mStream.Remove(iBeginSel, msLastToken.Length, True, False, longform)) Then
                                                    gLogger.Write("Error: Remove failed for: " & iBeginSel.ToString() & ", " & msLastToken.Length.ToString() & "'" & longform.ToString() & "'")
                                                End If
                                            End If

                                            If Not mFeed Is Nothing Then
                                                If mFeed.Connected Then
                                                    mFeed.SendKey(Keys.Delete, True, iBeginSel, msLastToken.Length)
                                                End If
                                            End If
                                        Catch ex As Exception
                                            gLogger.WriteException(ex, "JobEditor", "KeyStroke")
                                        End Try
                                        .EndUpdate()
                                    End With
                                    ' A plain-text expansion is joined to the separator, so both
                                    ' go in as one insertion, for example "patient" followed by a
                                    ' space. An RTF expansion is inserted from its file at the
                                    ' caret. sNewText then becomes empty, so the separator is not
                                    ' inserted and the check below exits.
                                    If form.BriefType = BriefForm.BriefFormType.BriefPlainText Then
                                        sNewText = sPlain & sNewText
                                    Else
                                        Dim sLongFormUnused As String = Nothing
                                        InsertRichTextFile(form.LongFormRTFPath, mTranscript.SelectionStart, mTranscript.SelectionLength, form.PreceedingNewline, False, sLongFormUnused, "")
                                        sNewText = ""
                                        mTranscript.ScrollToCursor()
                                    End If
                                End If
                                ' The token is cleared after every separator, whether or not a
                                ' brief form matched.
                                msLastToken = ""
                            End If
                        Else
                            msLastToken &= sNewText

                        End If
                    Else
                        msLastToken = ""
                    End If
                Else
                    msLastToken = ""
                End If

                ' Only an RTF expansion reaches here with empty text, and it has already been
                ' inserted.
                If sNewText.Length = 0 Then Exit Function

                ' Start and selection length are captured before InsertText changes the caret. The
                ' same values then go to the stream and the feed, so all three apply the edit at
                ' the same place. In overwrite or replace, the length tells them how much existing
                ' text is covered.
                Dim start As Integer = mTranscript.SelectionStart
                Dim stop_Renamed As Integer = mTranscript.SelectionLength
                Dim color_Renamed As System.Drawing.Color
                ' Without the stream the text is black. In correction mode it takes the correction
                ' colour only where the stream reports it can toggle at the start position.
                ' Otherwise it takes the keyboard colour.
                If Not mfUseStream Then
                    color_Renamed = System.Drawing.Color.Black
                Else
                    If mfTypingCorrection AndAlso mStream.CanToggle(start) Then
                        color_Renamed = mDisplaySet.ColorCorrection
                    Else
                        color_Renamed = mDisplaySet.ColorKeyboard
                    End If
                End If
                Me.InsertText(sNewText, start, True, False, False, color_Renamed, False, False, "", 0, MacroType.None, "", False, stop_Renamed, False, False, False, False, False)
                If mfUseStream Then
                    Dim ustream_state As UtteranceStreamLib.state_t
                    ' The stream is given a different state value for correction typing than for
                    ' normal typing. Both values are passed unchanged.
                    If mfTypingCorrection Then
                        ustream_state = CType(2, UtteranceStreamLib.state_t)
                    Else
                        ustream_state = CType(3, UtteranceStreamLib.state_t)
                    End If
                    ' If Modify fails, the stream is switched off on both the editor and the job.
                    ' Later edits then skip the stream instead of failing again at every
                    ' keystroke.
                    If Not mStream.Modify(sNewText, "", mfOverwrite, stop_Renamed, start, ustream_state, False, False) Then
                        gLogger.Write("Stream Modify failed for KeyStroke")
                        gLogger.WriteForJob(mJob, "ERROR: Modify failed at " & start.ToString & " for text: " & sNewText & ".", True)
                        mfUseStream = False
                        mJob.UseStream = False
                    End If
                End If
                ' The feed receives the final text after any brief-form expansion, with the same
                ' start and length as the control and the stream.
                If Not mFeed Is Nothing Then
                    If mFeed.Connected Then
                        mFeed.SendModifyText(sNewText, mfOverwrite, start, stop_Renamed)
                    End If
                End If
                ' Records where this insertion began, which the movement check in the next
                ' keystroke relies on.
                miLastSelStart = start
            End If
        Catch ex As Exception
            ' Any failure is logged and passed to CheckForUtteranceStreamException. The function
            ' then returns False, so the key is not passed on to the control.
            gLogger.WriteException(ex, "JobEditor", "KeyStroke")
            CheckForUtteranceStreamException(ex)
        End Try
    End Function
    ''' <summary>
    ''' In correction mode this base version does nothing. Outside it, it calls FindNext whatever
    ''' the direction. It is Overridable, so a derived editor can give the utterance navigation its
    ''' own behaviour.
    ''' </summary>
    Public Overridable Sub MoveToNextUtterance(fForward As Boolean)
        If mfTypingCorrection Then
        Else
            FindNext()
        End If
    End Sub
    ''' <summary>
    ''' With a positive interval in the options, each call flips the timer on or off. With zero
    ''' seconds, the toolbar button is unchecked again and a warning explains why, so the button
    ''' never shows as on while saving is impossible.
    ''' </summary>
    Private Sub ToggleAutoSave()
        Try
            If gOptions.AutoSaveSeconds > 0 Then
                With timerAutoSave
                    .Enabled = Not (.Enabled)
                End With
            Else
                CType(UltraToolbarsManager.Tools("Auto Save"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                mStatus.WarningMsg("Auto Save is disabled because Auto Save Seconds is 0.  In Options, please set the Auto Save Interval to the number of seconds between saves.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ToggleAutoSave")
            mStatus.WarningMsg("There was a problem initializing Auto Save.")
        End Try
    End Sub
    Private Sub InitializeAutoSave()
        Try
            With gOptions
                If .AutoSaveSeconds > 0 Then
                    If UltraToolbarsManager.Tools.Exists("Auto Save") Then
                        ' Timer.Interval is in milliseconds, so the option's seconds are
                        ' multiplied by 1000. Example: 90 seconds gives 90000. Nothing is set when
                        ' the seconds are zero or the "Auto Save" tool is absent.
                        timerAutoSave.Interval = .AutoSaveSeconds * 1000
                        ' Checks the toolbar button only when auto-save is on by default. This
                        ' method never enables the timer itself.
                        If .AutoSaveDefault = True Then CType(UltraToolbarsManager.Tools("Auto Save"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    End If
                End If
            End With

        Catch ex As Exception
            ' A failure is logged and shown as a warning instead of stopping the editor from
            ' opening.
            gLogger.WriteException(ex, "JobEditor", "InitializeAutoSave")
            mStatus.WarningMsg("There was a problem initializing Auto Save.")
        End Try
    End Sub
End Class
