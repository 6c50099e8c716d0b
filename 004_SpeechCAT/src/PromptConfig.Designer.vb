<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PromptConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnGO As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lstConfiguration As System.Windows.Forms.ListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PromptConfig))
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnGO = New Infragistics.Win.Misc.UltraButton
        Me.lstConfiguration = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(136, 108)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnGO
        '
        Me.btnGO.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnGO.Location = New System.Drawing.Point(58, 108)
        Me.btnGO.Name = "btnGO"
        Me.btnGO.Size = New System.Drawing.Size(75, 23)
        Me.btnGO.TabIndex = 3
        Me.btnGO.Text = "Go"
        '
        'lstConfiguration
        '
        Me.lstConfiguration.Location = New System.Drawing.Point(8, 6)
        Me.lstConfiguration.Name = "lstConfiguration"
        Me.lstConfiguration.Size = New System.Drawing.Size(252, 95)
        Me.lstConfiguration.TabIndex = 5
        '
        'PromptConfig
        '
        Me.AcceptButton = Me.btnGO
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(268, 142)
        Me.Controls.Add(Me.lstConfiguration)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnGO)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PromptConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sound Setup Configuration:"
        Me.ResumeLayout(False)

    End Sub

End Class
