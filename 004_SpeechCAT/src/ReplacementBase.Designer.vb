Imports Infragistics.Win.Misc
Imports Infragistics.Win

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReplacementBase
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtReplacement As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReplacementBase))
        Me.lblText = New System.Windows.Forms.Label
        Me.txtReplacement = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.lblWordOrPhrase = New System.Windows.Forms.Label
        Me.txtWordPhrase = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        CType(Me.txtReplacement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWordPhrase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.BackColor = System.Drawing.Color.Transparent
        Me.lblText.Location = New System.Drawing.Point(12, 89)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(102, 23)
        Me.lblText.TabIndex = 30
        Me.lblText.Text = "Replacement Text:"
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtReplacement
        '
        Me.txtReplacement.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReplacement.Location = New System.Drawing.Point(15, 115)
        Me.txtReplacement.Multiline = True
        Me.txtReplacement.Name = "txtReplacement"
        Me.txtReplacement.Size = New System.Drawing.Size(457, 57)
        Me.txtReplacement.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(244, 178)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Location = New System.Drawing.Point(166, 178)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 212)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(484, 23)
        Me.Status.TabIndex = 32
        '
        'lblWordOrPhrase
        '
        Me.lblWordOrPhrase.BackColor = System.Drawing.Color.Transparent
        Me.lblWordOrPhrase.Location = New System.Drawing.Point(12, 1)
        Me.lblWordOrPhrase.Name = "lblWordOrPhrase"
        Me.lblWordOrPhrase.Size = New System.Drawing.Size(102, 23)
        Me.lblWordOrPhrase.TabIndex = 34
        Me.lblWordOrPhrase.Text = "Word / Phrase:"
        Me.lblWordOrPhrase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWordPhrase
        '
        Me.txtWordPhrase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWordPhrase.Location = New System.Drawing.Point(15, 27)
        Me.txtWordPhrase.Multiline = True
        Me.txtWordPhrase.Name = "txtWordPhrase"
        Me.txtWordPhrase.Size = New System.Drawing.Size(457, 57)
        Me.txtWordPhrase.TabIndex = 1
        '
        'ReplacementBase
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(484, 235)
        Me.Controls.Add(Me.lblWordOrPhrase)
        Me.Controls.Add(Me.txtWordPhrase)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.txtReplacement)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(388, 242)
        Me.Name = "ReplacementBase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.txtReplacement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWordPhrase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWordOrPhrase As System.Windows.Forms.Label
    Friend WithEvents txtWordPhrase As Infragistics.Win.UltraWinEditors.UltraTextEditor
End Class
