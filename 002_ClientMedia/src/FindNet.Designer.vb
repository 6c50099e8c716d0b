Partial Class FindNet
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Dim components As System.ComponentModel.IContainer
	
	Friend WithEvents btnFindNext As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
	Friend WithEvents cboFind As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents optDirection As Infragistics.Win.UltraWinEditors.UltraOptionSet
	Friend WithEvents lblFindWhat As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents chkMatchCase As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FindNet))
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Me.btnFindNext = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.cboFind = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblFindWhat = New Infragistics.Win.Misc.UltraLabel
        Me.chkMatchCase = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optDirection = New Infragistics.Win.UltraWinEditors.UltraOptionSet
        CType(Me.cboFind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.optDirection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnFindNext
        '
        Me.btnFindNext.Location = New System.Drawing.Point(300, 16)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.TabIndex = 2
        Me.btnFindNext.Text = "&Find Next"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(300, 46)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        '
        'cboFind
        '
        Me.cboFind.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboFind.DisplayMember = ""
        Me.cboFind.Location = New System.Drawing.Point(66, 18)
        Me.cboFind.Name = "cboFind"
        Me.cboFind.Size = New System.Drawing.Size(232, 21)
        Me.cboFind.TabIndex = 1
        Me.cboFind.ValueMember = ""
        '
        'lblFindWhat
        '
        Appearance7.TextHAlign = Infragistics.Win.HAlign.Center
        Appearance7.TextVAlign = Infragistics.Win.VAlign.Middle
        Me.lblFindWhat.Appearance = Appearance7
        Me.lblFindWhat.Location = New System.Drawing.Point(4, 16)
        Me.lblFindWhat.Name = "lblFindWhat"
        Me.lblFindWhat.Size = New System.Drawing.Size(60, 23)
        Me.lblFindWhat.TabIndex = 3
        Me.lblFindWhat.Text = "Find What:"
        '
        'chkMatchCase
        '
        Me.chkMatchCase.Location = New System.Drawing.Point(144, 52)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.Size = New System.Drawing.Size(84, 20)
        Me.chkMatchCase.TabIndex = 5
        Me.chkMatchCase.Text = "Match Case"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optDirection)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 50)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(102, 64)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Direction"
        '
        'optDirection
        '
        Me.optDirection.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optDirection.CheckedIndex = 1
        Me.optDirection.ItemAppearance = Appearance8
        ValueListItem4.DataValue = "Up"
        ValueListItem4.DisplayText = "Up"
        ValueListItem5.DataValue = "Down"
        Me.optDirection.Items.Add(ValueListItem4)
        Me.optDirection.Items.Add(ValueListItem5)
        Me.optDirection.ItemSpacingHorizontal = 5
        Me.optDirection.ItemSpacingVertical = 5
        Me.optDirection.Location = New System.Drawing.Point(4, 16)
        Me.optDirection.Name = "optDirection"
        Me.optDirection.Size = New System.Drawing.Size(96, 46)
        Me.optDirection.TabIndex = 4
        Me.optDirection.Text = "Down"
        '
        'FindNet
        '
        Me.AcceptButton = Me.btnFindNext
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(386, 126)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkMatchCase)
        Me.Controls.Add(Me.lblFindWhat)
        Me.Controls.Add(Me.cboFind)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnFindNext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FindNet"
        Me.Text = "Find"
        CType(Me.cboFind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.optDirection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
