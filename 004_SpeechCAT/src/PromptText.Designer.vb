Partial Class PromptText
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
	Friend WithEvents txtPrompt As Infragistics.Win.UltraWinEditors.UltraTextEditor
	Friend WithEvents lblPrompt As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnAdd As Infragistics.Win.Misc.UltraButton
	Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PromptText))
		Me.txtPrompt = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
		Me.lblPrompt = New Infragistics.Win.Misc.UltraLabel()
		Me.btnAdd = New Infragistics.Win.Misc.UltraButton()
		Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
		Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
		CType(Me.txtPrompt, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtPrompt
		'
		Me.txtPrompt.Location = New System.Drawing.Point(144, 12)
		Me.txtPrompt.Name = "txtPrompt"
		Me.txtPrompt.Size = New System.Drawing.Size(286, 21)
		Me.txtPrompt.TabIndex = 0
		'
		'lblPrompt
		'
		Appearance1.TextHAlignAsString = "Right"
		Appearance1.TextVAlignAsString = "Middle"
		Me.lblPrompt.Appearance = Appearance1
		Me.lblPrompt.Location = New System.Drawing.Point(8, 4)
		Me.lblPrompt.Name = "lblPrompt"
		Me.lblPrompt.Size = New System.Drawing.Size(128, 42)
		Me.lblPrompt.TabIndex = 1
		Me.lblPrompt.Text = "New Item:"
		'
		'btnAdd
		'
		Me.btnAdd.Location = New System.Drawing.Point(152, 46)
		Me.btnAdd.Name = "btnAdd"
		Me.btnAdd.Size = New System.Drawing.Size(75, 23)
		Me.btnAdd.TabIndex = 1
		Me.btnAdd.Text = "Add"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.Location = New System.Drawing.Point(230, 46)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(75, 23)
		Me.btnCancel.TabIndex = 2
		Me.btnCancel.Text = "Close"
		'
		'Status
		'
		Me.Status.Location = New System.Drawing.Point(0, 81)
		Me.Status.Name = "Status"
		UltraStatusPanel1.Key = "Msg"
		UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
		Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
		Me.Status.Size = New System.Drawing.Size(460, 23)
		Me.Status.TabIndex = 3
		Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
		'
		'PromptText
		'
		Me.AcceptButton = Me.btnAdd
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(460, 104)
		Me.Controls.Add(Me.Status)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnAdd)
		Me.Controls.Add(Me.lblPrompt)
		Me.Controls.Add(Me.txtPrompt)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "PromptText"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		CType(Me.txtPrompt, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
