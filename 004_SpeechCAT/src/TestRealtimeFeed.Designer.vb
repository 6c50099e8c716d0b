Partial Class TestRealtimeFeed
    Inherits System.Windows.Forms.Form

    Friend WithEvents serialPort As System.IO.Ports.SerialPort
    Friend WithEvents commRealtime As AxMSCommLib.AxMSComm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents TestRealtimeFeed_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _TestRealtimeFeed_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _TestRealtimeFeed_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _TestRealtimeFeed_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _TestRealtimeFeed_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents txtFeed As System.Windows.Forms.RichTextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Menu")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Connect", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Connect", "")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TestRealtimeFeed))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.TestRealtimeFeed_Fill_Panel = New System.Windows.Forms.Panel
        Me.commRealtime = New AxMSCommLib.AxMSComm
        Me.txtFeed = New System.Windows.Forms.RichTextBox
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.serialPort = New System.IO.Ports.SerialPort(Me.components)
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TestRealtimeFeed_Fill_Panel.SuspendLayout()
        CType(Me.commRealtime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 218)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(292, 60)
        Me.Status.TabIndex = 1
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Hidden
        UltraToolbar1.Text = "Menu"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance2
        StateButtonTool2.SharedProps.Caption = "Connect"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool2})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        'TestRealtimeFeed_Fill_Panel
        '
        Me.TestRealtimeFeed_Fill_Panel.Controls.Add(Me.commRealtime)
        Me.TestRealtimeFeed_Fill_Panel.Controls.Add(Me.txtFeed)
        Me.TestRealtimeFeed_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TestRealtimeFeed_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TestRealtimeFeed_Fill_Panel.Location = New System.Drawing.Point(0, 42)
        Me.TestRealtimeFeed_Fill_Panel.Name = "TestRealtimeFeed_Fill_Panel"
        Me.TestRealtimeFeed_Fill_Panel.Size = New System.Drawing.Size(292, 176)
        Me.TestRealtimeFeed_Fill_Panel.TabIndex = 2
        '
        'commRealtime
        '
        Me.commRealtime.Enabled = True
        Me.commRealtime.Location = New System.Drawing.Point(166, 135)
        Me.commRealtime.Name = "commRealtime"
        Me.commRealtime.OcxState = CType(resources.GetObject("commRealtime.OcxState"), System.Windows.Forms.AxHost.State)
        Me.commRealtime.Size = New System.Drawing.Size(38, 38)
        Me.commRealtime.TabIndex = 16
        Me.commRealtime.Visible = False
        '
        'txtFeed
        '
        Me.txtFeed.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFeed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeed.Location = New System.Drawing.Point(0, 0)
        Me.txtFeed.Name = "txtFeed"
        Me.txtFeed.ReadOnly = True
        Me.txtFeed.Size = New System.Drawing.Size(292, 176)
        Me.txtFeed.TabIndex = 0
        Me.txtFeed.Text = ""
        '
        '_TestRealtimeFeed_Toolbars_Dock_Area_Left
        '
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 42)
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Left.Name = "_TestRealtimeFeed_Toolbars_Dock_Area_Left"
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 176)
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_TestRealtimeFeed_Toolbars_Dock_Area_Right
        '
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(292, 42)
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Right.Name = "_TestRealtimeFeed_Toolbars_Dock_Area_Right"
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 176)
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_TestRealtimeFeed_Toolbars_Dock_Area_Top
        '
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Top.Name = "_TestRealtimeFeed_Toolbars_Dock_Area_Top"
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(292, 42)
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_TestRealtimeFeed_Toolbars_Dock_Area_Bottom
        '
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 218)
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Bottom.Name = "_TestRealtimeFeed_Toolbars_Dock_Area_Bottom"
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(292, 0)
        Me._TestRealtimeFeed_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'TestRealtimeFeed
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 278)
        Me.Controls.Add(Me.TestRealtimeFeed_Fill_Panel)
        Me.Controls.Add(Me._TestRealtimeFeed_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._TestRealtimeFeed_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._TestRealtimeFeed_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._TestRealtimeFeed_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TestRealtimeFeed"
        Me.Text = "Test Realtime Feed"
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TestRealtimeFeed_Fill_Panel.ResumeLayout(False)
        CType(Me.commRealtime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
