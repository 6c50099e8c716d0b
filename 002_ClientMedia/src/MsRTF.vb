Imports System.Runtime.InteropServices

Public Class MsRTF
    Inherits Rtf

    ''' <summary>
    ''' The wrapped ActiveX control. Selection, font and file members read and write through its Sel
    ''' properties, while colour, alignment, zoom, undo and text-length members send Win32 messages
    ''' to miHandle. It is public, so callers can also move the selection directly between calls to
    ''' this class.
    ''' </summary>
    Public mtxt As AxRichTextLib.AxRichTextBox

    ''' <summary>
    ''' These values belong to this class only. SelectionAlignment translates them into different
    ''' numbers before sending them to the control.
    ''' </summary>
    Enum AlignType
        AlignLeft = 0
        AlignCenter = 1
        AlignRight = 2
    End Enum

    Public Delegate Sub IgnoreChangeEventEventHandler()
    Public Event IgnoreChangeEvent As IgnoreChangeEventEventHandler

    ''' <summary>
    ''' Matches SetText's signature, so the SelectedText setter can wrap SetText in a delegate and
    ''' pass it to Invoke with a single string argument.
    ''' </summary>
    Delegate Sub SetString(ByVal sArgument As String)

    ''' <summary>
    ''' The base receives the control's window handle as an Integer before mtxt is assigned, because
    ''' Visual Basic requires the call to MyBase.New to come first in a constructor.
    ''' </summary>
    Sub New(ByVal txt As AxRichTextLib.AxRichTextBox)

        MyBase.New(txt.Handle.ToInt32)

        Try

            mtxt = txt

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "New")
        End Try

    End Sub

    ''' <summary>
    ''' Selects from position 0 for TextLength characters. TextLength is this class's message-based
    ''' length, the same measure every end-of-text check here uses.
    ''' </summary>
    Sub SelectAll()

        Try

            mtxt.SelStart = 0
            mtxt.SelLength = Me.TextLength

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "SelectAll")
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the control's whole default Font rather than formatting the selection. The style
    ''' starts at Regular and each flag is ORed in, so bold plus underline gives Bold Or Underline,
    ''' and the size is taken in points.
    ''' </summary>
    Sub SetFont(ByVal sName As String, ByVal siSize As Short, ByVal fBold As Boolean, _
        ByVal fItalic As Boolean, ByVal fUnderline As Boolean)

        Try

            With mtxt

                ' Ole Font Dialog Gets Messed Up In Repeated Calls... Do It Here Instead

                Dim pFontStyle As FontStyle

                pFontStyle = FontStyle.Regular
                If fBold Then pFontStyle = pFontStyle Or FontStyle.Bold
                If fItalic Then pFontStyle = pFontStyle Or FontStyle.Italic
                If fUnderline Then pFontStyle = pFontStyle Or FontStyle.Underline

                .Font = New Font(sName, siSize, pFontStyle, GraphicsUnit.Point)

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "SetFont")
        End Try

    End Sub

    ReadOnly Property SelFontName() As String
        Get

            Return mtxt.SelFontName

        End Get

    End Property

    ReadOnly Property SelFontSize() As Integer
        Get

            Return mtxt.SelFontSize

        End Get

    End Property

    ''' <summary>
    ''' Formats only the selected text, one attribute at a time through the control's Sel
    ''' properties. The default Font and any unselected text stay as they were.
    ''' </summary>
    Sub SetSelectionFont(ByVal sName As String, ByVal siSize As Short, ByVal fBold As Boolean, _
        ByVal fItalic As Boolean, ByVal fUnderline As Boolean)

        Try

            With mtxt

                ' Ole Font Dialog Gets Messed Up In Repeated Calls... Do It Here Instead

                Dim pFontStyle As FontStyle

                pFontStyle = FontStyle.Regular
                .SelBold = fBold
                .SelItalic = fItalic
                .SelUnderline = fUnderline
                .SelFontSize = siSize
                .SelFontName = sName

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "SetSelectionFont")
        End Try

    End Sub

    ''' <summary>
    ''' Returns False without touching the control when the path is Nothing, empty or names no
    ''' existing file, and logs the name when there is one. Errors while loading are logged and also
    ''' give False, so True means the control accepted the file as rich text.
    ''' </summary>
    Function LoadFile(ByVal sRichTextFile As String) As Boolean

        Try

            If sRichTextFile Is Nothing OrElse sRichTextFile.Length = 0 OrElse Not IO.File.Exists(sRichTextFile) Then
                If sRichTextFile Is Nothing Then
                    CMMain.gLogger.Write("ERROR: Load File called with bad file name.")
                Else
                    CMMain.gLogger.Write("ERROR: Load File called with bad file name: " & sRichTextFile)
                End If
                Return False
            End If

            mtxt.LoadFile(sRichTextFile, RichTextBoxStreamType.RichText)

            Return True

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "LoadFile" & _
                ", File Name is: " & sRichTextFile)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Loads the file as plain text. Unlike LoadFile it makes no existence check and returns no
    ''' result, because any failure is only logged.
    ''' </summary>
    Sub LoadTextFile(ByVal sTextFile As String)

        Try

            mtxt.LoadFile(sTextFile, RichTextBoxStreamType.PlainText)

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "LoadTextFile")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the control's contents as RTF. A failure is logged and not reported to the caller.
    ''' </summary>
    Sub SaveFile(ByVal sRichTextFile As String)

        Try

            mtxt.SaveFile(sRichTextFile, RichTextBoxStreamType.RichText)

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "SaveFile")
        End Try

    End Sub

    ''' <summary>
    ''' Same as SaveFile but written as plain text, so character and paragraph formatting is not
    ''' saved.
    ''' </summary>
    Sub SaveTextFile(ByVal sTextFile As String)

        Try

            mtxt.SaveFile(sTextFile, RichTextBoxStreamType.PlainText)

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "SaveTextFile")
        End Try

    End Sub

    ''' <summary>
    ''' Colours a range without leaving it selected. It saves the selection, selects iLength
    ''' characters from iStart, applies the colour through SelectionForeColor or SelectionBackColor,
    ''' then collapses and restores the selection. For example, iStart 10 and iLength 5 colours
    ''' positions 10 to 14. Negative arguments return False before BeginUpdate; other failures are
    ''' logged and give False.
    ''' </summary>
    Function TextColorChange(ByVal fForeground As Boolean, ByVal NewColor As Color, _
        ByVal iStart As Integer, ByVal iLength As Integer) As Boolean

        Dim fOK As Boolean = True

        If iStart < 0 OrElse iLength < 0 Then

            Return False
        End If

        BeginUpdate()
        SaveSelection(-1)

        Try

            With mtxt

                ' Select The Desired String
                .SelLength = 0
                ' The length is zeroed before the start moves and set only afterwards, the same
                ' order SelectText uses. This way the range depends only on iStart and iLength,
                ' not on the old selection.
                .SelStart = iStart

                .SelLength = iLength

                If fForeground Then

                    Me.SelectionForeColor = NewColor
                Else

                    Me.SelectionBackColor = NewColor

                End If

                ' Deselect
                .SelLength = 0

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "TextColorChange")

            fOK = False

        End Try
        ' Placed after the Try block, so the saved selection is restored and EndUpdate is reached
        ' even when colouring failed.
        RestoreSelection(-1)

        EndUpdate()

        Return fOK

    End Function

    ''' <summary>
    ''' Selects the word at the caret in three passes. It goes back to the nearest whitespace, then
    ''' forward past any whitespace, then forward counting characters until whitespace or, unless
    ''' allowed, punctuation. In "the cat sat" with the caret at 5, the back pass stops on the space
    ''' at 3, the skip moves to 4, and the count reaches 3 before the next space, so SelectText(4,
    ''' 3) selects "cat". An empty document returns at once, before BeginUpdate.
    ''' </summary>
    Sub SelectWord(ByVal fSelectPreviousWord As Boolean, ByVal fAllowMinus As Boolean, _
        ByVal fAllowPunctuation As Boolean)

        Dim iWordLength As Integer

        If TextLength = 0 Then Return

        BeginUpdate()

        Try

            With mtxt

                ' Stepping back one place lets a caret sitting just after a word pick that word.
                ' In "cat sat" with the caret at 3, the step reaches 2 and "cat" is found. Without
                ' it, the space at 3 ends the back pass at once and "sat" would be selected.
                If fSelectPreviousWord Then

                    ' If One Is Selected Coming Back, Make Sure We Don't Select The Next Word

                    If .SelStart > 0 Then

                        .SelStart -= 1

                    End If

                End If

                Dim iStartPosition As Integer

                ' The start is saved and the selection collapsed at it, so each later
                ' one-character read begins at the caret and not at the far end of an old
                ' selection.
                iStartPosition = .SelStart
                .SelLength = 0
                .SelStart = iStartPosition

                ' Go Backwards To Find Beginning Of Word

                While (.SelStart > 0)

                    .SelLength = 1

                    ' The character tested is the one just after the current position, so this
                    ' pass stops with SelStart on the whitespace itself; the next pass then steps
                    ' over it.
                    If Utils.IsWhiteSpace(.SelText) Then
                        Exit While
                    End If

                    .SelLength = 0

                    ' MoveSelectionStart returns False when the position cannot change, which ends
                    ' the scan at the document edge instead of looping forever.
                    If Not MoveSelectionStart(False) Then

                        Exit While

                    End If

                End While

                ' Move Forward Past Any White Space

                While (.SelStart < Me.TextLength)

                    .SelLength = 1

                    If Not Utils.IsWhiteSpace(.SelText) Then
                        Exit While
                    End If

                    .SelLength = 0

                    If Not MoveSelectionStart(True) Then

                        Exit While

                    End If

                End While

                ' Search Forward For The End Of The Word

                If .SelStart < Me.TextLength Then

                    ' The word start is fixed here. The loop condition does not change while
                    ' counting, so counting ends only at whitespace, at disallowed punctuation, or
                    ' when a move fails.
                    iStartPosition = .SelStart

                    While (iStartPosition <= Me.TextLength)

                        .SelLength = 1
                        If Utils.IsWhiteSpace(.SelText) Then
                            Exit While
                        End If

                        ' Check For Punctuation

                        If Not fAllowPunctuation AndAlso Utils.IsPunctuation(.SelText, Not fAllowMinus) Then
                            Exit While
                        End If

                        iWordLength += 1

                        .SelLength = 0

                        If Not MoveSelectionStart(True) Then

                            Exit While

                        End If

                    End While

                    ' Selects from the start found above for the counted length, replacing the
                    ' caret position left by the counting loop.
                    SelectText(iStartPosition, iWordLength)

                End If

            End With


        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "SelectWord")
        End Try

        EndUpdate()

    End Sub

    ''' <summary>
    ''' Moves the caret one place. When the control leaves it where it was, which the comment below
    ''' ties to a CrLf pair, it tries two places from the same starting point and then three. The
    ''' result is True only if the caret ended somewhere new. An error is logged and reported as
    ''' False, so callers treat both outcomes as having reached an edge.
    ''' </summary>
    Function MoveSelectionStart(ByVal fForward As Boolean) As Boolean

        Try

            With mtxt

                Dim iSelTracker As Integer = .SelStart

                If fForward Then

                    .SelStart += 1

                Else

                    .SelStart -= 1

                End If

                ' If We Hit CrLf Then Skip

                If .SelStart = iSelTracker Then

                    If fForward Then

                        .SelStart += 2

                    Else

                        .SelStart -= 2

                    End If

                    ' And If We Get Then Stuck On Skip Ahead Again

                    If .SelStart = iSelTracker Then

                        If fForward Then

                            .SelStart += 3

                        Else

                            .SelStart -= 3

                        End If

                    End If

                End If

                ' Compares against the position before any attempt, so a move of one, two or three
                ' places all count as success.
                Return (.SelStart <> iSelTracker)

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "MoveSelectionStart")

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Clears the length before moving the start and sets the length last, so the new range never
    ''' takes on the previous selection's length.
    ''' </summary>
    Public Overrides Sub SelectText(ByVal iSelectionStart As Integer, ByVal iSelectionLength As Integer)

        Try

            With mtxt
                .SelLength = 0
                .SelStart = iSelectionStart
                .SelLength = iSelectionLength

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "SelectText")
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the last iCount characters by selecting them at the end and replacing them with
    ''' nothing. With TextLength 100 and iCount 2, it selects positions 98 and 99. The caret is left
    ''' at the new end.
    ''' </summary>
    Sub TrimEnd(ByVal iCount As Integer)

        Try

            ' Start At The End And Widen To The Desired Length

            SelectText(Me.TextLength - iCount, iCount)
            mtxt.SelText = ""

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "TrimEnd")
        End Try

    End Sub

    ''' <summary>
    ''' Returns the current selection if there is one. Otherwise it selects the word at the caret
    ''' with SelectWord and returns that, leaving the word selected. Callers such as EncloseWord and
    ''' DeleteWord rely on that selection when they read or replace mtxt's selection afterwards.
    ''' Returns an empty string when nothing could be selected or an error occurred.
    ''' </summary>
    Function GetSelection(ByVal fSelectPreviousWord As Boolean, ByVal fAllowMinus As Boolean, _
        ByVal fAllowPunctuation As Boolean) As String

        Dim sText As String = ""

        Try

            With mtxt

                If .SelLength = 0 Then

                    SelectWord(fSelectPreviousWord, fAllowMinus, fAllowPunctuation)

                End If

                If .SelLength > 0 Then

                    sText = .SelText

                End If

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "GetSelection")
        End Try

        Return sText

    End Function

    ''' <summary>
    ''' Toggles the initial capital of the selection or word. If its first letter is upper case, the
    ''' whole text is lowered; otherwise StrConv proper-cases it, so "Smith" gives "smith" and
    ''' "smith" gives "Smith". The result is only returned and the document is unchanged. With
    ''' fSaveAndRestoreSelection, the word selection made by GetSelection is undone again.
    ''' </summary>
    Function InitialCaps(ByVal fSaveAndRestoreSelection As Boolean, _
        ByVal fSelectPreviousWord As Boolean) As String

        BeginUpdate()

        If fSaveAndRestoreSelection Then
            SaveSelection(-1)
        End If

        Dim sText As String = ""

        Try

            sText = GetSelection(fSelectPreviousWord, True, False)

            If Not sText Is Nothing AndAlso sText.Length > 0 Then

                ' FirstAlpha skips non-letters, so a leading quote or digit does not decide the
                ' direction: for "'smith" the test is on "s". Proper case also lowers the rest of
                ' each word, so "mcDonald" gives "Mcdonald".
                If Utils.IsUpperCase(FirstAlpha(sText)) Then

                    sText = StrConv(sText, VbStrConv.Lowercase)

                Else

                    sText = StrConv(sText, VbStrConv.ProperCase)

                End If

            End If

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "InitialCaps")
        End Try

        If fSaveAndRestoreSelection Then
            RestoreSelection(-1)
        End If

        EndUpdate()

        Return sText

    End Function

    ''' <summary>
    ''' Toggles the whole selection or word between upper and lower case, decided by its first
    ''' letter: "Smith" gives "smith" and "smith" gives "SMITH". As with InitialCaps, the text is
    ''' returned rather than written back, and the selection is restored only when asked.
    ''' </summary>
    Function AllCaps(ByVal fSaveAndRestoreSelection As Boolean, _
        ByVal fSelectPreviousWord As Boolean) As String

        BeginUpdate()

        If fSaveAndRestoreSelection Then
            SaveSelection(-1)
        End If

        Dim sText As String = ""

        Try

            sText = GetSelection(fSelectPreviousWord, True, False)

            If Not sText Is Nothing Then

                If Utils.IsUpperCase(FirstAlpha(sText)) Then

                    sText = sText.ToLower

                Else

                    sText = sText.ToUpper

                End If

            End If

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "AllCaps")
        End Try

        If fSaveAndRestoreSelection Then
            RestoreSelection(-1)
        End If

        EndUpdate()

        Return sText

    End Function

    ''' <summary>
    ''' When the selection or word contains hyphens, returns it with all of them removed, so
    ''' "e-mail" gives "email". Otherwise the text is handed to Utils.Stitch with fCapWord. Nothing
    ''' is written to the document here.
    ''' </summary>
    Function StitchWord(ByVal fSaveAndRestoreSelection As Boolean, _
        ByVal fSelectPreviousWord As Boolean, _
        ByVal fCapWord As Boolean) As String

        BeginUpdate()

        If fSaveAndRestoreSelection Then
            SaveSelection(-1)
        End If

        Dim sText As String = ""

        Try

            sText = GetSelection(fSelectPreviousWord, True, False)

            If Not sText Is Nothing AndAlso sText.Length > 0 Then
                ' Fix Hyph And Dash, allow for HARD_PAGE_ETC without complications.

                If InStr(sText, "-") > 0 Then

                    sText = sText.Replace("-", "")

                Else

                    Utils.Stitch(sText, fCapWord)

                End If

            End If

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "StitchWord")
        End Try

        If fSaveAndRestoreSelection Then
            RestoreSelection(-1)
        End If

        EndUpdate()

        Return sText

    End Function

    ''' <summary>
    ''' Builds the replacement for the selection or word, wrapped in a single-character delimiter
    ''' pair, or with the pair removed if it is already there. An empty trailing delimiter means the
    ''' same character on both sides. Delimiters longer or shorter than one character return an
    ''' empty string before BeginUpdate. For the comma, the selection is left on the range the
    ''' returned text should replace, which can be wider than the word.
    ''' </summary>
    Function EncloseWord(ByVal sDelim As String, ByVal sTrailingDelim As String, _
        ByVal fSelectPreviousWord As Boolean) As String

        Try

            If sTrailingDelim.Length = 0 Then
                sTrailingDelim = sDelim
            End If

            If sDelim.Length <> 1 OrElse sTrailingDelim.Length <> 1 Then
                Return ""
            End If

            BeginUpdate()

            Dim fComma As Boolean
            Dim sText As String

            ' With a comma, punctuation is allowed in the word, so a comma touching the word is
            ' selected with it and can be detected below.
            fComma = ("," = sDelim)

            sText = GetSelection(fSelectPreviousWord, True, fComma)

            If Not sText Is Nothing Then

                If sDelim = "," Then

                    ' Minimal Removal - CUT_SUSPENSION_POINTS_AROUND, CUT_COMMAS, SPLIT_COMMAS

                    Dim iSelectionStart As Integer, iSelectionLength As Integer

                    ' Keeps the word's range so it can be widened to take in a neighbouring comma
                    ' or space and then set as the final selection.
                    iSelectionStart = mtxt.SelStart

                    iSelectionLength = mtxt.SelLength

                    ' First Determine If The Word Starts With A Leading Comma.

                    mtxt.SelLength = 1

                    ' The one-character selection just made covers the word's first character. If
                    ' that character is a comma, it is dropped from the text and counted as a
                    ' removed comma.
                    Dim fUsedLeadingComma As Boolean = False

                    If mtxt.SelText = "," Then

                        ' Remove Leading Comma

                        sText = Mid(sText, 2)
                        fUsedLeadingComma = True

                    Else

                        ' Comma Probably Leads Previous Word - Skip Back

                        If mtxt.SelStart >= 2 Then

                            ' Looks two places before the word for a comma followed by a space. In
                            ' "a, cat b" with "cat" at 3, position 1 is a comma. The range widens
                            ' to cover positions 1 through 5 and the text becomes " cat", so the
                            ' line reads "a cat b".
                            mtxt.SelStart = iSelectionStart - 2
                            mtxt.SelLength = 1

                            If mtxt.SelText = "," Then

                                iSelectionStart -= 2
                                iSelectionLength += 2
                                sText = " " & sText
                                fUsedLeadingComma = True

                            End If

                        End If

                    End If

                    ' Now Determine If The Word Ends With A Trailing Comma

                    If Right(sText, 1) = "," Then

                        ' And If So, Get Rid Of It

                        sText = Left(sText, sText.Length - 1)
                        ' The flag is set for a removed trailing comma too, so no new comma is
                        ' added in any removal case.
                        fUsedLeadingComma = True

                    End If

                    ' No comma was found, so commas are added. A space just before the word is
                    ' taken into the range and the text becomes ", word,". In "a cat b" with "cat"
                    ' at 2, the range grows to cover positions 1 through 4 and the line reads "a,
                    ' cat, b". At the very start of the document, only the trailing comma is
                    ' added.
                    If fUsedLeadingComma = False Then

                        ' Add A Comma To The End Unless It Was Interpreted As A Leading Comma

                        If iSelectionStart >= 1 Then

                            mtxt.SelStart = iSelectionStart - 1
                            mtxt.SelLength = 1

                            If mtxt.SelText = " " Then

                                iSelectionStart -= 1
                                iSelectionLength += 1

                            End If

                            sText = ", " & sText

                        End If

                        sText &= ","

                    End If

                    ' Sets the selection to the possibly widened range, so the caller's
                    ' replacement covers the comma and space that were removed or added.
                    mtxt.SelStart = iSelectionStart
                    mtxt.SelLength = iSelectionLength

                Else

                    ' For other delimiters the text toggles: "(cat)" gives "cat" and "cat" gives
                    ' "(cat)". The length test stops a bare pair such as "()" from being stripped
                    ' to nothing; it is wrapped again instead.
                    If Left(sText, 1) = sDelim AndAlso Right(sText, 1) = sTrailingDelim And sText.Length > 2 Then

                        sText = Mid(sText, 2, sText.Length - 2)

                    Else

                        sText = sDelim & sText & sTrailingDelim

                    End If

                End If

            End If

            EndUpdate()

            Return sText

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "JobEditor", "EncloseWord")
            Return Nothing

        End Try


    End Function

    ''' <summary>
    ''' Toggles a suffix on the word at the caret and returns the new word. If the word already ends
    ''' in the suffix, compared without case, the suffix is removed: with "ing", "walking" gives
    ''' "walk" and "walk" gives "walking". For "'s" there are two extra cases: "cats" gives "cats'"
    ''' and "cats'" gives "cats". Words shorter than the suffix always get it appended.
    ''' </summary>
    Function AppendToWord(ByVal fSelectPreviousWord As Boolean, _
        ByVal fSaveAndRestoreSelection As Boolean, _
        ByVal sSuffix As String) As String

        ' Publishes The New String But <B> The Caller Must Set It In The Real Document

        Dim sText As String = ""

        If fSaveAndRestoreSelection Then SaveSelection(-1)

        BeginUpdate()

        Try

            ' Unlike GetSelection, the word is always reselected, so an existing selection is
            ' replaced by the word around its start.
            SelectWord(fSelectPreviousWord, True, False)

            If mtxt.SelLength > 0 Then

                If mtxt.SelLength >= sSuffix.Length Then
                    ' Take It Back ?
                    If Right(mtxt.SelText, sSuffix.Length).ToUpper = sSuffix.ToUpper Then
                        sText = Left(mtxt.SelText, mtxt.SelLength - sSuffix.Length)
                        ' Exit Try jumps past End Try, so EndUpdate and the selection restore
                        ' still run.
                        Exit Try
                    Else
                        ' 'S ?  See If We Typed S'
                        If sSuffix = "'s" Then
                            ' The "s" test comes first, so "cats'" fails it and falls through to
                            ' the check for a trailing "s'".
                            If Right(mtxt.SelText, 1).ToUpper = "S" Then
                                ' S Went In - Add An Apostrophe
                                sText = mtxt.SelText & "'"
                                Exit Try
                            ElseIf Right(mtxt.SelText, 2).ToUpper = "S'" Then
                                ' S And Apostrophe Went In - Remove Apostrophe
                                sText = Left(mtxt.SelText, mtxt.SelLength - 1)
                                Exit Try
                            End If
                        End If
                    End If
                End If

                sText = mtxt.SelText & sSuffix

            End If

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "AppendToWord")
        End Try

        EndUpdate()

        If fSaveAndRestoreSelection Then RestoreSelection(-1)

        Return sText

    End Function

    ''' <summary>
    ''' Toggles single quotes through EncloseWord, with the quote mark used at both ends.
    ''' </summary>
    Function SingleQuoteWord(ByVal fSelectPreviousWord As Boolean) As String

        Return EncloseWord("'", "", fSelectPreviousWord)

    End Function

    ''' <summary>
    ''' Chr(34) is the double quote character, used as both delimiters.
    ''' </summary>
    Function DoubleQuoteWord(ByVal fSelectPreviousWord As Boolean) As String

        Return EncloseWord(Chr(34), "", fSelectPreviousWord)

    End Function

    ''' <summary>
    ''' Deletes the selection or the word at the caret. It then keeps deleting one character at a
    ''' time after it while that character is whitespace or punctuation, so deleting "cat" in "cat
    ''' sat" leaves "sat".
    ''' </summary>
    Sub DeleteWord(ByVal fSelectPreviousWord As Boolean)

        BeginUpdate()

        Try

            ' The returned text is not needed; the call is made for the selection it leaves on the
            ' word.
            GetSelection(fSelectPreviousWord, False, False)

            With mtxt

                .SelText = ""

                .SelLength = 1

                ' Trim Any Leading Spaces

                While Utils.IsWhiteSpace(.SelText) OrElse _
                  Utils.IsPunctuation(.SelText, True)

                    .SelText = ""
                    .SelLength = 1

                    ' At the end of the text, a one-character selection comes back empty, which
                    ' ends the loop.
                    If .SelLength = 0 Then

                        Exit While

                    End If

                End While

                .SelLength = 0

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "DeleteWord")
        End Try


        EndUpdate()

    End Sub

    ''' <summary>
    ''' Adds or removes commas around the word, following the comma rules in EncloseWord.
    ''' </summary>
    Function CommaEnclose(ByVal fSelectPreviousWord As Boolean) As String
        Return EncloseWord(",", "", fSelectPreviousWord)
    End Function

    ''' <summary>
    ''' Toggles parentheses around the word; the caller inserts the returned text.
    ''' </summary>
    Function ParensEnclose(ByVal fSelectPreviousWord As Boolean) As String
        Return EncloseWord("(", ")", fSelectPreviousWord)
    End Function

    ''' <summary>
    ''' Toggles square brackets around the word; the caller inserts the returned text.
    ''' </summary>
    Function BracketEnclose(ByVal fSelectPreviousWord As Boolean) As String
        Return EncloseWord("[", "]", fSelectPreviousWord)
    End Function

    ''' <summary>
    ''' Prepares the text to insert at the caret so that a sentence ends with sPunct followed by two
    ''' spaces, counting any spaces already there. It also reports the letter that should become a
    ''' capital. With a letter at the caret, the result is sPunct plus two spaces and the letter is
    ''' the one at the caret. With one space there, the result is sPunct plus one space and the
    ''' letter is one place on. With two spaces, the result is sPunct alone and the letter is two
    ''' places on. Positions refer to the text before insertion.
    ''' </summary>
    Function SentenceEnd(ByVal sPunct As String, ByRef iStartPosition As Integer, _
                ByRef iCapLetterPosition As Integer, ByRef sCapLetter As String) As String

        ' Returns Ready To Be Inserted String

        Dim sText As String = ""
        sCapLetter = ""

        BeginUpdate()

        Try

            With mtxt
                ' Begin

                iStartPosition = mtxt.SelStart

                .SelLength = 1

                If .SelText <> " " Then
                    ' Need 2 Spaces And Capitalize
                    sText &= "  "
                    sCapLetter = .SelText
                    iCapLetterPosition = .SelStart
                Else
                    ' Next Character Is Space
                    .SelLength = 0
                    .SelStart = iStartPosition + 1
                    .SelLength = 1
                    If .SelText <> " " Then
                        ' Need 1 More Space
                        sText &= " "
                        ' sCapLetter is always empty at this point in this branch, so the letter
                        ' after the single space is taken.
                        If sCapLetter.Length = 0 Then
                            sCapLetter = .SelText
                            iCapLetterPosition = .SelStart
                        End If
                    End If
                    If sCapLetter.Length = 0 Then
                        ' The Next Two Characters are Spaces. Cap The 3rd Character
                        .SelLength = 0
                        .SelStart = iStartPosition + 2
                        .SelLength = 1
                        sCapLetter = .SelText
                        iCapLetterPosition = .SelStart
                    End If
                End If

                ' End

                .SelLength = 0
                ' Returns the caret to where it started, with nothing selected, so the caller can
                ' insert the returned text there.
                .SelStart = iStartPosition

                ' The punctuation goes first, so the string reads as the mark followed by the
                ' needed spaces.
                sText = sPunct & sText

            End With


        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "SentenceEnd")
        End Try

        EndUpdate()

        Return sText

    End Function

    ''' <summary>
    ''' Steps the caret forward one place at a time and leaves the first punctuation mark found
    ''' selected as a single character. It always moves before testing, so a mark already at the
    ''' caret is passed over and repeated calls walk through successive marks.
    ''' </summary>
    Sub NextPunctuation()

        BeginUpdate()

        Try

            With mtxt
                While (.SelStart < Me.TextLength)

                    If Not MoveSelectionStart(True) Then Exit While

                    .SelLength = 1

                    If Utils.IsPunctuation(.SelText, True) Then

                        Exit While

                    End If

                End While

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "NextPuntuation")
        End Try

        EndUpdate()

    End Sub

    ''' <summary>
    ''' Mirrors NextPunctuation, walking backward toward the start of the text.
    ''' </summary>
    Sub PreviousPunctuation()

        BeginUpdate()

        Try

            With mtxt

                While (.SelStart > 0)

                    If Not MoveSelectionStart(False) Then Exit While

                    .SelLength = 1

                    If Utils.IsPunctuation(.SelText, True) Then

                        Exit While

                    End If

                End While

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "PreviousPunctuation")
        End Try

        EndUpdate()

    End Sub

    ''' <summary>
    ''' Steps forward until the character after the caret is not whitespace, then selects the word
    ''' there. In "cat sat" with the caret on the space at 3, the first step reaches 4 and "sat" is
    ''' selected.
    ''' </summary>
    Sub NextWord(ByVal fSelectPreviousWord As Boolean)

        BeginUpdate()

        Try

            With mtxt

                While (.SelStart < Me.TextLength)

                    If Not MoveSelectionStart(True) Then Exit While

                    .SelLength = 1

                    If Not Utils.IsWhiteSpace(.SelText) Then

                        SelectWord(fSelectPreviousWord, False, False)
                        Exit While

                    End If

                End While

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "NextWord")
        End Try
        EndUpdate()

    End Sub

    ''' <summary>
    ''' Steps backward past whitespace and selects the word found. In "cat sat" with the caret at 4,
    ''' the step to 3 finds a space, the step to 2 finds "t", and SelectWord then selects "cat".
    ''' </summary>
    Sub PreviousWord(ByVal fSelectPreviousWord As Boolean)

        BeginUpdate()

        Try

            With mtxt

                While (.SelStart > 0)

                    If Not MoveSelectionStart(False) Then Exit While

                    .SelLength = 1

                    If Not Utils.IsWhiteSpace(.SelText) Then

                        SelectWord(fSelectPreviousWord, False, False)
                        Exit While

                    End If

                End While

            End With


        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "PreviousWord")
        End Try
        EndUpdate()

    End Sub

    ''' <summary>
    ''' Colour of the whole control, unlike SelectionForeColor, which formats only selected
    ''' characters.
    ''' </summary>
    Public Property ForeColor() As Color
        Get

            Return mtxt.ForeColor

        End Get

        Set(ByVal NewColor As Color)

            mtxt.ForeColor = NewColor

        End Set
    End Property

    ''' <summary>
    ''' Background of the whole control, unlike SelectionBackColor, which formats only selected
    ''' characters.
    ''' </summary>
    Public Property BackColor() As Color
        Get

            Return mtxt.BackColor

        End Get

        Set(ByVal NewColor As Color)

            mtxt.BackColor = NewColor

        End Set
    End Property

    ''' <summary>
    ''' Collapses the selection without deleting text. The default of -1 keeps the caret at the
    ''' current start; any other value moves it there.
    ''' </summary>
    Sub EraseSelectionAndMoveSelectionStart(Optional ByVal iNewSelectionStart As Integer = -1)

        With mtxt

            If iNewSelectionStart = -1 Then iNewSelectionStart = mtxt.SelStart
            .SelLength = 0
            .SelStart = iNewSelectionStart

        End With

    End Sub

    ''' <summary>
    ''' Returns the formatting at the selection to plain: the control's default font name and size
    ''' with no bold, italic or underline, left alignment, LineSpacing 0, and all three indents 0.
    ''' </summary>
    Sub Reset()

        ' Reset Current Font Back To .Font (Default Font, No BIU)

        SelectionFont = New Font(mtxt.Font.Name, mtxt.Font.SizeInPoints, FontStyle.Regular, GraphicsUnit.Point)

        SelectionAlignment = AlignType.AlignLeft

        LineSpacing = 0

        With mtxt

            .SelIndent = 0
            .SelHangingIndent = 0
            .SelRightIndent = 0

        End With

    End Sub

    ''' <summary>
    ''' Only the letters A to Z count, in either case, and the letter is returned in its original
    ''' case. "3rd" gives "r", and a string with no such letter gives an empty string. Accented
    ''' letters are passed over.
    ''' </summary>
    Private Function FirstAlpha(ByVal sText As String) As String
        ' Returns The First Alpha Character In A String

        Dim i As Integer
        Dim sChar As String

        For i = 0 To (sText.Length - 1)

            sChar = sText.Substring(i, 1)

            If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", sChar.ToUpper) > 0 Then
                Return sChar
            End If

        Next

        Return ""

    End Function

    ''' <summary>
    ''' Tells whether the two characters at iSelStart are a carriage return and line feed, without
    ''' disturbing the caller's selection. A negative position skips the check and, as a Visual
    ''' Basic function whose result is never set, yields False; an error also leaves False.
    ''' </summary>
    Function IsCrLf(ByVal iSelStart As Integer) As Boolean
        ' Returns False If Not CrLf Combo

        If iSelStart >= 0 Then
            Dim fCrLf As Boolean

            SaveSelection(-1)

            Try
                mtxt.SelStart = iSelStart
                mtxt.SelLength = 2

                fCrLf = (vbCrLf = mtxt.SelText)

            Catch ex As Exception

                CMMain.gLogger.WriteException(ex, "MsRTF", "IsCrLf")
            End Try

            RestoreSelection(-1)

            Return fCrLf

        End If

    End Function

    ''' <summary>
    ''' Selects the whole line holding the caret, using the base class's LineNumber for the caret's
    ''' current line. It steps back until the line number changes, then returns one step to the
    ''' line's first position. Next it steps forward to the next line. On a line ended by CrLf, the
    ''' end stays after the pair so the break is selected too. On a wrapped line, it moves back one
    ''' step so the selection stops at the wrap.
    ''' </summary>
    Sub MarkLine()

        BeginUpdate()

        Try

            With mtxt

                Dim iStartingLineNumber As Integer = LineNumber
                Dim iStartingSelectionStart As Integer
                Dim iEndingSelectionEnd As Integer

                Do

                    iStartingSelectionStart = .SelStart

                    If .SelStart = 0 Then Exit Do

                    If Not MoveSelectionStart(False) Then Exit Do

                    If iStartingSelectionStart = .SelStart Then Exit Do

                    If iStartingLineNumber <> LineNumber Then

                        ' Adding the difference puts the caret back on the last position still on
                        ' the starting line, which is that line's first character.
                        .SelStart += (iStartingSelectionStart - .SelStart)

                        Exit Do

                    End If

                Loop

                Do

                    iEndingSelectionEnd = .SelStart

                    If .SelStart = Me.TextLength Then Exit Do

                    If Not MoveSelectionStart(True) Then Exit Do

                    If iEndingSelectionEnd = .SelStart Then Exit Do

                    If iStartingLineNumber <> LineNumber Then

                        ' Looks at the two characters just before the new position; the position
                        ' is kept only when they are a CrLf pair.
                        If Not IsCrLf(.SelStart - 2) Then

                            ' This is the same as setting SelStart to iEndingSelectionEnd, the
                            ' last position still on the starting line.
                            .SelStart -= (.SelStart - iEndingSelectionEnd)

                        End If

                        iEndingSelectionEnd = .SelStart

                        Exit Do
                    End If

                Loop

                ' Selects from the line's start to the end found. On the last line, the end loop
                ' stops at TextLength, so the selection runs to the end of the text.
                .SelStart = iStartingSelectionStart
                .SelLength = iEndingSelectionEnd - iStartingSelectionStart

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "MarkLine")
        End Try
        EndUpdate()

    End Sub

    ''' <summary>
    ''' Moves the caret by words. Left goes to the start of the current word, or to the start of the
    ''' previous word when the caret is already at a word start. Right skips the rest of the word
    ''' and the whitespace after it. With fShift, the move is made from the end of the selection and
    ''' the selection's length changes by the distance moved.
    ''' </summary>
    Sub WordMovement(ByVal fLeft As Boolean, ByVal fUseStream As Boolean, ByVal fShift As Boolean)
        ' fLeft = True, Go Left

        BeginUpdate()

        Try

            With mtxt

                Dim iStartingSelectionStart As Integer
                Dim iStartingSelectionEnd As Integer
                Dim iEndingSelectionEnd As Integer

                ' Saves the selection and puts the caret at its end, so the move is measured from
                ' there and the selection can be rebuilt afterwards.
                If fShift Then

                    ' Just To Switch Gears Because Of Subclassing

                    SaveSelection(-1)

                    ' Start At Non Select Point

                    .SelStart += .SelLength
                    .SelLength = 0

                End If

                iStartingSelectionStart = .SelStart

                ' Keeps the starting position fixed. The left branch compares against it to tell
                ' whether the caret was already at a word start, and the shift code uses it to
                ' measure the move.
                iStartingSelectionEnd = .SelStart

                .SelLength = 0

                .SelStart = iStartingSelectionStart

                If fLeft Then

                    ' Check If This Character Is Whitespace

                    .SelLength = 1

                    If Not Utils.IsWhiteSpace(.SelText) Then

                        ' Each step records the position before moving, so when whitespace is
                        ' found, iStartingSelectionStart holds the word's first character.
                        While .SelStart > 0

                            If Utils.IsWhiteSpace(.SelText) Then Exit While

                            .SelLength = 0

                            iStartingSelectionStart = .SelStart

                            If Not MoveSelectionStart(False) Then Exit While

                            .SelLength = 1

                        End While

                        If .SelStart = 0 Then

                            ' Just Exit

                        ElseIf iStartingSelectionStart <> iStartingSelectionEnd Then

                            ' The recorded start differs from where the caret began, so the caret
                            ' was inside a word and goes to its start. In "cat sat" with the caret
                            ' at 6, this gives 4. A second call from 4 takes the branch below and
                            ' ends at 0.
                            .SelStart = iStartingSelectionStart

                        Else
                            ' At Start Of Word - Go To Previous Word

                            .SelLength = 1

                            While .SelStart > 0

                                If Not Utils.IsWhiteSpace(.SelText) Then Exit While

                                .SelLength = 0

                                iStartingSelectionStart = .SelStart

                                If Not MoveSelectionStart(False) Then Exit While

                                .SelLength = 1

                            End While

                            While .SelStart > 0

                                If Not Utils.IsWhiteSpace(.SelText) Then

                                    .SelLength = 0

                                    iStartingSelectionStart = .SelStart

                                    If Not MoveSelectionStart(False) Then Exit While

                                    .SelLength = 1

                                    Continue While

                                End If
                                Exit While

                            End While

                            ' At position 0 the caret is already at the start of the first word.
                            ' Elsewhere it goes to the last non-whitespace position recorded,
                            ' which is the previous word's start.
                            If .SelStart <> 0 Then .SelStart = iStartingSelectionStart

                        End If

                    Else

                        ' Eat Any Whitespace

                        While .SelStart > 0

                            ' When the caret starts on whitespace, only the whitespace to the left
                            ' is crossed. The caret ends on the first non-whitespace character
                            ' reached.
                            If Utils.IsWhiteSpace(.SelText) Then

                                .SelLength = 0

                                iStartingSelectionStart = .SelStart

                                If Not MoveSelectionStart(False) Then Exit While

                                .SelLength = 1

                                Continue While

                            End If
                            Exit While

                        End While

                    End If


                Else

                    ' Check If This Character Is Whitespace

                    .SelLength = 1

                    ' In "cat sat" with the caret at 0, the word pass stops on the space at 3 and
                    ' the whitespace pass stops at 4, the start of "sat".
                    If Not Utils.IsWhiteSpace(.SelText) Then

                        ' Not Whitespace - Skip To Next Space

                        While .SelStart < Me.TextLength

                            If Utils.IsWhiteSpace(.SelText) Then Exit While

                            .SelLength = 0

                            iStartingSelectionStart = .SelStart

                            If Not MoveSelectionStart(True) Then Exit While

                            .SelLength = 1

                        End While

                        If .SelStart = Me.TextLength Then

                            ' Just Exit

                        Else

                            ' Eat Any Whitespace

                            .SelLength = 1

                            While .SelStart < Me.TextLength

                                If Not Utils.IsWhiteSpace(.SelText) Then Exit While

                                .SelLength = 0

                                iStartingSelectionStart = .SelStart

                                If Not MoveSelectionStart(True) Then Exit While

                                .SelLength = 1

                            End While

                        End If

                    Else

                        ' Eat Any Whitespace

                        While .SelStart < Me.TextLength

                            If Utils.IsWhiteSpace(.SelText) Then

                                .SelLength = 0

                                iStartingSelectionStart = .SelStart

                                If Not MoveSelectionStart(True) Then Exit While

                                .SelLength = 1

                                Continue While

                            End If
                            Exit While

                        End While

                    End If

                End If

                ' Leaves the caret with nothing selected before any shift handling.
                .SelLength = 0

                If fShift Then

                    iEndingSelectionEnd = .SelStart
                    RestoreSelection(-1)

                    If fLeft Then

                        ' Moving left, the length shrinks by the distance moved, but only if it
                        ' would not go below zero, so a move past the selection's start leaves the
                        ' selection unchanged. A selection at 4 of length 6, with a move from 10
                        ' to 6, ends with length 2.
                        If .SelLength - (iStartingSelectionEnd - iEndingSelectionEnd) >= 0 Then
                            .SelLength -= (iStartingSelectionEnd - iEndingSelectionEnd)
                        End If

                    Else

                        ' Moving right, the length grows by the distance moved only while the new
                        ' end stays below TextLength minus 1. A selection at 4 of length 6, with a
                        ' move from 10 to 14, becomes length 10 when the text is long enough.
                        If .SelLength + .SelStart + (iEndingSelectionEnd - iStartingSelectionEnd) < Me.TextLength - 1 Then
                            .SelLength += (iEndingSelectionEnd - iStartingSelectionEnd)
                        End If

                    End If

                End If

            End With


        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "WordMovement")
        End Try

        EndUpdate()

    End Sub

    ''' <summary>
    ''' Without fShift, the caret moves one place, including the CrLf skipping of
    ''' MoveSelectionStart. With fShift, the selection's length changes at its end. fLeft is
    ''' inverted because both helpers take a forward flag.
    ''' </summary>
    Sub CharacterMovement(ByVal fLeft As Boolean, ByVal fShift As Boolean)
        ' fLeft = True, Go Left

        Try

            If Not fShift Then

                MoveSelectionStart(Not fLeft)

            Else

                MoveSelectionLength(Not fLeft)

            End If


        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "CharacterMovement")
        End Try


    End Sub

    ''' <summary>
    ''' Grows or shrinks the selection by one character at its end. When the control leaves the
    ''' length unchanged, it tries two more, as MoveSelectionStart does. Shrinking does nothing on
    ''' an empty selection, and the extra step is skipped when it would make the length negative.
    ''' </summary>
    Sub MoveSelectionLength(ByVal fForward As Boolean)

        Try

            With mtxt

                Dim iSelTracker As Integer

                iSelTracker = .SelLength

                If fForward Then

                    .SelLength += 1

                    If .SelLength = iSelTracker Then .SelLength += 2

                ElseIf (.SelLength > 0) Then

                    .SelLength -= 1

                    If .SelLength = iSelTracker AndAlso (.SelLength - 2) >= 0 Then

                        .SelLength -= 2

                    End If

                End If

            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "MoveSelectionLength")
        End Try

    End Sub

    Sub SetFocus()

        Try

            ' A start of -1 is set to 0 before Select gives the control focus, so the caret has a
            ' valid position.
            If mtxt.SelStart = -1 Then
                mtxt.SelStart = 0
            End If

            mtxt.Select()

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "SetFocus")
        End Try

    End Sub

    Sub MoveToEnd()

        ' Puts the caret after the last character, using TextLength as the position with nothing
        ' selected.
        SelectText(Me.TextLength, 0)

    End Sub

    ''' <summary>
    ''' Copies and then clears the selection, so only plain text reaches the clipboard. With nothing
    ''' selected, Copy does nothing and clearing an empty selection changes no text.
    ''' </summary>
    Sub Cut()

        Try

            Copy()

            mtxt.SelText = ""

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "Cut")
        End Try

    End Sub

    ''' <summary>
    ''' Only the selection's plain text goes on the clipboard, so its RTF formatting is not copied.
    ''' An empty selection leaves the clipboard as it was.
    ''' </summary>
    Sub Copy()

        Try

            If mtxt.SelLength > 0 Then
                Clipboard.SetDataObject(mtxt.SelText)
            End If

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "Copy")
        End Try

    End Sub

    ''' <summary>
    ''' Only the Text clipboard format is used, and it replaces the selection. Clipboard data with
    ''' no text form is ignored.
    ''' </summary>
    Sub Paste()

        Try

            Dim dataObj As IDataObject = Clipboard.GetDataObject()

            If dataObj.GetDataPresent(DataFormats.Text) Then

                mtxt.SelText = dataObj.GetData(DataFormats.Text)

            End If

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "Paste")
        End Try

    End Sub

    ''' <summary>
    ''' Flips bold at the selection through FontBold. A mixed selection reads as bold, so toggling
    ''' it clears bold from all of it.
    ''' </summary>
    Function ToggleBold() As Boolean

        FontBold = Not FontBold

    End Function

    Function ToggleItalics() As Boolean

        FontItalic = Not FontItalic

    End Function

    Function ToggleUnderline() As Boolean

        FontUnderline = Not FontUnderline

    End Function

    Sub Undo()

        ' Asks for an undo by sending EM_UNDO to miHandle, rather than through the ActiveX
        ' control's own members.
        Win32API.SendMessageByVal(miHandle, Win32API.EM_UNDO, 0, 0)

    End Sub

    ''' <summary>
    ''' The left indent of the selected paragraphs, passed straight through to the control's
    ''' SelIndent. HangingIndent and RightIndent below work the same way.
    ''' </summary>
    Public Property LeftIndent() As Integer
        Get

            Return mtxt.SelIndent

        End Get

        Set(ByVal NewIndent As Integer)

            mtxt.SelIndent = NewIndent

        End Set

    End Property

    Public Property HangingIndent() As Integer
        Get

            Return mtxt.SelHangingIndent

        End Get

        Set(ByVal NewIndent As Integer)

            mtxt.SelHangingIndent = NewIndent

        End Set
    End Property

    Public Property RightIndent() As Integer
        Get

            Return mtxt.SelRightIndent

        End Get

        Set(ByVal NewIndent As Integer)

            mtxt.SelRightIndent = NewIndent

        End Set
    End Property

    Sub ClearAll()

        Try

            ' Empties the control by setting its text to an empty string.
            mtxt.Text = ""

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "ClearAll")
        End Try

    End Sub

    Public Property SelectionLength() As Integer
        Get
            Return mtxt.SelLength
        End Get
        Set(ByVal NewSelectionLength As Integer)

            mtxt.SelLength = NewSelectionLength

        End Set
    End Property

    ''' <summary>
    ''' Reading returns the control's plain selected text. Setting runs SetText on the control's own
    ''' thread through Invoke, which waits for it to finish, so the replacement is made by a single
    ''' message.
    ''' </summary>
    Public Property SelectedText() As String
        Get

            Return mtxt.SelText

        End Get

        Set(ByVal sText As String)

            ' To Avoid Txn Collision, Make Single Call To SetText

            Dim d As System.Delegate = New SetString(AddressOf SetText)
            Dim args() As String = New String() _
                    {sText}

            mtxt.Invoke(d, CType(args, Object()))

        End Set

    End Property

    Private Sub SetText(ByVal sText As String)

        ' EM_REPLACESEL puts sText in place of the selection, or at the caret when nothing is
        ' selected. The wParam of 1 lets the replacement be undone.
        Win32API.SendMessageString(miHandle, Win32API.EM_REPLACESEL, 1, sText)

    End Sub

    ''' <summary>
    ''' The selection as RTF markup. Setting it replaces the selection with the given RTF.
    ''' </summary>
    Public Property SelectedRichText() As String
        Get

            Return mtxt.SelRTF

        End Get

        Set(ByVal NewText As String)

            mtxt.SelRTF = NewText

        End Set

    End Property

    Public Property SelectionStart() As Integer
        Get

            Return mtxt.SelStart

        End Get

        Set(ByVal NewSelectionStart As Integer)

            mtxt.SelStart = NewSelectionStart

        End Set
    End Property

    Public Property Font() As Font
        Get

            Return mtxt.Font

        End Get

        Set(ByVal NewFont As Font)
            mtxt.Font = NewFont
        End Set
    End Property

    ''' <summary>
    ''' Builds a Font from the selection's name and size. A style that is DBNull, meaning mixed
    ''' across the selection, counts as on, so a half-bold selection reads as bold. Setting applies
    ''' name, size in points, bold, underline and italic; strikeout is not carried over.
    ''' </summary>
    Property SelectionFont() As Font
        Get

            With mtxt

                Dim pFontStyle As FontStyle = FontStyle.Regular

                ' Does It Need To Be DBNulled ?

                If TypeOf .SelUnderline Is System.DBNull OrElse .SelUnderline = True Then pFontStyle = pFontStyle Or FontStyle.Underline
                If TypeOf .SelBold Is System.DBNull OrElse .SelBold = True Then pFontStyle = pFontStyle Or FontStyle.Bold
                If TypeOf .SelItalic Is System.DBNull OrElse .SelItalic = True Then pFontStyle = pFontStyle Or FontStyle.Italic

                Return New Font(Convert.ToString(.SelFontName), If(.SelFontSize Is Nothing OrElse TypeOf .SelFontSize Is System.DBNull, .Font.SizeInPoints, Convert.ToSingle(.SelFontSize)), pFontStyle)

            End With

        End Get

        Set(ByVal NewFont As Font)

            With mtxt

                .SelFontName = NewFont.Name
                .SelFontSize = NewFont.SizeInPoints
                .SelBold = NewFont.Bold
                .SelUnderline = NewFont.Underline
                .SelItalic = NewFont.Italic

            End With

        End Set
    End Property

    Overrides ReadOnly Property TextLength() As Integer
        Get
            Dim st As Win32API.STRUCT_GETTEXTLENGTHEX
            ' The length comes from EM_GETTEXTLENGTHEX with a zeroed options structure. SelectAll,
            ' TrimEnd, MoveToEnd and every end-of-text test in this class depend on it.
            Return Win32API.SendMessageGetTextLengthEx(miHandle, Win32API.EM_GETTEXTLENGTHEX, st, 0)
        End Get

    End Property

    Property SelectionForeColor() As Color
        Get


            Dim cf As Win32API.STRUCT_CHARFORMAT2


            cf = New Win32API.STRUCT_CHARFORMAT2

            ' cbSize must hold the structure's size for the control to accept it. wParam 1 asks
            ' for the selection's format rather than the default format.
            cf.cbSize = Marshal.SizeOf(cf)

            Win32API.SendMessageCharFormat2(miHandle, Win32API.EM_GETCHARFORMAT, 1, cf)

            ' The mask keeps CFM_COLOR only when one colour runs through the whole selection.
            ' ORing the bit in changes the mask exactly when the bit was clear, and in that case
            ' Color.Empty is returned.
            If ((cf.dwMask Or Win32API.STRUCT_CHARFORMAT2.CFM_COLOR) <> cf.dwMask) Then

                ':( mixed colors in selection. 
                Return Color.Empty
            End If


            Return ColorTranslator.FromWin32(cf.crTextColor)

        End Get

        Set(ByVal value As Color)

            Dim cf As Win32API.STRUCT_CHARFORMAT2
            cf = New Win32API.STRUCT_CHARFORMAT2
            cf.cbSize = Marshal.SizeOf(cf)

            ' Only CFM_COLOR is in the mask, so setting the colour leaves every other character
            ' attribute of the selection unchanged.
            cf.dwMask = Win32API.STRUCT_CHARFORMAT2.CFM_COLOR
            cf.crTextColor = ColorTranslator.ToWin32(value)

            Win32API.SendMessageCharFormat2(miHandle, Win32API.EM_SETCHARFORMAT, 1, cf)

        End Set
    End Property

    ''' <summary>
    ''' Works like SelectionForeColor with CFM_BACKCOLOR. It also returns Color.Empty when the
    ''' selection uses the automatic background.
    ''' </summary>
    Property SelectionBackColor() As Color
        Get

            Dim cf As Win32API.STRUCT_CHARFORMAT2
            cf = New Win32API.STRUCT_CHARFORMAT2
            cf.cbSize = Marshal.SizeOf(cf)

            Win32API.SendMessageCharFormat2(miHandle, Win32API.EM_GETCHARFORMAT, 1, cf)


            If ((cf.dwMask Or Win32API.STRUCT_CHARFORMAT2.CFM_BACKCOLOR) <> cf.dwMask) Then

                ':( mixed colors in selection. 
                Return Color.Empty

            End If
            If ((cf.dwEffects And Win32API.STRUCT_CHARFORMAT2.CFE_AUTOBACKCOLOR) = Win32API.STRUCT_CHARFORMAT2.CFE_AUTOBACKCOLOR) Then

                'no such thing as Color.Auto (contrary to framework docs)

                Return Color.Empty

            End If
            Return ColorTranslator.FromWin32(cf.crBackColor)

        End Get

        Set(ByVal value As Color)

            Dim cf As Win32API.STRUCT_CHARFORMAT2
            cf = New Win32API.STRUCT_CHARFORMAT2
            cf.cbSize = Marshal.SizeOf(cf)

            ' Only the background bit is in the mask, so text colour and style stay as they were.
            cf.dwMask = Win32API.STRUCT_CHARFORMAT2.CFM_BACKCOLOR
            cf.crBackColor = ColorTranslator.ToWin32(value)

            Win32API.SendMessageCharFormat2(miHandle, Win32API.EM_SETCHARFORMAT, 1, cf)

        End Set

    End Property

    ''' <summary>
    ''' Sets the alignment of the paragraphs at the selection. Only PFM_ALIGNMENT is in the mask, so
    ''' indents and spacing are untouched.
    ''' </summary>
    WriteOnly Property SelectionAlignment() As AlignType

        Set(ByVal value As AlignType)

            Dim pf As Win32API.STRUCT_PARAFORMAT2


            pf = New Win32API.STRUCT_PARAFORMAT2
            pf.cbSize = Marshal.SizeOf(pf)

            pf.dwMask = Win32API.STRUCT_PARAFORMAT2.PFM_ALIGNMENT


            ' Maps AlignType values to the numbers the message takes: left 0 becomes 1, center 1
            ' becomes 3, and right 2 stays 2.
            Select Case value

                Case AlignType.AlignCenter

                    pf.wAlignment = 3

                Case AlignType.AlignLeft

                    pf.wAlignment = 1

                Case AlignType.AlignRight

                    pf.wAlignment = 2

            End Select


            Win32API.SendMessageParaFormat2(miHandle, Win32API.EM_SETPARAFORMAT, 0, pf)

        End Set

    End Property
    Public Property Text() As String
        Get
            Return mtxt.Text
        End Get
        Set(ByVal NewText As String)
            mtxt.Text = NewText
        End Set
    End Property

    ''' <summary>
    ''' A mixed selection reports DBNull, which is read here as True, as is any error. ToggleBold
    ''' therefore turns a mixed selection fully off. FontItalic and FontUnderline follow the same
    ''' rule.
    ''' </summary>
    Property FontBold() As Boolean
        Get
            Try

                If TypeOf mtxt.SelBold Is System.DBNull Then Return True

                Return CType(mtxt.SelBold, Boolean)

            Catch ex As Exception

                CMMain.gLogger.WriteException(ex, "MsRTF", "FontBold")
                Return True
            End Try
        End Get

        Set(ByVal Newflag As Boolean)

            mtxt.SelBold = Newflag

        End Set
    End Property

    Property FontItalic() As Boolean
        Get
            Try

                If TypeOf mtxt.SelItalic Is System.DBNull Then Return True

                Return CType(mtxt.SelItalic, Boolean)

            Catch ex As Exception

                CMMain.gLogger.WriteException(ex, "MsRTF", "FontItalic")

                Return True
            End Try
        End Get

        Set(ByVal Newflag As Boolean)

            mtxt.SelItalic = Newflag

        End Set

    End Property

    Property FontUnderline() As Boolean
        Get
            Try

                If TypeOf mtxt.SelUnderline Is System.DBNull Then Return True

                Return CType(mtxt.SelUnderline, Boolean)

            Catch ex As Exception

                CMMain.gLogger.WriteException(ex, "MsRTF", "FontUnderline")

                Return True
            End Try
        End Get

        Set(ByVal Newflag As Boolean)

            mtxt.SelUnderline = Newflag

        End Set

    End Property

    Property DocumentWidth() As Integer
        Get

            ' The control's RightMargin, converted to Integer when read.
            Return CInt(mtxt.RightMargin)

        End Get
        Set(ByVal NewMargin As Integer)

            mtxt.RightMargin = NewMargin

        End Set
    End Property

    ''' <summary>
    ''' Fills x and y from the STRUCT_POINT filled in by the message. If the call fails, the error
    ''' is logged and x and y keep the values the caller passed in.
    ''' </summary>
    Sub GetScrollPosition(ByRef x As Integer, ByRef y As Integer)

        ' srollpos proerty doesn't work corectly. use EM_GETSCROLLPOS insead. 
        ' is affected by word wrap 

        Try

            Dim st As Win32API.STRUCT_POINT
            st = New Win32API.STRUCT_POINT
            Win32API.SendMessagePoint(miHandle, 1245, 0, st)
            x = st.x
            y = st.y

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "GetScrollPosition")

        End Try


    End Sub

    WriteOnly Property ZoomFactor() As Integer
        Set(ByVal value As Integer)

            Try
                ' EM_SETZOOM takes a numerator and a denominator. The denominator is fixed at 1,
                ' so only whole-number ratios are possible: for example, 2 doubles the display
                ' size.
                Win32API.SendMessageByVal(miHandle, Win32API.EM_SETZOOM, value, 1)

            Catch ex As Exception

                CMMain.gLogger.WriteException(ex, "MsRTF", "ZoomFactor")

            End Try

        End Set
    End Property

    WriteOnly Property TabStopTwips() As Integer
        ' broken
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Opens a font dialog that starts from the selection's font name and size, or from Courier New
    ''' 12 when the selection mixes them; the initial style is always Regular. The chosen font,
    ''' style included, is applied through SelectionFont only when the user presses OK.
    ''' </summary>
    Sub ChangeFont(ByVal frmParent As Form)

        Try

            Dim dlg As FontDialog = New FontDialog
            Dim sFontName As String = "Courier New"
            Dim iFontSize As Integer = 12

            With dlg
                .FontMustExist = True

                If Not TypeOf mtxt.SelFontName Is System.DBNull Then
                    sFontName = mtxt.SelFontName
                End If

                If Not TypeOf mtxt.SelFontSize Is System.DBNull Then
                    iFontSize = mtxt.SelFontSize
                End If

                .Font = New Font(sFontName, iFontSize, FontStyle.Regular, GraphicsUnit.Point)

                If .ShowDialog(frmParent) = DialogResult.OK Then

                    Me.SelectionFont = .Font

                End If
            End With

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "ChangeFont")

        End Try

    End Sub

    ''' <summary>
    ''' Tells whether the current selection is bounded on both sides by whitespace, a non-letter or
    ''' the document edge. It checks the span just before the selection, then the span just after
    ''' it, each found with MoveSelectionStart. In "a cat." with "cat" selected, the space before
    ''' and the full stop after give True. In "concat" with the last three letters selected, the "n"
    ''' before gives False. The selection is restored afterwards.
    ''' </summary>
    Function IsWholeWord(ByVal sMatchText As String) As Boolean

        ' Returns True If Selectionstart And SelectionLength Select A Whole Word

        SaveSelection(-1)

        BeginUpdate()


        Try

            Dim iWordStart As Boolean
            Dim iSelStart As Integer
            Dim iSelLength As Integer

            iSelLength = Me.SelectionLength
            iSelStart = Me.SelectionStart

            If Not MoveSelectionStart(False) Then

                iWordStart = True

            Else

                ' The span runs from the moved position up to the original start, one to three
                ' characters depending on how far MoveSelectionStart went.
                SelectText(mtxt.SelStart, (iSelStart - mtxt.SelStart))

                iWordStart = ((Utils.IsWhiteSpace(mtxt.SelText)) OrElse (Not Utils.IsAlpha(mtxt.SelText)))

            End If

            If iWordStart Then

                ' Check End Of word

                mtxt.SelStart = iSelStart + iSelLength

                iSelStart = mtxt.SelStart

                If Not MoveSelectionStart(True) Then

                    ' Nothing follows the selection, so its end is the document edge.
                    IsWholeWord = True

                Else

                    SelectText(iSelStart, (mtxt.SelStart - iSelStart))

                    If Utils.IsWhiteSpace(mtxt.SelText) OrElse _
                     (Not Utils.IsAlpha(mtxt.SelText)) Then

                        IsWholeWord = True

                    End If
                End If
            End If

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "IsWholeWord")

            IsWholeWord = False
        End Try
        EndUpdate()

        RestoreSelection(-1)


    End Function

    Overrides Sub GetSelectionStartAndLength(ByRef iStart As Integer, ByRef iLength As Integer)
        ' Returns both values straight from the control in one call.
        iStart = mtxt.SelStart
        iLength = mtxt.SelLength

    End Sub

    Overrides Sub Refresh()
        mtxt.Refresh()

    End Sub

    ''' <summary>
    ''' Selects from the start of the document up to the caret. With the caret at 42, the selection
    ''' covers positions 0 through 41.
    ''' </summary>
    Sub SelectToCursor()

        Try
            Dim iSelectionStart As Integer

            ' There May Be A Better Way To Do This...
            ' SelEnd - Does Not Work, SelEnd Will Always Equal SelStart + SelLength.

            iSelectionStart = SelectionStart
            SelectionStart = 0
            SelectionLength = iSelectionStart

        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "SelectToCursor")
        End Try

    End Sub

    ''' <summary>
    ''' Reads the whole text by selecting all and taking SelectedText, then restores the selection.
    ''' Returns True only when there is text. When an error occurs, the function keeps Visual
    ''' Basic's default of False.
    ''' </summary>
    Function GetText(ByRef sText As String) As Boolean

        SaveSelection(-1)

        BeginUpdate()

        Try

            SelectAll()

            sText = SelectedText

            GetText = (sText.Length > 0)


        Catch ex As Exception

            CMMain.gLogger.WriteException(ex, "MsRTF", "GetText")

        End Try

        RestoreSelection(-1)

        EndUpdate()

    End Function


End Class
