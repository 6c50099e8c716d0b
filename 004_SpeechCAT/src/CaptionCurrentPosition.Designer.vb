<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CaptionCurrentPosition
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CaptionCurrentPosition))
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnDown = New Infragistics.Win.Misc.UltraButton
        Me.btnUp = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.txtCharactersPerLine = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblCharactersPerLine = New Infragistics.Win.Misc.UltraLabel
        Me.udRollupRows = New System.Windows.Forms.NumericUpDown
        Me.lblRollupRows = New Infragistics.Win.Misc.UltraLabel
        Me.pnlDraw = New System.Windows.Forms.Panel
        Me.pnlButtons.SuspendLayout()
        CType(Me.txtCharactersPerLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRollupRows, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlButtons.Controls.Add(Me.btnDown)
        Me.pnlButtons.Controls.Add(Me.btnUp)
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.txtCharactersPerLine)
        Me.pnlButtons.Controls.Add(Me.lblCharactersPerLine)
        Me.pnlButtons.Controls.Add(Me.udRollupRows)
        Me.pnlButtons.Controls.Add(Me.lblRollupRows)
        Me.pnlButtons.Location = New System.Drawing.Point(0, 319)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(293, 66)
        Me.pnlButtons.TabIndex = 69
        '
        'btnDown
        '
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.Location = New System.Drawing.Point(3, 32)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(62, 23)
        Me.btnDown.TabIndex = 70
        Me.btnDown.Text = "Down"
        '
        'btnUp
        '
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.Location = New System.Drawing.Point(3, 3)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(62, 23)
        Me.btnUp.TabIndex = 69
        Me.btnUp.Text = "Up"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(185, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(106, 52)
        Me.btnOK.TabIndex = 74
        Me.btnOK.Text = "Update"
        '
        'txtCharactersPerLine
        '
        Me.txtCharactersPerLine.Location = New System.Drawing.Point(129, 32)
        Me.txtCharactersPerLine.Name = "txtCharactersPerLine"
        Me.txtCharactersPerLine.Size = New System.Drawing.Size(50, 21)
        Me.txtCharactersPerLine.TabIndex = 72
        '
        'lblCharactersPerLine
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblCharactersPerLine.Appearance = Appearance1
        Me.lblCharactersPerLine.Location = New System.Drawing.Point(59, 30)
        Me.lblCharactersPerLine.Name = "lblCharactersPerLine"
        Me.lblCharactersPerLine.Size = New System.Drawing.Size(66, 23)
        Me.lblCharactersPerLine.TabIndex = 76
        Me.lblCharactersPerLine.Text = "Characters Per Line:"
        '
        'udRollupRows
        '
        Me.udRollupRows.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udRollupRows.Location = New System.Drawing.Point(129, 3)
        Me.udRollupRows.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.udRollupRows.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.udRollupRows.Name = "udRollupRows"
        Me.udRollupRows.Size = New System.Drawing.Size(50, 20)
        Me.udRollupRows.TabIndex = 71
        Me.udRollupRows.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lblRollupRows
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblRollupRows.Appearance = Appearance2
        Me.lblRollupRows.Location = New System.Drawing.Point(87, 1)
        Me.lblRollupRows.Name = "lblRollupRows"
        Me.lblRollupRows.Size = New System.Drawing.Size(38, 23)
        Me.lblRollupRows.TabIndex = 75
        Me.lblRollupRows.Text = "Rows:"
        '
        'pnlDraw
        '
        Me.pnlDraw.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDraw.Location = New System.Drawing.Point(0, 0)
        Me.pnlDraw.Name = "pnlDraw"
        Me.pnlDraw.Size = New System.Drawing.Size(292, 321)
        Me.pnlDraw.TabIndex = 70
        '
        'CaptionCurrentPosition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(291, 381)
        Me.Controls.Add(Me.pnlDraw)
        Me.Controls.Add(Me.pnlButtons)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "CaptionCurrentPosition"
        Me.Text = "Caption Placement"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        CType(Me.txtCharactersPerLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRollupRows, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnDown As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnUp As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtCharactersPerLine As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblCharactersPerLine As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents udRollupRows As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRollupRows As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents pnlDraw As System.Windows.Forms.Panel
End Class
