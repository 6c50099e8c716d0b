Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Shows a list of word entries in a grid and lets the user add, edit, delete and find them, with
''' changes kept in memory until Apply saves them. The list is built the first time Initialize runs,
''' and whether it is a conflicts list or a word-swap list depends on Conflicts at that moment.
''' After each change Initialize binds the grid to the list's data source again so that the grid
''' shows the change. Find uses a prompt dialog that sends the entered text back through its NewText
''' event, and the list reports the row of the match.
''' </summary>
Public Class WordSwapMgr
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Stays Nothing until Initialize runs, so the host must call Initialize before any button
    ''' handler or Apply uses it.
    ''' </summary>
    Private mWordSwaps As WordSwaps = Nothing
    Public Event StatusMsg(ByVal sText As String)
    Public Event WarningMsg(ByVal sText As String)
    ''' <summary>
    ''' A new prompt is created on each Find, and WithEvents moves the NewText handler to it.
    ''' </summary>
    Private WithEvents mfrmPromptFind As PromptText
    Private msFindLastText As String = ""
    Private mfIsConflicts As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Sub Initialize()
        Try
            ' The list is created only once, so changing Conflicts after this point does not
            ' switch which list is loaded.
            If mWordSwaps Is Nothing Then
                If mfIsConflicts Then
                    mWordSwaps = New WordSwaps("Conflicts")
                Else
                    mWordSwaps = New WordSwaps("Word Swap")
                End If
            End If
            ' Binding the data source again on every call is how add, edit and delete refresh the
            ' grid.
            grd.DataSource = mWordSwaps.DataSource
        Catch ex As Exception
            gLogger.WriteException(ex, "WordSwapMgr", "Initialize")
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim hWordSwapEdit As New WordSwapEdit(True, mfIsConflicts)
        If hWordSwapEdit.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            mWordSwaps.Add(hWordSwapEdit.WordSwap)
            Initialize()
        End If
        hWordSwapEdit.Dispose()
    End Sub

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        Dim hBand As UltraGridBand = e.Layout.Bands(0)

        ' Replaces the designer's single-row selection so that Delete can remove several rows at
        ' once.
        hBand.Override.SelectTypeRow = SelectType.Extended

        hBand.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
        hBand.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
        hBand.Columns("Word").Hidden = True
        hBand.Columns("ManagerIndex").Hidden = True
        hBand.Columns("CurrentWord").Hidden = True
        hBand.Columns("WordsExport").Hidden = True
        hBand.Columns("WordsArray").Hidden = True
        ' Only the Words column stays visible, and its width follows the grid's width at the time
        ' the layout runs.
        hBand.Columns("Words").Width = grd.Width - 37
        hBand.ColHeadersVisible = False

    End Sub

    Sub Apply()
        Try
            ' Exceptions are logged and not rethrown, so the caller cannot tell whether the save
            ' worked.
            mWordSwaps.Persist()
        Catch ex As Exception
            gLogger.WriteException(ex, "WordSwapMgr", "Apply")
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Dim sID As String = Nothing

            ' Only a selection of two or more rows goes through this loop; one row is read through
            ' GetSelectedValue instead.
            If Not grd.Selected Is Nothing AndAlso Not grd.Selected.Rows Is Nothing AndAlso grd.Selected.Rows.Count > 1 Then
                For i As Integer = 0 To grd.Selected.Rows.Count - 1
                    mWordSwaps.Delete(CType(grd.Selected.Rows(i).ListObject.ManagerIndex, Integer))
                Next

                Initialize()
            ElseIf GetSelectedValue(grd, "ManagerIndex", sID, 0) = True Then
                mWordSwaps.Delete(CType(sID, Integer))
                Initialize()
            Else
                RaiseEvent WarningMsg("Please select the row to delete.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "WordSwapMgr", "Click")
        End Try
    End Sub

    Private Sub Edit()
        Dim lCurrentText As String = Nothing

        If GetSelectedValue(grd, "ManagerIndex", lCurrentText, 0) = True Then
            ' FindIndex makes this entry the current one, and WordsArray then reads and writes
            ' that entry.
            If mWordSwaps.FindIndex(CType(lCurrentText, Integer)) = True Then
                Dim hWordSwapEdit As New WordSwapEdit(False, mfIsConflicts)
                hWordSwapEdit.WordSwap = mWordSwaps.WordsArray
                hWordSwapEdit.ShowDialog(Me)
                mWordSwaps.WordsArray = hWordSwapEdit.WordSwap
                hWordSwapEdit.Dispose()
                Initialize()
            End If
        End If

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Edit()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' The last search text is filled in, so searching again for the same word takes one click.
        mfrmPromptFind = New PromptText(msFindLastText, "Word", "", True, "Please enter the word to search for.", "Find")

        mfrmPromptFind.ShowDialog(Me)
        mfrmPromptFind.Dispose()
    End Sub

    Private Sub mfrmPromptFind_NewText(ByVal sText As String) Handles mfrmPromptFind.NewText
        msFindLastText = sText

        If mWordSwaps.Find(sText, False) = True Then
            ' Uses the list's row number as the grid row index, so both must list the entries in
            ' the same order.
            grd.Rows(mWordSwaps.Row).Selected = True
            grd.ActiveRow = grd.Rows(mWordSwaps.Row)
        Else
            MsgBox("That word was not found.", MsgBoxStyle.Information, "Word Not Found")
        End If
    End Sub

    Public Property Conflicts() As Boolean
        Get
            Return mfIsConflicts
        End Get
        Set(ByVal Value As Boolean)
            ' Changes only the caption; the kind of list is fixed the first time Initialize runs.
            mfIsConflicts = Value

            If mfIsConflicts Then
                grd.Text = "Conflicts"
            Else
                grd.Text = "Word Swaps"
            End If

        End Set
    End Property
End Class
