Partial Class Record
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Notes As NotesWindow
    Friend WithEvents GarrozoUI As GarrozoUI
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Record_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _Record_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Record_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Record_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Record_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents splitGarrozoAndNotes As System.Windows.Forms.Splitter
    Friend WithEvents commFootPedal As AxMSCommLib.AxMSComm
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim StatusPanelExtra As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Toolbar")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Time of Day Is First", "")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Switch Playback Device")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rewind")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Pause / Resume")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Fast Forward")
        Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Previous Marker")
        Dim ButtonTool117 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Next Marker")
        Dim ButtonTool126 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Playback Jump To End")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transcribe")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Foot Pedal", "")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Foot Pedal Setup")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Key Pad")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Key Pad Setup")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open For Readback")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Gain")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Menu")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Hotkeys")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rewind")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Fast Forward")
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Next Marker")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Previous Marker")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool121 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transcribe")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool128 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Pause / Resume")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Hotkeys")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Start Record")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Stop Record")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Jump To Notes Window")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Pause / Resume")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Switch Channel")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First Marker")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Previous Marker")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Next Marker")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last Marker")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last Marker Hotkey")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Volume Up")
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Volume Down")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Minimize Volume")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Foot Pedal", "")
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Foot Pedal Setup")
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Key Pad")
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Key Pad Setup")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim PopupMenuTool22 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Tools")
        Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Options")
        Dim PopupMenuTool24 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Manual")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("(Re)start")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play / Pause")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Switch Channel")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First Marker")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last Marker")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last Marker Hotkey")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Manual")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Options")
        Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Replace")
        Dim PopupMenuTool26 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim ButtonTool109 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Replace")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Foot Pedal", "")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool111 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Foot Pedal Setup")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool112 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Key Pad")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool113 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Key Pad Setup")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool114 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Volume Up")
        Dim ButtonTool115 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Volume Down")
        Dim ButtonTool116 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Minimize Volume")
        Dim ButtonTool118 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Switch Playback Device")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool119 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool120 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Playback Jump To End")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool122 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open For Readback")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Time of Day Is First", "")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool123 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Start Record")
        Dim ButtonTool124 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Stop Record")
        Dim ButtonTool125 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Jump To Notes Window")
        Dim ButtonTool129 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Gain")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Record))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.Notes = New SpeechCAT.NotesWindow
        Me.GarrozoUI = New SpeechCAT.GarrozoUI
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.Record_Fill_Panel = New System.Windows.Forms.Panel
        Me.commFootPedal = New AxMSCommLib.AxMSComm
        Me.splitGarrozoAndNotes = New System.Windows.Forms.Splitter
        Me._Record_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Record_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Record_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Record_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Record_Fill_Panel.SuspendLayout()
        CType(Me.commFootPedal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 526)
        Me.Status.Name = "Status"
        StatusPanelExtra.Key = "Msg"
        StatusPanelExtra.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        StatusPanelExtra.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Default
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {StatusPanelExtra})
        Me.Status.Size = New System.Drawing.Size(240, 40)
        Me.Status.TabIndex = 2
        '
        'Notes
        '
        Me.Notes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Notes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Notes.HideQA = False
        Me.Notes.IgnoreDuplicateNotes = True
        Me.Notes.Location = New System.Drawing.Point(0, 285)
        Me.Notes.Name = "Notes"
        Me.Notes.Size = New System.Drawing.Size(240, 179)
        Me.Notes.SpecialFileName = ""
        Me.Notes.TabIndex = 0
        Me.Notes.TimeOfDayIsFirst = False
        '
        'GarrozoUI
        '
        Me.GarrozoUI.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GarrozoUI.ChainChecked = False
        Me.GarrozoUI.Dock = System.Windows.Forms.DockStyle.Top
        Me.GarrozoUI.ForeColor = System.Drawing.Color.Black
        Me.GarrozoUI.Location = New System.Drawing.Point(0, 0)
        Me.GarrozoUI.Name = "GarrozoUI"
        Me.GarrozoUI.PlaybackUsingAlternate = False
        Me.GarrozoUI.PlayTime = "00:00:00"
        Me.GarrozoUI.Size = New System.Drawing.Size(240, 282)
        Me.GarrozoUI.TabIndex = 31
        '
        'UltraToolbarsManager
        '
        Appearance1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.UltraToolbarsManager.Appearance = Appearance1
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager.ShowQuickCustomizeButton = False
        Me.UltraToolbarsManager.ShowShortcutsInToolTips = True
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 1
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool6, ButtonTool37, ButtonTool34, ButtonTool51, ButtonTool54, ButtonTool69, ButtonTool107, ButtonTool117, ButtonTool126, ButtonTool12, StateButtonTool1, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool11})
        UltraToolbar1.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        UltraToolbar1.Text = "Toolbar"
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool3, PopupMenuTool5, PopupMenuTool9, PopupMenuTool13})
        UltraToolbar2.Text = "Menu"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Me.UltraToolbarsManager.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
        Me.UltraToolbarsManager.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.False
        Me.UltraToolbarsManager.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.False
        Me.UltraToolbarsManager.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.False
        Me.UltraToolbarsManager.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
        Me.UltraToolbarsManager.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
        Appearance3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.UltraToolbarsManager.ToolbarSettings.Appearance = Appearance3
        Appearance47.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool15.SharedProps.AppearancesLarge.Appearance = Appearance47
        Appearance43.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance43
        ButtonTool15.SharedProps.Caption = "Rewind"
        Appearance50.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool17.SharedProps.AppearancesLarge.Appearance = Appearance50
        Appearance48.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance48
        ButtonTool17.SharedProps.Caption = "Fast Forward"
        Appearance42.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool18.SharedProps.AppearancesLarge.Appearance = Appearance42
        Appearance44.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance44
        ButtonTool18.SharedProps.Caption = "Move To Next Marker"
        ButtonTool18.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        Appearance49.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool19.SharedProps.AppearancesLarge.Appearance = Appearance49
        Appearance30.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance30
        ButtonTool19.SharedProps.Caption = "Move To Previous Marker"
        ButtonTool19.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F8
        Appearance26.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool121.SharedProps.AppearancesLarge.Appearance = Appearance26
        Appearance25.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool121.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool121.SharedProps.Caption = "Transcribe"
        Appearance22.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool128.SharedProps.AppearancesLarge.Appearance = Appearance22
        Appearance21.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool128.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool128.SharedProps.Caption = "Pause / Resume"
        ButtonTool128.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F6
        PopupMenuTool7.SharedProps.Caption = "Hot&keys"
        StateButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool104.InstanceProps.IsFirstInGroup = True
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool36, ButtonTool70, ButtonTool71, ButtonTool72, ButtonTool73, ButtonTool75, ButtonTool95, ButtonTool96, ButtonTool97, StateButtonTool2, ButtonTool103, ButtonTool104, ButtonTool105})
        PopupMenuTool15.SharedProps.Caption = "&Job"
        PopupMenuTool15.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool98})
        PopupMenuTool22.SharedProps.Caption = "&Tools"
        PopupMenuTool22.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool99})
        PopupMenuTool24.SharedProps.Caption = "&Help"
        PopupMenuTool24.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool100})
        ButtonTool31.SharedProps.Caption = "(Re)start"
        ButtonTool32.SharedProps.Caption = "Play / Pause"
        ButtonTool32.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F6
        ButtonTool38.SharedProps.Caption = "Switch Channel"
        ButtonTool38.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F7
        ButtonTool39.SharedProps.Caption = "First Marker"
        ButtonTool39.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        ButtonTool40.SharedProps.Caption = "Last Marker"
        ButtonTool40.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF9
        ButtonTool41.SharedProps.Caption = "Last Marker Hotkey"
        ButtonTool41.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F2
        Appearance5.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool42.SharedProps.AppearancesLarge.Appearance = Appearance5
        Appearance7.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool42.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool42.SharedProps.Caption = "Manual"
        ButtonTool42.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool101.SharedProps.Caption = "E&xit"
        ButtonTool102.SharedProps.Caption = "Options"
        ButtonTool106.SharedProps.Caption = "Find Next"
        ButtonTool106.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F3
        ButtonTool108.SharedProps.Caption = "Replace"
        ButtonTool108.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        PopupMenuTool26.SharedProps.Caption = "&Edit"
        PopupMenuTool26.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool109, ButtonTool110})
        Appearance18.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        StateButtonTool3.SharedProps.AppearancesLarge.Appearance = Appearance18
        Appearance20.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        StateButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance20
        StateButtonTool3.SharedProps.Caption = "Foot Pedal"
        StateButtonTool3.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        Appearance23.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool111.SharedProps.AppearancesLarge.Appearance = Appearance23
        Appearance16.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool111.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool111.SharedProps.Caption = "Foot Pedal Setup"
        Appearance17.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool112.SharedProps.AppearancesLarge.Appearance = Appearance17
        Appearance33.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool112.SharedProps.AppearancesSmall.Appearance = Appearance33
        ButtonTool112.SharedProps.Caption = "Key Pad"
        Appearance32.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool113.SharedProps.AppearancesLarge.Appearance = Appearance32
        Appearance29.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool113.SharedProps.AppearancesSmall.Appearance = Appearance29
        ButtonTool113.SharedProps.Caption = "Key Pad Setup"
        ButtonTool114.SharedProps.Caption = "Volume Up"
        ButtonTool114.SharedProps.Shortcut = System.Windows.Forms.Shortcut.ShiftF8
        ButtonTool115.SharedProps.Caption = "Volume Down"
        ButtonTool115.SharedProps.Shortcut = System.Windows.Forms.Shortcut.ShiftF9
        ButtonTool116.SharedProps.Caption = "Minimize Volume"
        ButtonTool116.SharedProps.Shortcut = System.Windows.Forms.Shortcut.ShiftF11
        Appearance2.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool118.SharedProps.AppearancesLarge.Appearance = Appearance2
        Appearance4.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool118.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool118.SharedProps.Caption = "Switch Playback Device"
        Appearance34.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool119.SharedProps.AppearancesLarge.Appearance = Appearance34
        Appearance27.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool119.SharedProps.AppearancesSmall.Appearance = Appearance27
        ButtonTool119.SharedProps.Caption = "Play"
        ButtonTool119.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
        Appearance9.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool120.SharedProps.AppearancesLarge.Appearance = Appearance9
        Appearance11.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        ButtonTool120.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool120.SharedProps.Caption = "Playback Jump To End"
        Appearance14.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool122.SharedProps.AppearancesLarge.Appearance = Appearance14
        Appearance36.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool122.SharedProps.AppearancesSmall.Appearance = Appearance36
        ButtonTool122.SharedProps.Caption = "Open For Readback"
        Appearance45.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesLarge.Appearance = Appearance45
        Appearance51.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance51
        StateButtonTool4.SharedProps.Caption = "Time of Day Is First"
        StateButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftD
        ButtonTool123.SharedProps.Caption = "Start Record     Alt + R"
        ButtonTool124.SharedProps.Caption = "Stop Record     Alt + S"
        ButtonTool125.SharedProps.Caption = "Jump To Notes Window     Alt + N"
        Appearance37.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        ButtonTool129.SharedProps.AppearancesLarge.Appearance = Appearance37
        Appearance39.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        ButtonTool129.SharedProps.AppearancesSmall.Appearance = Appearance39
        ButtonTool129.SharedProps.Caption = "Gain"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool15, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool121, ButtonTool128, PopupMenuTool7, PopupMenuTool15, PopupMenuTool22, PopupMenuTool24, ButtonTool31, ButtonTool32, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool101, ButtonTool102, ButtonTool106, ButtonTool108, PopupMenuTool26, StateButtonTool3, ButtonTool111, ButtonTool112, ButtonTool113, ButtonTool114, ButtonTool115, ButtonTool116, ButtonTool118, ButtonTool119, ButtonTool120, ButtonTool122, StateButtonTool4, ButtonTool123, ButtonTool124, ButtonTool125, ButtonTool129})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        'Record_Fill_Panel
        '
        Me.Record_Fill_Panel.Controls.Add(Me.commFootPedal)
        Me.Record_Fill_Panel.Controls.Add(Me.Notes)
        Me.Record_Fill_Panel.Controls.Add(Me.splitGarrozoAndNotes)
        Me.Record_Fill_Panel.Controls.Add(Me.GarrozoUI)
        Me.Record_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Record_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Record_Fill_Panel.Location = New System.Drawing.Point(0, 62)
        Me.Record_Fill_Panel.Name = "Record_Fill_Panel"
        Me.Record_Fill_Panel.Size = New System.Drawing.Size(240, 464)
        Me.Record_Fill_Panel.TabIndex = 3
        '
        'commFootPedal
        '
        Me.commFootPedal.Enabled = True
        Me.commFootPedal.Location = New System.Drawing.Point(101, 213)
        Me.commFootPedal.Name = "commFootPedal"
        Me.commFootPedal.OcxState = CType(resources.GetObject("commFootPedal.OcxState"), System.Windows.Forms.AxHost.State)
        Me.commFootPedal.Size = New System.Drawing.Size(38, 38)
        Me.commFootPedal.TabIndex = 104
        Me.commFootPedal.Visible = False
        '
        'splitGarrozoAndNotes
        '
        Me.splitGarrozoAndNotes.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.splitGarrozoAndNotes.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitGarrozoAndNotes.Location = New System.Drawing.Point(0, 282)
        Me.splitGarrozoAndNotes.MinExtra = 0
        Me.splitGarrozoAndNotes.MinSize = 0
        Me.splitGarrozoAndNotes.Name = "splitGarrozoAndNotes"
        Me.splitGarrozoAndNotes.Size = New System.Drawing.Size(240, 3)
        Me.splitGarrozoAndNotes.TabIndex = 103
        Me.splitGarrozoAndNotes.TabStop = False
        '
        '_Record_Toolbars_Dock_Area_Left
        '
        Me._Record_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Record_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.WhiteSmoke
        Me._Record_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Record_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Record_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 62)
        Me._Record_Toolbars_Dock_Area_Left.Name = "_Record_Toolbars_Dock_Area_Left"
        Me._Record_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 464)
        Me._Record_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Record_Toolbars_Dock_Area_Right
        '
        Me._Record_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Record_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.WhiteSmoke
        Me._Record_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Record_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Record_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(240, 62)
        Me._Record_Toolbars_Dock_Area_Right.Name = "_Record_Toolbars_Dock_Area_Right"
        Me._Record_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 464)
        Me._Record_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Record_Toolbars_Dock_Area_Top
        '
        Me._Record_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Record_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.WhiteSmoke
        Me._Record_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Record_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Record_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Record_Toolbars_Dock_Area_Top.Name = "_Record_Toolbars_Dock_Area_Top"
        Me._Record_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(240, 62)
        Me._Record_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Record_Toolbars_Dock_Area_Bottom
        '
        Me._Record_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Record_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.WhiteSmoke
        Me._Record_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Record_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Record_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 526)
        Me._Record_Toolbars_Dock_Area_Bottom.Name = "_Record_Toolbars_Dock_Area_Bottom"
        Me._Record_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(240, 0)
        Me._Record_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'Record
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(240, 566)
        Me.Controls.Add(Me.Record_Fill_Panel)
        Me.Controls.Add(Me._Record_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Record_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Record_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Record_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Record"
        Me.Text = "Record"
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Record_Fill_Panel.ResumeLayout(False)
        CType(Me.commFootPedal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
