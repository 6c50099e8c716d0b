Option Strict Off
Option Explicit On

Imports Keyoti

Partial Public Class Editor
    Inherits System.Windows.Forms.Form
#Region "Private fields"
#End Region
#Region "Word processing"

    ''' <summary>
    ''' Gives the toolbar tools "Case 1" to "Case 100" the captions of the style's replacement
    ''' fields and hides the tools left over. With three fields, Case 1 to Case 3 get Item(0) to
    ''' Item(2), and Case 4 to Case 100 are hidden.
    ''' </summary>
    Private Sub SetReplacementFieldNames()
        Try
            Dim oStyle As Style = mStyle
            Dim i As Integer
            For i = 0 To oStyle.ReplacementFieldCount - 1
                ' Never more than 100 tools are captioned; on the 101st field i is 100, so the
                ' hiding loop below does not run.
                If i > 99 Then
                    Exit For
                End If
                UltraToolbarsManager.Tools("Case " & (i + 1).ToString).SharedProps.Caption = oStyle.ReplacementField(i)
            Next i
            ' Carries on from the first unused index the loop above left in i, so only the unused
            ' tools are hidden.
            For i = i To 99
                UltraToolbarsManager.Tools("Case " & (i + 1).ToString).SharedProps.Visible = False
            Next i
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Editor", "SetReplacementFieldNames")
            mStatus.ErrorMsg("There was a problem setting field names.")
        End Try
    End Sub
    'Start editor only functions
    Private Sub ChangeFont()
        mTranscript.ChangeFont(Me)
    End Sub
    ''' <summary>
    ''' Ends a sentence with sPunct. The code reads iSelectionStart, iWordStart and sFirstWord after
    ''' the call to mTranscript.SentenceEnd, so it relies on that call to fill them along with the
    ''' text it returns.
    ''' </summary>
    Private Sub SentenceEnd(sPunct As String)
        Dim iSelectionStart As Integer
        Dim iWordStart As Integer 'word first char starts here
        Dim sFirstWord As String = Nothing
        Dim sNewText As String = mTranscript.SentenceEnd(sPunct, iSelectionStart, iWordStart, sFirstWord)
        With mTranscript
            ' A one-letter first word is made upper case, as in "i" becoming "I"; longer words
            ' keep their case.
            If sFirstWord.Length = 1 Then 'Upper case if single 'I'
                ' The length is zeroed before the start is moved, so the old length can't stretch
                ' the new selection over other text.
                .SelectionLength = 0
                .SelectionStart = iWordStart
                .SelectionLength = 1
                .SelectedText = .SelectedText.ToUpper
            End If
            .SelectionLength = 0
            .SelectionStart = iSelectionStart
            ' Replaces the empty selection at iSelectionStart, so the new text is inserted there.
            .SelectedText = sNewText
            .SelectionLength = 0
            ' Puts the caret one character past the inserted text as counted from the word start.
            ' With iWordStart 10 and a two-character sNewText the caret goes to 13.
            .SelectionStart = iWordStart + sNewText.Length + 1
        End With
    End Sub

#Region "Line break functions"
    ''' <summary>
    ''' Opens the line spacing prompt, pre-filled with the last spacing used, and on OK applies the
    ''' value to the transcript and records it in mDisplaySet for the next time.
    ''' </summary>
    Private Sub SetLineSpacing()
        Try
            Dim oPrompt As New PromptLineSpacing
            If Not (mDisplaySet Is Nothing) Then
                oPrompt.LineSpacing = mDisplaySet.LastLineSpacing
            End If
            Dim dr As DialogResult = oPrompt.ShowDialog(Me)
            If dr = Windows.Forms.DialogResult.OK Then
                mTranscript.LineSpacing = oPrompt.LineSpacing
                If Not (mDisplaySet Is Nothing) Then
                    mDisplaySet.LastLineSpacing = oPrompt.LineSpacing
                End If
            End If
            oPrompt.Dispose()
            oPrompt = Nothing
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Editor", "SetLineSpacing")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the transcript line spacing to one of two fixed values and tells the user which one was
    ''' chosen in a message box.
    ''' </summary>
    Private Sub SingleSpace(ByVal fDoubleSpace As Boolean)
        'Used for single spaced editor.
        Try
            If Not fDoubleSpace Then
                mTranscript.LineSpacing = 20
                MsgBox("Single spaced")
            Else
                mTranscript.LineSpacing = 360
                MsgBox("Double spaced")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Editor", "SingleSpace")
        End Try
    End Sub
#End Region

#Region "Word changing functions"
    ''' <summary>
    ''' The case, stitch, quote and enclose helpers share one pattern. They suspend redraw, select
    ''' the word at the caret if nothing is selected, replace the selection with the text the
    ''' transcript returns for that operation, and resume redraw. An existing selection is used as
    ''' it stands.
    ''' </summary>
    Private Sub InitialCaps()
        'change first letter to upper case
        mTranscript.BeginUpdate()
        If mTranscript.SelectionLength = 0 Then
            mTranscript.SelectWord(False)
        End If
        mTranscript.SelectedText = mTranscript.InitialCaps()
        mTranscript.EndUpdate()
    End Sub
    Private Sub AllCaps()
        'change all letters to upper case
        mTranscript.BeginUpdate()
        If mTranscript.SelectionLength = 0 Then
            mTranscript.SelectWord(False)
        End If
        mTranscript.SelectedText = mTranscript.AllCaps()
        mTranscript.EndUpdate()
    End Sub
    Private Sub StitchWord()
        'remove spaces between adjacent words in current word
        mTranscript.BeginUpdate()
        If mTranscript.SelectionLength = 0 Then
            ' Passes True to SelectWord, where the case, quote and enclose helpers pass False.
            mTranscript.SelectWord(True)
        End If
        ' The StitchCapsWord option is passed on, so the user's setting decides how the joined
        ' word is cased.
        mTranscript.SelectedText = mTranscript.StitchWord(False, Main.gOptions.StitchCapsWord)
        mTranscript.EndUpdate()
    End Sub
    Private Sub SingleQuoteWord()
        mTranscript.BeginUpdate()
        If mTranscript.SelectionLength = 0 Then
            mTranscript.SelectWord(False)
        End If
        mTranscript.SelectedText = mTranscript.SingleQuoteWord()
        mTranscript.EndUpdate()
    End Sub
    Private Sub DoubleQuoteWord()
        mTranscript.BeginUpdate()
        If mTranscript.SelectionLength = 0 Then
            mTranscript.SelectWord(False)
        End If
        mTranscript.SelectedText = mTranscript.DoubleQuoteWord()
        mTranscript.EndUpdate()
    End Sub
    Private Sub CommaEnclose()
        mTranscript.BeginUpdate()
        If mTranscript.SelectionLength = 0 Then
            mTranscript.SelectWord(False)
        End If
        mTranscript.SelectedText = mTranscript.CommaEnclose()
        mTranscript.EndUpdate()
    End Sub
    Private Sub ParensEnclose()
        mTranscript.BeginUpdate()
        If mTranscript.SelectionLength = 0 Then
            mTranscript.SelectWord(False)
        End If
        mTranscript.SelectedText = mTranscript.ParensEnclose()
        mTranscript.EndUpdate()
    End Sub
    Private Sub BracketEnclose()
        mTranscript.BeginUpdate()
        If mTranscript.SelectionLength = 0 Then
            mTranscript.SelectWord(False)
        End If
        mTranscript.SelectedText = mTranscript.BracketEnclose()
        mTranscript.EndUpdate()
    End Sub
    ''' <summary>
    ''' Applies the style's hanging indent amount. Errors are logged and not shown to the user.
    ''' </summary>
    Private Sub HangingIndent()
        Try
            mTranscript.HangingIndent = mStyle.IndentHanging
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "HangingIndent")
        End Try
    End Sub
    ''' <summary>
    ''' Reads mStyle at the time of the call, so amounts changed through SetIndentAmounts apply to
    ''' the next indent command.
    ''' </summary>
    Private Sub Indent()
        Try
            mTranscript.LeftIndent = mStyle.IndentLeft
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "Indent")
        End Try
    End Sub
    Private Sub RightIndent()
        Try
            mTranscript.RightIndent = mStyle.IndentRight
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "IndentRight")
        End Try
    End Sub
    ''' <summary>
    ''' Pre-fills the indents dialog from mStyle and copies the three values back only when the user
    ''' presses OK; Cancel leaves the style unchanged.
    ''' </summary>
    Private Sub SetIndentAmounts()
        Dim oDlg As New PromptIndents
        Dim oDlgInt As PromptIndents = oDlg
        With oDlgInt
            .IndentLeft = mStyle.IndentLeft
            .IndentRight = mStyle.IndentRight
            .IndentHanging = mStyle.IndentHanging
        End With
        Dim dr As DialogResult = oDlg.ShowDialog(Me)
        If dr = DialogResult.OK Then
            mStyle.IndentLeft = oDlgInt.IndentLeft
            mStyle.IndentRight = oDlgInt.IndentRight
            mStyle.IndentHanging = oDlgInt.IndentHanging
        End If
        oDlg.Dispose()
        oDlgInt = Nothing
    End Sub

    ''' <summary>
    ''' Replaces the selection with an index marker, so index 3 inserts "*INDEX(3)*".
    ''' </summary>
    Public Sub InsertListIndex(ByVal iIndex As Integer)
        mTranscript.SelectedText = "*INDEX(" & iIndex.ToString & ")*"
    End Sub
#End Region

    ''' <summary>
    ''' The status bar is reset first so earlier messages don't stay next to the result. The dialog
    ''' check runs only when fSelectionOnly is False, and the finished message is shown in both
    ''' cases.
    ''' </summary>
    Private Sub SpellCheck(ByVal fSelectionOnly As Boolean)
        Try
            'Do check
            mStatus.Reset()
            If Not fSelectionOnly Then
                RapidSpellDialog.Check()
            End If
            mStatus.AttentionMsg("The Spell Check has finished.")
        Catch ex As Exception
            mStatus.ErrorMsg("There was a problem running the spell check.")
            Main.gLogger.WriteException(ex, "JobEditor", "SpellCheck")
        End Try
    End Sub
    ''' <summary>
    ''' Reselects the span held in miMarkedTextStart and miMarkedTextLength.
    ''' </summary>
    Private Sub MarkWord()
        mTranscript.SelectText(miMarkedTextStart, miMarkedTextLength)
    End Sub
#Region "Find/eplace methods"
    ''' <summary>
    ''' Opens the shared find or replace form in the mode given by fReplace, hands it the transcript
    ''' and the ReplaceTextInEdit callback, and seeds its search text from the selection or from the
    ''' word at the caret.
    ''' </summary>
    Private Sub FindReplace(ByVal fReplace As Boolean)
        If mfrmFindReplace Is Nothing Then
            mfrmFindReplace = New FindReplace(fReplace)
        End If

        ' These are set on every call, not only at creation, because the same form serves both the
        ' find and the replace commands.
        mfrmFindReplace.Replace = fReplace
        mfrmFindReplace.TextEditor = mTranscript
        mfrmFindReplace.ReplaceTextInEditAddress = AddressOf ReplaceTextInEdit

        'Set the find text - Must be set before mfrmFindReplace because it has its own copy
        ' and the form initialises with it own copy of that property.
        Dim sText As String
        If mTranscript.SelectionLength = 0 Then 'Get word under cursor
            mTranscript.BeginUpdate()
            ' The selection is saved and restored around GetSelection so the caret and selection
            ' stay where the user left them, and BeginUpdate hides the temporary change.
            mTranscript.SaveSelection()
            sText = mTranscript.GetSelection(True)
            mTranscript.RestoreSelection()
            mTranscript.EndUpdate()
        Else
            sText = mTranscript.SelectedText
        End If
        With mfrmFindReplace
            ' An empty result leaves the previous FindText in place, so reopening the form without
            ' a word at the caret keeps the last search.
            If Not (sText Is Nothing) AndAlso sText.Length > 0 Then
                mfrmFindReplace.FindText = sText
            End If
            'Must set form fields after seting find text
            .SetFields()
            .Show()
            .BringToFront()
            ' Turning TopMost on and straight off lifts the form above other windows once without
            ' keeping it on top.
            .TopMost = True
            .TopMost = False
        End With
    End Sub
    ''' <summary>
    ''' Repeats the last search without showing the form. The form is created if needed, but a new
    ''' form has no FindText, so the user is told to run find first.
    ''' </summary>
    Private Sub FindNext()
        mStatus.Reset()
        If mfrmFindReplace Is Nothing Then
            mfrmFindReplace = New FindReplace(False)
        End If
        If mfrmFindReplace.FindText Is Nothing OrElse mfrmFindReplace.FindText.Length = 0 Then
            mStatus.WarningMsg("There is nothing to search for, please use find first.")
        Else
            Try
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                mStatus.GoodMsg("Searching for '" & mfrmFindReplace.FindText & "'...", "Msg") 'don't save to msg history
                mfrmFindReplace.FindNext(False)
                mStatus.Reset()
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "Editor", "FindNext")
            End Try
        End If
        ' Runs on every path, so the wait cursor set before the search is always cleared, even
        ' after a logged exception.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#End Region
    'End editor only functions
#Region "Appending functions"
    ''' <summary>
    ''' Expands the word at the caret with sSuffix. The first argument of AppendToWord is left out,
    ''' so its default is used. The saved selection is restored after the replacement.
    ''' </summary>
    Private Sub AddToWord(sSuffix As String)
        With mTranscript
            .SaveSelection()
            .BeginUpdate()
            Dim sExpandedText As String = .AppendToWord(, sSuffix)
            .SelectedText = sExpandedText
            .RestoreSelection()
            .EndUpdate()
        End With
    End Sub
#End Region

#End Region
#Region "Find/Replace events"

    ''' <summary>
    ''' Passes the find form's message to the status bar. When the form is hidden, focus goes back
    ''' to txtWords.
    ''' </summary>
    Private Sub mfrmFindReplace_AttentionMsg(ByVal sMsg As String) Handles mfrmFindReplace.AttentionMsg
        mStatus.AttentionMsg(sMsg)
        Try
            If Not mfrmFindReplace.Visible Then
                'This is needed because the form captures the focus and doesn't return it 
                ' to the editor when done.
                txtWords.Focus()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Editor", "mfrmFindReplace_AttentionMsg")
        End Try
    End Sub

    ''' <summary>
    ''' Errors from the find form go straight to the status bar.
    ''' </summary>
    Private Sub mfrmFindReplace_ErrorMsg(ByVal sMsg As String) Handles mfrmFindReplace.ErrorMsg
        mStatus.ErrorMsg(sMsg)
    End Sub

    ''' <summary>
    ''' Uses the "Msg" tag so these messages stay out of the message history.
    ''' </summary>
    Private Sub mfrmFindReplace_GoodMsg(ByVal sMsg As String) Handles mfrmFindReplace.GoodMsg
        mStatus.GoodMsg(sMsg, "Msg") 'don't save to msg history
    End Sub
#End Region

#Region "Rich text file load and save functions"
    Private Sub SaveAsRichTextFile()
        Utils.SaveAsRichTextFile(mTranscript, Me)
    End Sub
#End Region

    ' Summary of the function - Event procedure for the Load event.
    Private Sub Editor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' With no dictionary file set, a new unique file name under PathHardCodedData is
            ' created and stored in the options, so later loads reuse that same file.
            If Main.gOptions.SpellCheckDictionary.Length = 0 Then
                Main.gOptions.SpellCheckDictionary = Utils.UniqueNewFileName(Main.gProduct.PathHardCodedData, "dictionary")
            End If
            RapidSpellAsYouType.UserDictionaryFile = Main.gOptions.SpellCheckDictionary
            ' Creates the printer over txtWords. If any step here throws, the error is logged and
            ' the form still opens.
            mPrinter = New AsPrinter(txtWords, mStyle, Nothing, Nothing)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Editor", "Load")
        End Try
    End Sub

    ' Summary of the function - Event procedure for the InputPositionChanged event.
    Private Sub txtWords_InputPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWords.InputPositionChanged
        Try
            ' Shows the caret position as "Pg 3, Ln 12" in the "PageLine" panel each time the
            ' input position changes.
            Status.Panels("PageLine").Text = "Pg " & mTranscript.PageNumber.ToString & ", Ln " & mTranscript.PageLineNumber.ToString
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Editor", "txtWords_InputPositionChanged")
        End Try
    End Sub

    ' Summary of the function - Event procedure for the KeyDown event.
    Private Sub txtWords_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWords.KeyDown
        'NOTE: Must handle situations of KeyUp because when used in Combos key down doesn't always
        'NOTE: show up for some reason.
        Try
            ' The flag is set before any key is checked, so a plain arrow key also marks the
            ' transcript as modified.
            mfChanged = True 'set modified flag
            With e
                ' Left and Right are handled only in word movement mode. Shift is passed on so the
                ' selection is extended. Otherwise the text control moves the caret itself.
                If (.KeyCode = System.Windows.Forms.Keys.Left) OrElse (.KeyCode = System.Windows.Forms.Keys.Right) Then
                    If mfWordMovement Then
                        If Not .Control Then
                            mTranscript.WordMovement(.KeyCode = System.Windows.Forms.Keys.Left, .Shift)
                        Else
                            mTranscript.CharacterMovement(.KeyCode = System.Windows.Forms.Keys.Left, .Shift)
                        End If
                        ' Handled together with SuppressKeyPress keeps the text control from
                        ' running its own action and from receiving a KeyPress for the key.
                        .Handled = True
                        .SuppressKeyPress = True
                    End If
                ' Ctrl+Shift without Alt: only the quote key is handled, to double-quote the word.
                ' Other keys in this combination reach the control.
                ElseIf .Control AndAlso Not .Alt AndAlso .Shift Then
                    Select Case .KeyCode
                        Case System.Windows.Forms.Keys.OemQuotes  'Double Quotes Shift+'Cntl+'''
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            DoubleQuoteWord()
                    End Select
                ' Ctrl without Shift or Alt. Every listed key is swallowed, even those such as Z,
                ' T, B, E, G, Q, P and O that have no action here, so the control's default for
                ' them never runs. Keys not listed fall to Case Else and reach the control.
                ElseIf .Control AndAlso Not .Alt AndAlso Not .Shift Then
                    Select Case .KeyCode
                        Case System.Windows.Forms.Keys.Z 'Ctrl+Z Align with center
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True

                        Case System.Windows.Forms.Keys.OemMinus 'Ctrl+'-' Stitch back word
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            StitchWord()
                        Case System.Windows.Forms.Keys.Oemcomma 'Ctrl+',' Comma enclose selected text
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            CommaEnclose()
                        Case System.Windows.Forms.Keys.OemOpenBrackets
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            BracketEnclose()
                        Case System.Windows.Forms.Keys.C 'Ctrl+C - Copy
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            txtWords.Copy()
                        Case System.Windows.Forms.Keys.V 'Ctrl+V - Paste
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            txtWords.Paste()
                        Case System.Windows.Forms.Keys.D 'Ctrl+D Delete word - alternate to ctrl+backspace
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            mTranscript.DeleteWord()
                        Case System.Windows.Forms.Keys.X 'Ctrl+X - Cut
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            txtWords.Cut()
                        Case System.Windows.Forms.Keys.OemQuotes  'Single Quotes Cntl+'.'
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            SingleQuoteWord()
                        Case System.Windows.Forms.Keys.OemPeriod
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            SentenceEnd(".")
                        Case System.Windows.Forms.Keys.OemQuestion
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            SentenceEnd("?")
#Region "Old"
                        Case System.Windows.Forms.Keys.PageUp 'Ctrl+Page Up go to previous punct.
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            mTranscript.PreviousPunctuation()
                        Case System.Windows.Forms.Keys.PageDown 'Ctrl+Page Down go to next punct.
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            mTranscript.NextPunctuation()
                        ' D9 is the top-row 9 key, so Ctrl+9 wraps the word or selection in
                        ' parentheses.
                        Case System.Windows.Forms.Keys.D9
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            ParensEnclose()
#End Region
                        ' Ctrl+Enter calls PageBreak instead of inserting a plain line break.
                        Case System.Windows.Forms.Keys.Enter 'Enter Page break character.
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            PageBreak()
                        Case System.Windows.Forms.Keys.A 'ctrl +A - select all.
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                            txtWords.SelectAll()
                        Case System.Windows.Forms.Keys.T 'Ctrl+T - Sentence start
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                        Case System.Windows.Forms.Keys.B 'Ctrl+B Bold
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                        Case System.Windows.Forms.Keys.E
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                        Case System.Windows.Forms.Keys.G 'Ctrl+G Strike (gone) thru'
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                        Case System.Windows.Forms.Keys.Q 'Ctrl+Q Quote paragraph - full paper left and right
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                        Case System.Windows.Forms.Keys.P 'Ctrl+P Paragraph indent
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                        Case System.Windows.Forms.Keys.O
                            .Handled = True 'Indicates that the event was handled here,
                            .SuppressKeyPress = True
                        Case Else
                            'Ignore
                    End Select
                End If
            End With
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Editor", "txtWords_KeyDown")
        End Try
    End Sub

    ' Summary of the function - Sets the margins.
    Private Sub SetMargins()
        Try
            ' Only shows a warning in the status bar; the margins are not changed.
            mStatus.WarningMsg("Not Implemented yet.")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Editor", "SetMargins")
        End Try
    End Sub
End Class
