Partial Class OnlyMediaController
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Overrides dispose so it can clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Toolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Toolbar")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rewind")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play All")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Pause / Resume")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Fast Forward")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Previous Marker")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Next Marker")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Foot Pedal", "")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Foot Pedal Setup")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Options")
        Dim Toolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Menu")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Hotkeys")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rewind")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Fast Forward")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Next Marker")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Previous Marker")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Pause / Resume")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Hotkeys")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Pause / Resume")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Switch Channel")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First Marker")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last Marker")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Previous Marker")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Next Marker")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last Marker Hotkey")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Volume Up")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Volume Down")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Minimize Volume")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Foot Pedal Setup")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Tools")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Options")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Manual")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("(Re)start")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play / Pause")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Switch Channel")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First Marker")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last Marker")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last Marker Hotkey")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Manual")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Options")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Replace")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Replace")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Foot Pedal Setup")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Volume Up")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Volume Down")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Minimize Volume")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Foot Pedal", "")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play All")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OnlyMediaController))
        Me.MediaController = New SpeechCAT.MediaController()
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.OnlyMediaController_Fill_Panel = New System.Windows.Forms.Panel()
        Me.splitControllerAndNotes = New System.Windows.Forms.Splitter()
        Me.Notes = New SpeechCAT.NotesWindow()
        Me._OnlyMediaController_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._OnlyMediaController_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._OnlyMediaController_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._OnlyMediaController_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.commFootPedal = New AxMSCommLib.AxMSComm()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OnlyMediaController_Fill_Panel.SuspendLayout()
        CType(Me.commFootPedal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MediaController
        '
        Me.MediaController.BrowseMode = False
        Me.MediaController.Channel = 0
        Me.MediaController.Cursor = System.Windows.Forms.Cursors.Default
        Me.MediaController.GarrozoTime = "00:00:00"
        Me.MediaController.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MediaController.Location = New System.Drawing.Point(0, 0)
        Me.MediaController.Name = "MediaController"
        Me.MediaController.Position = 0.0R
        Me.MediaController.Size = New System.Drawing.Size(242, 293)
        Me.MediaController.StepValue = 4
        Me.MediaController.TabIndex = 0
        '
        'UltraToolbarsManager
        '
        Appearance1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.UltraToolbarsManager.Appearance = Appearance1
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager.ShowShortcutsInToolTips = True
        Toolbar1.DockedColumn = 0
        Toolbar1.DockedRow = 1
        Toolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, StateButtonTool2, ButtonTool16, ButtonTool17})
        Toolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar1.Text = "Toolbar"
        Toolbar2.DockedColumn = 0
        Toolbar2.DockedRow = 0
        Toolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool3, PopupMenuTool4})
        Toolbar2.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar2.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Toolbar2.Text = "Menu"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {Toolbar1, Toolbar2})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool23.SharedProps.AppearancesLarge.Appearance = Appearance2
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool23.SharedProps.Caption = "Rewind"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool24.SharedProps.AppearancesLarge.Appearance = Appearance4
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool24.SharedProps.Caption = "Fast Forward"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool25.SharedProps.AppearancesLarge.Appearance = Appearance6
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool25.SharedProps.Caption = "Move To Next Marker"
        ButtonTool25.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool28.SharedProps.AppearancesLarge.Appearance = Appearance8
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool28.SharedProps.Caption = "Move To Previous Marker"
        ButtonTool28.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F8
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool29.SharedProps.AppearancesLarge.Appearance = Appearance10
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool29.SharedProps.Caption = "Pause / Resume"
        ButtonTool29.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F6
        PopupMenuTool5.SharedProps.Caption = "Hot&keys"
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40})
        PopupMenuTool6.SharedProps.Caption = "&File"
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool41})
        PopupMenuTool7.SharedProps.Caption = "&Tools"
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool42})
        PopupMenuTool8.SharedProps.Caption = "&Help"
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool43})
        ButtonTool44.SharedProps.Caption = "(Re)start"
        ButtonTool45.SharedProps.Caption = "Play / Pause"
        ButtonTool45.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F6
        ButtonTool46.SharedProps.Caption = "Switch Channel"
        ButtonTool46.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F7
        ButtonTool47.SharedProps.Caption = "First Marker"
        ButtonTool47.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        ButtonTool48.SharedProps.Caption = "Last Marker"
        ButtonTool48.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF9
        ButtonTool49.SharedProps.Caption = "Last Marker Hotkey"
        ButtonTool49.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F2
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool50.SharedProps.AppearancesLarge.Appearance = Appearance12
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool50.SharedProps.Caption = "Manual"
        ButtonTool50.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool51.SharedProps.Caption = "E&xit"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool52.SharedProps.AppearancesLarge.Appearance = Appearance14
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool52.SharedProps.Caption = "Options"
        ButtonTool53.SharedProps.Caption = "Find Next"
        ButtonTool53.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F3
        ButtonTool54.SharedProps.Caption = "Replace"
        ButtonTool54.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        PopupMenuTool9.SharedProps.Caption = "&Edit"
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool55, ButtonTool56})
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool57.SharedProps.AppearancesLarge.Appearance = Appearance16
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool57.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool57.SharedProps.Caption = "Foot Pedal Setup"
        ButtonTool58.SharedProps.Caption = "Volume Up"
        ButtonTool58.SharedProps.Shortcut = System.Windows.Forms.Shortcut.ShiftF8
        ButtonTool59.SharedProps.Caption = "Volume Down"
        ButtonTool59.SharedProps.Shortcut = System.Windows.Forms.Shortcut.ShiftF9
        ButtonTool60.SharedProps.Caption = "Minimize Volume"
        ButtonTool60.SharedProps.Shortcut = System.Windows.Forms.Shortcut.ShiftF11
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        StateButtonTool3.SharedProps.AppearancesLarge.Appearance = Appearance18
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        StateButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance19
        StateButtonTool3.SharedProps.Caption = "Foot Pedal"
        StateButtonTool3.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool61.SharedProps.AppearancesLarge.Appearance = Appearance20
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool61.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool61.SharedProps.Caption = "Play All"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool62.SharedProps.AppearancesLarge.Appearance = Appearance22
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool62.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool62.SharedProps.Caption = "Play"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool28, ButtonTool29, PopupMenuTool5, PopupMenuTool6, PopupMenuTool7, PopupMenuTool8, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, PopupMenuTool9, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, StateButtonTool3, ButtonTool61, ButtonTool62})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        'OnlyMediaController_Fill_Panel
        '
        Me.OnlyMediaController_Fill_Panel.Controls.Add(Me.splitControllerAndNotes)
        Me.OnlyMediaController_Fill_Panel.Controls.Add(Me.Notes)
        Me.OnlyMediaController_Fill_Panel.Controls.Add(Me.MediaController)
        Me.OnlyMediaController_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.OnlyMediaController_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OnlyMediaController_Fill_Panel.Location = New System.Drawing.Point(0, 62)
        Me.OnlyMediaController_Fill_Panel.Name = "OnlyMediaController_Fill_Panel"
        Me.OnlyMediaController_Fill_Panel.Size = New System.Drawing.Size(242, 293)
        Me.OnlyMediaController_Fill_Panel.TabIndex = 0
        '
        'splitControllerAndNotes
        '
        Me.splitControllerAndNotes.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.splitControllerAndNotes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splitControllerAndNotes.Location = New System.Drawing.Point(0, 176)
        Me.splitControllerAndNotes.MinExtra = 0
        Me.splitControllerAndNotes.MinSize = 0
        Me.splitControllerAndNotes.Name = "splitControllerAndNotes"
        Me.splitControllerAndNotes.Size = New System.Drawing.Size(242, 3)
        Me.splitControllerAndNotes.TabIndex = 103
        Me.splitControllerAndNotes.TabStop = False
        '
        'Notes
        '
        Me.Notes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Notes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Notes.HideQA = False
        Me.Notes.IgnoreDuplicateNotes = True
        Me.Notes.Location = New System.Drawing.Point(0, 179)
        Me.Notes.Name = "Notes"
        Me.Notes.Size = New System.Drawing.Size(242, 114)
        Me.Notes.SpecialFileName = ""
        Me.Notes.TabIndex = 1
        Me.Notes.TimeOfDayIsFirst = False
        '
        '_OnlyMediaController_Toolbars_Dock_Area_Left
        '
        Me._OnlyMediaController_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._OnlyMediaController_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.WhiteSmoke
        Me._OnlyMediaController_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._OnlyMediaController_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OnlyMediaController_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 62)
        Me._OnlyMediaController_Toolbars_Dock_Area_Left.Name = "_OnlyMediaController_Toolbars_Dock_Area_Left"
        Me._OnlyMediaController_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 293)
        Me._OnlyMediaController_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_OnlyMediaController_Toolbars_Dock_Area_Right
        '
        Me._OnlyMediaController_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._OnlyMediaController_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.WhiteSmoke
        Me._OnlyMediaController_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._OnlyMediaController_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OnlyMediaController_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(242, 62)
        Me._OnlyMediaController_Toolbars_Dock_Area_Right.Name = "_OnlyMediaController_Toolbars_Dock_Area_Right"
        Me._OnlyMediaController_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 293)
        Me._OnlyMediaController_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_OnlyMediaController_Toolbars_Dock_Area_Top
        '
        Me._OnlyMediaController_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._OnlyMediaController_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.WhiteSmoke
        Me._OnlyMediaController_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._OnlyMediaController_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OnlyMediaController_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._OnlyMediaController_Toolbars_Dock_Area_Top.Name = "_OnlyMediaController_Toolbars_Dock_Area_Top"
        Me._OnlyMediaController_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(242, 62)
        Me._OnlyMediaController_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_OnlyMediaController_Toolbars_Dock_Area_Bottom
        '
        Me._OnlyMediaController_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._OnlyMediaController_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.WhiteSmoke
        Me._OnlyMediaController_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._OnlyMediaController_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OnlyMediaController_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 355)
        Me._OnlyMediaController_Toolbars_Dock_Area_Bottom.Name = "_OnlyMediaController_Toolbars_Dock_Area_Bottom"
        Me._OnlyMediaController_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(242, 0)
        Me._OnlyMediaController_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 355)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(242, 23)
        Me.Status.TabIndex = 31
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'commFootPedal
        '
        Me.commFootPedal.Enabled = True
        Me.commFootPedal.Location = New System.Drawing.Point(102, 170)
        Me.commFootPedal.Name = "commFootPedal"
        Me.commFootPedal.OcxState = CType(resources.GetObject("commFootPedal.OcxState"), System.Windows.Forms.AxHost.State)
        Me.commFootPedal.Size = New System.Drawing.Size(38, 38)
        Me.commFootPedal.TabIndex = 32
        Me.commFootPedal.Visible = False
        '
        'OnlyMediaController
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(242, 378)
        Me.Controls.Add(Me.commFootPedal)
        Me.Controls.Add(Me.OnlyMediaController_Fill_Panel)
        Me.Controls.Add(Me._OnlyMediaController_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._OnlyMediaController_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._OnlyMediaController_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._OnlyMediaController_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "OnlyMediaController"
        Me.Text = "Media Controller"
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OnlyMediaController_Fill_Panel.ResumeLayout(False)
        CType(Me.commFootPedal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents MediaController As SpeechCAT.MediaController
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents OnlyMediaController_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _OnlyMediaController_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _OnlyMediaController_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _OnlyMediaController_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _OnlyMediaController_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents Notes As SpeechCAT.NotesWindow
    Friend WithEvents splitControllerAndNotes As System.Windows.Forms.Splitter
    Friend WithEvents commFootPedal As AxMSCommLib.AxMSComm
End Class
