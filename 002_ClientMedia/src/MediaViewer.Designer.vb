Partial Class MediaViewer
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Audio As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Audio")
        Dim Video As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Video")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rewind")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Fast Forward")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Switch Channel")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Volume Up")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Volume Down")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Minimize Volume")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Video Rewind")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Video Fast Forward")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Video Pause / Resume")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Video Volume Up")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Video Volume Down")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Video Minimize Volume")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Pause")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Stop")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Video Play")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Video Pause")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Video Stop")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MediaViewer))
        Me.pnlStatus = New System.Windows.Forms.Panel
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlWords = New System.Windows.Forms.Panel
        Me.txtWords = New System.Windows.Forms.RichTextBox
        Me.splitWordsAndMC = New System.Windows.Forms.Splitter
        Me.pnlMCandVideo = New System.Windows.Forms.Panel
        Me.splitMC = New System.Windows.Forms.Splitter
        Me.pnlVideo = New System.Windows.Forms.Panel
        Me.VideoViewer = New VideoViewer
        Me.pnlMC = New System.Windows.Forms.Panel
        Me.MediaController = New MediaController
        Me.splitStatusAndMain = New System.Windows.Forms.Splitter
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMediaViewer_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMediaViewer_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMediaViewer_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMediaViewer_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnlStatus.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlWords.SuspendLayout()
        Me.pnlMCandVideo.SuspendLayout()
        Me.pnlVideo.SuspendLayout()
        Me.pnlMC.SuspendLayout()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.Status)
        Me.pnlStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlStatus.Location = New System.Drawing.Point(0, 340)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(648, 42)
        Me.pnlStatus.TabIndex = 0
        '
        'Status
        '
        Me.Status.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Status.Location = New System.Drawing.Point(0, 0)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(648, 42)
        Me.Status.TabIndex = 0
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlWords)
        Me.pnlMain.Controls.Add(Me.splitWordsAndMC)
        Me.pnlMain.Controls.Add(Me.pnlMCandVideo)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 34)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(648, 306)
        Me.pnlMain.TabIndex = 1
        '
        'pnlWords
        '
        Me.pnlWords.Controls.Add(Me.txtWords)
        Me.pnlWords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWords.Location = New System.Drawing.Point(129, 0)
        Me.pnlWords.Name = "pnlWords"
        Me.pnlWords.Size = New System.Drawing.Size(519, 306)
        Me.pnlWords.TabIndex = 4
        '
        'txtWords
        '
        Me.txtWords.BackColor = System.Drawing.Color.White
        Me.txtWords.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWords.HideSelection = False
        Me.txtWords.Location = New System.Drawing.Point(0, 0)
        Me.txtWords.Name = "txtWords"
        Me.txtWords.ReadOnly = True
        Me.txtWords.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.txtWords.Size = New System.Drawing.Size(519, 306)
        Me.txtWords.TabIndex = 0
        Me.txtWords.Text = ""
        '
        'splitWordsAndMC
        '
        Me.splitWordsAndMC.BackColor = System.Drawing.Color.FromArgb(CType(173, Byte), CType(202, Byte), CType(247, Byte))
        Me.splitWordsAndMC.Location = New System.Drawing.Point(126, 0)
        Me.splitWordsAndMC.MinExtra = 0
        Me.splitWordsAndMC.MinSize = 0
        Me.splitWordsAndMC.Name = "splitWordsAndMC"
        Me.splitWordsAndMC.Size = New System.Drawing.Size(3, 306)
        Me.splitWordsAndMC.TabIndex = 3
        Me.splitWordsAndMC.TabStop = False
        '
        'pnlMCandVideo
        '
        Me.pnlMCandVideo.Controls.Add(Me.splitMC)
        Me.pnlMCandVideo.Controls.Add(Me.pnlVideo)
        Me.pnlMCandVideo.Controls.Add(Me.pnlMC)
        Me.pnlMCandVideo.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMCandVideo.Location = New System.Drawing.Point(0, 0)
        Me.pnlMCandVideo.Name = "pnlMCandVideo"
        Me.pnlMCandVideo.Size = New System.Drawing.Size(126, 306)
        Me.pnlMCandVideo.TabIndex = 1
        '
        'splitMC
        '
        Me.splitMC.BackColor = System.Drawing.Color.FromArgb(CType(173, Byte), CType(202, Byte), CType(247, Byte))
        Me.splitMC.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitMC.Location = New System.Drawing.Point(0, 62)
        Me.splitMC.MinExtra = 0
        Me.splitMC.MinSize = 0
        Me.splitMC.Name = "splitMC"
        Me.splitMC.Size = New System.Drawing.Size(126, 3)
        Me.splitMC.TabIndex = 4
        Me.splitMC.TabStop = False
        '
        'pnlVideo
        '
        Me.pnlVideo.Controls.Add(Me.VideoViewer)
        Me.pnlVideo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlVideo.Location = New System.Drawing.Point(0, 62)
        Me.pnlVideo.Name = "pnlVideo"
        Me.pnlVideo.Size = New System.Drawing.Size(126, 244)
        Me.pnlVideo.TabIndex = 1
        '
        'VideoViewer
        '
        Me.VideoViewer.GarrozoTime = "00:00:00"
        Me.VideoViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VideoViewer.Location = New System.Drawing.Point(0, 0)
        Me.VideoViewer.Name = "VideoViewer"
        Me.VideoViewer.Position = 0
        Me.VideoViewer.Size = New System.Drawing.Size(126, 244)
        Me.VideoViewer.StepValue = 4
        Me.VideoViewer.TabIndex = 0
        '
        'pnlMC
        '
        Me.pnlMC.Controls.Add(Me.MediaController)
        Me.pnlMC.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMC.Location = New System.Drawing.Point(0, 0)
        Me.pnlMC.Name = "pnlMC"
        Me.pnlMC.Size = New System.Drawing.Size(126, 62)
        Me.pnlMC.TabIndex = 0
        '
        'MediaController
        '
        Me.MediaController.Channel = 0
        Me.MediaController.GarrozoTime = "00:00:00"
        Me.MediaController.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MediaController.Location = New System.Drawing.Point(0, 0)
        Me.MediaController.Name = "MediaController"
        Me.MediaController.Position = 0
        Me.MediaController.Size = New System.Drawing.Size(126, 62)
        Me.MediaController.StepValue = 4
        Me.MediaController.TabIndex = 0
        '
        'splitStatusAndMain
        '
        Me.splitStatusAndMain.BackColor = System.Drawing.Color.FromArgb(CType(173, Byte), CType(202, Byte), CType(247, Byte))
        Me.splitStatusAndMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splitStatusAndMain.Location = New System.Drawing.Point(0, 337)
        Me.splitStatusAndMain.MinExtra = 0
        Me.splitStatusAndMain.MinSize = 0
        Me.splitStatusAndMain.Name = "splitStatusAndMain"
        Me.splitStatusAndMain.Size = New System.Drawing.Size(648, 3)
        Me.splitStatusAndMain.TabIndex = 2
        Me.splitStatusAndMain.TabStop = False
        '
        'UltraToolbarsManager
        '
        Appearance1.BackColor = System.Drawing.SystemColors.Control
        Me.UltraToolbarsManager.Appearance = Appearance1
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager.ShowShortcutsInToolTips = True
        Audio.DockedColumn = 0
        Audio.DockedRow = 0
        Audio.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Audio.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Audio.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Audio.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Audio.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Audio.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Audio.Text = "Audio"
        Video.DockedColumn = 0
        Video.DockedRow = 1
        Video.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Video.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Video.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Video.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Video.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Video.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Video.Text = "Video"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {Audio, Video})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool1.SharedProps.AppearancesLarge.Appearance = Appearance2
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool1.SharedProps.Caption = "Rewind"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool2.SharedProps.AppearancesLarge.Appearance = Appearance4
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool2.SharedProps.Caption = "Fast Forward"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool3.SharedProps.AppearancesLarge.Appearance = Appearance6
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool3.SharedProps.Caption = "Switch Channel"
        ButtonTool3.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F7
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool4.SharedProps.AppearancesLarge.Appearance = Appearance8
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool4.SharedProps.Caption = "Volume Up"
        ButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.ShiftF8
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool5.SharedProps.AppearancesLarge.Appearance = Appearance10
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool5.SharedProps.Caption = "Volume Down"
        ButtonTool5.SharedProps.Shortcut = System.Windows.Forms.Shortcut.ShiftF9
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool6.SharedProps.AppearancesLarge.Appearance = Appearance12
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool6.SharedProps.Caption = "Minimize Volume"
        ButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.ShiftF11
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool7.SharedProps.AppearancesLarge.Appearance = Appearance14
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool7.SharedProps.Caption = "Video Rewind"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool9.SharedProps.AppearancesLarge.Appearance = Appearance16
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool9.SharedProps.Caption = "Video Fast Forward"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool8.SharedProps.AppearancesLarge.Appearance = Appearance18
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool8.SharedProps.Caption = "Video Pause / Resume"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool10.SharedProps.AppearancesLarge.Appearance = Appearance20
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool10.SharedProps.Caption = "Video Volume Up"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool11.SharedProps.AppearancesLarge.Appearance = Appearance22
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool11.SharedProps.Caption = "Video Volume Down"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool12.SharedProps.AppearancesLarge.Appearance = Appearance24
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool12.SharedProps.Caption = "Video Minimize Volume"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool13.SharedProps.AppearancesLarge.Appearance = Appearance26
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance27
        ButtonTool13.SharedProps.Caption = "About"
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool14.SharedProps.AppearancesLarge.Appearance = Appearance28
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance29
        ButtonTool14.SharedProps.Caption = "Find"
        ButtonTool14.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance30
        ButtonTool15.SharedProps.Caption = "Play"
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool16.SharedProps.AppearancesLarge.Appearance = Appearance31
        Appearance32.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance32
        ButtonTool16.SharedProps.Caption = "Pause"
        Appearance33.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        ButtonTool17.SharedProps.AppearancesLarge.Appearance = Appearance33
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance34
        ButtonTool17.SharedProps.Caption = "Stop"
        Appearance35.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        ButtonTool18.SharedProps.AppearancesLarge.Appearance = Appearance35
        Appearance36.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance36
        ButtonTool18.SharedProps.Caption = "Video Play"
        Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        ButtonTool19.SharedProps.AppearancesLarge.Appearance = Appearance37
        Appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance38
        ButtonTool19.SharedProps.Caption = "Video Pause"
        Appearance39.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        ButtonTool20.SharedProps.AppearancesLarge.Appearance = Appearance39
        Appearance40.Image = CType(resources.GetObject("Appearance40.Image"), Object)
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance40
        ButtonTool20.SharedProps.Caption = "Video Stop"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool9, ButtonTool8, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        '_frmMediaViewer_Toolbars_Dock_Area_Left
        '
        Me._frmMediaViewer_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMediaViewer_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frmMediaViewer_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMediaViewer_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMediaViewer_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 34)
        Me._frmMediaViewer_Toolbars_Dock_Area_Left.Name = "_frmMediaViewer_Toolbars_Dock_Area_Left"
        Me._frmMediaViewer_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 348)
        Me._frmMediaViewer_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_frmMediaViewer_Toolbars_Dock_Area_Right
        '
        Me._frmMediaViewer_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMediaViewer_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frmMediaViewer_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMediaViewer_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMediaViewer_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(648, 34)
        Me._frmMediaViewer_Toolbars_Dock_Area_Right.Name = "_frmMediaViewer_Toolbars_Dock_Area_Right"
        Me._frmMediaViewer_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 348)
        Me._frmMediaViewer_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_frmMediaViewer_Toolbars_Dock_Area_Top
        '
        Me._frmMediaViewer_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMediaViewer_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frmMediaViewer_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMediaViewer_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMediaViewer_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMediaViewer_Toolbars_Dock_Area_Top.Name = "_frmMediaViewer_Toolbars_Dock_Area_Top"
        Me._frmMediaViewer_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(648, 34)
        Me._frmMediaViewer_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_frmMediaViewer_Toolbars_Dock_Area_Bottom
        '
        Me._frmMediaViewer_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMediaViewer_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frmMediaViewer_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMediaViewer_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMediaViewer_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 382)
        Me._frmMediaViewer_Toolbars_Dock_Area_Bottom.Name = "_frmMediaViewer_Toolbars_Dock_Area_Bottom"
        Me._frmMediaViewer_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(648, 0)
        Me._frmMediaViewer_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'MediaViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(648, 382)
        Me.Controls.Add(Me.splitStatusAndMain)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlStatus)
        Me.Controls.Add(Me._frmMediaViewer_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMediaViewer_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMediaViewer_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMediaViewer_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "MediaViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Client Media"
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlWords.ResumeLayout(False)
        Me.pnlMCandVideo.ResumeLayout(False)
        Me.pnlVideo.ResumeLayout(False)
        Me.pnlMC.ResumeLayout(False)
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMediaViewer_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMediaViewer_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMediaViewer_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMediaViewer_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnlMCandVideo As System.Windows.Forms.Panel
    Friend WithEvents splitStatusAndMain As System.Windows.Forms.Splitter
    Friend WithEvents splitWordsAndMC As System.Windows.Forms.Splitter
    Friend WithEvents splitMC As System.Windows.Forms.Splitter
    Friend WithEvents MediaController As MediaController
    Friend WithEvents VideoViewer As VideoViewer
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents pnlWords As System.Windows.Forms.Panel
    Friend WithEvents txtWords As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlVideo As System.Windows.Forms.Panel
    Friend WithEvents pnlMC As System.Windows.Forms.Panel

End Class
