<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CaseEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents cboStyle As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblStyle As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTitle As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblTitle As Infragistics.Win.Misc.UltraLabel
    Private WithEvents grdReplacementField As Infragistics.Win.UltraWinGrid.UltraGrid
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Private WithEvents cboShow As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblShow As Infragistics.Win.Misc.UltraLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grdReplacementField = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.cboStyle = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblStyle = New Infragistics.Win.Misc.UltraLabel
        Me.txtTitle = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblTitle = New Infragistics.Win.Misc.UltraLabel
        Me.cboShow = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblShow = New Infragistics.Win.Misc.UltraLabel
        CType(Me.grdReplacementField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboStyle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboShow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdReplacementField
        '
        Me.grdReplacementField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdReplacementField.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdReplacementField.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdReplacementField.DisplayLayout.GroupByBox.ShowBandLabels = Infragistics.Win.UltraWinGrid.ShowBandLabels.None
        Me.grdReplacementField.DisplayLayout.MaxColScrollRegions = 1
        Me.grdReplacementField.DisplayLayout.MaxRowScrollRegions = 1
        Me.grdReplacementField.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdReplacementField.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdReplacementField.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdReplacementField.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        Me.grdReplacementField.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.grdReplacementField.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.grdReplacementField.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        Me.grdReplacementField.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
        Me.grdReplacementField.DisplayLayout.Override.NullText = ""
        Me.grdReplacementField.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        Me.grdReplacementField.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Fixed
        Me.grdReplacementField.DisplayLayout.Override.RowSizingArea = Infragistics.Win.UltraWinGrid.RowSizingArea.RowSelectorsOnly
        Me.grdReplacementField.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdReplacementField.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdReplacementField.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdReplacementField.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdReplacementField.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.grdReplacementField.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdReplacementField.Location = New System.Drawing.Point(6, 118)
        Me.grdReplacementField.Name = "grdReplacementField"
        Me.grdReplacementField.Size = New System.Drawing.Size(407, 194)
        Me.grdReplacementField.TabIndex = 4
        Me.grdReplacementField.Text = "Replacement Fields"
        '
        'cboStyle
        '
        Me.cboStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStyle.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboStyle.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cboStyle.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboStyle.Location = New System.Drawing.Point(80, 37)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(328, 22)
        Me.cboStyle.TabIndex = 3
        '
        'lblStyle
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblStyle.Appearance = Appearance1
        Me.lblStyle.Location = New System.Drawing.Point(3, 35)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.Size = New System.Drawing.Size(76, 23)
        Me.lblStyle.TabIndex = 54
        Me.lblStyle.Text = "Style:"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(80, 2)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(328, 21)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = "Untitled"
        '
        'lblTitle
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblTitle.Appearance = Appearance2
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(74, 23)
        Me.lblTitle.TabIndex = 52
        Me.lblTitle.Text = "Case Title:"
        '
        'cboShow
        '
        Me.cboShow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboShow.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboShow.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cboShow.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboShow.Location = New System.Drawing.Point(80, 74)
        Me.cboShow.Name = "cboShow"
        Me.cboShow.Size = New System.Drawing.Size(328, 22)
        Me.cboShow.TabIndex = 58
        '
        'lblShow
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblShow.Appearance = Appearance3
        Me.lblShow.Location = New System.Drawing.Point(8, 72)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.Size = New System.Drawing.Size(66, 23)
        Me.lblShow.TabIndex = 57
        Me.lblShow.Text = "Show:"
        '
        'CaseEditor
        '
        Me.Controls.Add(Me.cboShow)
        Me.Controls.Add(Me.lblShow)
        Me.Controls.Add(Me.grdReplacementField)
        Me.Controls.Add(Me.cboStyle)
        Me.Controls.Add(Me.lblStyle)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "CaseEditor"
        Me.Size = New System.Drawing.Size(416, 322)
        CType(Me.grdReplacementField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboStyle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
