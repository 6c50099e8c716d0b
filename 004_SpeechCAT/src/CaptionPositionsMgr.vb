Partial Public Class CaptionPositionsMgr

    ''' <summary>
    ''' Reports results to the user through the form's status bar. GoodMsg calls pass the panel key
    ''' "Msg", the one panel the designer creates.
    ''' </summary>
    Private mStatus As StatusWrapper
    ''' <summary>
    ''' The positions file passed to the constructor. The Load handler reads it, and the OK handler
    ''' writes the list back to it.
    ''' </summary>
    Private msFile As String

    ''' <summary>
    ''' InitializeComponent must run first, because it creates the Status bar that the StatusWrapper
    ''' wraps.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New()
        InitializeComponent()
        mStatus = New StatusWrapper(Status)
        msFile = sFile
    End Sub

    ''' <summary>
    ''' Appends a position with fixed default values and selects it, so Edit or Move acts on it
    ''' next.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim oPos As New CaptionPosition()
            oPos.DataService = "C1"
            oPos.DisplayRow = 1
            oPos.RollupRows = 3
            oPos.CharactersPerLine = 32
            ' The new item goes at the end, so its Number just continues the sequence and no
            ' renumbering is needed; for example, with 3 items the new one gets Number 4.
            oPos.Number = lst.Items.Count + 1
            lst.Items.Add(oPos)
            lst.SelectedIndex = lst.Items.Count - 1
            mStatus.GoodMsg("Added new Caption Position.", "Msg")
        Catch exp As Exception
            Main.gLogger.WriteException(exp, "FormatSectionsManager", "btnAdd_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected item and keeps the selection in the same slot, or on the new last item
    ''' when the last one was removed. Then it renumbers the rest.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If lst.SelectedIndex >= 0 Then
                Dim nIndex As Integer = lst.SelectedIndex
                lst.Items.RemoveAt(lst.SelectedIndex)
                ' For example, deleting index 2 of 3 leaves Count 2, which is not greater than 2,
                ' so index 1 is selected. Emptying the list sets the index to -1, which clears the
                ' selection.
                If lst.Items.Count > nIndex Then
                    lst.SelectedIndex = nIndex
                Else
                    lst.SelectedIndex = lst.Items.Count - 1
                End If
                RenumberCaptionPositions()
                mStatus.GoodMsg("Deleted Caption Position.", "Msg")
            ElseIf lst.Items.Count = 0 Then
                mStatus.WarningMsg("There are no Caption Positions to delete.")
            Else
                mStatus.WarningMsg("Please select a Caption Position to delete.")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptionPositionsMgr", "btnDelete_Click")
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in order: an empty list first, then no selection, then the top item. Only
    ''' then is the swap with the previous item safe.
    ''' </summary>
    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click

        Try

            If lst.Items.Count = 0 Then
                mStatus.WarningMsg("There are no Caption Positions to move.")
            ElseIf lst.SelectedIndex = -1 Then
                mStatus.WarningMsg("Please select a Caption Position to move.")
            ElseIf lst.SelectedIndex = 0 Then
                mStatus.WarningMsg("This Caption Position is already first.")
            Else

                'Move Caption Position up
                Dim oPos As CaptionPosition

                ' Swaps the item with the one above through a temporary. The selection then steps
                ' up so it stays on the moved item, and renumbering gives both items their new
                ' positions.
                oPos = lst.Items(lst.SelectedIndex - 1)
                lst.Items(lst.SelectedIndex - 1) = lst.Items(lst.SelectedIndex)
                lst.Items(lst.SelectedIndex) = oPos
                lst.SelectedIndex -= 1

                RenumberCaptionPositions()
                mStatus.GoodMsg("Moved Caption Position up.", "Msg")

            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptionPositionsMgr", "btnMoveUp_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors Move Up: the bottom-item check guarantees that index + 1 exists before the swap.
    ''' </summary>
    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click

        Try

            If lst.Items.Count = 0 Then
                mStatus.WarningMsg("There are no Caption Positions to move.")
            ElseIf lst.SelectedIndex = -1 Then
                mStatus.WarningMsg("Please select a Caption Position to move.")
            ElseIf lst.SelectedIndex = lst.Items.Count - 1 Then
                mStatus.WarningMsg("This Caption Position is already at the bottom.")
            Else

                'Move Caption Position Down
                Dim oPos As CaptionPosition

                oPos = lst.Items(lst.SelectedIndex + 1)
                lst.Items(lst.SelectedIndex + 1) = lst.Items(lst.SelectedIndex)
                lst.Items(lst.SelectedIndex) = oPos
                lst.SelectedIndex += 1

                RenumberCaptionPositions()
                mStatus.GoodMsg("Moved Caption Position down.", "Msg")

            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptionPositionsMgr", "btnMoveDown_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Edits only when the list has items. EditCaptionPosition itself handles the case where
    ''' nothing is selected.
    ''' </summary>
    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            If lst.Items.Count > 0 Then
                EditCaptionPosition()
            End If
        Catch exp As Exception
            Main.gLogger.WriteException(exp, "CaptionPositionsManager", "lst_DoubleClick")
        End Try
    End Sub
    ''' <summary>
    ''' Hides this form while a modal editor runs. The checkbox picks the graphical or the simple
    ''' editor. On OK, the position the editor returns replaces the list entry at the same index.
    ''' </summary>
    Private Sub EditCaptionPosition()
        Try
            If lst.Items.Count = 0 Then
                mStatus.WarningMsg("There are no Caption Positions.  Please add a Caption Position.")
            ElseIf lst.SelectedIndex < 0 Then
                mStatus.WarningMsg("Please select a Caption Position to edit.")
            Else
                mStatus.Reset()
                Dim oPos As CaptionPosition = CType(lst.SelectedItem, CaptionPosition)
                Me.Visible = False
                ' The inner Try makes sure the manager becomes visible again even if the editor
                ' throws.
                Try
                    Me.Cursor = Cursors.WaitCursor
                    Dim oForm As Global.System.Windows.Forms.Form
                    ' The form is hidden while the editor is open, so the checkbox cannot change.
                    ' That lets the same test after ShowDialog pick the same editor type to read
                    ' the result from.
                    If chkGraphicalView.Checked = True Then
                        oForm = New CaptionGraphicalPosition
                        DirectCast(oForm, CaptionGraphicalPosition).CaptionPosition = oPos
                    Else
                        oForm = New CaptionPositionEditorSimple
                        DirectCast(oForm, CaptionPositionEditorSimple).CaptionPosition = oPos
                    End If
                    If oForm.ShowDialog(Me) = DialogResult.OK Then
                        'Reload data into this control
                        Dim nInd As Integer = lst.SelectedIndex
                        ' Removing and re-inserting the entry at the same index makes the ListBox
                        ' show the returned object. Restoring SelectedIndex keeps it selected.
                        lst.Items.RemoveAt(nInd)
                        If chkGraphicalView.Checked = True Then
                            oPos = DirectCast(oForm, CaptionGraphicalPosition).CaptionPosition
                        Else
                            oPos = DirectCast(oForm, CaptionPositionEditorSimple).CaptionPosition
                        End If
                        lst.Items.Insert(nInd, oPos)
                        lst.SelectedIndex = nInd
                    End If
                    ' The editor is disposed whether the user confirmed or cancelled.
                    oForm.Dispose()
                    oForm = Nothing
                    Me.Cursor = Cursors.Default
                Catch exp As Exception
                    Main.gLogger.WriteException(exp, "CaptionPositionsManager", "EditCaptionPosition2")
                End Try
                Me.Visible = True
            End If
        Catch exp As Exception
            Main.gLogger.WriteException(exp, "CaptionPositionsManager", "EditCaptionPosition")
        End Try
    End Sub
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            EditCaptionPosition()
        Catch exp As Exception
            Main.gLogger.WriteException(exp, "CaptionPositionsManager", "btnEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the list in its displayed order. The designer gives this button DialogResult OK, so
    ''' the dialog closes with OK after this handler runs, unless the save fails.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            ' When the list is empty, the array stays Nothing and Nothing is what gets passed to
            ' Save.
            Dim oPositions() As CaptionPosition = Nothing

            If lst.Items.Count > 0 Then
                ' An upper bound of Count - 1 gives exactly Count slots; for example, 4 items fill
                ' indexes 0 to 3.
                ReDim oPositions(lst.Items.Count - 1)
                lst.Items.CopyTo(oPositions, 0)

            End If
            CaptionPosition.Save(msFile, oPositions)

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptionPositionsManager", "btnOK_Click")
            Me.DialogResult = DialogResult.None
            mStatus.WarningMsg("Could not save the Caption Positions.")
        End Try

    End Sub


    ''' <summary>
    ''' Sets the checkbox from the stored options, then fills the list from the file.
    ''' </summary>
    Private Sub CaptionPositionsMgr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.chkGraphicalView.Checked = Main.gOptions.CaptionPositionEditsAreGraphical
            Dim oPositions() As CaptionPosition = CaptionPosition.Load(msFile)
            Dim i As Integer

            ' If Load returns Nothing, the list stays empty.
            If Not oPositions Is Nothing Then
                For i = 0 To oPositions.GetUpperBound(0)
                    ' Numbers are reassigned 1 to n in file order, whatever was stored, so they
                    ' match list positions from the start.
                    oPositions(i).Number = i + 1
                    lst.Items.Add(oPositions(i))
                Next
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptionPositionsManager", "CaptionPositionsMgr_Load")
        End Try

    End Sub


    ''' <summary>
    ''' Rewrites each item's Number to its one-based index. Every change that reorders or removes
    ''' items calls this.
    ''' </summary>
    Private Sub RenumberCaptionPositions()

        Try

            Dim i As Integer
            Dim oPosition As CaptionPosition
            ' Removing items below changes the ListBox selection, so the index is saved here and
            ' restored after the loop.
            Dim nSelIndex As Integer = lst.SelectedIndex

            'Renumber Caption Positions
            For i = 0 To lst.Items.Count - 1
                oPosition = lst.Items(i)
                ' Each item is removed and re-inserted at the same index so the ListBox shows its
                ' new number. For example, after the middle of 3 is deleted, the remaining items
                ' numbered 1 and 3 become 1 and 2.
                lst.Items.RemoveAt(i)
                oPosition.Number = i + 1
                lst.Items.Insert(i, oPosition)
            Next
            lst.SelectedIndex = nSelIndex

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptionPositionsMgr", "RenumberCaptionPositions")
        End Try

    End Sub

End Class
