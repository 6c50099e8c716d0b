<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CaptionGraphicalPosition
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CaptionGraphicalPosition))
        Me.udRollupRows = New System.Windows.Forms.NumericUpDown
        Me.lblRollupRows = New Infragistics.Win.Misc.UltraLabel
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.cboDataService = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.lblDataService = New Infragistics.Win.Misc.UltraLabel
        Me.txtCharactersPerLine = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblCharactersPerLine = New Infragistics.Win.Misc.UltraLabel
        Me.btnUp = New Infragistics.Win.Misc.UltraButton
        Me.btnDown = New Infragistics.Win.Misc.UltraButton
        CType(Me.udRollupRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDataService, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCharactersPerLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'udRollupRows
        '
        Me.udRollupRows.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udRollupRows.Location = New System.Drawing.Point(398, 431)
        Me.udRollupRows.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.udRollupRows.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.udRollupRows.Name = "udRollupRows"
        Me.udRollupRows.Size = New System.Drawing.Size(82, 20)
        Me.udRollupRows.TabIndex = 3
        Me.udRollupRows.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lblRollupRows
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblRollupRows.Appearance = Appearance1
        Me.lblRollupRows.Location = New System.Drawing.Point(286, 429)
        Me.lblRollupRows.Name = "lblRollupRows"
        Me.lblRollupRows.Size = New System.Drawing.Size(106, 23)
        Me.lblRollupRows.TabIndex = 63
        Me.lblRollupRows.Text = "Number of Rows:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(398, 524)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(320, 524)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'cboDataService
        '
        Me.cboDataService.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cboDataService.Location = New System.Drawing.Point(396, 490)
        Me.cboDataService.Name = "cboDataService"
        Me.cboDataService.Size = New System.Drawing.Size(84, 21)
        Me.cboDataService.TabIndex = 5
        '
        'lblDataService
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblDataService.Appearance = Appearance2
        Me.lblDataService.Location = New System.Drawing.Point(278, 486)
        Me.lblDataService.Name = "lblDataService"
        Me.lblDataService.Size = New System.Drawing.Size(114, 23)
        Me.lblDataService.TabIndex = 68
        Me.lblDataService.Text = "Data Service:"
        '
        'txtCharactersPerLine
        '
        Me.txtCharactersPerLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCharactersPerLine.Location = New System.Drawing.Point(396, 460)
        Me.txtCharactersPerLine.Name = "txtCharactersPerLine"
        Me.txtCharactersPerLine.Size = New System.Drawing.Size(84, 21)
        Me.txtCharactersPerLine.TabIndex = 4
        '
        'lblCharactersPerLine
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblCharactersPerLine.Appearance = Appearance3
        Me.lblCharactersPerLine.Location = New System.Drawing.Point(278, 458)
        Me.lblCharactersPerLine.Name = "lblCharactersPerLine"
        Me.lblCharactersPerLine.Size = New System.Drawing.Size(114, 23)
        Me.lblCharactersPerLine.TabIndex = 67
        Me.lblCharactersPerLine.Text = "Characters Per Line:"
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(166, 431)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(106, 23)
        Me.btnUp.TabIndex = 1
        Me.btnUp.Text = "Up"
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(166, 460)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(106, 23)
        Me.btnDown.TabIndex = 2
        Me.btnDown.Text = "Down"
        '
        'CaptionGraphicalPosition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cboDataService)
        Me.Controls.Add(Me.lblDataService)
        Me.Controls.Add(Me.txtCharactersPerLine)
        Me.Controls.Add(Me.lblCharactersPerLine)
        Me.Controls.Add(Me.udRollupRows)
        Me.Controls.Add(Me.lblRollupRows)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CaptionGraphicalPosition"
        Me.Text = "Caption Graphical Position Editor"
        CType(Me.udRollupRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDataService, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCharactersPerLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents udRollupRows As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRollupRows As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cboDataService As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents lblDataService As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCharactersPerLine As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblCharactersPerLine As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnUp As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnDown As Infragistics.Win.Misc.UltraButton
End Class
