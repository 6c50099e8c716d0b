<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CaptionPositionEditorSimple
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CaptionPositionEditorSimple))
        Me.udDisplayRow = New System.Windows.Forms.NumericUpDown
        Me.udRollupRows = New System.Windows.Forms.NumericUpDown
        Me.lblDisplayRow = New Infragistics.Win.Misc.UltraLabel
        Me.lblRollupRows = New Infragistics.Win.Misc.UltraLabel
        Me.lblDataService = New Infragistics.Win.Misc.UltraLabel
        Me.txtCharactersPerLine = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblCharactersPerLine = New Infragistics.Win.Misc.UltraLabel
        Me.cboDataService = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        CType(Me.udDisplayRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRollupRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCharactersPerLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDataService, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'udDisplayRow
        '
        Me.udDisplayRow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udDisplayRow.Location = New System.Drawing.Point(343, 43)
        Me.udDisplayRow.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.udDisplayRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udDisplayRow.Name = "udDisplayRow"
        Me.udDisplayRow.Size = New System.Drawing.Size(82, 20)
        Me.udDisplayRow.TabIndex = 58
        Me.udDisplayRow.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'udRollupRows
        '
        Me.udRollupRows.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udRollupRows.Location = New System.Drawing.Point(343, 15)
        Me.udRollupRows.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.udRollupRows.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.udRollupRows.Name = "udRollupRows"
        Me.udRollupRows.Size = New System.Drawing.Size(82, 20)
        Me.udRollupRows.TabIndex = 57
        Me.udRollupRows.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lblDisplayRow
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblDisplayRow.Appearance = Appearance1
        Me.lblDisplayRow.Location = New System.Drawing.Point(265, 39)
        Me.lblDisplayRow.Name = "lblDisplayRow"
        Me.lblDisplayRow.Size = New System.Drawing.Size(74, 23)
        Me.lblDisplayRow.TabIndex = 62
        Me.lblDisplayRow.Text = "Display Row:"
        '
        'lblRollupRows
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblRollupRows.Appearance = Appearance2
        Me.lblRollupRows.Location = New System.Drawing.Point(265, 11)
        Me.lblRollupRows.Name = "lblRollupRows"
        Me.lblRollupRows.Size = New System.Drawing.Size(74, 23)
        Me.lblRollupRows.TabIndex = 61
        Me.lblRollupRows.Text = "Rollup Rows:"
        '
        'lblDataService
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblDataService.Appearance = Appearance3
        Me.lblDataService.Location = New System.Drawing.Point(13, 39)
        Me.lblDataService.Name = "lblDataService"
        Me.lblDataService.Size = New System.Drawing.Size(114, 23)
        Me.lblDataService.TabIndex = 60
        Me.lblDataService.Text = "Data Service:"
        '
        'txtCharactersPerLine
        '
        Me.txtCharactersPerLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCharactersPerLine.Location = New System.Drawing.Point(131, 13)
        Me.txtCharactersPerLine.Name = "txtCharactersPerLine"
        Me.txtCharactersPerLine.Size = New System.Drawing.Size(169, 21)
        Me.txtCharactersPerLine.TabIndex = 56
        '
        'lblCharactersPerLine
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.lblCharactersPerLine.Appearance = Appearance7
        Me.lblCharactersPerLine.Location = New System.Drawing.Point(13, 11)
        Me.lblCharactersPerLine.Name = "lblCharactersPerLine"
        Me.lblCharactersPerLine.Size = New System.Drawing.Size(114, 23)
        Me.lblCharactersPerLine.TabIndex = 59
        Me.lblCharactersPerLine.Text = "Characters Per Line:"
        '
        'cboDataService
        '
        Me.cboDataService.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cboDataService.Location = New System.Drawing.Point(131, 43)
        Me.cboDataService.Name = "cboDataService"
        Me.cboDataService.Size = New System.Drawing.Size(137, 21)
        Me.cboDataService.TabIndex = 63
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(163, 84)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 64
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(241, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 65
        Me.btnCancel.Text = "Cancel"
        '
        'CaptionPositionEditorSimple
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(474, 126)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cboDataService)
        Me.Controls.Add(Me.udDisplayRow)
        Me.Controls.Add(Me.udRollupRows)
        Me.Controls.Add(Me.lblDisplayRow)
        Me.Controls.Add(Me.lblRollupRows)
        Me.Controls.Add(Me.lblDataService)
        Me.Controls.Add(Me.txtCharactersPerLine)
        Me.Controls.Add(Me.lblCharactersPerLine)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CaptionPositionEditorSimple"
        Me.Text = "Edit Caption Position (Non-Graphical View)"
        CType(Me.udDisplayRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRollupRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCharactersPerLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDataService, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents udDisplayRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents udRollupRows As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDisplayRow As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblRollupRows As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblDataService As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCharactersPerLine As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblCharactersPerLine As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboDataService As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
End Class
