<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Finalize
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOpenCert As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOpenCover As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnBrowseCert As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtCert As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnBrowseCover As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtCover As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOk As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Finalize))
        Me.btnOpenCert = New Infragistics.Win.Misc.UltraButton()
        Me.btnOpenCover = New Infragistics.Win.Misc.UltraButton()
        Me.btnBrowseCert = New Infragistics.Win.Misc.UltraButton()
        Me.txtCert = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnBrowseCover = New Infragistics.Win.Misc.UltraButton()
        Me.txtCover = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnOk = New Infragistics.Win.Misc.UltraButton()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        CType(Me.txtCert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCover, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOpenCert
        '
        Me.btnOpenCert.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOpenCert.Location = New System.Drawing.Point(472, 56)
        Me.btnOpenCert.Name = "btnOpenCert"
        Me.btnOpenCert.Size = New System.Drawing.Size(75, 23)
        Me.btnOpenCert.TabIndex = 21
        Me.btnOpenCert.Text = "Open"
        '
        'btnOpenCover
        '
        Me.btnOpenCover.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOpenCover.Location = New System.Drawing.Point(472, 24)
        Me.btnOpenCover.Name = "btnOpenCover"
        Me.btnOpenCover.Size = New System.Drawing.Size(75, 23)
        Me.btnOpenCover.TabIndex = 20
        Me.btnOpenCover.Text = "Open"
        '
        'btnBrowseCert
        '
        Me.btnBrowseCert.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseCert.Location = New System.Drawing.Point(560, 56)
        Me.btnBrowseCert.Name = "btnBrowseCert"
        Me.btnBrowseCert.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseCert.TabIndex = 19
        Me.btnBrowseCert.Text = "Browse"
        '
        'txtCert
        '
        Me.txtCert.Location = New System.Drawing.Point(56, 56)
        Me.txtCert.Name = "txtCert"
        Me.txtCert.Size = New System.Drawing.Size(402, 21)
        Me.txtCert.TabIndex = 18
        '
        'UltraLabel2
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance1
        Me.UltraLabel2.BackColorInternal = System.Drawing.SystemColors.Control
        Me.UltraLabel2.Location = New System.Drawing.Point(8, 56)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(42, 23)
        Me.UltraLabel2.TabIndex = 16
        Me.UltraLabel2.Text = "Cert:"
        '
        'btnBrowseCover
        '
        Me.btnBrowseCover.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseCover.Location = New System.Drawing.Point(560, 24)
        Me.btnBrowseCover.Name = "btnBrowseCover"
        Me.btnBrowseCover.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseCover.TabIndex = 17
        Me.btnBrowseCover.Text = "Browse"
        '
        'txtCover
        '
        Me.txtCover.Location = New System.Drawing.Point(56, 24)
        Me.txtCover.Name = "txtCover"
        Me.txtCover.Size = New System.Drawing.Size(402, 21)
        Me.txtCover.TabIndex = 15
        '
        'UltraLabel1
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance2
        Me.UltraLabel1.BackColorInternal = System.Drawing.SystemColors.Control
        Me.UltraLabel1.Location = New System.Drawing.Point(8, 24)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(42, 23)
        Me.UltraLabel1.TabIndex = 14
        Me.UltraLabel1.Text = "Cover:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(330, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(252, 84)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 22
        Me.btnOk.Text = "OK"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 115)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(658, 23)
        Me.Status.TabIndex = 24
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Finalize
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(658, 138)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnOpenCert)
        Me.Controls.Add(Me.btnOpenCover)
        Me.Controls.Add(Me.btnBrowseCert)
        Me.Controls.Add(Me.txtCert)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.btnBrowseCover)
        Me.Controls.Add(Me.txtCover)
        Me.Controls.Add(Me.UltraLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Finalize"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Finalize"
        CType(Me.txtCert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCover, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
