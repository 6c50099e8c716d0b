Partial Class BriefFormMgr
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Window Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnEditBriefForm As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnDeleteBriefForm As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnAddBriefForm As Infragistics.Win.Misc.UltraButton
    Friend WithEvents grdBriefForm As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnFind As Infragistics.Win.Misc.UltraButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnEditBriefForm = New Infragistics.Win.Misc.UltraButton
        Me.btnDeleteBriefForm = New Infragistics.Win.Misc.UltraButton
        Me.btnAddBriefForm = New Infragistics.Win.Misc.UltraButton
        Me.grdBriefForm = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.btnFind = New Infragistics.Win.Misc.UltraButton
        CType(Me.grdBriefForm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnEditBriefForm
        '
        Me.btnEditBriefForm.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnEditBriefForm.Location = New System.Drawing.Point(108, 232)
        Me.btnEditBriefForm.Name = "btnEditBriefForm"
        Me.btnEditBriefForm.TabIndex = 13
        Me.btnEditBriefForm.Text = "Edit"
        '
        'btnDeleteBriefForm
        '
        Me.btnDeleteBriefForm.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDeleteBriefForm.Location = New System.Drawing.Point(186, 232)
        Me.btnDeleteBriefForm.Name = "btnDeleteBriefForm"
        Me.btnDeleteBriefForm.TabIndex = 12
        Me.btnDeleteBriefForm.Text = "Delete"
        '
        'btnAddBriefForm
        '
        Me.btnAddBriefForm.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAddBriefForm.Location = New System.Drawing.Point(30, 232)
        Me.btnAddBriefForm.Name = "btnAddBriefForm"
        Me.btnAddBriefForm.TabIndex = 11
        Me.btnAddBriefForm.Text = "Add"
        '
        'grdBriefForm
        '
        Me.grdBriefForm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdBriefForm.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdBriefForm.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdBriefForm.DisplayLayout.GroupByBox.ShowBandLabels = Infragistics.Win.UltraWinGrid.ShowBandLabels.None
        Me.grdBriefForm.DisplayLayout.MaxColScrollRegions = 1
        Me.grdBriefForm.DisplayLayout.MaxRowScrollRegions = 1
        Me.grdBriefForm.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdBriefForm.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdBriefForm.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
        Me.grdBriefForm.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdBriefForm.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.grdBriefForm.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.grdBriefForm.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        Me.grdBriefForm.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.[Select]
        Me.grdBriefForm.DisplayLayout.Override.NullText = ""
        Me.grdBriefForm.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdBriefForm.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Free
        Me.grdBriefForm.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdBriefForm.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdBriefForm.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdBriefForm.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.grdBriefForm.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdBriefForm.Location = New System.Drawing.Point(15, 10)
        Me.grdBriefForm.Name = "grdBriefForm"
        Me.grdBriefForm.Size = New System.Drawing.Size(336, 212)
        Me.grdBriefForm.TabIndex = 10
        Me.grdBriefForm.Text = "Brief Forms"
        '
        'btnFind
        '
        Me.btnFind.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFind.Location = New System.Drawing.Point(264, 232)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.TabIndex = 14
        Me.btnFind.Text = "Find"
        '
        'BriefFormMgr
        '
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.btnEditBriefForm)
        Me.Controls.Add(Me.btnDeleteBriefForm)
        Me.Controls.Add(Me.btnAddBriefForm)
        Me.Controls.Add(Me.grdBriefForm)
        Me.Name = "BriefFormMgr"
        Me.Size = New System.Drawing.Size(366, 270)
        CType(Me.grdBriefForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
