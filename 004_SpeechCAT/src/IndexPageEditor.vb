''' <summary>
''' Dialog for one index list of a Job loaded from file. Grid rows are copies of the job's entries.
''' Changes reach the job only through Apply or the toolbar actions, which write to mJob and then
''' call Gather to rebind.
''' </summary>
Public Class IndexPageEditor
    Inherits System.Windows.Forms.Form
    Private mJob As Job
    Private mStyle As Style
    Private miListNumber As Integer
    ''' <summary>
    ''' Grid data source. Gather rebuilds it on each refresh and sorts it by page text, so its order
    ''' can differ from the job's stored order.
    ''' </summary>
    Private mList() As MemoryTextPairRW2
    ''' <summary>
    ''' Filled in the same loop as mList but before the sort, so element i follows the job's order
    ''' rather than the grid's.
    ''' </summary>
    Private tempIndexLineOrganizerList() As TempIndexLineOrganizer

    Private mStatus As StatusWrapper

    Public Sub New(ByVal sFile As String, ByVal iListNumber As Integer)
        InitializeComponent()
        ' The job is loaded from sFile and its style from the file the job names; the grid stays
        ' empty until Load calls OnListNumberChange.
        mJob = New Job(sFile)
        mStyle = New Style(mJob.StyleFile)
        miListNumber = iListNumber
        mStatus = New StatusWrapper(Status)
    End Sub

    Private Sub IndexPageEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OnListNumberChange()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The button's DialogResult of OK closes the form once Apply returns.
        Apply()
    End Sub
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Apply()
    End Sub
    Private Sub Gather()
        Try
            ' An empty list unbinds the grid and returns early, leaving mList as the previous list
            ' left it.
            If mJob.IndexCount(miListNumber) = 0 Then
                grd.DataSource = Nothing
                grd.DataBind()
                Utils.SetNullable(grd)
                Exit Sub
            End If
            ' Every element is overwritten in the loop below, so no preserved value survives.
            ReDim Preserve mList(0 To mJob.IndexCount(miListNumber) - 1)
            ReDim Preserve tempIndexLineOrganizerList(0 To mJob.IndexCount(miListNumber) - 1)
            Dim i As Integer
            For i = 0 To mJob.IndexCount(miListNumber) - 1
                mList(i) = New MemoryTextPairRW2(mJob.IndexName(miListNumber, i), mJob.IndexPage(miListNumber, i).ToString)
                tempIndexLineOrganizerList(i) = New TempIndexLineOrganizer(mList(i), mJob.IndexLine(miListNumber, i).ToString)
            Next
            Array.Sort(mList, Function(x As MemoryTextPairRW2, y As MemoryTextPairRW2) x.Text2.CompareTo(y.Text2))
            grd.DataSource = mList
            grd.DataBind()
            Utils.SetNullable(grd)
        Catch ex As Exception
            gLogger.WriteException(ex, "IndexPageEditor", "Gather")
            mStatus.ErrorMsg("There was a problem gathering the index items.")
        End Try
    End Sub
    Private Sub Apply()
        ' The count is set before the loop so every row index is in range. Rows are written back
        ' in grid order, so after Apply the job's order matches the display.
        mJob.IndexCount(miListNumber) = grd.Rows.Count
        Dim i As Integer
        For i = 0 To grd.Rows.Count - 1
            mJob.IndexName(miListNumber, i) = grd.Rows(i).Cells("Text1").Text
            ' A page that parses, such as "12", stores 12 and resets the line to 0. Text that does
            ' not parse, such as "" or "abc", stores page 0 and leaves the line as it was.
            Try
                mJob.IndexPage(miListNumber, i) = Convert.ToInt32(grd.Rows(i).Cells("Text2").Text)
                mJob.IndexLine(miListNumber, i) = 0
            Catch ex As Exception
                mJob.IndexPage(miListNumber, i) = 0
            End Try
        Next
        Gather()
    End Sub
    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        e.Layout.Bands(0).Columns("Text1").Header.Caption = "Item"
        e.Layout.Bands(0).Columns("Text2").Header.Caption = "Page"
        e.Layout.Bands(0).Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
        e.Layout.Bands(0).Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
        ResizeGrid()
    End Sub
    Private Sub grd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Resize
        ResizeGrid()
    End Sub
    Private Sub ResizeGrid()
        ' Columns Text1 and Text2 exist only once a list is bound, so sizing is skipped before
        ' that.
        If grd.DataSource Is Nothing Then Exit Sub
        ' Each column gets half the grid width less 19; at the designer width of 684 that is 323.
        grd.DisplayLayout.Bands(0).Columns("Text1").Width = CInt(grd.Width / 2 - 19)
        grd.DisplayLayout.Bands(0).Columns("Text2").Width = CInt(grd.Width / 2 - 19)
    End Sub
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        ' Clears any earlier message before the action may set a new one.
        mStatus.Reset()
        Select Case e.Tool.Key
            Case "New" : NewMember()
            Case "Delete" : DeleteMember()
        End Select
    End Sub
    Private Sub NewMember()
        Dim dlgPrompt As New PromptText("New Item", "Item", "", True, "Please enter the new item for this list.", "OK")
        If dlgPrompt.ShowDialog <> DialogResult.Cancel Then
            ' The new entry is written at slot IndexCount, one past the last, and the count is
            ' raised only afterwards. With 4 entries the fields go to slot 4 and the count becomes
            ' 5.
            mJob.IndexName(miListNumber, mJob.IndexCount(miListNumber)) = dlgPrompt.LastNewText
            mJob.IndexPage(miListNumber, mJob.IndexCount(miListNumber)) = 0
            mJob.IndexLine(miListNumber, mJob.IndexCount(miListNumber)) = 0
            mJob.IndexCount(miListNumber) += 1
        End If
        ' Runs on Cancel too, so the grid is refreshed either way.
        Gather()
    End Sub
    Private Sub DeleteMember()
        Dim fFound As Boolean
        If grd.ActiveRow Is Nothing OrElse grd.Rows.Count = 0 Then
            mStatus.WarningMsg("There are no entries to delete.")
        Else
            ' The entry is matched by item text, not row position, since grid order can differ
            ' from the job's. With duplicate names the first match in the job is removed.
            Dim sItemName As String = grd.ActiveRow.Cells("Text1").Text
            If MsgBox("Are you sure you want to delete the entry: " & sItemName & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete " & sItemName & "?") = MsgBoxResult.No Then Exit Sub

            Dim i As Integer
            ' From the first match on, each entry takes the next one's name, page and line. With A, B, C
            ' and B deleted, slot 1 becomes C and the count drops to 2. If the match is the last
            ' entry, the decrement alone drops it.
            For i = 0 To mJob.IndexCount(miListNumber) - 2
                If mJob.IndexName(miListNumber, i) = sItemName Then
                    fFound = True
                End If
                If fFound Then
                    mJob.IndexName(miListNumber, i) = mJob.IndexName(miListNumber, i + 1)
                    mJob.IndexPage(miListNumber, i) = mJob.IndexPage(miListNumber, i + 1)
                    mJob.IndexLine(miListNumber, i) = mJob.IndexLine(miListNumber, i + 1)
                End If
            Next
            If fFound OrElse mJob.IndexName(miListNumber, mJob.IndexCount(miListNumber) - 1) = sItemName Then
                mJob.IndexCount(miListNumber) = mJob.IndexCount(miListNumber) - 1
            End If
        End If
        Gather()

    End Sub
    Private Sub OnListNumberChange()
        Me.Text = "Index Page " & miListNumber.ToString
        ' A style name other than the default "Page N" is appended, so list 2 named Exhibits gives
        ' "Index Page 2 (Exhibits)".
        If mStyle.ListName(miListNumber) <> "Page " & miListNumber.ToString Then Me.Text = Me.Text & " (" & mStyle.ListName(miListNumber) & ")"
        grd.Text = "List " & miListNumber.ToString
        ' Gather reloads from mJob, so grid edits that were not applied are not kept.
        Gather()
    End Sub
    Private Sub grd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        Dim fListDigit As Boolean
        ' Only digits typed with no active cell or in the first column can switch lists, and "0"
        ' never does; elsewhere the digit is typed as usual.
        If (grd.ActiveCell Is Nothing OrElse grd.ActiveCell.Column.Index = 0) AndAlso Char.IsDigit(e.KeyChar) Then
            fListDigit = e.KeyChar.ToString() <> "0"
        Else
            fListDigit = False
        End If
        ' The current list's digit does nothing. Any other digit becomes the list number, so '3'
        ' gives 3, and Handled keeps it from being typed into the grid.
        If fListDigit And e.KeyChar.ToString <> miListNumber.ToString Then
            miListNumber = Asc(e.KeyChar) - Asc("0")
            e.Handled = True
            OnListNumberChange()
        End If
    End Sub

End Class
