Imports System.IO
Public Class ucReplacement

    ''' <summary>
    ''' Status carries progress and result messages. StatusError carries messages for actions that
    ''' were refused. Both are raised here and left to the host to show.
    ''' </summary>
    Public Event Status(ByVal sMsg As String)
    Public Event StatusError(ByVal sErrorMsg As String)

    ''' <summary>
    ''' Chooses the captions, column widths and row colours, and is passed to the add and edit
    ''' dialogs. The grid layout reads it when data is bound, so set it before LoadFromFile.
    ''' </summary>
    Private mfIsPhrase As Boolean
    ''' <summary>
    ''' Path read by LoadFromFile and written by Save. Save also writes a copy of the previous file
    ''' to this path plus ".bak".
    ''' </summary>
    Private msFile As String
    ''' <summary>
    ''' Backing array and grid data source. It is Nothing when empty, grows by one in Add and
    ''' shrinks in delete, and must be rebound to the grid after each resize because ReDim replaces
    ''' the array.
    ''' </summary>
    Private mData() As MemoryTextPair
    ''' <summary>
    ''' Last search text, set by SearchInGrid and offered again by the Find prompt. While it is
    ''' empty, FindNext refuses to run.
    ''' </summary>
    Private msFindLastText As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        With grd.DisplayLayout
            ' These settings override the designer ones, for example turning row selectors on.
            ' Adding and deleting through the grid itself is switched off, so the list changes
            ' only through the buttons.
            .GroupByBox.Hidden = True

            'in SpeechCAT we don't want rows to be added
            .Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No

            'columns can't be moved
            .Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed

            .Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Synchronized
            .Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
            .Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
            .Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
            .Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
            .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
            ' Only one row can be selected at a time, and cells cannot be selected.
            .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
            .Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        End With
    End Sub

    ''' <summary>
    ''' Setting the path does not load anything. LoadFromFile must be called afterwards.
    ''' </summary>
    Public Property File() As String
        Get
            Return msFile
        End Get
        Set(ByVal Value As String)
            msFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by grd_InitializeLayout and ResizeGrid when the grid binds, so changing it after
    ''' LoadFromFile has no visible effect until the layout is initialized again.
    ''' </summary>
    Public Property IsPhrase() As Boolean
        Get
            Return mfIsPhrase
        End Get
        Set(ByVal Value As Boolean)
            mfIsPhrase = Value
        End Set
    End Property

    Public Sub FindText()
        Try
            RaiseEvent Status("Hotkeys are Ctrl + F (Find), and F3 (Find Next).")

            ' A new prompt is created on each call, pre-filled with the last search text. Each
            ' NewText event it raises runs mfrmPromptFind_NewText, which searches from the first
            ' row while the dialog is still open.
            mfrmPromptFind = New PromptText(msFindLastText, "Word", "", True, "Please enter the word to search for.", "Find")
            mfrmPromptFind.ShowDialog(Me)
            mfrmPromptFind.Dispose()
            mfrmPromptFind = Nothing

        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "FindText")
        End Try
    End Sub

    Public Sub FindNext()
        Try
            If msFindLastText.Length = 0 Then
                RaiseEvent StatusError("There is no Search Text.  First, please search using Find.")
                Exit Sub
            End If

            'exit if there are no rows
            If grd.ActiveRow Is Nothing Then
                RaiseEvent StatusError("There is nothing to search through.")
                Exit Sub
            End If

            'search in the grid starting at the first row after the ActiveRow
            '--------------------------------------------------------
            If SearchInGrid(msFindLastText, grd.ActiveRow.Index + 1) = False Then
                RaiseEvent Status("The text: '" & msFindLastText & "' was not found.")
            Else
                RaiseEvent Status("Found Text: '" & msFindLastText & "'.")
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "FindNext")
        End Try
    End Sub

    'loads contents of file
    Public Sub LoadFromFile()
        Try
            ' Cleared first so a reload replaces the list instead of appending to it. A missing
            ' file leaves the grid bound to Nothing, which shows it empty.
            mData = Nothing
            If msFile Is Nothing = False AndAlso System.IO.File.Exists(msFile) = True Then
                ' In Visual Basic the string separator converts to its first character, so this
                ' splits at carriage returns. The next line strips the line feed left at the start
                ' of each piece, so a CRLF file gives one entry per line.
                Dim as1() As String = Utils.TextFileToString(msFile).Split(vbCrLf)
                If as1 Is Nothing = False Then
                    Dim i1 As Integer
                    For i1 = 0 To as1.GetUpperBound(0)
                        as1(i1) = as1(i1).Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, "")
                        ' Only lines with exactly one bar are used. For example, "abc|xyz" is
                        ' added while "a|b|c" and "abc" are skipped. Blank sides are dropped
                        ' silently because fVerbose is False.
                        Dim as2() As String = as1(i1).Split("|")
                        If as2 Is Nothing = False AndAlso as2.GetUpperBound(0) = 1 Then Add(as2(0), as2(1), False)
                    Next
                End If
            End If
            ' Bound even when mData is Nothing, so a missing or empty file clears the grid.
            grd.DataSource = mData
            grd.DataBind()
        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "LoadFromFile")
        End Try
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            If mData Is Nothing Then Return 0 Else Return mData.GetLength(0)
        End Get
    End Property

    ''' <summary>
    ''' Neither rebinds the grid nor checks for duplicates. Callers rebind, and only mfrmAdd_Add
    ''' refuses duplicates, so a file containing repeated left sides loads them all.
    ''' </summary>
    Private Sub Add(ByVal sLeft As String, ByVal sRight As String, ByVal fVerbose As Boolean)
        Try
            If sLeft Is Nothing OrElse sLeft.Length = 0 Then
                If fVerbose = True Then RaiseEvent StatusError("The left side of the replacement can't be blank.")
                Exit Sub
            End If
            If sRight Is Nothing OrElse sRight.Length = 0 Then
                If fVerbose = True Then RaiseEvent StatusError("The right side of the replacement can't be blank.")
                Exit Sub
            End If

            If mData Is Nothing Then
                ReDim mData(0)
            Else
                ReDim Preserve mData(mData.GetLength(0))
            End If
            mData(mData.GetUpperBound(0)) = New MemoryTextPair(sLeft, sRight)
            If fVerbose = True Then RaiseEvent Status("Added: '" & sLeft & "'")
        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "Add")
        End Try
    End Sub


    ''' <summary>
    ''' Declared WithEvents so the NewText and Add events of these dialogs reach the handlers below.
    ''' </summary>
    Private WithEvents mfrmPromptFind As PromptText
    Private WithEvents mfrmAdd As ReplacementAdd

#Region "Grid management"

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        Try
            ' get the band
            With e.Layout.Bands(0)
                ' The columns come from the bound pair type. Fixing their positions keeps the left
                ' side first.
                .Columns("Text1").Header.VisiblePosition = 0
                .Columns("Text2").Header.VisiblePosition = 1

                'set the appearance differently depending on whether or not this is the phrase dictionary
                If mfIsPhrase = True Then
                    ' The phrase list and the word list use different pairs of alternating row
                    ' colours taken from gAppAppearance.
                    .Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
                    .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
                Else
                    .Override.RowAppearance.BackColor = gAppAppearance.ColorCourtroom1
                    .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorCourtroom2
                End If

            End With
            ' Column widths and captions are applied here as well as on resize, because the
            ' columns only exist once data is bound.
            ResizeGrid()
        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "grd_InitializeLayout")
        End Try
    End Sub

    Private Sub grd_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grd.InitializeRow
        ' Every row gets the same fixed height, whatever its text length.
        e.Row.Height = 60
    End Sub

    Private Sub grd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Resize
        Try
            ResizeGrid()
        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "grd_Resize")
        End Try
    End Sub

    Private Sub ResizeGrid()
        Try
            ' Before binding there is no band with Text1 and Text2 columns, so sizing is skipped.
            If grd.DataSource Is Nothing Then Exit Sub

            With grd.DisplayLayout.Bands(0)
                If mfIsPhrase = True Then
                    .Columns("Text1").Header.Caption = "Phrase"
                    ' In phrase mode both columns take half the width minus 20. A 404-pixel grid
                    ' gives 182 each.
                    .Columns("Text1").Width = CInt((grd.Width / 2) - 20)
                    .Columns("Text2").Width = .Columns("Text1").Width
                Else
                    .Columns("Text1").Header.Caption = "Word"
                    ' In word mode the word column takes a quarter of the width and the
                    ' replacement takes the rest minus 40. A 404-pixel grid gives 101 and 263.
                    .Columns("Text1").Width = CInt((grd.Width / 4))
                    .Columns("Text2").Width = CInt(grd.Width - .Columns("Text1").Width - 40)
                End If
                .Columns("Text2").Header.Caption = "Replacement Text"
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "ResizeGrid")
        End Try
    End Sub

#End Region
#Region "Button management"

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            mfrmAdd = New ReplacementAdd(Me.mfIsPhrase)
            Me.ParentForm.Visible = False
            Try
                mfrmAdd.ShowDialog(Me)
                mfrmAdd.Dispose()
                mfrmAdd = Nothing
                RaiseEvent Status("")
            Catch ex As Exception
                gLogger.WriteException(ex, "ucReplacement", "btnAdd_Click")
            End Try
            Me.ParentForm.Visible = True
        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "btnAdd_Click2")
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            RaiseEvent Status("")

            Dim frmEdit1 As New ReplacementEditor(Me.mfIsPhrase)

            Dim sRHS As String = Nothing
            Dim sLHS As String = Nothing
            Dim iIndex As Integer
            ' The entry is located by its Text1 value rather than by grid position, since header
            ' clicks can sort the grid away from array order. The first case-insensitive match
            ' supplies the index passed to SetItem.
            If Utils.GetSelectedValue(grd, "Text1", sLHS, 0) = True _
            AndAlso Find(sLHS, sRHS, iIndex) = True Then
                'set the values in the editor
                frmEdit1.Text1 = sLHS
                frmEdit1.Text2 = sRHS

                'show the editor
                Me.ParentForm.Visible = False

                Try
                    If frmEdit1.ShowDialog(Me) = DialogResult.OK Then
                        'if they click OK then change the values in the grid
                        SetItem(iIndex, frmEdit1.Text1, frmEdit1.Text2)
                    End If
                Catch ex As Exception
                    gLogger.WriteException(ex, "ucReplacement2", "btnEdit_Click")
                End Try
                Me.ParentForm.Visible = True
                frmEdit1.Dispose()

                Exit Sub    '-------->

            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "btnEdit_Click")
        End Try
    End Sub

    'assigns the RH string for the LH string
    Private Function Find(ByVal sLHS As String, ByRef sRHS As String, ByRef iIndex As Integer) As Boolean
        Try
            ' When nothing matches, sRHS is left as the caller passed it. If an exception is
            ' caught, the function returns False.
            iIndex = -1 'default to no value found

            If mData Is Nothing Then Return False     '----------->

            Dim i1 As Integer
            For i1 = 0 To mData.GetUpperBound(0)
                ' CompareMethod.Text makes the match case-insensitive, and the first match wins.
                If StrComp(sLHS, mData(i1).Text1, CompareMethod.Text) = 0 Then
                    sRHS = mData(i1).Text2
                    iIndex = i1
                    Return True    ' ----------->
                End If
            Next

            Return False    '---->
        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "Find")
        End Try
    End Function

    Private Sub SetItem(ByVal iIndex As Integer, ByVal sLHS As String, ByVal sRHS As String)
        Try
            ' An index past the end is ignored.
            If mData Is Nothing OrElse mData.GetUpperBound(0) < iIndex Then Exit Sub
            mData(iIndex).SetText1(sLHS)
            mData(iIndex).SetText2(sRHS)
        Catch ex As Exception
            gLogger.WriteException(ex, "SetItem", "Find")
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Dim sText1 As String = Nothing
            RaiseEvent Status("")
            ' Deletes the first entry whose Text1 matches the selected value, ignoring case.
            If Utils.GetSelectedValue(grd, "Text1", sText1, 0) = True AndAlso mData Is Nothing = False Then
                Dim i1 As Integer
                For i1 = 0 To mData.GetUpperBound(0)
                    If StrComp(mData(i1).Text1, sText1, CompareMethod.Text) = 0 Then

                        Dim i2 As Integer
                        For i2 = i1 + 1 To mData.GetUpperBound(0)
                            mData(i2 - 1) = mData(i2)
                        Next

                        ' Deleting the last remaining entry sets the array to Nothing rather than
                        ' an empty array, matching the Nothing checks used everywhere else.
                        If mData.GetUpperBound(0) = 0 Then
                            mData = Nothing
                        Else
                            ReDim Preserve mData(mData.GetUpperBound(0) - 1)
                        End If

                        ' Rebound because ReDim Preserve produced a new array.
                        grd.DataSource = mData
                        grd.DataBind()

                        RaiseEvent Status("Deleted: '" & sText1 & "'.")

                        Exit Sub
                    End If
                Next
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "btnDelete_Click")
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindText()
    End Sub

#End Region

#Region "Form Add management"

    Private Sub mfrmAdd_Add(ByVal msWordPhrase As String, ByVal msReplacement As String, ByRef fCancel As Boolean) Handles mfrmAdd.Add
        If mData Is Nothing = False Then
            Dim i1 As Integer
            For i1 = 0 To mData.GetUpperBound(0)
                ' The comparison ignores case, so ToUpper does not change the result: "Court" is
                ' refused when "COURT" exists. Setting fCancel ByRef reports the refusal back to
                ' the dialog. Blank sides are instead rejected inside Add, with an error status.
                If StrComp(mData(i1).Text1, msWordPhrase.ToUpper, CompareMethod.Text) = 0 Then
                    fCancel = True
                    Exit Sub    '---------->
                End If
            Next
        End If

        Add(msWordPhrase, msReplacement, True)
        ' Rebound because Add replaced the array.
        grd.DataSource = mData
        grd.DataBind()
    End Sub

#End Region
#Region "Handle the find text"

    'sText change events
    Private Sub mfrmPromptFind_NewText(ByVal sText As String) Handles mfrmPromptFind.NewText
        ' Each new text from the prompt restarts the search at row 0.
        Try
            'search in the grid starting at the first row
            '--------------------------------------------------------
            If SearchInGrid(sText) = False Then
                RaiseEvent Status("The text: '" & sText & "' was not found.")
            Else
                RaiseEvent Status("Found Text: '" & sText & "'.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "mfrmPromptFind_NewText")
        End Try
    End Sub

    'assumes sText is valid
    'allows the user to type in the previous search text
    '-----------------------------------------------------
    Private Function SearchInGrid(ByVal sText As String, Optional ByVal iStart As Integer = 0) As Boolean
        Try

            Dim iLoop As Integer
            ' Scans the grid rows in their displayed order, not mData. It finds a case-insensitive
            ' substring in either column.
            For iLoop = iStart To grd.Rows.Count - 1
                If InStr(grd.Rows(iLoop).Cells("Text1").Value, sText, CompareMethod.Text) > 0 _
                OrElse InStr(grd.Rows(iLoop).Cells("Text2").Value, sText, CompareMethod.Text) > 0 Then

                    'searching in the pronunciation string could change the value! might not be a good idea

                    'found it!
                    For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grd.Selected.Rows
                        ' The selection is cleared and the match made the active row, so FindNext
                        ' resumes from the row after it.
                        row.Selected = False
                    Next
                    grd.ActiveRow = grd.Rows(iLoop)
                    msFindLastText = sText
                    Return True     '-------->
                End If

                'save just in case the Rows(i) returned an error
                msFindLastText = sText
            Next

            ' Also returns False when iStart is past the last row. If an exception is caught, the
            ' result is False.
            Return False     '-------->

        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "SearchInGrid")
        End Try
    End Function

#End Region
#Region "Save the file"

    Public Sub Save()
        Try
            ' Without a path nothing is written and no backup is made.
            If msFile Is Nothing OrElse msFile.Length = 0 Then Exit Sub '----------> dictionary not specified

            If System.IO.File.Exists(msFile) Then
                System.IO.File.Copy(msFile, msFile & ".bak", True)
                System.IO.File.Delete(msFile)
            End If

            If mData Is Nothing Then Exit Sub   '----------->

            ' Rewrites the file as one "Text1|Text2" line per entry, with spaces trimmed.
            ' WriteLine ends lines with CRLF, which is the format LoadFromFile splits.
            Dim streamtW As StreamWriter = New System.IO.StreamWriter(msFile, False)

            Dim i As Integer
            Try
                For i = 0 To mData.GetUpperBound(0)
                    streamtW.WriteLine(mData(i).Text1.Trim(" ") & "|" & mData(i).Text2.Trim(" "))
                Next i
            Finally
                ' Closing flushes the writer, and runs even when the loop fails. Any exception
                ' is only logged.
                streamtW.Close()
            End Try
        Catch ex As Exception
            gLogger.WriteException(ex, "ucReplacement", "Save")
        End Try
    End Sub

#End Region

End Class
