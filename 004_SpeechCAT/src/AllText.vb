Imports ATX45Lib

''' <summary>
''' Wraps one rich-text control and works only through its caret and selection, so most methods
''' collapse the selection, move SelStart, then grow SelLength. Methods that change text or
''' formatting first record the control's write-protect state and whether change events are on,
''' switch both to what they need, and put them back afterwards. A stack of saved selections lets a
''' caller move the caret freely and return to where it was.
''' </summary>
Public Class AllText

    Public Const ATX_IO_COMPLETED As Integer = 0
    ''' <summary>
    ''' Every load, append and save below assigns this value to the control's FileLoad or FileSave
    ''' property.
    ''' </summary>
    Public Const ATX_IO_FAST As Integer = 1
    Public Const ATX_IO_STANDARD As Integer = 2
    Public Const ATX_IO_LOWLEVEL As Integer = 3

    Private Const ATXCURSORLOCATION_CHANGED_MASK As Integer = &H10
    Private Const ATXSELECTION_CHANGED_MASK As Integer = &H20

    ''' <summary>
    ''' Number of selections on the saved stack; it is also the index of the next free slot in
    ''' mSelection.
    ''' </summary>
    Private miSelectionCount As Integer
    ''' <summary>
    ''' Grown by ReDim Preserve on each save and never shrunk, so entries at or above
    ''' miSelectionCount are old values that the next save overwrites.
    ''' </summary>
    Private mSelection() As Selection

    ''' <summary>
    ''' The one control every member reads and changes; it is Protected, so derived classes share
    ''' the same caret and selection state.
    ''' </summary>
    Protected mtxt As AxATX45Lib.AxATX45

    ''' <summary>
    ''' Stores the control as given; every later call uses it without a null check.
    ''' </summary>
    Public Sub New(ByVal txt As AxATX45Lib.AxATX45)
        MyBase.New()
        mtxt = txt
    End Sub

    ''' <summary>
    ''' Raised just before change events are switched on from some other mask, so a handler can mark
    ''' the next event as one to skip.
    ''' </summary>
    Public Event IgnoreChangeEvent()

    ''' <summary>
    ''' Reads true when any change-event bit is set, so a mask other than the cursor-and-selection
    ''' pair also counts as on.
    ''' </summary>
    Public Property ReceiveCursorChange() As Boolean
        Get
            Return mtxt.ChangeEventMask <> 0
        End Get
        Set(Value As Boolean)
            If Value Then
                ' Nothing happens when the mask already equals the cursor-and-selection pair, so
                ' setting True twice raises IgnoreChangeEvent at most once.
                If mtxt.ChangeEventMask <> (enumChangeEventMask.atxCursorLocationChanged Or
                        enumChangeEventMask.atxSelectionChanged) Then

                    ' The event is raised while the old mask is still in force, so its handlers
                    ' run before any cursor or selection events can reach the form.
                    RaiseEvent IgnoreChangeEvent()

                    mtxt.ChangeEventMask = enumChangeEventMask.atxCursorLocationChanged Or
                        enumChangeEventMask.atxSelectionChanged
                End If
            Else
                ' Turning events off clears every bit, including any the control had beyond the
                ' cursor and selection pair.
                If mtxt.ChangeEventMask <> 0 Then
                    mtxt.ChangeEventMask = 0
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Selects the whole text; SaveFile and SaveTextFile rely on this so that the save covers
    ''' everything.
    ''' </summary>
    Public Sub SelectAll()
        With mtxt
            ' The length is zeroed before the start moves, the order used for every selection
            ' change in this class, so an old length is never applied at the new start.
            .SelLength = 0
            .SelStart = 0
            .SelLength = .TextLength
        End With
    End Sub

    ''' <summary>
    ''' Bold, italic and underline are only switched on here; a False argument leaves that attribute
    ''' as it was, and Reset is what clears them.
    ''' </summary>
    Public Sub SetFont(ByVal sName As String, ByVal siSize As Short, ByVal fBold As Boolean, ByVal fItalic As Boolean, ByVal fUnderline As Boolean)
        With mtxt
            ' Emptying the font table before the default font is set leaves the new name as the
            ' only entry.
            .FontTableSize = 0
            .DefFontName = sName
            .DefFontSize = siSize
            ' CShort(True) is -1 in Visual Basic, so an enabled attribute is written as -1.
            If fBold Then
                .FontBold = CShort(fBold)
            End If
            If fItalic Then
                .FontItalic = CShort(fItalic)
            End If
            If fUnderline Then
                .FontUnder = CShort(fUnderline)
            End If
        End With
    End Sub


    Public Sub LoadFile(ByVal sRichTextFile As String) 'It is important to load the file into an atx45 control, and not do a statement like g_oSelectionBoxForCues.VarDialogSelectionBox.Text=sFile(sRichTextFile).  Do the latter and it will
        'not paste in the correct format
        Dim fReceiveChanges As Boolean = ReceiveCursorChange

        ' Events stay off for the whole load, so clearing and refilling the text sends no cursor
        ' or selection events; they are switched back on only if they were on at entry.
        ReceiveCursorChange = False


        With mtxt

            ' A write-protected control would refuse ClearAll and the load, so writing is enabled
            ' for the duration and the caller's protection is put back afterwards.
            Dim iWriteProtectState As Integer = .WriteProtect

            .WriteProtect = enumWriteProtect.atxWPWriteEnable
            .FontTableSize = 0
            .ClearAll()
            .DataType = enumDataType.atxRichText
            .FileName = sRichTextFile
            ' DataType and FileName are set first because this assignment starts the load and uses
            ' them.
            .FileLoad = ATX_IO_FAST

            .WriteProtect = iWriteProtectState
        End With

        ' Events come back on only if they were on before, so a caller that had them off keeps
        ' them off.
        If fReceiveChanges Then ReceiveCursorChange = True
    End Sub

    Public Sub LoadTextFile(ByVal sTextFile As String)
        Dim fReceiveChanges As Boolean

        fReceiveChanges = ReceiveCursorChange

        ReceiveCursorChange = False

        With mtxt
            Dim iWriteProtectState As Integer

            iWriteProtectState = .WriteProtect

            .WriteProtect = enumWriteProtect.atxWPWriteEnable
            .FontTableSize = 0
            .ClearAll()
            .DataType = enumDataType.atxAsciiText
            .FileName = sTextFile
            .FileLoad = ATX_IO_FAST

            .WriteProtect = iWriteProtectState
        End With

        If fReceiveChanges Then ReceiveCursorChange = True
    End Sub

    ''' <summary>
    ''' Unlike LoadFile, this neither clears the text nor empties the font table; the file's content
    ''' goes in at the end of the existing document.
    ''' </summary>
    Public Sub AppendFile(ByVal sRichTextFile As String)
        Dim fReceiveChanges As Boolean

        fReceiveChanges = ReceiveCursorChange

        ReceiveCursorChange = False

        With mtxt
            .SelLength = 0
            ' The caret is collapsed at the end of the text so the loaded file lands after
            ' everything already there.
            .SelStart = .TextLength
            Dim iWriteProtectState As Integer = .WriteProtect
            .WriteProtect = enumWriteProtect.atxWPWriteEnable

            .DataType = enumDataType.atxRichText
            .FileName = sRichTextFile
            .FileLoad = ATX_IO_FAST

            .WriteProtect = iWriteProtectState
        End With

        If fReceiveChanges Then ReceiveCursorChange = True
    End Sub

    Public Property BackColor() As System.Drawing.Color
        Get
            Return mtxt.BackColor
        End Get
        Set(Value As System.Drawing.Color)
            mtxt.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Same steps as AppendFile but reads the file as plain text.
    ''' </summary>
    Public Sub AppendTextFile(ByVal sTextFile As String)
        Dim fReceiveChanges As Boolean

        fReceiveChanges = ReceiveCursorChange

        ReceiveCursorChange = False

        With mtxt
            .SelLength = 0
            .SelStart = .TextLength
            Dim iWriteProtectState As Integer = .WriteProtect
            .WriteProtect = enumWriteProtect.atxWPWriteEnable
            .DataType = enumDataType.atxAsciiText
            .FileName = sTextFile
            .FileLoad = ATX_IO_FAST

            .WriteProtect = iWriteProtectState
        End With

        If fReceiveChanges Then ReceiveCursorChange = True
    End Sub

    Public Sub SaveFile(ByVal sRichTextFile As String)
        Dim fReceiveChanges As Boolean

        fReceiveChanges = ReceiveCursorChange

        ReceiveCursorChange = False

        With mtxt
            Dim iWriteProtectState As Integer = .WriteProtect

            .WriteProtect = enumWriteProtect.atxWPWriteEnable
            .FileName = sRichTextFile
            .DataType = enumDataType.atxRichText
            ' The save writes the current selection, which SelectAll has just made the whole text.
            SelectAll()
            .FileSave = ATX_IO_FAST
            ' Afterwards the caret always sits at the start of the text with nothing selected,
            ' whatever the caller had before.
            .SelLength = 0
            .SelStart = 0

            .WriteProtect = iWriteProtectState
        End With

        If fReceiveChanges Then ReceiveCursorChange = True
    End Sub


    Public Sub SaveTextFile(ByVal sTextFile As String)
        Dim fReceiveChanges As Boolean

        fReceiveChanges = ReceiveCursorChange

        ReceiveCursorChange = False

        With mtxt
            Dim iWriteProtectState As Integer = .WriteProtect

            .WriteProtect = enumWriteProtect.atxWPWriteEnable
            .FileName = sTextFile
            .DataType = enumDataType.atxAsciiText
            SelectAll()
            .FileSave = ATX_IO_FAST
            .SelLength = 0
            .SelStart = 0

            .WriteProtect = iWriteProtectState
        End With

        If fReceiveChanges Then ReceiveCursorChange = True
    End Sub

    ''' <summary>
    ''' One saved caret state: selection start and length plus both scroll positions, so the view
    ''' can also be restored.
    ''' </summary>
    Private Structure Selection
        Dim iStart As Integer
        Dim iLength As Integer
        Dim iScrollHorizontal As Integer
        Dim iScrollVertical As Integer
    End Structure

    Public Sub SaveSelection()
        ' Example: with two entries saved, the array is resized to indexes 0 to 2 and slot 2 takes
        ' the new state, after which the count is 3.
        ReDim Preserve mSelection(miSelectionCount)

        With mSelection(miSelectionCount)
            .iStart = mtxt.SelStart
            .iLength = mtxt.SelLength
            .iScrollHorizontal = mtxt.ScrollHorz
            .iScrollVertical = mtxt.ScrollVert
        End With

        miSelectionCount += 1
    End Sub

    Public Sub RestoreSelection() 'This sub will not change the value of receive cursor change.  Just presently in the form of:
        'control.receivecursorchange=false
        'Call object.SaveSelection
        '....Do something here
        'Call object.RestoreSelection
        'control.receivecursorchange=true
        'There is no point in a procedure raising events.
        If miSelectionCount = 0 Then : Exit Sub : End If

        ' Pops the last entry, so restores undo saves in the reverse order; a restore with no
        ' saved entries does nothing.
        miSelectionCount -= 1

        With mSelection(miSelectionCount)
            ' The selection is put back with events suppressed, so restoring it does not look like
            ' a user move.
            SelectWithoutChangeEvent(.iStart, .iLength)
            ' Scroll positions are applied after the selection because moving the selection can
            ' scroll the view.
            mtxt.ScrollHorz = .iScrollHorizontal
            mtxt.ScrollVert = .iScrollVertical
        End With
    End Sub

    ''' <summary>
    ''' Colours a range given by start and length without disturbing the caller's view: the caret,
    ''' selection and scroll are saved first and restored afterwards.
    ''' </summary>
    Public Sub TextColorChange(ByVal fForeground As Boolean, ByVal NewColor As System.Drawing.Color, ByVal iStart As Integer, ByVal iLength As Integer)
        Dim fReceiveChanges As Boolean

        fReceiveChanges = ReceiveCursorChange

        ReceiveCursorChange = False

        ' Saving here pushes one entry that the RestoreSelection below pops, so a caller's own
        ' saved entries keep their order.
        SaveSelection()

        With mtxt
            Dim iWriteProtectState As Integer = .WriteProtect

            .WriteProtect = enumWriteProtect.atxWPWriteEnable
            ' The colour applies to whatever is selected, so the target range is selected
            ' explicitly.
            .SelLength = 0
            .SelStart = iStart
            .SelLength = iLength

            If fForeground Then
                .FontColor = NewColor
            Else
                .FontBackColor = NewColor
            End If

            ' The range is deselected before write protection comes back, so no coloured selection
            ' is left in a protected control.
            .SelLength = 0
            .WriteProtect = iWriteProtectState
        End With

        RestoreSelection()

        ' Unlike the load methods, this assigns the saved value directly, so events end up exactly
        ' as they were at entry.
        ReceiveCursorChange = fReceiveChanges
    End Sub

    ''' <summary>
    ''' Turns the caret position into a whole-word selection bounded by whitespace and by whatever
    ''' TextUtils.IsPunctuation reports. Example with text "say hello world" and the caret at 6,
    ''' inside "hello": the backward scan stops at 4, the forward skip finds 'h' at 4, and the
    ''' selection grows to 5 characters, "hello", stopping at the space.
    ''' </summary>
    Public Sub SelectWord(Optional ByVal fAllowMinus As Boolean = False)
        Dim iSelStart As Integer
        Dim fReceiveChanges As Boolean

        fReceiveChanges = ReceiveCursorChange

        ReceiveCursorChange = False

        With mtxt

            If .TextLength <> 0 Then 'No crash if user has a control that is devoid of text
                iSelStart = .SelStart

                .SelLength = 0
                .SelStart = iSelStart

                ' Mid is one-based, so Mid(.Text, .SelStart, 1) is the character just before the
                ' caret; the caret steps back until that character is whitespace or the start of
                ' the text is reached.
                While (.SelStart > 0)
                    If TextUtils.IsWhiteSpace(Mid(.Text, .SelStart, 1)) Then
                        GoTo MoveEnd
                    Else
                        .SelStart -= 1
                    End If
                End While
                GoTo MoveEnd
' Skips forward over whitespace so a caret sitting in a gap between words selects the next word.
Move:
                If Not TextUtils.IsWhiteSpace(Mid(.Text, .SelStart + 1, 1)) OrElse Not MoveSelStart(True) Then GoTo MoveDone
MoveEnd:
                If .SelStart < .TextLength Then GoTo Move
MoveDone:
                If .SelStart < .TextLength Then
                    ' The one-based position of the character at the caret; the selection grows
                    ' one character at a time until whitespace or punctuation is met.
                    iSelStart = .SelStart + 1
                    While (iSelStart <= .TextLength)
                        Dim sChar As String

                        sChar = Mid(.Text, iSelStart, 1)

                        If TextUtils.IsWhiteSpace(sChar) OrElse
                                TextUtils.IsPunctuation(sChar, Not fAllowMinus, False) Then
                            Exit While
                        End If

                        iSelStart += 1
                        .SelLength += 1
                    End While
                End If

            End If

        End With

        ReceiveCursorChange = fReceiveChanges
    End Sub

    ''' <summary>
    ''' Steps the caret one position and reports whether it moved. When the control leaves SelStart
    ''' unchanged, steps of 2 and then 3 are tried from the same place, and False comes back only if
    ''' none of them moves it, which callers take as the end of travel.
    ''' </summary>
    Public Function MoveSelStart(ByVal fForward As Boolean) As Boolean
        Try
            With mtxt
                Dim iSelStart As Integer = .SelStart
                If fForward Then
                    .SelStart += 1
                Else
                    .SelStart -= 1
                End If
                ' Every comparison uses the starting position, so after a failed single step the
                ' next attempt is two positions from the start.
                If .SelStart = iSelStart Then
                    If fForward Then
                        .SelStart += 2
                    Else
                        .SelStart -= 2
                    End If
                    If .SelStart = iSelStart Then
                        If fForward Then
                            .SelStart += 3
                        Else
                            .SelStart -= 3
                        End If
                    End If
                End If
                MoveSelStart = .SelStart <> iSelStart
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "AllText", "MoveSelStart")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Events are turned off only if they were on, and turned back on only in that case.
    ''' </summary>
    Public Sub SelectWithoutChangeEvent(ByVal iSelStart As Integer, ByVal iSelLength As Integer) 'Use when you want to suppress change events
        Dim fChangeEvent As Boolean = ReceiveCursorChange
        If fChangeEvent Then ReceiveCursorChange = False

        With mtxt
            .SelLength = 0 'Repeat this procedure for safety when sSelLength > 1
            .SelStart = iSelStart
            .SelLength = iSelLength
        End With

        If fChangeEvent Then ReceiveCursorChange = True
    End Sub

    ''' <summary>
    ''' Example: with 10 characters and iCount 3, characters 7 to 9 are selected and replaced with
    ''' nothing.
    ''' </summary>
    Public Sub TrimEnd(ByVal iCount As Integer)
        With mtxt
            SelectWithoutChangeEvent(.TextLength - iCount, iCount)
            .SelText = ""
        End With
    End Sub

    ''' <summary>
    ''' When nothing is selected, SelectWord picks the word at the caret and leaves it selected, so
    ''' callers can later overwrite it through SelText.
    ''' </summary>
    Public Function GetSelection(Optional ByVal fAllowMinus As Boolean = False) As String
        With mtxt
            If .SelLength = 0 Then
                SelectWord(fAllowMinus) 'fSelectWord routine automatically called (but not in PwlEntry where you want just single character selections to be possible)
            End If
            If .SelLength > 0 Then
                Return .SelText ' GetSelection only supports text control in plain ascii mode
            Else
                Return ""
            End If

        End With
    End Function

    ''' <summary>
    ''' Toggles case and returns the new text without writing it back. If the first ASCII letter is
    ''' upper case the whole text is lowercased, otherwise every word is capitalised: "hello world"
    ''' gives "Hello World" and "Hello" gives "hello".
    ''' </summary>
    Public Function InitialCaps(Optional ByVal fSaveAndRestoreSelection As Boolean = False) As String
        With mtxt
            Dim iWriteProtectMode As Integer

            iWriteProtectMode = .WriteProtect
            .WriteProtect = enumWriteProtect.atxWPWriteEnable

            ' With saving requested, the word selection that GetSelection creates is undone before
            ' returning; without it, the word stays selected so the caller can replace it with the
            ' result.
            If fSaveAndRestoreSelection Then SaveSelection()

            InitialCaps = GetSelection(True)

            If InitialCaps IsNot Nothing Then
                If TextUtils.IsUpperCase(FirstAlpha(InitialCaps)) Then
                    InitialCaps = StrConv(InitialCaps, VbStrConv.Lowercase)
                Else
                    InitialCaps = StrConv(InitialCaps, VbStrConv.ProperCase)
                End If
            End If

            If fSaveAndRestoreSelection Then RestoreSelection()

            .WriteProtect = iWriteProtectMode
        End With

    End Function

    ''' <summary>
    ''' Same toggle as InitialCaps but for the whole text: "Abc" becomes "abc" because its first
    ''' letter is upper case, and "aBC" becomes "ABC".
    ''' </summary>
    Public Function AllCaps(Optional ByVal fSaveAndRestoreSelection As Boolean = False) As String
        With mtxt
            Dim iWriteProtectMode As Integer

            iWriteProtectMode = .WriteProtect
            .WriteProtect = enumWriteProtect.atxWPWriteEnable

            If fSaveAndRestoreSelection Then SaveSelection()

            AllCaps = GetSelection(True)

            If AllCaps IsNot Nothing Then
                If TextUtils.IsUpperCase(FirstAlpha(AllCaps)) Then
                    AllCaps = AllCaps.ToLower
                Else
                    AllCaps = AllCaps.ToUpper
                End If
            End If

            If fSaveAndRestoreSelection Then RestoreSelection()

            .WriteProtect = iWriteProtectMode
        End With

    End Function

    ''' <summary>
    ''' Toggles hyphenation of the word at the caret and returns the result without changing the
    ''' text. "a-b-c" loses every dash and becomes "abc"; "abc" gets a dash between each pair of
    ''' letters.
    ''' </summary>
    Public Function StitchWord(Optional ByVal fSaveAndRestoreSelection As Boolean = False) As String
        Dim iWriteProtectMode As Integer

        With mtxt
            iWriteProtectMode = .WriteProtect
            .WriteProtect = enumWriteProtect.atxWPWriteEnable

            If fSaveAndRestoreSelection Then SaveSelection()

            StitchWord = GetSelection(True)

            If StitchWord IsNot Nothing Then
                If InStr(StitchWord, "-",
                         CompareMethod.Binary) > 0 Then 'Go across word unmaking all dashes
                    StitchWord = StitchWord.Replace("-", "")
                Else
                    Dim iChar As Integer

                    iChar = 1

                    ' Each pass inserts one dash and skips over it. For "abc": "a-bc" with iChar
                    ' 3, then "a-b-c" with iChar 5, which is not below the length of 5, so the
                    ' loop ends.
                    While (iChar < StitchWord.Length)
                        StitchWord = Left(StitchWord, iChar) & "-" & Mid(StitchWord, iChar + 1)
                        iChar += 2
                    End While
                End If
            End If


            If fSaveAndRestoreSelection Then RestoreSelection()

            .WriteProtect = iWriteProtectMode
        End With
    End Function

    ''' <summary>
    ''' Returns the word at the caret either wrapped in the delimiters or with them removed if it
    ''' already has them; the text in the control is not changed. Both delimiters must be one
    ''' character, otherwise "" is returned; an empty trailing delimiter means the leading one is
    ''' used at both ends.
    ''' </summary>
    Public Function EncloseWord(ByVal sDelim As String, Optional ByVal sTrailingDelim As String = "") As String
        Dim iWriteProtectState As Integer


        Try


            With mtxt
                If sTrailingDelim.Length = 0 Then sTrailingDelim = sDelim


                If sDelim.Length <> 1 OrElse sTrailingDelim.Length <> 1 Then
                    Return ""
                End If

                iWriteProtectState = .WriteProtect

                .WriteProtect = enumWriteProtect.atxWPWriteEnable

                Dim fReceiveChanges As Boolean = ReceiveCursorChange

                ReceiveCursorChange = False


                ' False here means the word selection stops at a minus sign, unlike the
                ' case-changing methods, which pass True.
                EncloseWord = GetSelection(False)

                If EncloseWord IsNot Nothing Then
                    ' For commas, the separator before the word is pulled in when present.
                    ' Example: "hello" preceded by a space becomes " hello", which is then wrapped
                    ' to ", hello,"; "hello," preceded by ", " becomes ", hello,", which already
                    ' has commas at both ends and is stripped to " hello".
                    If sDelim = "," Then
                        Dim iSelStart As Integer
                        Dim iSelLength As Integer

                        iSelStart = .SelStart
                        iSelLength = .SelLength

                        If Left(EncloseWord, 1) <> "," Then
                            If Right(EncloseWord, 1) = "," Then
                                .SelStart -= 2
                                .SelLength = iSelLength + 2
                                ' SelStart is stepped back and the new selection is compared with
                                ' the separator plus the word; if they differ, the original start
                                ' and length are put back.
                                If .SelText <> ", " & EncloseWord Then
                                    .SelStart = iSelStart
                                    .SelLength = iSelLength
                                Else
                                    EncloseWord = ", " & EncloseWord
                                End If
                            Else
                                .SelStart -= 1
                                .SelLength = iSelLength + 1
                                If .SelText <> " " & EncloseWord Then
                                    .SelStart = iSelStart
                                    .SelLength = iSelLength
                                Else
                                    EncloseWord = " " & EncloseWord
                                End If
                            End If
                        End If
                    End If
                    ' The length test keeps a bare pair from being stripped to nothing: "(word)"
                    ' becomes "word", but "()" is wrapped again as "(())".
                    If Left(EncloseWord, 1) = sDelim AndAlso Right(EncloseWord, 1) = sTrailingDelim And EncloseWord.Length > 2 Then
                        EncloseWord = Mid(EncloseWord, 2, EncloseWord.Length - 2)
                    Else
                        EncloseWord = sDelim & EncloseWord & sTrailingDelim
                    End If
                End If

                ReceiveCursorChange = fReceiveChanges

                .WriteProtect = iWriteProtectState
            End With

        Catch ex As Exception
            mtxt.WriteProtect = iWriteProtectState
            gLogger.WriteException(ex, "JobEditor", "EncloseWord")
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' An empty trailing delimiter makes EncloseWord use the quote at both ends.
    ''' </summary>
    Public Function SingleQuoteWord() As String
        Return EncloseWord("'", "")
    End Function

    Public Function DoubleQuoteWord() As String
        Return EncloseWord("""", "")

    End Function

    ''' <summary>
    ''' Deletes the word at the caret, or the current selection if there is one, and then keeps
    ''' deleting one character at a time while the next character is whitespace or punctuation.
    ''' </summary>
    Public Sub DeleteWord() 'Selects and erases word, also erases step of whitespace or puncutation after word

        Dim fReceiveChanges As Boolean = ReceiveCursorChange
        Dim iWriteProtectMode As Integer

        With mtxt
            iWriteProtectMode = .WriteProtect
            .WriteProtect = enumWriteProtect.atxWPWriteEnable

            GetSelection()


            .SelText = ""
            ' After the word is removed, one character after the caret is selected so the loop can
            ' test it.
            .SelLength += 1

            ' Each pass deletes the tested character and selects the next one, so a run such as ",
            ' " after the word disappears with it.
            While (TextUtils.IsWhiteSpace(.SelText) OrElse TextUtils.IsPunctuation(.SelText, True, False))
                .SelText = ""
                .SelLength = 1
            End While

            .SelLength = 0
        End With

        ReceiveCursorChange = fReceiveChanges
        mtxt.WriteProtect = iWriteProtectMode
    End Sub

    Public Function CommaEnclose() As String
        Return EncloseWord(",", "")
    End Function

    Public Function ParensEnclose() As String
        Return EncloseWord("(", ")")
    End Function

    Public Function BracketEnclose() As String
        Return EncloseWord("[", "]")
    End Function

    ''' <summary>
    ''' Returns the punctuation followed by enough spaces for the text at the caret, and reports the
    ''' caret position and the character that should start the next sentence; the text is not
    ''' changed. One space is added for each of the next two characters that is not a space: before
    ''' "next" the result for "." is ".  " with 'n' at the caret, before " next" it is ". " with 'n'
    ''' one further on, and before "  next" it is "." with 'n' two further on.
    ''' </summary>
    Public Function SentenceEnd(ByVal sPunct As String, ByRef iStartPosition As Integer, ByRef iCapLetterPosition As Integer, ByRef sCapLetter As String) As String
        Dim iSelLength As Integer


        SentenceEnd = ""

        sCapLetter = ""

        Dim iWriteProtectMode As Integer

        iWriteProtectMode = mtxt.WriteProtect
        mtxt.WriteProtect = enumWriteProtect.atxWPWriteEnable

        Dim fReceiveChanges As Boolean = ReceiveCursorChange

        ReceiveCursorChange = False


        With mtxt
            ' The caret position is returned through iStartPosition and is also where the caret is
            ' left at the end.
            iStartPosition = mtxt.SelStart

            iSelLength = 1
            .SelLength = iSelLength

            ' A non-space right at the caret needs a space, and the first such character is the
            ' one to capitalise.
            If .SelText <> Chr(32) Then
                SentenceEnd = SentenceEnd & " "
                sCapLetter = .SelText
                iCapLetterPosition = .SelStart
            End If


            .SelLength = 0
            .SelStart = iStartPosition + 1
            .SelLength = iSelLength

            If .SelText <> Chr(32) Then
                SentenceEnd = SentenceEnd & " "
                If sCapLetter.Length = 0 Then
                    sCapLetter = .SelText
                    iCapLetterPosition = .SelStart
                End If
            End If


            ' When both following characters are spaces, the third character is taken as the one
            ' to capitalise without testing what it is.
            If sCapLetter.Length = 0 Then
                .SelLength = 0
                .SelStart = iStartPosition + 2
                .SelLength = iSelLength
                sCapLetter = .SelText
                iCapLetterPosition = .SelStart
            End If

            .SelLength = 0
            .SelStart = iStartPosition

            ' The spaces were built first, so the punctuation is placed in front at the end.
            SentenceEnd = sPunct & SentenceEnd
        End With

        ReceiveCursorChange = fReceiveChanges
        mtxt.WriteProtect = iWriteProtectMode
    End Function

    ''' <summary>
    ''' Walks forward one step at a time and stops with the first punctuation character selected;
    ''' with none found the walk ends at the end of the text or where MoveSelStart can go no
    ''' further.
    ''' </summary>
    Public Sub NextPunctuation()
        Dim iWriteProtectState As Integer = mtxt.WriteProtect

        mtxt.WriteProtect = enumWriteProtect.atxWPWriteEnable
        Dim fReceiveChanges As Boolean = ReceiveCursorChange

        ReceiveCursorChange = False

        With mtxt
            ' The one-character selection from the previous pass is kept while stepping; only
            ' SelStart changes.
            While (.SelStart < .TextLength)
                If MoveSelStart(True) Then
                    .SelLength = 1
                    If TextUtils.IsPunctuation(.SelText, True, False) Then
                        ReceiveCursorChange = fReceiveChanges
                        mtxt.WriteProtect = iWriteProtectState

                        Exit Sub
                    End If
                Else
                    Exit While
                End If
            End While

        End With

        ReceiveCursorChange = fReceiveChanges
        mtxt.WriteProtect = iWriteProtectState
    End Sub

    ''' <summary>
    ''' Walks backward one position at a time by changing SelStart directly, stopping with the first
    ''' punctuation character selected or at the start of the text.
    ''' </summary>
    Public Sub PreviousPunctuation()
        Dim iWriteProtectState As Integer = mtxt.WriteProtect

        mtxt.WriteProtect = enumWriteProtect.atxWPWriteEnable
        Dim fReceiveChanges As Boolean = ReceiveCursorChange

        ReceiveCursorChange = False

        With mtxt
            While (.SelStart > 0)
                .SelStart -= 1
                .SelLength = 1
                If TextUtils.IsPunctuation(.SelText, True, False) Then
                    ReceiveCursorChange = fReceiveChanges
                    mtxt.WriteProtect = iWriteProtectState

                    Exit Sub
                End If
            End While

        End With

        ReceiveCursorChange = fReceiveChanges
        mtxt.WriteProtect = iWriteProtectState
    End Sub

    ''' <summary>
    ''' Moves forward to the first non-whitespace character and hands over to SelectWord, which
    ''' scans back to the start of that word and selects it whole.
    ''' </summary>
    Public Sub NextWord()
        Dim iWriteProtectState As Integer = mtxt.WriteProtect

        mtxt.WriteProtect = enumWriteProtect.atxWPWriteEnable
        Dim fReceiveChanges As Boolean = ReceiveCursorChange

        ReceiveCursorChange = False

        With mtxt
            While (.SelStart < .TextLength)
                If MoveSelStart(True) Then
                    .SelLength = 1
                    If Not TextUtils.IsWhiteSpace(.SelText) Then
                        SelectWord()
                        ReceiveCursorChange = fReceiveChanges
                        mtxt.WriteProtect = iWriteProtectState
                        Exit Sub
                    End If
                Else
                    Exit While
                End If
            End While

        End With

        ReceiveCursorChange = fReceiveChanges
        mtxt.WriteProtect = iWriteProtectState
    End Sub

    ''' <summary>
    ''' Same as NextWord but walks backward by changing SelStart directly, stopping at the first
    ''' non-whitespace character before the caret.
    ''' </summary>
    Public Sub PreviousWord()
        Dim iWriteProtectState As Integer = mtxt.WriteProtect

        mtxt.WriteProtect = enumWriteProtect.atxWPWriteEnable
        Dim fReceiveChanges As Boolean = ReceiveCursorChange

        ReceiveCursorChange = False

        With mtxt
            While (.SelStart > 0)
                .SelStart -= 1
                .SelLength = 1
                If Not TextUtils.IsWhiteSpace(.SelText) Then
                    SelectWord()
                    ReceiveCursorChange = fReceiveChanges
                    mtxt.WriteProtect = iWriteProtectState
                    Exit Sub
                End If
            End While
        End With

        ReceiveCursorChange = fReceiveChanges
        mtxt.WriteProtect = iWriteProtectState
    End Sub

    ''' <summary>
    ''' SelFText takes rich-text markup, so the formatting in sRichText is inserted at the caret.
    ''' </summary>
    Public Sub InsertRichText(ByVal sRichText As String) 'Puts text where cursor is at, unlike txtHistory.text = txtHistory.text &
        'srichtext which puts it at end
        With mtxt
            Dim iSelStart As Integer

            iSelStart = .SelStart
            .SelFText = sRichText
            ' The length read back after the insert is taken as the inserted span. Example: with
            ' the caret at 10 and a span of 5, the caret ends at 15, just after the new text.
            Dim iSessionTextLength As Integer = .SelLength

            .SelLength = 0
            .SelStart = iSelStart + iSessionTextLength
        End With
    End Sub

    ''' <summary>
    ''' CShort raises an OverflowException for a line spacing or font size outside the Short range.
    ''' </summary>
    Public Sub SetSizeAndFontFromDisplaySet(ByVal oDisplaySet As DisplaySet)
        mtxt.LineSpacing = CShort(oDisplaySet.LineSpacing)

        SetFont(oDisplaySet.FontName, CShort(oDisplaySet.FontSize), oDisplaySet.Bold, oDisplaySet.Italic, oDisplaySet.Underline)
    End Sub

    ''' <summary>
    ''' Gives every character of the text the background colour of the display set, replacing any
    ''' existing highlight, and then sets the control's own background to the same colour;
    ''' foreground colours are left alone.
    ''' </summary>
    Public Sub SetColorsFromDisplaySet(ByVal oDisplaySet As DisplaySet)
        TextColorChange(False, oDisplaySet.ColorBackground, 0, mtxt.TextLength)
        mtxt.BackColor = oDisplaySet.ColorBackground
    End Sub

    ''' <summary>
    ''' Collapses the selection and places the caret. The default of -1 means keep the current
    ''' start, so a selection from 4 of length 3 becomes a caret at 4.
    ''' </summary>
    Public Sub EraseSelectionAndMoveSelStart(Optional ByVal iNewSelStart As Integer = -1)
        With mtxt
            If iNewSelStart = -1 Then iNewSelStart = mtxt.SelStart
            .SelLength = 0

            .SelStart = iNewSelStart
        End With
    End Sub


    ''' <summary>
    ''' Clears the attributes that SetFont only ever sets, plus paragraph alignment, indents and
    ''' line spacing.
    ''' </summary>
    Public Sub Reset()
        With mtxt
            .FontBold = 0
            .FontItalic = 0
            .FontUnder = 0
            .Alignment = enumAlignment.atxAlignLeft

            .LeftIndent = 0
            .RightIndent = 0
            .FirstLineIndent = 0
            .BottomIndent = 0
            .TopIndent = 0
            .LineSpacing = 0
        End With
    End Sub

    ''' <summary>
    ''' Returns the first character that is an ASCII letter A to Z in either case, or "" if there is
    ''' none. For "'42 apples" it returns "a"; letters outside A to Z, such as accented ones, are
    ''' skipped.
    ''' </summary>
    Private Function FirstAlpha(ByVal sText As String) As String
        Dim iChar As Integer
        Dim sChar As String


        For iChar = 0 To sText.Length - 1
            sChar = sText.Substring(iChar, 1)

            If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", sChar.ToUpper) > 0 Then Return sChar
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Selects the whole line the caret is on by comparing the control's LineNumber before and
    ''' after each one-character step.
    ''' </summary>
    Public Sub MarkLine()
        With mtxt
            Dim iSelStart As Integer
            Dim iWriteProtectMode As Integer

            iWriteProtectMode = .WriteProtect
            .WriteProtect = enumWriteProtect.atxWPWriteEnable

            Dim iLine As Integer

            iLine = .LineNumber

            Do
                iSelStart = .SelStart

                ' Stepping back continues until SelStart stops changing, which happens at the
                ' start of the text, or until the line number changes, in which case the caret
                ' steps forward again to the line's first character.
                .SelStart -= 1

                If iSelStart = .SelStart Then Exit Do

                If iSelStart <> .SelStart AndAlso iLine <> .LineNumber Then
                    .SelStart += 1
                    Exit Do
                End If
            Loop

            ' The selection grows one character at a time until the line number differs from the
            ' starting line or the end of the text is reached.
            Do
                If .SelStart + .SelLength < .TextLength Then
                    .SelLength += 1
                Else
                    GoTo LineMarked
                End If
            Loop While iLine = .LineNumber

            ' The character that took the selection onto the next line is dropped; when the end of
            ' the text is reached instead, nothing is dropped.
            .SelLength -= 1
LineMarked:
            .WriteProtect = iWriteProtectMode
        End With
    End Sub


    ''' <summary>
    ''' Returns the control's NTag value at the caret and leaves the caret where it was with nothing
    ''' selected.
    ''' </summary>
    Public Function GetNTag() As Integer
        Dim iWriteProtectMode As Integer
        Dim iSelStart As Integer

        With mtxt
            iWriteProtectMode = .WriteProtect
            .WriteProtect = enumWriteProtect.atxWPWriteEnable
            iSelStart = .SelStart
            GetNTag = .NTag
            .SelLength = 0
            .SelStart = iSelStart

            .WriteProtect = iWriteProtectMode
        End With
    End Function

    ''' <summary>
    ''' Places the caret on the last character before calling the control's own FindNTag, so the
    ''' search begins from the end of the text.
    ''' </summary>
    Public Function FindNTag(ByVal iTag As Integer) As Boolean
        'Moves cursor to any sentence start/end location with desired tag, put selection length=0 before calling
        With mtxt
            .SelLength = 0
            .SelStart = .TextLength - 1

            FindNTag = .FindNTag(iTag, 0)
        End With
    End Function

    ''' <summary>
    ''' Moves the caret to the first character of the previous or next word, treating everything
    ''' that is not whitespace as part of a word. Left from the start of "world" in "say hello
    ''' world" skips the space and "hello" and lands at 4; right from 4 skips "hello" and the space
    ''' and lands at 10.
    ''' </summary>
    Public Sub WordMovement(ByVal fLeft As Boolean)

        With mtxt
            Dim iWriteProtectMode As Integer
            Dim iNewSelStart As Integer

            iWriteProtectMode = .WriteProtect
            .WriteProtect = enumWriteProtect.atxWPWriteEnable

            iNewSelStart = .SelStart
            .SelLength = 0
            .SelStart = iNewSelStart

            If fLeft Then
                If .SelStart > 0 Then MoveSelStart(False)
                ' When the first step left lands on whitespace, the caret crosses that whitespace
                ' first and then the word before it.
                If TextUtils.IsWhiteSpace(Mid(.Text, .SelStart + 1, 1)) Then GoTo EndSkip

                ' iNewSelStart remembers the last non-whitespace position passed, so that when
                ' whitespace is met the caret can step forward onto the word's first character.
                While (.SelStart > 0)
                    If TextUtils.IsWhiteSpace(Mid(.Text, .SelStart + 1, 1)) Then
                        GoTo EndWord
                    Else
                        iNewSelStart = .SelStart
                        If Not MoveSelStart(False) Then
                            GoTo EndWord
                        End If
                    End If
                End While
                GoTo EndWord

Skip:
                ' Crosses whitespace going left; the first non-whitespace character passes control
                ' to the word-crossing loop.
                If Not TextUtils.IsWhiteSpace(Mid(.Text, .SelStart + 1, 1)) Then GoTo EndSkipWord
                iNewSelStart = .SelStart
                If Not MoveSelStart(False) Then GoTo EndSkipWord
EndSkip:
                If .SelStart > 0 Then GoTo Skip
                GoTo EndSkipWord

SkipWord:
                ' Crosses the word going left until whitespace or the start of the text.
                If TextUtils.IsWhiteSpace(Mid(.Text, .SelStart + 1, 1)) Then GoTo EndWord
                iNewSelStart = .SelStart
                If Not MoveSelStart(False) Then GoTo EndWord
EndSkipWord:
                If .SelStart > 0 Then GoTo SkipWord
EndWord:
                ' Stepping forward onto the remembered position is skipped at the start of the
                ' text, so a word at position 0 leaves the caret at 0.
                If iNewSelStart <> .SelStart AndAlso .SelStart <> 0 Then .SelStart = iNewSelStart
                'selStart=0 condition prevents problems with selStart=textLength
            Else
                ' Going right, the first step leaves the current character, and the caret then
                ' crosses the rest of the word and the whitespace after it.
                If .SelStart < .TextLength Then
                    MoveSelStart(True)
                End If

                If TextUtils.IsWhiteSpace(Mid(.Text, .SelStart + 1, 1)) Then GoTo EndSkipRight

                While (.SelStart < .TextLength)
                    If TextUtils.IsWhiteSpace(Mid(.Text, .SelStart + 1, 1)) Then
                        GoTo EndSkipRight
                    Else
                        iNewSelStart = .SelStart
                        If Not MoveSelStart(True) Then
                            GoTo EndSkipRight
                        End If
                    End If
                End While
                GoTo EndSkipRight


SkipRight:
                ' The first non-whitespace character after the gap is the start of the next word,
                ' and the caret stops on it.
                If Not TextUtils.IsWhiteSpace(Mid(.Text, .SelStart + 1, 1)) Then GoTo MovementDone
                iNewSelStart = .SelStart
                If Not MoveSelStart(True) Then GoTo MovementDone
EndSkipRight:
                If .SelStart < .TextLength Then GoTo SkipRight
            End If
MovementDone:
            .WriteProtect = iWriteProtectMode
        End With
    End Sub


    ''' <summary>
    ''' A move left is MoveSelStart with fForward False, including its larger retry steps when a
    ''' single step does not move the caret.
    ''' </summary>
    Public Sub CharacterMovement(ByVal fLeft As Boolean)
        MoveSelStart(Not fLeft)
    End Sub

    ''' <summary>
    ''' Collapses any selection and puts the caret after the last character.
    ''' </summary>
    Public Sub MoveToEnd()

        With mtxt
            .SelLength = 0
            .SelStart = .TextLength
        End With
    End Sub

End Class
