Option Explicit On
Option Strict On

Partial Class Export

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents grd As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnArchive As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCopy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Archive_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _Archive_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents lblName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtDestination As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
    Friend WithEvents timerOneShot As System.Windows.Forms.Timer
    Friend WithEvents cboCDDVD As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblCDDVD As Infragistics.Win.Misc.UltraLabel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Export))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect All")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recalculate Free Space")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Audio", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Voice Data", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Video", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Mirror", "")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect All")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recalculate Free Space")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Audio", "")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Voice Data", "")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Video", "")
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Mirror", "")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.grd = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.btnArchive = New Infragistics.Win.Misc.UltraButton
        Me.btnCopy = New Infragistics.Win.Misc.UltraButton
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.Archive_Fill_Panel = New System.Windows.Forms.Panel
        Me.cboCDDVD = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblCDDVD = New Infragistics.Win.Misc.UltraLabel
        Me.btnBrowse = New Infragistics.Win.Misc.UltraButton
        Me.txtDestination = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.txtName = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblName = New Infragistics.Win.Misc.UltraLabel
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me._Archive_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.timerOneShot = New System.Windows.Forms.Timer(Me.components)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Archive_Fill_Panel.SuspendLayout()
        CType(Me.cboCDDVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDestination, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Appearance1.ImageBackground = CType(resources.GetObject("Appearance1.ImageBackground"), System.Drawing.Image)
        Appearance1.ImageBackgroundStyle = Infragistics.Win.ImageBackgroundStyle.Tiled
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
        Me.grd.Location = New System.Drawing.Point(18, 84)
        Me.grd.Name = "grd"
        Me.grd.Size = New System.Drawing.Size(906, 401)
        Me.grd.TabIndex = 0
        '
        'btnArchive
        '
        Me.btnArchive.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnArchive.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnArchive.Location = New System.Drawing.Point(433, 495)
        Me.btnArchive.Name = "btnArchive"
        Me.btnArchive.Size = New System.Drawing.Size(75, 23)
        Me.btnArchive.TabIndex = 23
        Me.btnArchive.Text = "Archive"
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCopy.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCopy.Location = New System.Drawing.Point(355, 495)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(75, 23)
        Me.btnCopy.TabIndex = 22
        Me.btnCopy.Text = "Copy"
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, StateButtonTool1, StateButtonTool2, StateButtonTool3, StateButtonTool4})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        UltraToolbar1.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool4.SharedProps.Caption = "Select All"
        ButtonTool5.SharedProps.Caption = "Unselect All"
        ButtonTool6.SharedProps.Caption = "Recalculate Free Space"
        StateButtonTool5.SharedProps.Caption = "Include Audio"
        StateButtonTool6.SharedProps.Caption = "Include Voice Data"
        StateButtonTool7.SharedProps.Caption = "Include Video"
        StateButtonTool8.SharedProps.Caption = "Include Mirror"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool6, StateButtonTool5, StateButtonTool6, StateButtonTool7, StateButtonTool8})
        '
        'Archive_Fill_Panel
        '
        Me.Archive_Fill_Panel.Controls.Add(Me.cboCDDVD)
        Me.Archive_Fill_Panel.Controls.Add(Me.lblCDDVD)
        Me.Archive_Fill_Panel.Controls.Add(Me.btnBrowse)
        Me.Archive_Fill_Panel.Controls.Add(Me.txtDestination)
        Me.Archive_Fill_Panel.Controls.Add(Me.UltraLabel1)
        Me.Archive_Fill_Panel.Controls.Add(Me.txtName)
        Me.Archive_Fill_Panel.Controls.Add(Me.lblName)
        Me.Archive_Fill_Panel.Controls.Add(Me.Status)
        Me.Archive_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.Archive_Fill_Panel.Controls.Add(Me.btnArchive)
        Me.Archive_Fill_Panel.Controls.Add(Me.btnCopy)
        Me.Archive_Fill_Panel.Controls.Add(Me.grd)
        Me.Archive_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Archive_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Archive_Fill_Panel.Location = New System.Drawing.Point(0, 23)
        Me.Archive_Fill_Panel.Name = "Archive_Fill_Panel"
        Me.Archive_Fill_Panel.Size = New System.Drawing.Size(942, 591)
        Me.Archive_Fill_Panel.TabIndex = 0
        '
        'cboCDDVD
        '
        Me.cboCDDVD.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboCDDVD.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cboCDDVD.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboCDDVD.Location = New System.Drawing.Point(82, 58)
        Me.cboCDDVD.Name = "cboCDDVD"
        Me.cboCDDVD.Size = New System.Drawing.Size(144, 22)
        Me.cboCDDVD.TabIndex = 154
        Me.cboCDDVD.Visible = False
        '
        'lblCDDVD
        '
        Appearance13.TextHAlignAsString = "Right"
        Me.lblCDDVD.Appearance = Appearance13
        Me.lblCDDVD.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblCDDVD.Location = New System.Drawing.Point(2, 62)
        Me.lblCDDVD.Name = "lblCDDVD"
        Me.lblCDDVD.Size = New System.Drawing.Size(74, 16)
        Me.lblCDDVD.TabIndex = 153
        Me.lblCDDVD.Text = "CD / DVD:"
        Me.lblCDDVD.Visible = False
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowse.Location = New System.Drawing.Point(850, 32)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 124
        Me.btnBrowse.Text = "Browse"
        '
        'txtDestination
        '
        Me.txtDestination.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestination.Location = New System.Drawing.Point(82, 32)
        Me.txtDestination.Name = "txtDestination"
        Me.txtDestination.Size = New System.Drawing.Size(762, 21)
        Me.txtDestination.TabIndex = 122
        '
        'UltraLabel1
        '
        Appearance20.TextHAlignAsString = "Right"
        Appearance20.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance20
        Me.UltraLabel1.Location = New System.Drawing.Point(10, 36)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(66, 18)
        Me.UltraLabel1.TabIndex = 123
        Me.UltraLabel1.Text = "Destination:"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(82, 6)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(842, 21)
        Me.txtName.TabIndex = 120
        '
        'lblName
        '
        Appearance31.TextHAlignAsString = "Right"
        Appearance31.TextVAlignAsString = "Middle"
        Me.lblName.Appearance = Appearance31
        Me.lblName.Location = New System.Drawing.Point(2, 10)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(74, 18)
        Me.lblName.TabIndex = 121
        Me.lblName.Text = "Set Name:"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 527)
        Me.Status.Name = "Status"
        Appearance32.BackColor = System.Drawing.Color.PaleTurquoise
        Appearance32.FontData.BoldAsString = "True"
        Appearance32.FontData.SizeInPoints = 10.0!
        UltraStatusPanel1.Appearance = Appearance32
        UltraStatusPanel1.Key = "MediaSize"
        UltraStatusPanel1.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel1.Text = "Media Size: 0 KB"
        Appearance33.BackColor = System.Drawing.Color.PaleTurquoise
        Appearance33.FontData.BoldAsString = "True"
        Appearance33.FontData.SizeInPoints = 10.0!
        UltraStatusPanel2.Appearance = Appearance33
        UltraStatusPanel2.Key = "Available"
        UltraStatusPanel2.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel2.Text = "Available: 0 KB"
        Appearance36.BackColor = System.Drawing.Color.PaleTurquoise
        Appearance36.FontData.BoldAsString = "True"
        Appearance36.FontData.SizeInPoints = 10.0!
        UltraStatusPanel3.Appearance = Appearance36
        UltraStatusPanel3.Key = "Selected"
        UltraStatusPanel3.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel3.Text = "Selected: 0 KB"
        UltraStatusPanel4.Key = "Msg"
        UltraStatusPanel4.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel4.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel5.Key = "Progress"
        UltraStatusPanel5.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Progress
        UltraStatusPanel5.Visible = False
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2, UltraStatusPanel3, UltraStatusPanel4, UltraStatusPanel5})
        Me.Status.Size = New System.Drawing.Size(942, 64)
        Me.Status.TabIndex = 25
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(511, 495)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Close"
        '
        '_Archive_Toolbars_Dock_Area_Left
        '
        Me._Archive_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Archive_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 23)
        Me._Archive_Toolbars_Dock_Area_Left.Name = "_Archive_Toolbars_Dock_Area_Left"
        Me._Archive_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 591)
        Me._Archive_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Right
        '
        Me._Archive_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Archive_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(942, 23)
        Me._Archive_Toolbars_Dock_Area_Right.Name = "_Archive_Toolbars_Dock_Area_Right"
        Me._Archive_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 591)
        Me._Archive_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Top
        '
        Me._Archive_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Archive_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Archive_Toolbars_Dock_Area_Top.Name = "_Archive_Toolbars_Dock_Area_Top"
        Me._Archive_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(942, 23)
        Me._Archive_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Bottom
        '
        Me._Archive_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Archive_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 614)
        Me._Archive_Toolbars_Dock_Area_Bottom.Name = "_Archive_Toolbars_Dock_Area_Bottom"
        Me._Archive_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(942, 0)
        Me._Archive_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'Export
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(942, 614)
        Me.ControlBox = False
        Me.Controls.Add(Me.Archive_Fill_Panel)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Export"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Archive_Fill_Panel.ResumeLayout(False)
        Me.Archive_Fill_Panel.PerformLayout()
        CType(Me.cboCDDVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDestination, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
