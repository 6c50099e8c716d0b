Partial Class PromptLineSpacing
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Private WithEvents cboLineSpacing As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents UltraLabel40 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOk As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkCustom As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtCustom As Infragistics.Win.UltraWinEditors.UltraTextEditor
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PromptLineSpacing))
        Me.cboLineSpacing = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.UltraLabel40 = New Infragistics.Win.Misc.UltraLabel()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnOk = New Infragistics.Win.Misc.UltraButton()
        Me.chkCustom = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtCustom = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        CType(Me.cboLineSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboLineSpacing
        '
        Me.cboLineSpacing.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboLineSpacing.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboLineSpacing.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboLineSpacing.Location = New System.Drawing.Point(122, 16)
        Me.cboLineSpacing.Name = "cboLineSpacing"
        Me.cboLineSpacing.Size = New System.Drawing.Size(144, 22)
        Me.cboLineSpacing.TabIndex = 113
        '
        'UltraLabel40
        '
        Appearance21.TextHAlignAsString = "Right"
        Me.UltraLabel40.Appearance = Appearance21
        Me.UltraLabel40.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel40.Location = New System.Drawing.Point(26, 18)
        Me.UltraLabel40.Name = "UltraLabel40"
        Me.UltraLabel40.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel40.TabIndex = 112
        Me.UltraLabel40.Text = "Line Spacing:"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 105)
        Me.Status.Name = "Status"
        StatusPanel3.Key = "Msg"
        StatusPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {StatusPanel3})
        Me.Status.Size = New System.Drawing.Size(292, 23)
        Me.Status.TabIndex = 116
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(146, 74)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 115
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(68, 74)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 114
        Me.btnOk.Text = "OK"
        '
        'chkCustom
        '
        Me.chkCustom.Location = New System.Drawing.Point(26, 42)
        Me.chkCustom.Name = "chkCustom"
        Me.chkCustom.Size = New System.Drawing.Size(86, 28)
        Me.chkCustom.TabIndex = 126
        Me.chkCustom.Text = "Use Custom Size"
        '
        'txtCustom
        '
        Me.txtCustom.Enabled = False
        Me.txtCustom.Location = New System.Drawing.Point(122, 44)
        Me.txtCustom.Name = "txtCustom"
        Me.txtCustom.Size = New System.Drawing.Size(144, 21)
        Me.txtCustom.TabIndex = 127
        Me.txtCustom.Text = "0"
        '
        'PromptLineSpacing
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(292, 128)
        Me.Controls.Add(Me.txtCustom)
        Me.Controls.Add(Me.chkCustom)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.cboLineSpacing)
        Me.Controls.Add(Me.UltraLabel40)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PromptLineSpacing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Line Spacing"
        CType(Me.cboLineSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
