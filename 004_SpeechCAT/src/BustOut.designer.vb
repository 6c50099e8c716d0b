Partial Class BustOut
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDest As TXTextControl.TextControl
    Friend WithEvents txtSrc As TXTextControl.TextControl
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboWithAudio As System.Windows.Forms.ComboBox

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnBustOut As Infragistics.Win.Misc.UltraButton
    Private WithEvents grd As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents BustOut_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _BustOut_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _BustOut_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _BustOut_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _BustOut_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents grpCrop As System.Windows.Forms.GroupBox
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents numMinutesBefore As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents numMinutesAfter As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BustOut))
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraLabel2_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraLabel1_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim lblName_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect All")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect All")
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnBustOut = New Infragistics.Win.Misc.UltraButton()
        Me.grd = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.BustOut_Fill_Panel = New System.Windows.Forms.Panel()
        Me.grpCrop = New System.Windows.Forms.GroupBox()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboWithAudio = New System.Windows.Forms.ComboBox()
        Me.numMinutesAfter = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.numMinutesBefore = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.lblName = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDest = New TXTextControl.TextControl()
        Me.txtSrc = New TXTextControl.TextControl()
        Me._BustOut_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._BustOut_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._BustOut_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._BustOut_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BustOut_Fill_Panel.SuspendLayout()
        Me.grpCrop.SuspendLayout()
        CType(Me.numMinutesAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMinutesBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(271, 357)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 27
        Me.btnCancel.Text = "Cancel"
        '
        'btnBustOut
        '
        Me.btnBustOut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBustOut.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBustOut.Location = New System.Drawing.Point(193, 357)
        Me.btnBustOut.Name = "btnBustOut"
        Me.btnBustOut.Size = New System.Drawing.Size(75, 23)
        Me.btnBustOut.TabIndex = 26
        Me.btnBustOut.Text = "Bust Out"
        '
        'grd
        '
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Appearance1.ImageBackground = CType(resources.GetObject("Appearance1.ImageBackground"), System.Drawing.Image)
        Me.grd.DisplayLayout.Appearance = Appearance1
        Me.grd.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grd.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grd.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grd.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.grd.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.grd.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grd.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grd.DisplayLayout.Override.MaxSelectedRows = 200
        Me.grd.DisplayLayout.Override.NullText = ""
        Me.grd.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grd.Location = New System.Drawing.Point(18, 18)
        Me.grd.Name = "grd"
        Me.grd.Size = New System.Drawing.Size(504, 224)
        Me.grd.TabIndex = 25
        Me.grd.Text = "Dictation Sections"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 414)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(540, 23)
        Me.Status.TabIndex = 28
        '
        'BustOut_Fill_Panel
        '
        Me.BustOut_Fill_Panel.Controls.Add(Me.grpCrop)
        Me.BustOut_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.BustOut_Fill_Panel.Controls.Add(Me.btnBustOut)
        Me.BustOut_Fill_Panel.Controls.Add(Me.grd)
        Me.BustOut_Fill_Panel.Controls.Add(Me.txtDest)
        Me.BustOut_Fill_Panel.Controls.Add(Me.txtSrc)
        Me.BustOut_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BustOut_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BustOut_Fill_Panel.Location = New System.Drawing.Point(0, 23)
        Me.BustOut_Fill_Panel.Name = "BustOut_Fill_Panel"
        Me.BustOut_Fill_Panel.Size = New System.Drawing.Size(540, 391)
        Me.BustOut_Fill_Panel.TabIndex = 29
        '
        'grpCrop
        '
        Me.grpCrop.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.grpCrop.Controls.Add(Me.UltraLabel2)
        Me.grpCrop.Controls.Add(Me.cboWithAudio)
        Me.grpCrop.Controls.Add(Me.numMinutesAfter)
        Me.grpCrop.Controls.Add(Me.numMinutesBefore)
        Me.grpCrop.Controls.Add(Me.lblName)
        Me.grpCrop.Controls.Add(Me.UltraLabel1)
        Me.grpCrop.Location = New System.Drawing.Point(153, 246)
        Me.grpCrop.Name = "grpCrop"
        Me.grpCrop.Size = New System.Drawing.Size(234, 105)
        Me.grpCrop.TabIndex = 127
        Me.grpCrop.TabStop = False
        Me.grpCrop.Text = "Extra Minutes Of Wave Audio"
        '
        'UltraLabel2
        '
        UltraLabel2_Appearance.TextHAlignAsString = "Right"
        UltraLabel2_Appearance.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = UltraLabel2_Appearance
        Me.UltraLabel2.Location = New System.Drawing.Point(21, 20)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(54, 18)
        Me.UltraLabel2.TabIndex = 131
        Me.UltraLabel2.Text = "Audio:"
        '
        'cboWithAudio
        '
        Me.cboWithAudio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWithAudio.FormattingEnabled = True
        Me.cboWithAudio.Items.AddRange(New Object() {"Crop", "Copy", "Skip"})
        Me.cboWithAudio.Location = New System.Drawing.Point(81, 19)
        Me.cboWithAudio.Name = "cboWithAudio"
        Me.cboWithAudio.Size = New System.Drawing.Size(121, 21)
        Me.cboWithAudio.TabIndex = 130
        '
        'numMinutesAfter
        '
        Me.numMinutesAfter.Location = New System.Drawing.Point(120, 72)
        Me.numMinutesAfter.MaxValue = 120
        Me.numMinutesAfter.MinValue = 0
        Me.numMinutesAfter.Name = "numMinutesAfter"
        Me.numMinutesAfter.Size = New System.Drawing.Size(82, 21)
        Me.numMinutesAfter.TabIndex = 129
        Me.numMinutesAfter.Value = 5
        '
        'numMinutesBefore
        '
        Me.numMinutesBefore.Location = New System.Drawing.Point(120, 46)
        Me.numMinutesBefore.MaxValue = 120
        Me.numMinutesBefore.MinValue = 0
        Me.numMinutesBefore.Name = "numMinutesBefore"
        Me.numMinutesBefore.Size = New System.Drawing.Size(82, 21)
        Me.numMinutesBefore.TabIndex = 128
        Me.numMinutesBefore.Value = 5
        '
        'lblName
        '
        lblName_Appearance.TextHAlignAsString = "Right"
        lblName_Appearance.TextVAlignAsString = "Middle"
        Me.lblName.Appearance = lblName_Appearance
        Me.lblName.Location = New System.Drawing.Point(60, 74)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(54, 18)
        Me.lblName.TabIndex = 127
        Me.lblName.Text = "After:"
        '
        'UltraLabel1
        '
        UltraLabel1_Appearance.TextHAlignAsString = "Right"
        UltraLabel1_Appearance.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = UltraLabel1_Appearance
        Me.UltraLabel1.Location = New System.Drawing.Point(60, 48)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(54, 18)
        Me.UltraLabel1.TabIndex = 126
        Me.UltraLabel1.Text = "Before:"
        '
        'txtDest
        '
        Me.txtDest.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtDest.Location = New System.Drawing.Point(94, 23)
        Me.txtDest.Name = "txtDest"
        Me.txtDest.Size = New System.Drawing.Size(293, 116)
        Me.txtDest.TabIndex = 129
        '
        'txtSrc
        '
        Me.txtSrc.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtSrc.Location = New System.Drawing.Point(27, 23)
        Me.txtSrc.Name = "txtSrc"
        Me.txtSrc.Size = New System.Drawing.Size(280, 116)
        Me.txtSrc.TabIndex = 128
        '
        '_BustOut_Toolbars_Dock_Area_Left
        '
        Me._BustOut_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BustOut_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._BustOut_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._BustOut_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BustOut_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 23)
        Me._BustOut_Toolbars_Dock_Area_Left.Name = "_BustOut_Toolbars_Dock_Area_Left"
        Me._BustOut_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 391)
        Me._BustOut_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        UltraToolbar1.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        UltraToolbar1.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool3.SharedProps.Caption = "Select All"
        ButtonTool4.SharedProps.Caption = "Unselect All"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4})
        '
        '_BustOut_Toolbars_Dock_Area_Right
        '
        Me._BustOut_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BustOut_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._BustOut_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._BustOut_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BustOut_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(540, 23)
        Me._BustOut_Toolbars_Dock_Area_Right.Name = "_BustOut_Toolbars_Dock_Area_Right"
        Me._BustOut_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 391)
        Me._BustOut_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_BustOut_Toolbars_Dock_Area_Top
        '
        Me._BustOut_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BustOut_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._BustOut_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._BustOut_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BustOut_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._BustOut_Toolbars_Dock_Area_Top.Name = "_BustOut_Toolbars_Dock_Area_Top"
        Me._BustOut_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(540, 23)
        Me._BustOut_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_BustOut_Toolbars_Dock_Area_Bottom
        '
        Me._BustOut_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BustOut_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._BustOut_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._BustOut_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BustOut_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 414)
        Me._BustOut_Toolbars_Dock_Area_Bottom.Name = "_BustOut_Toolbars_Dock_Area_Bottom"
        Me._BustOut_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(540, 0)
        Me._BustOut_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'BustOut
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(540, 437)
        Me.Controls.Add(Me.BustOut_Fill_Panel)
        Me.Controls.Add(Me._BustOut_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._BustOut_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._BustOut_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._BustOut_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BustOut"
        Me.Text = "Bust Out"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BustOut_Fill_Panel.ResumeLayout(False)
        Me.grpCrop.ResumeLayout(False)
        Me.grpCrop.PerformLayout()
        CType(Me.numMinutesAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMinutesBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
