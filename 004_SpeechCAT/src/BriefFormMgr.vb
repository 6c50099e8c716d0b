''' <summary>
''' Hosts the brief-form grid and routes Add, Edit, Delete and Find through modal dialogs onto one
''' in-memory BriefForms collection, rebinding the grid after rows are added or removed. Initialize
''' must run first to bind the grid, and nothing is saved until Apply is called. The add and find
''' dialogs report back through events handled here, and handlers log failures rather than raise
''' them.
''' </summary>
Public Class BriefFormMgr
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Last search term, passed back into the find prompt so a repeat search starts from it.
    ''' </summary>
    Private msFindLastText As String = ""
    ''' <summary>
    ''' The single collection every button edits; it exists before Initialize binds it.
    ''' </summary>
    Dim mBriefForms As BriefForms = New BriefForms(BriefForm.BriefFormType.BriefBoth)

    Public Sub Initialize()
        Try
            Me.grdBriefForm.DataSource = mBriefForms.DataSource
        Catch exErr As System.Exception
            gLogger.WriteException(exErr, "BriefFormMgr", "Initialize")
        End Try


    End Sub
    Private WithEvents mfrmBriefFormAdd As BriefFormAdd
    Private Sub btnAddBriefForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBriefForm.Click
        Try
            ' Kept in a WithEvents field so mfrmBriefFormAdd_Add hears Add while the dialog is
            ' open; clearing it afterwards detaches the handler.
            mfrmBriefFormAdd = New BriefFormAdd
            mfrmBriefFormAdd.ShowDialog(Me)
            mfrmBriefFormAdd.Dispose()
            mfrmBriefFormAdd = Nothing
        Catch exErr As Exception
            gLogger.WriteException(exErr, "BriefFormMgr", "btnAddBriefForm_Click")
        End Try
    End Sub
    Private Sub mfrmBriefFormAdd_Add( _
        ByVal sShortForm As String, _
        ByVal fIsRTF As Boolean, _
        ByVal sTextOrPath As String, _
        ByRef fCancel As Boolean, _
        ByVal sPreNL As Boolean) _
        Handles mfrmBriefFormAdd.Add

        Try
            ' The grid is rebound only when Add returns True; fCancel is left as received.
            If mBriefForms.Add(sShortForm, fIsRTF, sTextOrPath, sPreNL) Then
                Me.grdBriefForm.DataSource = mBriefForms.DataSource
            End If
        Catch exErr As Exception
            gLogger.WriteException(exErr, "BriefFormMgr", "mfrmBriefFormAdd_Add")
        End Try


    End Sub

    Private Sub grdBriefForm_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdBriefForm.InitializeLayout
        Try
            ' Column names must match the DataSource fields; a missing name throws, is logged, and
            ' leaves later columns unstyled.
            Dim oBand As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)
            With oBand
                .Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
                .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2

                .Columns("BriefType").Hidden = True
                .Columns("Export").Hidden = True
                .Columns("ShortForm").Header.Caption = "Short Form"

                With .Columns("LongFormText")
                    .Header.Caption = "Long Form (Text)"
                    ' GarrozoLite hides the newline and file columns and widens the text column
                    ' to 400 instead of the 100, 80 and 300 split.
                    If Not gProduct.GarrozoLite Then
                        .Width = 100
                    Else
                        .Width = 400
                    End If
                End With
                With .Columns("PreceedingNewLine")
                    If gProduct.GarrozoLite Then
                        .Hidden = True
                    Else
                        .Header.Caption = "Adds Newline"
                        .Width = 80
                    End If
                End With
                With .Columns("LongFormRTFPath")
                    If gProduct.GarrozoLite Then
                        .Hidden = True
                    Else
                        .Header.Caption = "Long Form (Rich Text File)"
                        .Width = 300
                    End If
                End With

            End With

        Catch exErr As Exception
            gLogger.WriteException(exErr, "BriefFormMgr", "grdBriefForm_InitializeLayout")
        End Try


    End Sub

    Private Sub btnEditBriefForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditBriefForm.Click
        Try
            Dim sShortForm As String = Nothing
            ' The editor opens only when a ShortForm value is read from the grid selection.
            If Utils.GetSelectedValue(Me.grdBriefForm, "ShortForm", sShortForm, 0) Then
                Dim frmEdit As New BriefFormEditor
                frmEdit.BriefForm = mBriefForms(sShortForm)
                frmEdit.ShowDialog(Me)
                ' The form is stored back under the key read before editing, even if the dialog
                ' closed without OK or its short form text was changed.
                mBriefForms(sShortForm) = frmEdit.BriefForm
                frmEdit.Dispose()
                frmEdit = Nothing
            End If
        Catch exErr As Exception
            gLogger.WriteException(exErr, "BriefFormMgr", "btnEditBriefForm_Click")
        End Try

    End Sub
    Public Sub Apply()
        Try
            ' Changes are written out only here; a failure is logged and the edits remain in
            ' memory.
            mBriefForms.Persist()
        Catch exErr As Exception
            gLogger.WriteException(exErr, "BriefFormMgr", "Apply")
        End Try


    End Sub
    Private Sub btnDeleteBriefForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteBriefForm.Click
        Try
            Dim sShortForms() As String = Nothing
            Dim i As Integer
            Dim iCount As Integer
            ' Grows the array one slot per selected row, so iCount ends equal to the selection
            ' count.
            For i = 0 To grdBriefForm.Selected.Rows.Count - 1
                ReDim Preserve sShortForms(iCount)
                sShortForms(iCount) = grdBriefForm.Selected.Rows(i).Cells("ShortForm").Text
                iCount += 1
            Next
            Dim sPlural As String = ""
            ' Selecting "tm" then "ab" gives iCount 2, so the prompt lists "ab, tm" under plural
            ' wording; zero selected stops before any prompt.
            If iCount > 1 Then
                sPlural = "s"
                System.Array.Sort(sShortForms)
            ElseIf iCount = 0 Then
                MsgBox("Please select the Brief Form(s) to delete.", MsgBoxStyle.Information, "Please Select Brief Forms To Delete")
                Exit Sub
            End If

            ' Only Yes deletes; No and Cancel both leave the collection untouched.
            If MsgBox("This will delete the Brief Form" & sPlural & " with the following Short Form" & sPlural & ":" & vbCrLf & vbCrLf & _
                    Join(sShortForms, ", ") & vbCrLf & vbCrLf & "Are you sure?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, Nothing) _
                    = MsgBoxResult.Yes Then


                mBriefForms.Delete(sShortForms)
                ' Rebinding is tried twice; if both fail the first exception is logged and the
                ' deletion stands.
                Try
                    Me.grdBriefForm.DataSource = mBriefForms.DataSource
                Catch exErr2 As Exception
                    Try
                        Me.grdBriefForm.DataSource = mBriefForms.DataSource
                    Catch exErr As Exception
                        gLogger.WriteException(exErr2, "BriefFormMgr", "btnDeleteBriefForm_Click" & " InnerException")
                    End Try
                End Try

            Else
                Exit Sub
            End If
        Catch exErr As Exception
            gLogger.WriteException(exErr, "BriefFormMgr", "btnDeleteBriefForm_Click")
        End Try

    End Sub

    Private WithEvents mfrmPromptFind As PromptText
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            ' Each click makes a new prompt in the WithEvents field, so only the latest prompt's
            ' NewText reaches the handler.
            mfrmPromptFind = New PromptText(msFindLastText, "Word", "", True, _
                                            "Please enter the word to search for.", _
                                            "Find")
            mfrmPromptFind.ShowDialog(Me)
            mfrmPromptFind.Dispose()
        Catch exErr As Exception
            gLogger.WriteException(exErr, "BriefFormMgr", "btnFind_Click")
        End Try
    End Sub

    Private Sub mfrmPromptFind_NewText(ByVal sText As String) Handles mfrmPromptFind.NewText
        msFindLastText = sText
        ' On a match mBriefForms.Row is used directly as a grid row index, so grid and collection
        ' order must agree.
        If mBriefForms.FindAny(sText) Then
            ' Clearing first means a following Delete removes only the found row.
            Me.ClearSelections(Me.grdBriefForm)
            Me.grdBriefForm.Rows(mBriefForms.Row).Selected = True
            Me.grdBriefForm.ActiveRow = Me.grdBriefForm.Rows(mBriefForms.Row)
        Else
            MsgBox("That text was not found.", MsgBoxStyle.Information, "Text Not Found")
        End If

    End Sub
    Private Sub ClearSelections(ByVal grd As Infragistics.Win.UltraWinGrid.UltraGrid)
        Try
            Dim i As Integer
            ' Walks backward because unselecting a row takes it out of Selected.Rows, and a
            ' forward walk would skip rows as indices shift.
            For i = grd.Selected.Rows.Count - 1 To 0 Step -1
                grd.Selected.Rows(i).Selected = False
            Next
        Catch exErr As Exception
            gLogger.WriteException(exErr, "BriefFormMgr", "ClearSelections")
        End Try

    End Sub
End Class
