Partial Class ShowFiles

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Private WithEvents grdShowFiles As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents ShowFiles_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _ShowFiles_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ShowFiles_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ShowFiles_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ShowFiles_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents grdPresented As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents grdSound As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents grdDictation As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents splitter3 As System.Windows.Forms.Splitter

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Toolbar")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Data Folder")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Gather Logs")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Log")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Application Log File")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Show Boot Log")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Application Data")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Selection")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Dictation File")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Sound File")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Presented File")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Status")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Repair Wave File")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Crop")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Hide / Unhide Dictation")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Hide / Unhide Sound File")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Hide / Unhide Present File")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Voice Data")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Selected File")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Menu")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Other Functions")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Selection")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Log")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Application Data")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Compress")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Data Folder")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Hide / Unhide Present File")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Hide / Unhide Sound File")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Hide / Unhide Dictation")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Dictation File")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Sound File")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Presented File")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Application Log File")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Selected File")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Voice Data")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Status")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Gather Logs")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Other Functions")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy Audio File Path To Clipbaord")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Package Stream Files")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy Audio File Path To Clipbaord")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Package Stream Files")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Repair Wave File")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Crop")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Show Boot Log")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShowFiles))
        Me.grdShowFiles = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.ShowFiles_Fill_Panel = New System.Windows.Forms.Panel()
        Me.splitter1 = New System.Windows.Forms.Splitter()
        Me.grdDictation = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.splitter2 = New System.Windows.Forms.Splitter()
        Me.grdSound = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.splitter3 = New System.Windows.Forms.Splitter()
        Me.grdPresented = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me._ShowFiles_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._ShowFiles_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._ShowFiles_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._ShowFiles_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.grdShowFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ShowFiles_Fill_Panel.SuspendLayout()
        CType(Me.grdDictation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPresented, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdShowFiles
        '
        Me.grdShowFiles.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdShowFiles.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdShowFiles.DisplayLayout.Override.NullText = ""
        Me.grdShowFiles.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdShowFiles.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdShowFiles.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdShowFiles.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdShowFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdShowFiles.Location = New System.Drawing.Point(0, 0)
        Me.grdShowFiles.Name = "grdShowFiles"
        Me.grdShowFiles.Size = New System.Drawing.Size(874, 350)
        Me.grdShowFiles.TabIndex = 7
        Me.grdShowFiles.Text = "General Job Files"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 441)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = CType(3, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(874, 23)
        Me.Status.TabIndex = 8
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager.ShowQuickCustomizeButton = False
        Me.UltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ButtonTool26.InstanceProps.IsFirstInGroup = True
        ButtonTool27.InstanceProps.IsFirstInGroup = True
        ButtonTool28.InstanceProps.IsFirstInGroup = True
        ButtonTool30.InstanceProps.IsFirstInGroup = True
        ButtonTool32.InstanceProps.IsFirstInGroup = True
        ButtonTool36.InstanceProps.IsFirstInGroup = True
        ButtonTool37.InstanceProps.IsFirstInGroup = True
        ButtonTool39.InstanceProps.IsFirstInGroup = True
        ButtonTool42.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.ToolDisplayStyle = CType(5, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        UltraToolbar1.Text = "Toolbar"
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.FloatingSize = New System.Drawing.Size(100, 40)
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool6})
        UltraToolbar2.Text = "Menu"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Me.UltraToolbarsManager.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool44.SharedProps.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool44.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool44.SharedProps.Caption = "Open Selected General Job File"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool45.SharedProps.AppearancesLarge.Appearance = Appearance3
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool45.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool45.SharedProps.Caption = "View Application Log File"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool46.SharedProps.AppearancesLarge.Appearance = Appearance5
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool46.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool46.SharedProps.Caption = "View Application Settings File"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool47.SharedProps.AppearancesLarge.Appearance = Appearance7
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool47.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool47.SharedProps.Caption = "Compress"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool48.SharedProps.AppearancesLarge.Appearance = Appearance9
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool48.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool48.SharedProps.Caption = "My Data Folder"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool49.SharedProps.AppearancesLarge.Appearance = Appearance11
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool49.SharedProps.Caption = "Hide / Unhide Present File"
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool50.SharedProps.AppearancesLarge.Appearance = Appearance13
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool50.SharedProps.Caption = "Hide / Unhide Sound File"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool51.SharedProps.AppearancesLarge.Appearance = Appearance15
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool51.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool51.SharedProps.Caption = "Hide / Unhide Dictation"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool52.SharedProps.AppearancesLarge.Appearance = Appearance17
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool52.SharedProps.Caption = "Open Dictation File"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool53.SharedProps.AppearancesLarge.Appearance = Appearance19
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool53.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool53.SharedProps.Caption = "Open Sound File"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool54.SharedProps.AppearancesLarge.Appearance = Appearance21
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool54.SharedProps.AppearancesSmall.Appearance = Appearance22
        ButtonTool54.SharedProps.Caption = "Open Presented File"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool55.SharedProps.AppearancesLarge.Appearance = Appearance23
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool55.SharedProps.AppearancesSmall.Appearance = Appearance24
        ButtonTool55.SharedProps.Caption = "Delete Application Log File"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool56.SharedProps.AppearancesLarge.Appearance = Appearance25
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool56.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool56.SharedProps.Caption = "Delete Selected File"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool57.SharedProps.AppearancesLarge.Appearance = Appearance27
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool57.SharedProps.AppearancesSmall.Appearance = Appearance28
        ButtonTool57.SharedProps.Caption = "Delete Voice Data"
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool58.SharedProps.AppearancesLarge.Appearance = Appearance29
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        ButtonTool58.SharedProps.AppearancesSmall.Appearance = Appearance30
        ButtonTool58.SharedProps.Caption = "Status"
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool59.SharedProps.AppearancesLarge.Appearance = Appearance31
        Appearance32.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool59.SharedProps.AppearancesSmall.Appearance = Appearance32
        ButtonTool59.SharedProps.Caption = "Gather Logs"
        PopupMenuTool7.SharedProps.Caption = "Other &Functions"
        ButtonTool61.InstanceProps.IsFirstInGroup = True
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool60, ButtonTool61})
        ButtonTool62.SharedProps.Caption = "Copy Audio File Path To Clipbaord"
        ButtonTool63.SharedProps.Caption = "Package Stream Files"
        Appearance33.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        ButtonTool64.SharedProps.AppearancesLarge.Appearance = Appearance33
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        ButtonTool64.SharedProps.AppearancesSmall.Appearance = Appearance34
        ButtonTool64.SharedProps.Caption = "Repair Wave File"
        Appearance35.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        ButtonTool65.SharedProps.AppearancesLarge.Appearance = Appearance35
        Appearance36.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        ButtonTool65.SharedProps.AppearancesSmall.Appearance = Appearance36
        ButtonTool65.SharedProps.Caption = "Crop"
        Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        ButtonTool66.SharedProps.AppearancesSmall.Appearance = Appearance37
        ButtonTool66.SharedProps.Caption = "Show Boot/Registration Log"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, PopupMenuTool7, ButtonTool62, ButtonTool63, ButtonTool64, ButtonTool65, ButtonTool66})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        'ShowFiles_Fill_Panel
        '
        Me.ShowFiles_Fill_Panel.Controls.Add(Me.splitter1)
        Me.ShowFiles_Fill_Panel.Controls.Add(Me.grdDictation)
        Me.ShowFiles_Fill_Panel.Controls.Add(Me.splitter2)
        Me.ShowFiles_Fill_Panel.Controls.Add(Me.grdSound)
        Me.ShowFiles_Fill_Panel.Controls.Add(Me.splitter3)
        Me.ShowFiles_Fill_Panel.Controls.Add(Me.grdPresented)
        Me.ShowFiles_Fill_Panel.Controls.Add(Me.grdShowFiles)
        Me.ShowFiles_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShowFiles_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShowFiles_Fill_Panel.Location = New System.Drawing.Point(0, 91)
        Me.ShowFiles_Fill_Panel.Name = "ShowFiles_Fill_Panel"
        Me.ShowFiles_Fill_Panel.Size = New System.Drawing.Size(874, 350)
        Me.ShowFiles_Fill_Panel.TabIndex = 9
        '
        'splitter1
        '
        Me.splitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splitter1.Location = New System.Drawing.Point(0, 81)
        Me.splitter1.Name = "splitter1"
        Me.splitter1.Size = New System.Drawing.Size(874, 3)
        Me.splitter1.TabIndex = 147
        Me.splitter1.TabStop = False
        '
        'grdDictation
        '
        Me.grdDictation.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdDictation.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdDictation.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdDictation.DisplayLayout.Override.NullText = ""
        Me.grdDictation.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdDictation.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdDictation.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdDictation.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdDictation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grdDictation.Location = New System.Drawing.Point(0, 84)
        Me.grdDictation.Name = "grdDictation"
        Me.grdDictation.Size = New System.Drawing.Size(874, 70)
        Me.grdDictation.TabIndex = 146
        Me.grdDictation.Text = "Dictations"
        '
        'splitter2
        '
        Me.splitter2.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splitter2.Location = New System.Drawing.Point(0, 154)
        Me.splitter2.Name = "splitter2"
        Me.splitter2.Size = New System.Drawing.Size(874, 3)
        Me.splitter2.TabIndex = 145
        Me.splitter2.TabStop = False
        '
        'grdSound
        '
        Me.grdSound.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdSound.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdSound.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdSound.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdSound.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSound.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSound.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.grdSound.DisplayLayout.Override.NullText = ""
        Me.grdSound.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdSound.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdSound.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdSound.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdSound.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grdSound.Location = New System.Drawing.Point(0, 157)
        Me.grdSound.Name = "grdSound"
        Me.grdSound.Size = New System.Drawing.Size(874, 70)
        Me.grdSound.TabIndex = 144
        Me.grdSound.Text = "Sound Files"
        '
        'splitter3
        '
        Me.splitter3.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.splitter3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splitter3.Location = New System.Drawing.Point(0, 227)
        Me.splitter3.Name = "splitter3"
        Me.splitter3.Size = New System.Drawing.Size(874, 3)
        Me.splitter3.TabIndex = 143
        Me.splitter3.TabStop = False
        '
        'grdPresented
        '
        Me.grdPresented.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdPresented.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdPresented.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdPresented.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdPresented.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPresented.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPresented.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.grdPresented.DisplayLayout.Override.NullText = ""
        Me.grdPresented.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdPresented.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdPresented.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdPresented.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdPresented.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grdPresented.Location = New System.Drawing.Point(0, 230)
        Me.grdPresented.Name = "grdPresented"
        Me.grdPresented.Size = New System.Drawing.Size(874, 120)
        Me.grdPresented.TabIndex = 142
        Me.grdPresented.Text = "Presented Documents"
        '
        '_ShowFiles_Toolbars_Dock_Area_Left
        '
        Me._ShowFiles_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ShowFiles_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ShowFiles_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._ShowFiles_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ShowFiles_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 91)
        Me._ShowFiles_Toolbars_Dock_Area_Left.Name = "_ShowFiles_Toolbars_Dock_Area_Left"
        Me._ShowFiles_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 350)
        Me._ShowFiles_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_ShowFiles_Toolbars_Dock_Area_Right
        '
        Me._ShowFiles_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ShowFiles_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ShowFiles_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._ShowFiles_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ShowFiles_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(874, 91)
        Me._ShowFiles_Toolbars_Dock_Area_Right.Name = "_ShowFiles_Toolbars_Dock_Area_Right"
        Me._ShowFiles_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 350)
        Me._ShowFiles_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_ShowFiles_Toolbars_Dock_Area_Top
        '
        Me._ShowFiles_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ShowFiles_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ShowFiles_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._ShowFiles_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ShowFiles_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._ShowFiles_Toolbars_Dock_Area_Top.Name = "_ShowFiles_Toolbars_Dock_Area_Top"
        Me._ShowFiles_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(874, 91)
        Me._ShowFiles_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_ShowFiles_Toolbars_Dock_Area_Bottom
        '
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 441)
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.Name = "_ShowFiles_Toolbars_Dock_Area_Bottom"
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(874, 0)
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'ShowFiles
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(874, 464)
        Me.Controls.Add(Me.ShowFiles_Fill_Panel)
        Me.Controls.Add(Me._ShowFiles_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._ShowFiles_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._ShowFiles_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._ShowFiles_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ShowFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Show Files"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdShowFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ShowFiles_Fill_Panel.ResumeLayout(False)
        CType(Me.grdDictation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPresented, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
