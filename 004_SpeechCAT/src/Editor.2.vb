Imports TXTextControl
Imports TXTextControl.DocumentServer

Imports System.ComponentModel


Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clearing the flag after SaveFile means a failed save leaves it set, logs the exception and
    ''' shows no success message.
    ''' </summary>
    Private Sub Save()
        Try
            mTranscript.SaveFile(msIncludeFile)
            mfChanged = False
            mStatus.GoodMsg("Saved document at " & Now.ToShortTimeString & ".", "Msg")
        Catch e As Exception
            Main.gLogger.WriteException(e, "Editor", "Save")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the given range with sNewText and returns True, or logs, shows an error and returns
    ''' False. The flags only switch bold, italic or underline on for the new text; a False flag
    ''' leaves that attribute as the control set it.
    ''' </summary>
    Public Function ReplaceTextInEdit(ByVal sOldText As String, ByVal sNewText As String, ByVal iSelStart As Int32, ByVal iSelLength As Int32, ByVal fBold As Boolean, ByVal fItalics As Boolean, ByVal fUnderlined As Boolean) As Boolean
        Try
            mTranscript.SelectText(iSelStart, iSelLength)
            mTranscript.SelectedText = sNewText
            If fBold Then mTranscript.FontBold = True
            If fItalics Then mTranscript.FontItalic = True
            If fUnderlined Then mTranscript.FontUnderline = True
            Return True
        Catch eX As Exception
            Main.gLogger.WriteException(eX, "Editor", "ReplaceText")
            mStatus.ErrorMsg("There was a problem making that replacement.")
            Return False
        End Try
    End Function

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            ' Clearing the status first means any message shown afterwards belongs to this click.
            mStatus.Reset()

            ' Prefix tests run before the exact-key Select, so every key starting with one of
            ' these prefixes is routed here whatever follows it; any key beginning "Case" inserts
            ' a field named by the tool's caption, not its key.
            If Strings.Left(e.Tool.Key, 5) = "CIns " Then
                mfChanged = True
                InsertClientField(e.Tool.Key)
            ElseIf Strings.Left(e.Tool.Key, 7) = "Speaker" Then
                mfChanged = True
                InsertSpeaker(e.Tool.Key)
            ElseIf Strings.Left(e.Tool.Key, 4) = "Case" Then
                mfChanged = True
                InsertReplacementField(e.Tool.CaptionResolved)
            ElseIf Strings.Left(e.Tool.Key, 10) = "Index List" Then
                mfChanged = True
                ' Only the last character of the key is taken, so the index is a single digit; a
                ' non-digit there throws and lands in the handler below.
                InsertListIndex(Convert.ToInt32(Strings.Right(e.Tool.Key, 1)))
            Else
                Select Case e.Tool.Key
                    Case "Dictation Field"
                        DictationField()
                    Case "New"
                        NewFile()
                    Case "Save"
                        Save()
                    Case "Cut"
                        mfChanged = True
                        txtWords.Cut()
                    Case "Copy"
                        txtWords.Copy()
                    Case "Paste"
                        mfChanged = True
                        txtWords.Paste()
                    Case "Bold"
                        mTranscript.ToggleBold()
                    Case "Italic"
                        mTranscript.ToggleItalics()
                    Case "Underline"
                        mTranscript.ToggleUnderline()
                    Case "Undo"
                        mfChanged = True
                        txtWords.Undo()
                    Case "Left Align"
                        mfChanged = True
                        mTranscript.SelectionAlignment = TXTextControl.HorizontalAlignment.Left
                    Case "Center"
                        mfChanged = True
                        mTranscript.SelectionAlignment = TXTextControl.HorizontalAlignment.Center
                    Case "Right Align"
                        mfChanged = True
                        mTranscript.SelectionAlignment = TXTextControl.HorizontalAlignment.Right
                    Case "No Indent"
                        mfChanged = True
                        mTranscript.LeftIndent = 0
                    Case "Hanging Indent"
                        mfChanged = True
                        HangingIndent()
                    Case "Indent"
                        mfChanged = True
                        Indent()
                    Case "Right Indent"
                        mfChanged = True
                        RightIndent()
                    Case "Indent Amounts"
                        SetIndentAmounts()
                    Case "Reset"
                        mfChanged = True
                        mTranscript.Reset()
                    Case "Export Rich Text"
                        ExportRichText()
                    Case "Import Text"
                        mfChanged = True
                        ImportText()
                    Case "Exit"
                        Close()
                    Case "Select All"
                        txtWords.SelectAll()
                    Case "Select Word"
                        mTranscript.SelectWord(False, False)
                    Case "Initial Caps"
                        mfChanged = True
                        InitialCaps()
                    Case "All Caps"
                        mfChanged = True
                        AllCaps()
                    Case "Cursor Movement"
                        ' Only switching on is blocked in Page View; if word movement is already
                        ' on, a click always turns it off.
                        If txtWords.ViewMode = ViewMode.PageView AndAlso Not mfWordMovement Then
                            mStatus.WarningMsg("Move by word is not supported in Page View.")
                        Else
                            mfWordMovement = Not mfWordMovement
                        End If
                    Case "Stitch Word"
                        mfChanged = True
                        StitchWord()
                    Case "Single Quote Word"
                        mfChanged = True
                        SingleQuoteWord()
                    Case "Double Quote Word"
                        mfChanged = True
                        DoubleQuoteWord()
                    Case "Delete Word"
                        mfChanged = True
                        mTranscript.DeleteWord()

                    Case "Comma Enclose"
                        mfChanged = True
                        CommaEnclose()
                    Case "Parens Enclose"
                        mfChanged = True
                        ParensEnclose()
                    Case "Bracket Enclose"
                        mfChanged = True
                        BracketEnclose()
                    Case "Sentence Period"
                        mfChanged = True
                        SentenceEnd(".")
                    Case "Sentence Question"
                        mfChanged = True
                        SentenceEnd("?")
                    Case "Next Word"
                        mTranscript.NextWord()
                    Case "Previous Word"
                        mTranscript.PreviousWord()
                    Case "Next Punctuation"
                        mTranscript.NextPunctuation()
                    Case "Previous Punctuation"
                        mTranscript.PreviousPunctuation()
                    Case "Word Swap"
                        mfChanged = True
                        WordSwap()
                    Case "Page Break"
                        mfChanged = True
                        PageBreak()
                    Case "Section Break"
                        mfChanged = True
                        SectionBreak()

                    Case "Change Font"
                        ChangeFont()
                    Case "Print"
                        mPrinter.Print()
                    Case "Print Preview"
                        mPrinter.PrintPreview()
                    Case "Page Setup"

                    Case "Set Line Spacing"
                        mfChanged = True
                        SetLineSpacing()
                    Case "Single Space"
                        ' Single Space passes False and Double Space True to the same routine.
                        SingleSpace(False)
                    Case "Double Space"
                        SingleSpace(True)

                    Case "Selected Text"
                        SpellCheck(True)
                    Case "Entire Document"
                        SpellCheck(False)
                    Case "Find"
                        FindReplace(False)
                    Case "Replace"
                        FindReplace(True)
                    Case "Find Next"
                        FindNext()

                    Case "Add s To Word"
                        AddToWord("s")
                    Case "Add 's To Word"
                        AddToWord("'s")
                    Case "Save As Rich Text File"
                        SaveAsRichTextFile()
                    Case "Add d To Word"
                        AddToWord("d")
                    Case "Add ed To Word"
                        AddToWord("ed")

                End Select
            End If
        Catch eX As Exception
            ' Any failure in a tool is logged under the ToolClick name and the user sees only a
            ' generic warning.
            Main.gLogger.WriteException(eX, "Editor", "ToolClick")
            mStatus.WarningMsg("A problem was logged.")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the word at the caret with its swap from mWordSwaps and shows the swap list in the
    ''' status bar. BeginUpdate and EndUpdate bracket the select-and-replace so the control redraws
    ''' once.
    ''' </summary>
    Private Sub WordSwap()
        With mTranscript
            .BeginUpdate()
            .SelectWord(False, False)
            Dim iPosition As Integer = .SelectionStart
            With mWordSwaps
                If .Find(mTranscript.SelectedText, False) Then
                    mTranscript.SelectedText = .Word
                    mStatus.GoodMsg(.Words, "Msg")
                Else
                    mStatus.WarningMsg("A word was not found to swap.")
                End If
            End With
            ' Collapses the selection to where the original word started, leaving the caret at the
            ' start of the swapped word instead of a selection.
            .SelectText(iPosition, 0)
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Asks only when the flag is set and the control holds text, so an empty document is discarded
    ''' silently. There is no Cancel choice; No keeps the file as last saved.
    ''' </summary>
    Private Sub PromptToSave()
        mStatus.Reset()
        If mfChanged AndAlso txtWords.Text.Length > 0 Then
            If MsgBox("The file has changed.  Would you like to save your changes?", _
                    MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers to save the current document, then opens a modal prompt seeded with a unique rtf name
    ''' in the product's include path. The file itself is created by the NewText handler while the
    ''' dialog is open.
    ''' </summary>
    Private Sub NewFile()
        Try
            PromptToSave()
            Dim sFilePath As String = UniqueNewFileName(Main.gProduct.PathInclude, "rtf", Nothing, "", "", "")
            mfrmPromptFileNameNew = New PromptText(IO.Path.GetFileNameWithoutExtension(sFilePath), _
                                                    "New File Name", "", True, _
                                                    "When entering the filename, paths and extensions are not required.", _
                                                    "Create")
            mfrmPromptFileNameNew.ShowDialog()
            ' Dropping the reference also detaches its WithEvents handler.
            mfrmPromptFileNameNew = Nothing
            ' Runs whether or not a file was created in the dialog.
            If mDisplaySet IsNot Nothing Then
                DisplaySet.SetSizeAndFontFromDisplaySet(mDisplaySet, mTranscript)
                DisplaySet.SetColorsFromDisplaySet(mDisplaySet, mTranscript)
            End If
        Catch eX As Exception
            Main.gLogger.WriteException(eX, "Editor", "NewFile")
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the prompt with the typed name. If a file of that name exists nothing happens, so
    ''' an existing document is neither overwritten nor opened here; otherwise the transcript is
    ''' cleared, saved under the name and becomes the file Save uses.
    ''' </summary>
    Private Sub mfrmPromptFileNameNew_NewText(ByVal sText As String) Handles mfrmPromptFileNameNew.NewText
        Try
            MakeFileName(sText)
            If IO.File.Exists(sText) = False Then
                mTranscript.ClearAll()
                mTranscript.SaveFile(sText)
                Me.msIncludeFile = sText
                Me.Text = "Text Editor: " & msIncludeFile.ToUpper
            End If
        Catch eX As Exception
            Main.gLogger.WriteException(eX, "PromptFileNameNew", "NewText")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the find and replace window, then prompts; e.Cancel is never set, so the form closes
    ''' whichever answer is given.
    ''' </summary>
    Private Sub Editor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        CloseForm(mfrmFindReplace)
        PromptToSave()
    End Sub

    ''' <summary>
    ''' Exports the selection as RTF, or the whole document when nothing is selected.
    ''' </summary>
    Private Sub ExportRichText()
        Dim fFixed As Boolean
        Dim sFileName As String = Nothing
        If BrowseForFile(Me, "A:\", "Rich Text File To Export", sFileName, False, False, False, "") Then
            If mTranscript.SelectionLength = 0 Then
                txtWords.SelectAll()
                fFixed = True
            End If
            txtWords.Selection.Save(sFileName, StreamType.RichTextFormat)
            ' Undoes the temporary select-all so the whole document is not left selected.
            If fFixed Then mTranscript.SelectionLength = 0
        End If
    End Sub

    Private Sub ImportText()
        Dim sFileName As String = Nothing
        If BrowseForTextFile(Me, "C:\", "Text File To Import", sFileName, True, False) Then
            ' The file's text replaces the current selection, or goes in at the caret when nothing
            ' is selected.
            mTranscript.SelectedText = TextFileToString(sFileName)
            mTranscript.SelectionLength = 0
        End If
    End Sub

    Private Sub InsertSpeaker(ByVal sKey As String)
        Dim fShort As Boolean = (Strings.Right(sKey, 5) = "Short")
        ' The number starts at character 9 of the key. A plain key has 8 characters before it and
        ' 4 after, so the number's length is the key length minus 12; a key ending "Short" has 5
        ' after, hence minus 13. A 13-character plain key thus yields one digit.
        Dim sNum As String = Mid(sKey, 9, sKey.Length - IIf(fShort, 13, 12))
        Dim iNum As Integer
        ' A key with no numeric part asks the user for a speaker number instead; Cancel inserts
        ' nothing.
        If IsNumeric(sNum.TrimStart) = False Then
            Dim frmPromptNumber As New PromptNumber("Speaker", "Insert", Nothing)
            If frmPromptNumber.ShowDialog(Me) = DialogResult.Cancel Then Return
            ' Accepts 1 to 250 inclusive; anything else shows a message and inserts nothing.
            If frmPromptNumber.Number > 0 AndAlso frmPromptNumber.Number <= 250 Then
                iNum = frmPromptNumber.Number
            Else
                MsgBox(String.Format("Numbers should be from 1 to {0}", 250), MsgBoxStyle.Information, "Not A Valid Number")
                Exit Sub
            End If
        Else
            iNum = CInt(sNum)
        End If
        ' Short keys insert a case-style field such as "*CASE(Speaker 3)*" where full keys insert
        ' "*SPEAKER(3)*", both replacing the selection.
        If fShort Then
            mTranscript.SelectedText = "*CASE(Speaker " & iNum.ToString & ")*"
        Else
            mTranscript.SelectedText = "*SPEAKER(" & iNum.ToString & ")*"
        End If
    End Sub

    Private Sub DictationField()
        ' Inserts the dictation marker over the current selection.
        mTranscript.SelectedText = "^^^"
    End Sub

    Private Sub InsertReplacementField(ByVal sName As String)
        ' The field keyword is the configured case name, upper-cased; a setting of "Matter" with
        ' tool caption "Judge" gives "*MATTER(Judge)*".
        mTranscript.SelectedText = "*" & Main.gOptions.CaseIsCalled().ToUpper() & "(" & sName & ")*"
    End Sub

    Private Sub InsertClientField(ByVal sName As String)
        ' Drops the five-character "CIns " prefix, so key "CIns Name" inserts "*CLIENT(Name)*".
        mTranscript.SelectedText = "*CLIENT(" & Mid(sName, 6) & ")*"
    End Sub

    Private Sub PageBreak()
        ' A form feed character in the text marks the page break.
        mTranscript.SelectedText = ControlChars.FormFeed
    End Sub

    Private Sub SectionBreak()
        ' Inserts a literal marker string rather than a control character.
        mTranscript.SelectedText = "**SectionBreak**"
    End Sub

End Class
