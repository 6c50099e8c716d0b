Option Strict Off
Option Explicit On

Imports System.IO

Public Class MsRTF
    Inherits Rtf

#Region " Friend Data "
    ''' <summary>
    ''' The control every selection, text and file operation in this class acts on. It is assigned
    ''' once in the constructor and is public, so outside code can move its selection between calls
    ''' here.
    ''' </summary>
    Public mtxt As AxRichTextLib.AxRichTextBox
#End Region

#Region " Public Types "
    ''' <summary>
    ''' Used only by the SelectionAlignment setter, which maps each member to a rich-edit PFA value;
    ''' these numbers are never sent to the control themselves.
    ''' </summary>
    Public Enum AlignType
        AlignLeft = 0
        AlignCenter = 1
        AlignRight = 2
    End Enum
#End Region

#Region " Private Types "
    ''' <summary>
    ''' Lets the SelectedText setter hand SetText to Control.Invoke, so the string is applied on the
    ''' thread that owns the control's window.
    ''' </summary>
    Public Delegate Sub SetString(ByVal sArgument As String)
#End Region

#Region " Public Events "
    Public Event IgnoreChangeEvent()
#End Region

#Region " New "
    Public Sub New(ByVal txt As AxRichTextLib.AxRichTextBox)
        ' MyBase.New must be the first statement, so the base class is built from the handle
        ' before mtxt is stored. Reading txt.Handle creates the control's window if it doesn't
        ' exist yet.
        MyBase.New(txt.Handle.ToInt32)

        Try

            mtxt = txt

        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "New")
        End Try
    End Sub
#End Region

#Region " SelectAll "
    Public Sub SelectAll()
        Try
            ' Start is set before length because SelLength counts from the current SelStart;
            ' TextLength is the rich-edit character count returned by the TextLength property
            ' below.
            mtxt.SelStart = 0
            mtxt.SelLength = TextLength
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "SelectAll")
        End Try
    End Sub
#End Region

#Region " SetFont "
    ' Sets font for new text.
    Public Sub SetFont(ByVal sName As String, ByVal siSize As Short, ByVal fBold As Boolean, ByVal fItalic As Boolean, ByVal fUnderline As Boolean)
        ' Changes the control's whole Font, not just the selection, unlike SetSelectionFont; the
        ' style flags are OR'd together, so fBold and fUnderline give Bold Or Underline.
        Try
            ' Set font.

            Dim fnt As Font
            Dim fs As FontStyle
            fs = FontStyle.Regular
            If fBold Then fs = fs Or FontStyle.Bold
            If fItalic Then fs = fs Or FontStyle.Italic
            If fUnderline Then fs = fs Or FontStyle.Underline

            ' siSize is read in points, so 12 gives a 12pt font; an invalid size makes the Font
            ' constructor throw, which is only logged, and the control keeps its old font.
            fnt = New System.Drawing.Font(sName, siSize, fs, System.Drawing.GraphicsUnit.Point)
            mtxt.Font = fnt

        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "SetFont")
        End Try
    End Sub
#End Region

#Region " SelFontName "

    ReadOnly Property SelFontName() As String
        Get
            Return mtxt.SelFontName
        End Get
    End Property

#End Region

#Region " SelFontSize "
    ReadOnly Property SelFontSize() As Integer
        Get
            Return mtxt.SelFontSize

        End Get
    End Property

#End Region

#Region " SetSelectionFont "

    ' Sets font for selected text.
    Public Sub SetSelectionFont(ByVal sName As String, ByVal siSize As Short, ByVal fBold As Boolean, ByVal fItalic As Boolean, ByVal fUnderline As Boolean)
        ' Writes each attribute to the current selection separately, name last; with an empty
        ' selection the rich-edit control applies them at the caret to text typed next.
        Try
            ' Set font.
            mtxt.SelBold = fBold
            mtxt.SelItalic = fItalic
            mtxt.SelUnderline = fUnderline
            mtxt.SelFontSize = siSize
            mtxt.SelFontName = sName

        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "SetSelectionFont")
        End Try
    End Sub
#End Region

#Region " LoadFile "
    ''' <summary>
    ''' Returns False without touching the control when the path is Nothing, empty or not an
    ''' existing file, and also when the load throws; True means the RTF load finished and replaced
    ''' the content.
    ''' </summary>
    Public Function LoadFile(ByVal sRichTextFile As String) As Boolean
        Try
            If sRichTextFile Is Nothing OrElse sRichTextFile.Length = 0 OrElse Not IO.File.Exists(sRichTextFile) Then
                ' Only the Nothing case logs without the name, since there is no name to show.
                If sRichTextFile Is Nothing Then
                    Main.gLogger.Write("ERROR: Load File called with bad file name.")
                Else
                    Main.gLogger.Write("ERROR: Load File called with bad file name: " & sRichTextFile)
                End If

                Return False
            End If

            ' The file is read as RTF, so a plain-text file given here goes to the control as rich
            ' text; plain text has its own method, LoadTextFile.
            mtxt.LoadFile(sRichTextFile, RichTextBoxStreamType.RichText)
            Return True

        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "LoadFile, File Name is: " & sRichTextFile)
            Return False
        End Try
    End Function
#End Region

#Region " LoadTextFile "
    ''' <summary>
    ''' Unlike LoadFile there is no existence check and no result: a missing or unreadable file
    ''' shows up only as a logged exception.
    ''' </summary>
    Public Sub LoadTextFile(ByVal sTextFile As String)
        Try
            mtxt.LoadFile(sTextFile, RichTextBoxStreamType.PlainText)
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "LoadTextFile")
        End Try
    End Sub
#End Region

#Region " SaveFile "
    ''' <summary>
    ''' Writes the whole document as RTF; a failure such as a locked file is logged and the caller
    ''' is not told.
    ''' </summary>
    Public Sub SaveFile(ByVal sRichTextFile As String)
        Try
            mtxt.SaveFile(sRichTextFile, RichTextBoxStreamType.RichText)
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "SaveFile")
        End Try
    End Sub
#End Region

#Region " SaveTextFile "
    ''' <summary>
    ''' Writes only the characters, with all formatting dropped; failures are logged and swallowed
    ''' like SaveFile.
    ''' </summary>
    Public Sub SaveTextFile(ByVal sTextFile As String)
        Try
            mtxt.SaveFile(sTextFile, RichTextBoxStreamType.PlainText)
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "SaveTextFile")
        End Try
    End Sub
#End Region

#Region " TextColorChange "
    ''' <summary>
    ''' Colours iLength characters from iStart without moving the user's selection, and returns True
    ''' when no exception occurred. For example iStart 10, iLength 5 colours positions 10 to 14.
    ''' fForeground picks text colour or background.
    ''' </summary>
    Public Function TextColorChange(ByVal fForeground As Boolean, ByVal NewColor As Color, ByVal iStart As Integer, ByVal iLength As Integer) As Boolean
        Dim fOk As Boolean

        fOk = True
        ' Negative input is rejected before any base-class pairing starts, so no RestoreSelection
        ' or EndUpdate is needed on this path.
        If iStart < 0 OrElse iLength < 0 Then
            Return False
        End If

        BeginUpdate()
        SaveSelection(-1)

        Try
            With mtxt
                ' Collapsing first and then setting start before length makes the new length count
                ' from the new start, not from the old selection.
                .SelLength = 0
                .SelStart = iStart
                .SelLength = iLength

                If fForeground Then
                    SelectionForeColor = NewColor
                Else
                    SelectionBackColor = NewColor
                End If

                ' The range is collapsed again so RestoreSelection starts from a plain caret.
                .SelLength = 0
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "TextColorChange")
            fOk = False
        End Try

        ' These two calls sit outside the Try so the saved selection and the update state are
        ' restored even after a logged failure.
        RestoreSelection(-1)
        EndUpdate()

        Return fOk
    End Function
#End Region

#Region " SelectWord "
    ''' <summary>
    ''' Selects the word at or just before the caret. It backs up to the whitespace before the word,
    ''' steps forward to the word's first non-whitespace character, then counts characters until
    ''' whitespace or, when fAllowPunctuation is False, punctuation. fAllowMinus is passed to
    ''' IsPunctuation inverted. Example on "the cat sat" with the caret at 5: back to 3 (space),
    ''' forward to 4 ('c'), count c,a,t, and select (4,3) = "cat".
    ''' </summary>
    Public Sub SelectWord(ByVal fSelectPreviousWord As Boolean, ByVal fAllowMinus As Boolean, ByVal fAllowPunctuation As Boolean)
        ' Empty text returns before BeginUpdate, so no EndUpdate is owed on this path.
        If TextLength = 0 Then Return
        Dim iStart As Integer
        Dim iLength As Integer

        BeginUpdate()

        Try
            With mtxt
                ' Stepping back one lets a caret sitting just after a word, such as after typing
                ' it, still land inside that word.
                If fSelectPreviousWord AndAlso .SelStart > 0 Then .SelStart -= 1
                iStart = .SelStart
                .SelLength = 0
                ' Phase one: walk left one character at a time until the character at the caret is
                ' whitespace or position 0 is reached; MoveSelectionStart returning False also
                ' ends the walk.
                .SelStart = iStart

                ' Move the selection start until we are on a word (or at the end).

                While .SelStart > 0
                    .SelLength = 1

                    If TextUtils.IsWhiteSpace(.SelText) Then Exit While
                    ' So we don't select white space (or get stuck) at end of text.

                    .SelLength = 0

                    If Not MoveSelectionStart(False) Then Exit While
                End While

                ' Phase two: walk right over whitespace so the caret rests on the first character
                ' of the word; if only whitespace remains, the caret ends at the text end and
                ' nothing is selected.
                While .SelStart < TextLength
                    .SelLength = 1

                    If Not TextUtils.IsWhiteSpace(.SelText) Then Exit While
                    ' So we don't select spaces/punctuation (or get stuck) at end of text.

                    .SelLength = 0

                    If Not MoveSelectionStart(True) Then Exit While
                End While

                ' Phase three runs only when a word character was found before the end of the
                ' text.
                If .SelStart < TextLength Then
                    ' Move selection length until we come to another word.
                    iStart = .SelStart

                    ' iStart doesn't change inside this loop; it ends at a boundary character or
                    ' when MoveSelectionStart can no longer move the caret forward at the end of
                    ' the text.
                    While iStart <= TextLength
                        .SelLength = 1

                        ' A boundary is whitespace, or punctuation when punctuation isn't allowed,
                        ' so "word," gives "word" unless fAllowPunctuation is True.
                        If TextUtils.IsWhiteSpace(.SelText) OrElse (Not fAllowPunctuation AndAlso TextUtils.IsPunctuation(.SelText, Not fAllowMinus, False)) Then Exit While

                        iLength += 1

                        .SelLength = 0

                        If Not MoveSelectionStart(True) Then Exit While
                    End While

                    ' iLength counts the characters accepted, so the selection covers exactly the
                    ' word from its first character.
                    SelectText(iStart, iLength)
                End If
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "SelectWord")
        End Try

        EndUpdate()
    End Sub
#End Region

#Region " MoveSelectionStart "
    Public Function MoveSelectionStart(ByVal fForward As Boolean) As Boolean
        Try
            With mtxt
                Dim iStart As Integer

                ' iStart is the reference for every try below; the method reports True only if the
                ' caret ends up somewhere else.
                iStart = .SelStart

                ' Each try adds to a position still equal to iStart, so the tries land at
                ' iStart+1, then iStart+2, then iStart+3. A jump of more than one skips
                ' characters, and the per-character walks in this class never inspect those.
                If fForward Then
                    .SelStart += 1
                    ' Some controls need more than one step.
                    If .SelStart = iStart Then
                        .SelStart += 2
                        If .SelStart = iStart Then
                            .SelStart += 3
                        End If
                    End If
                Else
                    .SelStart -= 1
                    ' Some controls need more than one step.
                    If .SelStart = iStart Then
                        .SelStart -= 2
                        If .SelStart = iStart Then
                            .SelStart -= 3
                        End If
                    End If
                End If

                ' The walking loops elsewhere stop on False, which is what ends them at either end
                ' of the text, or when the set throws and is logged.
                Return .SelStart <> iStart
            End With

        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "MoveSelectionStart")
            Return False
        End Try
    End Function
#End Region

#Region " SelectText "
    Public Overrides Sub SelectText(ByVal iSelectionStart As Integer, ByVal iSelectionLength As Integer)
        Try
            With mtxt
                ' Same collapse, start, length order as in TextColorChange; the values are not
                ' range-checked here, and a rejected value is only logged.
                .SelLength = 0
                .SelStart = iSelectionStart
                .SelLength = iSelectionLength
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "SelectText")
        End Try
    End Sub
#End Region

#Region " TrimEnd "
    ''' <summary>
    ''' Deletes the last iCount characters: with TextLength 100 and iCount 3 it selects positions 97
    ''' to 99 and replaces them with nothing, leaving the caret at the new end.
    ''' </summary>
    Public Sub TrimEnd(ByVal iCount As Integer)
        Try
            ' Trim this much from the end of text.

            SelectText(TextLength - iCount, iCount)
            mtxt.SelText = ""
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "TrimEnd")
        End Try
    End Sub
#End Region

#Region " GetSelection "
    Public Function GetSelection(ByVal fSelectPreviousWord As Boolean, ByVal fAllowMinus As Boolean, ByVal fAllowPunctuation As Boolean) As String
        Dim sSelection As String

        sSelection = ""

        Try
            With mtxt
                ' Only an empty selection is widened to a word, so a selection the user made stays
                ' exactly as it is; either way the control's selection afterwards is the span the
                ' returned text came from.
                If .SelLength = 0 Then SelectWord(fSelectPreviousWord, fAllowMinus, fAllowPunctuation)

                If .SelLength > 0 Then
                    sSelection = .SelText
                End If
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "GetSelection")
        End Try

        Return sSelection
    End Function
#End Region

#Region " InitialCaps "
    ' Initial cap the currently selected word(s).
    Public Function InitialCaps(ByVal fSaveAndRestoreSelection As Boolean, ByVal fSelectPreviousWord As Boolean) As String
        ' Toggles case by the first ASCII letter: if it is upper case the whole text is lowered,
        ' otherwise it is proper-cased. "john smith" becomes "John Smith" and "John" becomes
        ' "john". The result is returned, not written. With fSaveAndRestoreSelection the user's
        ' selection comes back; without it the word stays selected for the caller to overwrite.
        Dim sSelection As String

        BeginUpdate()

        If fSaveAndRestoreSelection Then
            SaveSelection(-1)
        End If

        sSelection = ""

        Try
            ' Hyphens count as word characters and punctuation ends the word, so "well-known,"
            ' yields "well-known".
            sSelection = GetSelection(fSelectPreviousWord, True, False)

            If sSelection IsNot Nothing AndAlso sSelection.Length > 0 Then
                ' ProperCase also lowers the rest of each word, so "mcDONALD" becomes "Mcdonald".
                If TextUtils.IsUpperCase(FirstAlpha(sSelection)) Then
                    sSelection = StrConv(sSelection, VbStrConv.Lowercase)
                Else
                    sSelection = StrConv(sSelection, VbStrConv.ProperCase)
                End If
            End If
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "InitialCaps")
        End Try

        If fSaveAndRestoreSelection Then
            RestoreSelection(-1)
        End If

        EndUpdate()

        Return sSelection
    End Function
#End Region

#Region " AllCaps "
    ''' <summary>
    ''' Same selection and toggle rule as InitialCaps, but switching the whole text between upper
    ''' and lower case: "nasa" becomes "NASA", while "Mixed" becomes "mixed" because its first
    ''' letter is already upper case.
    ''' </summary>
    Public Function AllCaps(ByVal fSaveAndRestoreSelection As Boolean, ByVal fSelectPreviousWord As Boolean) As String
        Dim sSelection As String

        BeginUpdate()

        If fSaveAndRestoreSelection Then
            SaveSelection(-1)
        End If

        sSelection = ""

        Try
            ' An empty result is harmless here: ToUpper of "" is still "".
            sSelection = GetSelection(fSelectPreviousWord, True, False)

            If sSelection IsNot Nothing Then
                If TextUtils.IsUpperCase(FirstAlpha(sSelection)) Then
                    sSelection = sSelection.ToLower
                Else
                    sSelection = sSelection.ToUpper
                End If
            End If
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "AllCaps")
        End Try

        If fSaveAndRestoreSelection Then
            RestoreSelection(-1)
        End If

        EndUpdate()

        Return sSelection
    End Function
#End Region

#Region " StitchWord "
    ''' <summary>
    ''' Toggles a hyphenated form of the word under the caret, using the same selection rules as
    ''' InitialCaps, and returns the text for the caller to insert.
    ''' </summary>
    Public Function StitchWord(ByVal fSaveAndRestoreSelection As Boolean, ByVal fSelectPreviousWord As Boolean, ByVal fCapWord As Boolean) As String
        Dim sSelection As String

        BeginUpdate()

        If fSaveAndRestoreSelection Then
            SaveSelection(-1)
        End If

        sSelection = ""

        Try
            sSelection = GetSelection(fSelectPreviousWord, True, False)

            If sSelection IsNot Nothing AndAlso sSelection.Length > 0 Then
                ' Any hyphen means unstitch: every hyphen is removed, so "well-known" becomes
                ' "wellknown"; otherwise the returned value is whatever sSelection holds after the
                ' TextUtils.Stitch call.
                If InStr(sSelection, "-") > 0 Then
                    ' Unstitch.
                    sSelection = sSelection.Replace("-", "")
                Else
                    ' Stitch.
                    TextUtils.Stitch(sSelection, fCapWord)
                End If
            End If
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "StitchWord")
        End Try

        If fSaveAndRestoreSelection Then
            RestoreSelection(-1)
        End If

        EndUpdate()

        Return sSelection
    End Function
#End Region

#Region " EncloseWord "
    ''' <summary>
    ''' Toggles a one-character delimiter pair around the selected or current word and returns the
    ''' replacement text; commas get their own rules that can widen the selection. Returns "" when
    ''' either delimiter isn't exactly one character, and Nothing after a logged exception.
    ''' </summary>
    Public Function EncloseWord(ByVal sDelim As String, ByVal sTrailingDelim As String, ByVal fSelectPreviousWord As Boolean) As String
        Try
            ' An empty trailing delimiter means the same character is used on both sides, as with
            ' quotes.
            If sTrailingDelim.Length = 0 Then
                'Use sDelim for both.
                sTrailingDelim = sDelim
            End If

            ' This return comes before BeginUpdate, so no EndUpdate is owed.
            If sDelim.Length <> 1 OrElse sTrailingDelim.Length <> 1 Then Return ""

            BeginUpdate()

            Dim fComma As Boolean
            ' For commas, punctuation is allowed into the word so an attached comma such as
            ' "hello," is part of the selection and can be detected below.
            fComma = ("," = sDelim)
            Dim sSelection As String
            sSelection = GetSelection(fSelectPreviousWord, True, fComma)
            Dim fFoundDelim As Boolean

            ' For any other delimiter, a selection of more than two characters that already starts
            ' with sDelim and ends with sTrailingDelim is stripped, "(word)" to "word"; anything
            ' else is wrapped, "word" to "(word)". "()" is only two characters long, so it gets
            ' wrapped again.
            If sSelection IsNot Nothing Then
                If sDelim = "," Then
                    ' Comma update.
                    ' Do these in order and once we find something stop.

                    Dim iSelStart As Integer
                    ' The comma rules work in order on a copy of the span. A leading comma is
                    ' dropped, or a comma two characters before the word (", word") widens the
                    ' span left by two and becomes a space. A trailing comma is dropped. Only if
                    ' none was found are commas added.
                    iSelStart = mtxt.SelStart

                    Dim iSelLength As Integer
                    iSelLength = mtxt.SelLength

                    ' Is word preceeded by a comma?
                    mtxt.SelLength = 1
                    ' SelLength 1 from the unchanged start reads the word's own first character.
                    If mtxt.SelText = "," Then
                        sSelection = Mid(sSelection, 2)
                        fFoundDelim = True
                    ElseIf mtxt.SelStart >= 2 Then
                        ' Looks two characters back for the ", " pattern. In "said, hello, there"
                        ' the span grows from "hello," at 6 to ", hello," at 4, and the returned "
                        ' hello" after trimming gives "said hello there".
                        mtxt.SelStart = iSelStart - 2
                        mtxt.SelLength = 1
                        If mtxt.SelText = "," Then
                            iSelStart = iSelStart - 2
                            iSelLength = iSelLength + 2
                            sSelection = " " & sSelection
                            fFoundDelim = True
                        End If
                    End If

                    ' Is word trailed by a comma?
                    If Right(sSelection, 1) = "," Then
                        ' Drops the comma that was pulled into the selection by allowing
                        ' punctuation.
                        sSelection = Left(sSelection, sSelection.Length - 1)
                        fFoundDelim = True
                    End If

                    ' Adding commas: a single space before the word is pulled into the span so it
                    ' becomes ", ". In "said hello there" the span " hello" at 4 is replaced by ",
                    ' hello,", giving "said, hello, there"; a word at position 0 only gets the
                    ' trailing comma.
                    If Not fFoundDelim Then
                        ' We didn't do anything to existing selection, so hilight = need delim.
                        If iSelStart >= 1 Then
                            mtxt.SelStart = iSelStart - 1
                            mtxt.SelLength = 1
                            If mtxt.SelText = " " Then
                                iSelStart = iSelStart - 1
                                iSelLength = iSelLength + 1
                            End If
                            sSelection = ", " & sSelection
                        End If
                        sSelection = sSelection & ","
                    End If

                    ' Reselects the possibly widened span so the caller's replacement covers the
                    ' commas and spaces accounted for above.
                    mtxt.SelStart = iSelStart
                    mtxt.SelLength = iSelLength
                    ' Comma update.

                ElseIf (Left(sSelection, 1) = sDelim AndAlso Right(sSelection, 1) = sTrailingDelim) And sSelection.Length > 2 Then
                    ' Unenclose the selection.
                    sSelection = Mid(sSelection, 2, sSelection.Length - 2)
                Else
                    ' Enclose the selection.
                    sSelection = sDelim & sSelection & sTrailingDelim
                End If
            End If

            EndUpdate()

            Return sSelection
        Catch e As Exception
            Main.gLogger.WriteException(e, "JobEditor", "EncloseWord")
            Return Nothing
        End Try
    End Function
#End Region

#Region " AppendToWord "
    ''' <summary>
    ''' Toggles a suffix on the word at the caret and returns the new word for the caller to insert.
    ''' An existing suffix, matched case-insensitively, is removed ("walking" with "ing" gives
    ''' "walk"); otherwise it is appended ("dog" with "'s" gives "dog's"). It calls SelectWord
    ''' directly, so any selection the user made is replaced by the word at the caret.
    ''' </summary>
    Public Function AppendToWord(ByVal fSelectPreviousWord As Boolean, ByVal fSaveAndRestoreSelection As Boolean, ByVal sSuffix As String) As String
        Dim sNewText As String

        sNewText = ""

        If fSaveAndRestoreSelection Then
            SaveSelection(-1)
        End If

        BeginUpdate()

        Try
            ' Get the word.

            SelectWord(fSelectPreviousWord, True, False)

            ' No word found leaves sNewText as "".
            If mtxt.SelLength > 0 Then
                ' A word shorter than the suffix skips the checks and goes straight to appending.
                If mtxt.SelLength >= sSuffix.Length Then
                    If Right(mtxt.SelText, sSuffix.Length).ToUpper = sSuffix.ToUpper Then
                        sNewText = Left(mtxt.SelText, mtxt.SelLength - sSuffix.Length)
                        Exit Try
                    ElseIf sSuffix = "'s" Then
                        If Right(mtxt.SelText, 1).ToUpper = "S" Then
                            sNewText = mtxt.SelText & "'"
                            Exit Try
                        ElseIf Right(mtxt.SelText, 2).ToUpper = "S'" Then
                            sNewText = Left(mtxt.SelText, mtxt.SelLength - 1)
                            Exit Try
                        End If
                    End If
                End If

                ' Reached only when no Exit Try fired: the default is to append the suffix as
                ' given.
                sNewText = mtxt.SelText & sSuffix
            End If
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "AppendToWord")
        End Try

        EndUpdate()

        If fSaveAndRestoreSelection Then
            RestoreSelection(-1)
        End If

        Return sNewText
    End Function
#End Region

#Region " SingleQuoteWord "
    ''' <summary>
    ''' An empty trailing delimiter makes EncloseWord use the quote on both sides, so "word" and
    ''' "'word'" toggle into each other.
    ''' </summary>
    Public Function SingleQuoteWord(ByVal fSelectPreviousWord As Boolean) As String
        Return EncloseWord("'", "", fSelectPreviousWord)
    End Function
#End Region

#Region " DoubleQuoteWord "
    ''' <summary>
    ''' Same toggle as SingleQuoteWord, using the double-quote character, Chr(34).
    ''' </summary>
    Public Function DoubleQuoteWord(ByVal fSelectPreviousWord As Boolean) As String
        Return EncloseWord(Chr(34), "", fSelectPreviousWord)
    End Function
#End Region

#Region " DeleteWord "
    ''' <summary>
    ''' Deletes the selection, or the word at or before the caret, then keeps deleting the
    ''' characters that follow while each passes the IsWhiteSpace or IsPunctuation test. On "one,
    ''' two three" with the caret in "one", the text becomes "two three".
    ''' </summary>
    Public Sub DeleteWord(ByVal fSelectPreviousWord As Boolean)

        BeginUpdate()

        Try
            ' The returned string is not needed; this call is made only to leave the word
            ' selected.
            GetSelection(fSelectPreviousWord, False, False)

            ' Now delete the word.

            With mtxt
                ' Delete the text.

                .SelText = ""

                ' Condense any spaces.

                .SelLength = 1

                ' If no word was found, the selection is empty, so this loop still runs and
                ' removes whitespace and punctuation directly after the caret.
                Do While TextUtils.IsWhiteSpace(.SelText) OrElse TextUtils.IsPunctuation(.SelText, True, False)
                    .SelText = ""
                    .SelLength = 1
                    ' At the text end SelLength 1 leaves nothing selected, which is what ends the
                    ' loop there.
                    If .SelLength = 0 Then
                        Exit Do
                    End If
                Loop

                .SelLength = 0
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "DeleteWord")
        End Try

        EndUpdate()
    End Sub
#End Region

#Region " CommaEnclose "
    ''' <summary>
    ''' Runs the comma rules in EncloseWord: adds ", word," or removes the commas already around the
    ''' word.
    ''' </summary>
    Public Function CommaEnclose(ByVal fSelectPreviousWord As Boolean) As String
        Return Me.EncloseWord(",", "", fSelectPreviousWord)
    End Function
#End Region

#Region " ParensEnclose "
    ''' <summary>
    ''' Toggles "(word)" and "word" through EncloseWord.
    ''' </summary>
    Public Function ParensEnclose(ByVal fSelectPreviousWord As Boolean) As String
        Return Me.EncloseWord("(", ")", fSelectPreviousWord)
    End Function
#End Region

#Region " BracketEnclose "
    ''' <summary>
    ''' Toggles "[word]" and "word" through EncloseWord.
    ''' </summary>
    Public Function BracketEnclose(ByVal fSelectPreviousWord As Boolean) As String
        Return Me.EncloseWord("[", "]", fSelectPreviousWord)
    End Function
#End Region

#Region " SentenceEnd "
    ''' <summary>
    ''' Builds the text to insert at the caret to end a sentence: sPunct plus enough spaces to leave
    ''' two spaces after it. It also reports the next character, which the caller can capitalise.
    ''' Nothing is written, and the caret is put back at iStartPosition. iCapLetterPosition refers
    ''' to the text before the returned string is inserted.
    ''' </summary>
    Public Function SentenceEnd(ByVal sPunct As String, ByRef iStartPosition As Integer, ByRef iCapLetterPosition As Integer, ByRef sCapLetter As String) As String
        Dim sSentenceUpdate As String

        sSentenceUpdate = ""
        ' sCapLetter stays "" when no following character is found, and iCapLetterPosition is then
        ' assigned only in the no-space case.
        sCapLetter = ""

        BeginUpdate()

        Try
            With mtxt
                iStartPosition = mtxt.SelStart

                .SelLength = 1

                ' No space at the caret: both spaces must be added, and the character at the caret
                ' is the one to capitalise. At the text end SelText is "", so "  " is added and
                ' sCapLetter stays "".
                If .SelText <> " " Then
                    sSentenceUpdate = sSentenceUpdate & "  "
                    sCapLetter = .SelText
                    iCapLetterPosition = .SelStart
                Else
                    ' One space is already there; check the next position to decide whether a
                    ' second must be added.
                    .SelLength = 0
                    .SelStart = iStartPosition + 1
                    .SelLength = 1

                    ' Example: "hello world" with the caret at 5 (on the space) finds 'w' at 6, so
                    ' ". " is returned and inserting it gives "hello.  world".
                    If .SelText <> " " Then
                        sSentenceUpdate = sSentenceUpdate & " "
                        If sCapLetter.Length = 0 Then
                            sCapLetter = .SelText
                            iCapLetterPosition = .SelStart
                        End If
                    End If
                    ' Two spaces already exist, so nothing is added and the letter to capitalise
                    ' is two positions on.
                    If sCapLetter.Length = 0 Then
                        .SelLength = 0
                        .SelStart = iStartPosition + 2
                        .SelLength = 1

                        sCapLetter = .SelText
                        iCapLetterPosition = .SelStart
                    End If

                End If

                .SelLength = 0
                .SelStart = iStartPosition

                ' The punctuation goes before the spaces so it is inserted right at the caret.
                sSentenceUpdate = sPunct & sSentenceUpdate
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "SentenceEnd")
        End Try

        EndUpdate()

        Return sSentenceUpdate
    End Function
#End Region

#Region " NextPunctuation "
    ''' <summary>
    ''' Moves right one step at a time and stops with the first character that passes the
    ''' IsPunctuation test selected. It always steps once before testing, so a caret already on
    ''' punctuation finds the next one; with none ahead the caret ends at the text end.
    ''' </summary>
    Public Sub NextPunctuation()
        BeginUpdate()
        Try
            With mtxt
                While .SelStart < TextLength
                    If Not MoveSelectionStart(True) Then
                        Exit While
                    End If

                    ' Each character is tested as a one-character selection at the caret, so a
                    ' match is left selected.
                    .SelLength = 1

                    If TextUtils.IsPunctuation(.SelText, True, False) Then Exit While
                End While
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "NextPuntuation")
        End Try
        EndUpdate()
    End Sub
#End Region

#Region " PreviousPunctuation "
    ''' <summary>
    ''' Mirror of NextPunctuation walking left; a match stays selected as one character, and with
    ''' none the caret ends at position 0.
    ''' </summary>
    Public Sub PreviousPunctuation()
        BeginUpdate()
        Try
            With mtxt
                While .SelStart > 0
                    If Not MoveSelectionStart(False) Then
                        Exit While
                    End If

                    .SelLength = 1

                    If TextUtils.IsPunctuation(.SelText, True, False) Then
                        Exit While
                    End If
                End While
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "PreviousPunctuation")
        End Try
        EndUpdate()
    End Sub
#End Region

#Region " NextWord "
    ''' <summary>
    ''' Steps right until a non-whitespace character is at the caret, then SelectWord widens the
    ''' selection to the whole word around it. The fSelectPreviousWord argument is passed on to
    ''' SelectWord.
    ''' </summary>
    Public Sub NextWord(ByVal fSelectPreviousWord As Boolean)
        BeginUpdate()
        Try
            With mtxt
                While .SelStart < TextLength
                    If Not MoveSelectionStart(True) Then
                        Exit While
                    End If

                    .SelLength = 1

                    ' Only whitespace is skipped here; punctuation counts as word text and
                    ' triggers the selection.
                    If Not TextUtils.IsWhiteSpace(.SelText) Then
                        SelectWord(fSelectPreviousWord, False, False)
                        Exit While
                    End If
                End While
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "NextWord")
        End Try
        EndUpdate()
    End Sub
#End Region

#Region " PreviousWord "
    ''' <summary>
    ''' Mirror of NextWord walking left; the first non-whitespace character reached is widened to
    ''' its word by SelectWord.
    ''' </summary>
    Public Sub PreviousWord(ByVal fSelectPreviousWord As Boolean)
        BeginUpdate()
        Try
            With mtxt
                While .SelStart > 0
                    If Not MoveSelectionStart(False) Then
                        Exit While
                    End If

                    .SelLength = 1

                    If Not TextUtils.IsWhiteSpace(.SelText) Then
                        SelectWord(fSelectPreviousWord, False, False)
                        Exit While
                    End If
                End While
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "PreviousWord")
        End Try
        EndUpdate()
    End Sub
#End Region

#Region " ForeColor "
    ''' <summary>
    ''' Shadows the base member and reads or writes the colour of the whole control, unlike
    ''' SelectionForeColor, which only affects the selection.
    ''' </summary>
    Public Shadows Property ForeColor() As System.Drawing.Color
        Get
            Return mtxt.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mtxt.ForeColor = Value
        End Set
    End Property
#End Region

#Region " BackColor "
    ''' <summary>
    ''' Shadows the base member and reads or writes the control's own background colour, unlike
    ''' SelectionBackColor, which works on selected text.
    ''' </summary>
    Public Shadows Property BackColor() As System.Drawing.Color
        Get
            Return mtxt.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mtxt.BackColor = Value
        End Set
    End Property
#End Region

#Region " EraseSelectionAndMoveSelectionStart "
    ''' <summary>
    ''' Nothing is deleted: the selection is collapsed to a caret at iNewSelectionStart.
    ''' </summary>
    Public Sub EraseSelectionAndMoveSelectionStart(Optional ByVal iNewSelectionStart As Integer = -1)
        With mtxt
            ' The default -1 means keep the current start, so a selection at 10 of length 5
            ' becomes a caret at 10.
            If iNewSelectionStart = -1 Then
                iNewSelectionStart = mtxt.SelStart
            End If

            .SelLength = 0
            .SelStart = iNewSelectionStart
        End With
    End Sub
#End Region

#Region " Reset "
    Public Sub Reset()
        ' Uses the control's default font name and size but regular style, so the SelectionFont
        ' setter also clears bold, underline and italic on the selection.
        SelectionFont = New Font(mtxt.Font.Name, mtxt.Font.SizeInPoints, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        SelectionAlignment = MsRTF.AlignType.AlignLeft
        ' The paragraph settings of the selection go back to left alignment, LineSpacing 0 and
        ' zero left, hanging and right indents.
        LineSpacing = 0
        With mtxt
            .SelIndent = 0
            .SelHangingIndent = 0
            .SelRightIndent = 0
        End With
    End Sub
#End Region

#Region " FirstAlpha "
    ''' <summary>
    ''' Returns the first character whose upper case is an ASCII letter A to Z, or "" when there is
    ''' none. "'42 apples" gives "a", and letters outside A to Z such as "é" are skipped.
    ''' </summary>
    Private Function FirstAlpha(ByVal sText As String) As String
        Dim I As Integer
        Dim sChar As String
        For I = 0 To sText.Length - 1
            sChar = sText.Substring(I, 1)
            If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", sChar.ToUpper) > 0 Then
                Return sChar
            End If
        Next

        Return ""
    End Function
#End Region

#Region " IsCrLf "
    ' Asks: Does selection start on a crlf?
    Public Function IsCrLf(ByVal iSelStart As Integer) As Boolean
        ' A negative position returns False without touching the selection; True means the two
        ' characters at iSelStart are exactly CR followed by LF.
        If iSelStart >= 0 Then
            SaveSelection(-1)

            Try
                mtxt.SelStart = iSelStart
                mtxt.SelLength = 2
                ' A logged failure leaves the result False, and RestoreSelection below still runs
                ' because it is outside the Try.
                IsCrLf = (vbCrLf = mtxt.SelText)
            Catch e As Exception
                Main.gLogger.WriteException(e, "MsRTF", "IsCrLf")
            End Try

            RestoreSelection(-1)
        End If
    End Function
#End Region

#Region " MarkLine "
    ''' <summary>
    ''' Selects the whole line holding the caret by walking left and right until LineNumber changes.
    ''' The end includes the line break when the next line starts right after a CR LF pair.
    ''' </summary>
    Public Sub MarkLine()
        BeginUpdate()
        Try
            Dim iStartPos As Integer
            Dim iEndPos As Integer
            Dim iLine As Integer
            With mtxt
                ' The line number is taken once, before any move, and every later step is compared
                ' with it.
                iLine = LineNumber

                ' Backward walk: iStartPos keeps the last position still on the line, so at
                ' position 0 or at a line change it is the line's first position.
                Do
                    iStartPos = .SelStart
                    If .SelStart = 0 Then Exit Do

                    If Not MoveSelectionStart(False) Then Exit Do

                    If iStartPos <> .SelStart Then
                        If iLine <> LineNumber Then
                            ' This sets SelStart back to iStartPos, the last position that was
                            ' still on the original line.
                            .SelStart += iStartPos - .SelStart
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                Loop

                ' Forward walk: iEndPos keeps the last position on the line; reaching the text end
                ' leaves iEndPos at TextLength.
                Do
                    iEndPos = .SelStart
                    If .SelStart = TextLength Then Exit Do

                    If Not MoveSelectionStart(True) Then Exit Do

                    If iEndPos <> .SelStart Then
                        If iLine <> LineNumber Then
                            ' If CR LF sits just before the first position on the next line, the
                            ' end stays there so the break is included. Otherwise it goes back to
                            ' the last position on the original line.
                            If Not IsCrLf(.SelStart - 2) Then
                                .SelStart -= .SelStart - iEndPos
                            End If
                            iEndPos = .SelStart
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                Loop

                ' Start and length are set from the two positions found, so the result doesn't
                ' depend on where the caret was on the line.
                .SelStart = iStartPos
                .SelLength = iEndPos - iStartPos
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "MarkLine")
        End Try
        EndUpdate()
    End Sub
#End Region

#Region " WordMovement "
    ''' <summary>
    ''' Moves the caret by a word, or with fShift resizes the selection by the same distance, in the
    ''' manner of Ctrl+arrow. Left goes to the start of the current word, or to the previous word's
    ''' start if already there. Right goes to the next word's first character. From whitespace each
    ''' direction stops on the first non-whitespace character it meets.
    ''' </summary>
    Public Sub WordMovement(ByVal fLeft As Boolean, ByVal fUseStream As Boolean, ByVal fShift As Boolean)
        BeginUpdate()

        Try

            Dim iStartPosition As Integer
            Dim iOldStartPosition As Integer
            With mtxt

                ' With Shift the movement is measured from the end of the selection, and the saved
                ' selection is resized at MOVEMENT_DONE.
                If fShift Then
                    SaveSelection(-1)
                    .SelStart += .SelLength
                    .SelLength = 0
                End If

                ' iStartPosition stays fixed as the origin, while iOldStartPosition tracks the
                ' last non-whitespace position seen by the loops.
                iOldStartPosition = .SelStart
                iStartPosition = .SelStart

                .SelLength = 0
                .SelStart = iOldStartPosition

                If fLeft Then
                    ' Where are we?

                    .SelLength = 1
                    ' Starting on whitespace skips straight to moving over whitespace; leftwards
                    ' the caret then stops on the last character of the previous word.
                    If TextUtils.IsWhiteSpace(.SelText) Then GoTo BACKWARD_SKIPPED
                    ' We are in the middle of a word, so move back to the beginning of it.

                    Do While .SelStart > 0

                        ' Walk left through the current word; when it exits on whitespace,
                        ' iOldStartPosition is the word's first character.
                        If TextUtils.IsWhiteSpace(.SelText) Then
                            Exit Do
                        Else
                            .SelLength = 0
                            iOldStartPosition = .SelStart
                            If Not MoveSelectionStart(False) Then
                                ' User has made manual selection until end.
                                Exit Do
                            End If

                            .SelLength = 1
                        End If
                    Loop

                    ' Reaching position 0 means the walk ran off the start of the text, so the
                    ' caret stays there.
                    If .SelStart = 0 Then GoTo MOVEMENT_DONE ' At the beginning.
                    ' The caret was inside a word, so stop at its first character: in "the cat" a
                    ' caret at 5 moves to 4.
                    If iOldStartPosition <> iStartPosition Then .SelStart = iOldStartPosition : GoTo MOVEMENT_DONE

                    ' Advance over the space that separates us from prior word.

                    .SelLength = 1

                    ' The caret was already on a word's first character: skip the whitespace
                    ' before it, then walk through the previous word.
                    Do While .SelStart > 0
                        If Not TextUtils.IsWhiteSpace(.SelText) Then
                            Exit Do
                        Else
                            .SelLength = 0
                            iOldStartPosition = .SelStart
                            If Not MoveSelectionStart(False) Then
                                ' User has made manual selection until end.
                                Exit Do
                            End If

                            .SelLength = 1
                        End If
                    Loop

                    ' Move back to the beginning of the prior word.

                    Do While .SelStart > 0
                        ' Walks back through the previous word so iOldStartPosition ends on its
                        ' first character: in "the cat" a caret at 4 goes to 0 by way of the
                        ' position-0 check.
                        If TextUtils.IsWhiteSpace(.SelText) Then
                            Exit Do
                        Else
                            .SelLength = 0
                            iOldStartPosition = .SelStart
                            If Not MoveSelectionStart(False) Then
                                ' User has made manual selection until end.
                                Exit Do
                            End If

                            .SelLength = 1
                        End If
                    Loop

                    ' At position 0 the walk ran off the start, so the previous word starts at 0
                    ' and the caret stays there.
                    If .SelStart = 0 Then GoTo MOVEMENT_DONE
                    .SelStart = iOldStartPosition
                    GoTo MOVEMENT_DONE

' Reached only when the caret began on whitespace while moving left.
BACKWARD_SKIPPED:
                    ' Left from whitespace: walk back until a non-whitespace character is at the
                    ' caret, the last character of the previous word.
                    Do While .SelStart > 0
                        If Not TextUtils.IsWhiteSpace(.SelText) Then
                            Exit Do
                        Else
                            .SelLength = 0
                            iOldStartPosition = .SelStart
                            If Not MoveSelectionStart(False) Then
                                ' User has made manual selection until end.
                                Exit Do
                            End If

                            .SelLength = 1
                        End If
                    Loop

                Else
                    ' Going forward.

                    ' Where are we?

                    .SelLength = 1

                    ' Starting on whitespace skips to the loop that only passes over whitespace.
                    If TextUtils.IsWhiteSpace(.SelText) Then GoTo FORWARD_SKIPPED

                    ' We are in the middle of a word, so move forward to the end of it.
                    Do While .SelStart < TextLength
                        ' Walk right through the rest of the word to the whitespace after it.
                        If TextUtils.IsWhiteSpace(.SelText) Then
                            Exit Do
                        Else
                            .SelLength = 0
                            iOldStartPosition = .SelStart
                            If Not MoveSelectionStart(True) Then
                                ' User has made manual selection until end.
                                Exit Do
                            End If

                            .SelLength = 1
                        End If
                    Loop

                    ' A word running to the end of the text leaves the caret at the end.
                    If .SelStart = TextLength Then GoTo MOVEMENT_DONE ' At the end.

                    ' Advance over the spaces that separate us from next word.

                    .SelLength = 1
                    ' Pass over the whitespace so the caret lands on the next word's first
                    ' character: in "the cat" a caret at 1 goes to 3 and then to 4.
                    Do While .SelStart < TextLength
                        If Not TextUtils.IsWhiteSpace(.SelText) Then
                            Exit Do
                        Else
                            .SelLength = 0
                            iOldStartPosition = .SelStart
                            If Not MoveSelectionStart(True) Then
                                ' User has made manual selection until end.
                                Exit Do
                            End If

                            .SelLength = 1
                        End If
                    Loop

                    GoTo MOVEMENT_DONE

' Right from whitespace: walk forward over whitespace to the first character of the next word.
FORWARD_SKIPPED:
                    Do While .SelStart < TextLength
                        If Not TextUtils.IsWhiteSpace(.SelText) Then
                            Exit Do
                        Else
                            .SelLength = 0
                            iOldStartPosition = .SelStart
                            If Not MoveSelectionStart(True) Then
                                ' User has made manual selection until end.
                                Exit Do
                            End If

                            .SelLength = 1
                        End If
                    Loop
                End If  ' Not fLeft

' Every branch arrives here with a caret, no selection.
MOVEMENT_DONE:
                .SelLength = 0

                If fShift Then
                    ' Now adjust the selection length in shift based on actual movement.
                    Dim iNewStart As Integer
                    iNewStart = .SelStart
                    ' RestoreSelection brings back the original selection; only its length is
                    ' changed below, its start stays.
                    RestoreSelection(-1)
                    Dim iChange As Integer

                    If fLeft Then
                        iChange = iStartPosition - iNewStart
                        ' Moving left shrinks the selection from its end, but never below zero:
                        ' start 10, length 5, moving from 15 to 12 leaves length 2, while moving
                        ' to 8 changes nothing.
                        If .SelLength - iChange >= 0 Then
                            .SelLength -= iChange
                        End If
                    Else
                        iChange = iNewStart - iStartPosition
                        ' Moving right grows the selection only while its end stays before
                        ' TextLength - 1: start 10, length 5, moving from 15 to 19 gives length 9.
                        If .SelLength + .SelStart + iChange < TextLength - 1 Then
                            .SelLength += iChange
                        End If
                    End If
                End If
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "WordMovement")
        End Try

        EndUpdate()
    End Sub
#End Region

#Region " CharacterMovement "
    Public Sub CharacterMovement(ByVal fLeft As Boolean, ByVal fShift As Boolean)
        Try
            ' False = fLeft is True for rightward movement; without Shift the caret moves, with
            ' Shift only the selection length changes, so the selection's start never moves.
            If Not fShift Then
                Call MoveSelectionStart(False = fLeft)
            Else
                Call MoveSelectionLength(False = fLeft)
            End If
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "CharacterMovement")
        End Try
    End Sub
#End Region

#Region " MoveSelectionLength "
    Public Sub MoveSelectionLength(ByVal fForward As Boolean)
        Try
            Dim iStart As Integer
            iStart = mtxt.SelLength
            ' Forward adds one, or two more from the original length if one step left it
            ' unchanged, so the length grows by 1 or 3.
            If fForward Then
                mtxt.SelLength += 1
                If mtxt.SelLength = iStart Then
                    mtxt.SelLength += 2
                End If
            Else
                ' Backward only shrinks an existing selection and never goes below zero, so
                ' Shift+Left can't extend a selection to the left of its start.
                If mtxt.SelLength > 0 Then
                    mtxt.SelLength -= 1
                    If mtxt.SelLength = iStart AndAlso mtxt.SelLength - 2 >= 0 Then
                        mtxt.SelLength -= 2
                    End If
                End If
            End If
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "MoveSelectionLength")
        End Try
    End Sub
#End Region

#Region " SetFocus "
    Public Sub SetFocus()
        Try
            ' A SelStart of -1 is set to 0 before Select gives the control the input focus.
            If mtxt.SelStart = -1 Then
                mtxt.SelStart = 0
            End If
            mtxt.Select()
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "SetFocus")
        End Try
    End Sub
#End Region

#Region " MoveToEnd "
    ''' <summary>
    ''' Collapses the selection to a caret after the last character.
    ''' </summary>
    Public Sub MoveToEnd()
        SelectText(TextLength, 0)
    End Sub
#End Region

#Region " Cut "
    ''' <summary>
    ''' Copies the selected plain text, then deletes it; with nothing selected neither step changes
    ''' anything.
    ''' </summary>
    Public Sub Cut()
        Try
            Copy()
            mtxt.SelText = ""
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "Cut")
        End Try
    End Sub
#End Region

#Region " Copy "
    Public Sub Copy()
        Try
            If mtxt.SelLength > 0 Then
                ' Only the plain text string goes to the clipboard, so formatting is not copied;
                ' without the copy flag the data stays only while this application runs.
                Clipboard.SetDataObject(mtxt.SelText)
            End If
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "Copy")
        End Try
    End Sub
#End Region

#Region " Paste "
    Public Sub Paste()
        Try
            Dim d As IDataObject = Clipboard.GetDataObject()
            ' Only text is pasted, as plain text replacing the selection; any other clipboard
            ' content is ignored.
            If d.GetDataPresent(DataFormats.Text) Then
                mtxt.SelText = CStr(d.GetData(DataFormats.Text))
            End If
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "Paste")
        End Try
    End Sub
#End Region

#Region " ToggleBold "
    ''' <summary>
    ''' FontBold reads a mixed selection as bold, so toggling a partly bold selection makes all of
    ''' it not bold.
    ''' </summary>
    Public Function ToggleBold() As Boolean
        FontBold = Not FontBold

    End Function
#End Region

#Region " ToggleItalics "
    ''' <summary>
    ''' As with ToggleBold, a partly italic selection reads as italic and is made upright.
    ''' </summary>
    Public Function ToggleItalics() As Boolean
        FontItalic = Not FontItalic

    End Function
#End Region

#Region " ToggleUnderline "
    ''' <summary>
    ''' As with ToggleBold, a partly underlined selection reads as underlined and loses the
    ''' underline everywhere.
    ''' </summary>
    Public Function ToggleUnderline() As Boolean
        FontUnderline = Not FontUnderline

    End Function
#End Region

#Region " Undo "
    ''' <summary>
    ''' Sends window message 199 with zero parameters straight to the base handle, not through the
    ''' ActiveX wrapper's own methods.
    ''' </summary>
    Public Sub Undo()
        Win32API.SendMessageByVal(miHandle, Win32API.EM_UNDO, 0, 0)
    End Sub
#End Region

#Region " LeftIndent "

    ''' <summary>
    ''' Reads and writes the left indent of the paragraphs in the selection through the control, in
    ''' whatever units the control uses for SelIndent.
    ''' </summary>
    Property LeftIndent() As Integer
        Get
            LeftIndent = mtxt.SelIndent
        End Get
        Set(ByVal Value As Integer)
            mtxt.SelIndent = Value
        End Set
    End Property

#End Region

#Region " HangingIndent "
    ''' <summary>
    ''' Passes the hanging indent of the selected paragraphs straight through to the control; Reset
    ''' sets it to 0.
    ''' </summary>
    Property HangingIndent() As Integer
        Get
            HangingIndent = mtxt.SelHangingIndent
        End Get
        Set(ByVal Value As Integer)
            mtxt.SelHangingIndent = Value
        End Set
    End Property
#End Region

#Region " RightIndent "
    ''' <summary>
    ''' Passes the right indent of the selected paragraphs straight through to the control; Reset
    ''' sets it to 0.
    ''' </summary>
    Property RightIndent() As Integer
        Get
            RightIndent = mtxt.SelRightIndent
        End Get
        Set(ByVal Value As Integer)
            mtxt.SelRightIndent = Value
        End Set
    End Property
#End Region

#Region " ClearAll "
    Public Sub ClearAll()
        Try
            ' Removes all text from the control at once; a failure is logged and the text stays.
            mtxt.Text = ""
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "ClearAll")
        End Try
    End Sub
#End Region

#Region " SelectionLength "

    ''' <summary>
    ''' Raw selection length from the control, converted to Integer; writing it changes the length
    ''' from the current start.
    ''' </summary>
    Property SelectionLength() As Integer
        Get
            SelectionLength = mtxt.SelLength
        End Get
        Set(ByVal Value As Integer)
            mtxt.SelLength = Value
        End Set
    End Property
#End Region

#Region " SelectedText "
    Property SelectedText() As String
        Get
            SelectedText = mtxt.SelText
        End Get
        Set(ByVal Value As String)
            ' The setter is synchronous: Invoke runs SetText on the control's thread and waits for
            ' it, so the control has the text when the setter returns.
            Dim d As New SetString(AddressOf SetText)

            Dim args(0) As String
            args(0) = Value
            mtxt.Invoke(d, args)

        End Set
    End Property

    ''' <summary>
    ''' Sends window message 194 with wParam 1 and the string to the base handle, acting on the
    ''' current selection.
    ''' </summary>
    Private Sub SetText(ByVal sText As String)
        Win32API.SendMessageString(miHandle, Win32API.EM_REPLACESEL, 1, sText)
    End Sub
#End Region

#Region " SelectedRichText "
    ''' <summary>
    ''' Reads the selection as RTF markup; assigning replaces the selection with the given RTF,
    ''' formatting included.
    ''' </summary>
    Property SelectedRichText() As String
        Get
            SelectedRichText = mtxt.SelRTF
        End Get
        Set(ByVal Value As String)
            mtxt.SelRTF = Value
        End Set
    End Property
#End Region

#Region " SelectionStart "
    ''' <summary>
    ''' Raw caret position from the control; writing it moves the caret, and the word walks compare
    ''' it with TextLength.
    ''' </summary>
    Property SelectionStart() As Integer
        Get
            SelectionStart = mtxt.SelStart
        End Get
        Set(ByVal Value As Integer)
            mtxt.SelStart = Value
        End Set
    End Property
#End Region

#Region " Font "
    ''' <summary>
    ''' The control's default font; SetFont and Reset also read or write it.
    ''' </summary>
    Property Font() As System.Drawing.Font
        Get
            Font = mtxt.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            mtxt.Font = Value
        End Set
    End Property
#End Region

#Region " SelectionFont "
    ''' <summary>
    ''' Builds a Font describing the current selection. An attribute that reads DBNull, meaning the
    ''' selection mixes values, counts as set, so a partly bold selection reports Bold. The setter
    ''' writes name, point size and the three styles to the selection.
    ''' </summary>
    Property SelectionFont() As System.Drawing.Font
        Get
            ' Set font.

            Dim fnt As Font
            Dim fs As FontStyle
            fs = FontStyle.Regular
            If TypeOf mtxt.SelUnderline Is DBNull OrElse mtxt.SelUnderline = True Then fs = fs Or FontStyle.Underline
            If TypeOf mtxt.SelBold Is DBNull OrElse mtxt.SelBold = True Then fs = fs Or FontStyle.Bold
            If TypeOf mtxt.SelItalic Is DBNull OrElse mtxt.SelItalic = True Then fs = fs Or FontStyle.Italic

            ' The name and size are converted explicitly because the control returns them as
            ' untyped values.
            fnt = New System.Drawing.Font(Convert.ToString(mtxt.SelFontName), If(mtxt.SelFontSize Is Nothing OrElse TypeOf mtxt.SelFontSize Is DBNull, mtxt.Font.SizeInPoints, Convert.ToSingle(mtxt.SelFontSize)), fs)
            SelectionFont = fnt


        End Get
        Set(ByVal Value As System.Drawing.Font)

            ' SizeInPoints is used so a font built in another unit still gets the right point size
            ' in the control.
            mtxt.SelFontName = Value.Name
            mtxt.SelFontSize = Value.SizeInPoints
            mtxt.SelBold = Value.Bold
            mtxt.SelUnderline = Value.Underline
            mtxt.SelItalic = Value.Italic

        End Set
    End Property
#End Region

#Region " TextLength "

    ''' <summary>
    ''' Asks the control for its length with a message on every read, without caching, so each step
    ''' of the walking loops in this class sends one such message.
    ''' </summary>
    Public Overrides ReadOnly Property TextLength() As Integer
        Get
            Dim gtlx As Win32API.STRUCT_GETTEXTLENGTHEX

            ' The structure is passed with its default field values, so the control counts using
            ' its default flags.
            TextLength = Win32API.SendMessageGetTextLengthEx(miHandle, Win32API.EM_GETTEXTLENGTHEX, gtlx, 0)


        End Get
    End Property
#End Region

#Region " SelectionForeColor "
    ''' <summary>
    ''' Gets or sets the text colour of the selection through CHARFORMAT2. The getter returns
    ''' Color.Empty when the selection holds more than one colour.
    ''' </summary>
    Public Property SelectionForeColor() As Color
        Get
            Dim fmt As Win32API.STRUCT_CHARFORMAT2
            fmt = New Win32API.STRUCT_CHARFORMAT2
            ' cbSize must be the marshalled size of the structure, which tells the control which
            ' CHARFORMAT version it has been given.
            fmt.cbSize = System.Runtime.InteropServices.Marshal.SizeOf(fmt)

            Win32API.SendMessageCharFormat2(miHandle, Win32API.EM_GETCHARFORMAT, Win32API.SCF_SELECTION, fmt)

            ' On a get the control sets a mask bit only for attributes that are the same across
            ' the whole selection, so a missing colour bit means mixed colours.
            If (fmt.dwMask And Win32API.CFM_COLOR) = 0 Then
                ' Selection has more than one color.
                Return Color.Empty
            Else
                Return ColorTranslator.FromWin32(fmt.crTextColor)
            End If

        End Get
        Set(ByVal Value As Color)

            Dim fmt As Win32API.STRUCT_CHARFORMAT2
            fmt = New Win32API.STRUCT_CHARFORMAT2
            fmt.cbSize = System.Runtime.InteropServices.Marshal.SizeOf(fmt)

            ' Only the colour bit is in the mask, so other character attributes are left alone,
            ' and with dwEffects zero the automatic text colour is cleared so the explicit colour
            ' shows.
            fmt.dwMask = Win32API.CFM_COLOR
            fmt.crTextColor = ColorTranslator.ToWin32(Value)

            Win32API.SendMessageCharFormat2(miHandle, Win32API.EM_SETCHARFORMAT, Win32API.SCF_SELECTION, fmt)
        End Set
    End Property
#End Region

#Region " SelectionBackColor "
    ''' <summary>
    ''' Gets or sets the highlight colour of the selected text through CHARFORMAT2. Color.Empty
    ''' means either mixed backgrounds or the control's automatic background.
    ''' </summary>
    Public Property SelectionBackColor() As Color
        Get

            Dim fmt As Win32API.STRUCT_CHARFORMAT2
            fmt = New Win32API.STRUCT_CHARFORMAT2
            fmt.cbSize = System.Runtime.InteropServices.Marshal.SizeOf(fmt)

            Win32API.SendMessageCharFormat2(miHandle, Win32API.EM_GETCHARFORMAT, Win32API.SCF_SELECTION, fmt)

            ' No background bit in the returned mask means the selection has more than one
            ' background colour.
            If (fmt.dwMask And Win32API.CFM_BACKCOLOR) = 0 Then
                Return Color.Empty
            ElseIf (fmt.dwEffects And Win32API.CFM_BACKCOLOR) = Win32API.CFM_BACKCOLOR Then
                Return Color.Empty
            Else
                Return ColorTranslator.FromWin32(fmt.crBackColor)
            End If

        End Get
        Set(ByVal Value As Color)

            Dim fmt As Win32API.STRUCT_CHARFORMAT2
            fmt = New Win32API.STRUCT_CHARFORMAT2
            fmt.cbSize = System.Runtime.InteropServices.Marshal.SizeOf(fmt)

            ' As with the text colour, only this attribute is changed, and zero effects clears the
            ' automatic background so the colour takes effect.
            fmt.dwMask = Win32API.CFM_BACKCOLOR
            fmt.crBackColor = ColorTranslator.ToWin32(Value)

            Win32API.SendMessageCharFormat2(miHandle, Win32API.EM_SETCHARFORMAT, Win32API.SCF_SELECTION, fmt)
        End Set
    End Property
#End Region

#Region " SelectionAlignment "
    ''' <summary>
    ''' Write-only: sets the alignment of the paragraphs touched by the selection through
    ''' PARAFORMAT2, changing nothing else.
    ''' </summary>
    Public WriteOnly Property SelectionAlignment() As AlignType

        Set(ByVal Value As AlignType)

            Dim fmt As Win32API.STRUCT_PARAFORMAT2
            fmt = New Win32API.STRUCT_PARAFORMAT2
            fmt.cbSize = System.Runtime.InteropServices.Marshal.SizeOf(fmt)

            ' Only the alignment bit is in the mask, so indents and spacing set elsewhere stay as
            ' they are.
            fmt.dwMask = Win32API.PFM_ALIGNMENT
            Select Case Value
                Case AlignType.AlignCenter
                    fmt.wAlignment = Win32API.PFA_CENTER
                Case AlignType.AlignLeft
                    fmt.wAlignment = Win32API.PFA_LEFT
                Case AlignType.AlignRight
                    fmt.wAlignment = Win32API.PFA_RIGHT
            End Select

            ' The wParam of 0 is unused by this message; the paragraphs in the current selection
            ' are the ones changed.
            Win32API.SendMessageParaFormat2(miHandle, Win32API.EM_SETPARAFORMAT, 0, fmt)
        End Set
    End Property
#End Region

#Region " Text "
    ''' <summary>
    ''' The whole document as plain text; assigning replaces all content.
    ''' </summary>
    Property Text() As String
        Get
            Text = mtxt.Text
        End Get
        Set(ByVal Value As String)
            mtxt.Text = Value
        End Set
    End Property
#End Region

#Region " FontBold "

    Property FontBold() As Boolean
        Get
            Try
                ' DBNull means the selection mixes bold and plain; it reads as True, as does any
                ' logged failure, and ToggleBold relies on that.
                If TypeOf mtxt.SelBold Is DBNull Then Return True Else Return mtxt.SelBold
            Catch e As Exception
                Main.gLogger.WriteException(e, "MsRTF", "FontBold")
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            mtxt.SelBold = Value
        End Set
    End Property
#End Region

#Region " FontItalic "

    Property FontItalic() As Boolean
        Get
            Try
                If TypeOf mtxt.SelItalic Is DBNull Then Return True Else Return mtxt.SelItalic
            Catch e As Exception
                Main.gLogger.WriteException(e, "MsRTF", "FontItalic")
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            mtxt.SelItalic = Value
        End Set
    End Property
#End Region

#Region " FontUnderline "

    Property FontUnderline() As Boolean
        Get
            Try
                If TypeOf mtxt.SelUnderline Is DBNull Then Return True Else Return mtxt.SelUnderline
            Catch e As Exception
                Main.gLogger.WriteException(e, "MsRTF", "FontUnderline")
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            mtxt.SelUnderline = Value
        End Set
    End Property
#End Region

#Region " DocumentWidth "
    ''' <summary>
    ''' The control's RightMargin, which sets the width at which its text wraps.
    ''' </summary>
    Public Property DocumentWidth() As Integer

        Get
            Return mtxt.RightMargin
        End Get
        Set(ByVal Value As Integer)
            mtxt.RightMargin = Value
        End Set
    End Property
#End Region

#Region " GetScrollPosition "

    ''' <summary>
    ''' Returns the scroll offset of the view's top-left corner within the document; after a logged
    ''' failure x and y keep the values the caller passed in.
    ''' </summary>
    Public Sub GetScrollPosition(ByRef x As Integer, ByRef y As Integer)
        Try
            Dim pt As Win32API.STRUCT_POINT
            pt = New Win32API.STRUCT_POINT

            ' The control fills the point structure in place, so its fields hold the position once
            ' the message returns.
            Win32API.SendMessagePoint(miHandle, Win32API.EM_GETSCROLLPOS, 0, pt)

            x = pt.x
            y = pt.y

        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "GetScrollPosition")

        End Try
    End Sub
#End Region

#Region " ZoomFactor "
    Public WriteOnly Property ZoomFactor() As Integer


        Set(ByVal Value As Integer)
            Try
                ' The zoom ratio is Value over 1, so 2 gives 200% and 1 gives normal size; a
                ' fraction such as 50% can't be set this way.
                Win32API.SendMessageByVal(miHandle, Win32API.EM_SETZOOM, Value, 1)
            Catch e As Exception
                Main.gLogger.WriteException(e, "MsRTF", "ZoomFactor")
            End Try
        End Set
    End Property
#End Region

#Region " TabStopTwips "
    Public WriteOnly Property TabStopTwips() As Integer
        Set(ByVal Value As Integer)
            ' Each assignment creates a new SgUtilClass instance and hands it the base handle
            ' through TabStops.
            Dim soSgUtil As SgUtilLib.ISgUtil = New SgUtilLib.SgUtilClass
            soSgUtil.TabStops(miHandle)
        End Set
    End Property
#End Region

#Region " ChangeFont "
    Public Sub ChangeFont(ByVal frmParent As Windows.Forms.Form)
        Try
            Dim dlgFont As New Windows.Forms.FontDialog

            Dim sFace As String
            Dim iSize As Integer

            ' Courier New at 12 points is what the dialog opens with when the selection's face or
            ' size reads DBNull.
            sFace = "Courier New"
            iSize = 12

            With dlgFont
                .FontMustExist = True
                ' DBNull means the selection holds more than one face or size, so the matching
                ' default above is kept.
                If Not (TypeOf (mtxt.SelFontName) Is DBNull) Then
                    sFace = mtxt.SelFontName
                End If

                If Not (TypeOf (mtxt.SelFontSize) Is DBNull) Then
                    iSize = mtxt.SelFontSize
                End If

                .Font = New System.Drawing.Font(sFace, iSize, FontStyle.Regular, GraphicsUnit.Point)
                ' Only OK applies the choice, through the SelectionFont setter, to the selection's
                ' name, size, bold, underline and italic; Cancel leaves the text unchanged.
                If .ShowDialog(frmParent) = Windows.Forms.DialogResult.OK Then
                    SelectionFont = .Font
                End If
            End With
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "ChangeFont")
        End Try
    End Sub

#End Region

#Region " IsWholeWord "
    ''' <summary>
    ''' Tests whether the selected text stands alone as a word: the characters just before and after
    ''' it must be whitespace or non-letters, and text edges count as boundaries. The user's
    ''' selection is restored afterwards. In "cat catalog", "cat" at 0 is whole, while at 4 it is
    ''' not, because 'a' follows.
    ''' </summary>
    Public Function IsWholeWord(ByVal sMatchText As String) As Boolean
        ' Assumes selection is on first character of sMatchText, and whether it is a whole word is asked.
        SaveSelection(-1)
        BeginUpdate()

        Try
            Dim iMatchLength As Integer
            iMatchLength = SelectionLength

            Dim iOldStart As Integer
            iOldStart = SelectionStart

            Dim fIsPrevious As Boolean
            ' Failing to step left means the match starts the text, which counts as a boundary on
            ' that side.
            If Not MoveSelectionStart(False) Then
                fIsPrevious = True
            Else
                ' Checks everything between the new caret and the match start, normally one
                ' character, more when MoveSelectionStart had to jump.
                SelectText(mtxt.SelStart, (iOldStart - mtxt.SelStart))
                fIsPrevious = (TextUtils.IsWhiteSpace(mtxt.SelText) OrElse Not TextUtils.IsAlpha(mtxt.SelText))
            End If

            ' The following side is checked only when the preceding side passed; otherwise the
            ' result stays False.
            If fIsPrevious Then
                mtxt.SelStart = iOldStart + iMatchLength
                iOldStart = mtxt.SelStart

                ' Failing to step right means the match ends the text, which also counts as a
                ' boundary.
                If Not MoveSelectionStart(True) Then
                    IsWholeWord = True
                Else
                    SelectText(iOldStart, (mtxt.SelStart - iOldStart))
                    If TextUtils.IsWhiteSpace(mtxt.SelText) OrElse Not TextUtils.IsAlpha(mtxt.SelText) Then
                        IsWholeWord = True
                    End If
                End If
            End If
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "IsWholeWord")
            IsWholeWord = False
        End Try

        EndUpdate()
        RestoreSelection(-1)
    End Function
#End Region

#Region " GetSelectionStartAndLength "
    ''' <summary>
    ''' Reports the control's raw selection start and length through the ByRef arguments, with no
    ''' conversion.
    ''' </summary>
    Public Overrides Sub GetSelectionStartAndLength(ByRef iStart As Integer, ByRef iLength As Integer)
        iStart = mtxt.SelStart
        iLength = mtxt.SelLength
    End Sub
#End Region

#Region " Refresh "
    ''' <summary>
    ''' Repaints the wrapped control itself rather than anything in the base class.
    ''' </summary>
    Public Overrides Sub Refresh()
        mtxt.Refresh()
    End Sub
#End Region

#Region " SelectToCursor "
    ''' <summary>
    ''' Selects everything from the start of the text up to the caret: a caret at 42 gives 42
    ''' selected characters, and any existing selection length is discarded.
    ''' </summary>
    Public Sub SelectToCursor()
        Dim iSelectionStart As Integer

        Try
            iSelectionStart = SelectionStart
            SelectionStart = 0
            SelectionLength = iSelectionStart
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "SelectToCursor")
        End Try
    End Sub
#End Region

#Region " GetText "
    ''' <summary>
    ''' Copies the whole text into sText by selecting all and reading SelectedText, then restores
    ''' the user's selection. Returns True only for non-empty text; after a logged failure it
    ''' returns False and sText may keep its old value.
    ''' </summary>
    Public Function GetText(ByRef sText As String) As Boolean
        Dim bOk As Boolean

        SaveSelection(-1)
        BeginUpdate()

        Try
            SelectAll()
            sText = SelectedText
            bOk = sText.Length > 0
        Catch e As Exception
            Main.gLogger.WriteException(e, "MsRTF", "GetText")
        End Try

        ' Both calls are outside the Try, so the selection and update state are restored even when
        ' reading the text failed.
        RestoreSelection(-1)
        EndUpdate()

        Return bOk
    End Function
#End Region

End Class
