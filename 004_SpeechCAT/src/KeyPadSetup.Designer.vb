Partial Public Class KeyPadSetup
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

	Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
	Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnOk As Infragistics.Win.Misc.UltraButton
	Friend WithEvents lblWaveFile As Infragistics.Win.Misc.UltraLabel
	Private WithEvents cboType As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
	Private WithEvents cboCommPort As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KeyPadSetup))
		Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
		Me.btnCancel = New Infragistics.Win.Misc.UltraButton
		Me.btnOk = New Infragistics.Win.Misc.UltraButton
		Me.cboType = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.lblWaveFile = New Infragistics.Win.Misc.UltraLabel
		Me.btnApply = New Infragistics.Win.Misc.UltraButton
		Me.cboCommPort = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
		CType(Me.cboType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cboCommPort, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Status
		'
		Me.Status.Location = New System.Drawing.Point(0, 119)
		Me.Status.Name = "Status"
		UltraStatusPanel1.Key = "Msg"
		UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
		Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
		Me.Status.Size = New System.Drawing.Size(370, 23)
		Me.Status.TabIndex = 26
		Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.Location = New System.Drawing.Point(150, 82)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(75, 23)
		Me.btnCancel.TabIndex = 30
		Me.btnCancel.Text = "Cancel"
		'
		'btnOk
		'
		Me.btnOk.Location = New System.Drawing.Point(72, 82)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.Size = New System.Drawing.Size(75, 23)
		Me.btnOk.TabIndex = 29
		Me.btnOk.Text = "OK"
		'
		'cboType
		'
		Me.cboType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.cboType.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Standard]
		Me.cboType.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
		Me.cboType.Location = New System.Drawing.Point(70, 10)
		Me.cboType.Name = "cboType"
		Me.cboType.Size = New System.Drawing.Size(268, 22)
		Me.cboType.TabIndex = 31
		'
		'lblWaveFile
		'
		Appearance1.TextHAlignAsString = "Right"
		Appearance1.TextVAlignAsString = "Middle"
		Me.lblWaveFile.Appearance = Appearance1
		Me.lblWaveFile.Location = New System.Drawing.Point(8, 10)
		Me.lblWaveFile.Name = "lblWaveFile"
		Me.lblWaveFile.Size = New System.Drawing.Size(58, 23)
		Me.lblWaveFile.TabIndex = 32
		Me.lblWaveFile.Text = "Type:"
		'
		'btnApply
		'
		Me.btnApply.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
		Me.btnApply.Location = New System.Drawing.Point(228, 82)
		Me.btnApply.Name = "btnApply"
		Me.btnApply.Size = New System.Drawing.Size(75, 23)
		Me.btnApply.TabIndex = 98
		Me.btnApply.Text = "Apply"
		'
		'cboCommPort
		'
		Me.cboCommPort.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.cboCommPort.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Standard]
		Me.cboCommPort.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
		Me.cboCommPort.Location = New System.Drawing.Point(70, 40)
		Me.cboCommPort.Name = "cboCommPort"
		Me.cboCommPort.Size = New System.Drawing.Size(268, 22)
		Me.cboCommPort.TabIndex = 99
		'
		'UltraLabel1
		'
		Appearance2.TextHAlignAsString = "Right"
		Appearance2.TextVAlignAsString = "Middle"
		Me.UltraLabel1.Appearance = Appearance2
		Me.UltraLabel1.Location = New System.Drawing.Point(8, 40)
		Me.UltraLabel1.Name = "UltraLabel1"
		Me.UltraLabel1.Size = New System.Drawing.Size(58, 23)
		Me.UltraLabel1.TabIndex = 100
		Me.UltraLabel1.Text = "Comm Port:"
		'
		'KeyPadSetup
		'
		Me.AcceptButton = Me.btnOk
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(370, 142)
		Me.ControlBox = False
		Me.Controls.Add(Me.cboCommPort)
		Me.Controls.Add(Me.UltraLabel1)
		Me.Controls.Add(Me.btnApply)
		Me.Controls.Add(Me.cboType)
		Me.Controls.Add(Me.lblWaveFile)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOk)
		Me.Controls.Add(Me.Status)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "KeyPadSetup"
		Me.Text = "Key Pad Setup"
		CType(Me.cboType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cboCommPort, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
