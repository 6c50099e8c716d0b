Partial Class SpeakerUntrans
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	' Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Protected WithEvents grd As Infragistics.Win.UltraWinGrid.UltraGrid
	Protected WithEvents cboConfig As Infragistics.Win.UltraWinGrid.UltraCombo
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("", -1)
		Me.grd = New Infragistics.Win.UltraWinGrid.UltraGrid()
		Me.cboConfig = New Infragistics.Win.UltraWinGrid.UltraCombo()
		CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cboConfig, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'grd
		'
		Me.grd.DisplayLayout.AddNewBox.Prompt = "Add ..."
		UltraGridBand1.AddButtonCaption = "Band 0"
		Me.grd.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
		Me.grd.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
		Me.grd.DisplayLayout.MaxColScrollRegions = 1
		Me.grd.DisplayLayout.MaxRowScrollRegions = 1
		Me.grd.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
		Me.grd.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
		Me.grd.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
		Me.grd.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
		Me.grd.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
		Me.grd.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
		Me.grd.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
		Me.grd.DisplayLayout.Override.NullText = ""
		Me.grd.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
		Me.grd.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.grd.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.grd.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.grd.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
		Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grd.Location = New System.Drawing.Point(0, 0)
		Me.grd.Name = "grd"
		Me.grd.Size = New System.Drawing.Size(150, 150)
		Me.grd.TabIndex = 81
		Me.grd.Text = "Speakers"
		'
		'cboConfig
		'
		Me.cboConfig.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.cboConfig.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
		Me.cboConfig.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
		Me.cboConfig.LimitToList = True
		Me.cboConfig.Location = New System.Drawing.Point(0, 0)
		Me.cboConfig.Name = "cboConfig"
		Me.cboConfig.Size = New System.Drawing.Size(100, 22)
		Me.cboConfig.TabIndex = 0
		Me.cboConfig.Visible = False
		'
		'SpeakerUntrans
		'
		Me.Controls.Add(Me.grd)
		Me.Name = "SpeakerUntrans"
		CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cboConfig, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
