Partial Class Import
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
    Friend WithEvents grd As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Archive_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _Archive_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnImport As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtSource As Infragistics.Win.UltraWinEditors.UltraTextEditor
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Import))
        Dim Ultra_Archive_Toolbar As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim SharedToolRefresh As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim UnSelectAllReceive As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim UnselectAllSend As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect All")
        Dim SelectAllServerHoldingArchive As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim UnselectAllServerHoldingArchive As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect All")
        Dim SharedToolAudio As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Audio", "")
        Dim SharedToolVoiceData As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Voice Data", "")
        Dim Receive_Tool_Refresh As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim SharedToolVideo As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Video", "")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.grd = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.btnImport = New Infragistics.Win.Misc.UltraButton
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.Archive_Fill_Panel = New System.Windows.Forms.Panel
        Me.btnBrowse = New Infragistics.Win.Misc.UltraButton
        Me.txtSource = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me._Archive_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Archive_Fill_Panel.SuspendLayout()
        CType(Me.txtSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grd.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Appearance1.ImageBackground = CType(resources.GetObject("Appearance1.ImageBackground"), System.Drawing.Image)
        Me.grd.DisplayLayout.Appearance = Appearance1
        Me.grd.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grd.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.grd.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grd.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grd.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grd.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.grd.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.grd.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grd.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grd.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
        Me.grd.DisplayLayout.Override.MaxSelectedRows = 200
        Me.grd.DisplayLayout.Override.NullText = ""
        Me.grd.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grd.Location = New System.Drawing.Point(18, 44)
        Me.grd.Name = "grd"
        Me.grd.Size = New System.Drawing.Size(386, 201)
        Me.grd.TabIndex = 0
        '
        'btnImport
        '
        Me.btnImport.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnImport.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnImport.Location = New System.Drawing.Point(136, 251)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 23
        Me.btnImport.Text = "Import"
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        Ultra_Archive_Toolbar.DockedColumn = 0
        Ultra_Archive_Toolbar.DockedRow = 0
        Ultra_Archive_Toolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SharedToolRefresh, UnSelectAllReceive, UnselectAllSend})
        Ultra_Archive_Toolbar.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Ultra_Archive_Toolbar.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {Ultra_Archive_Toolbar})
        SelectAllServerHoldingArchive.SharedProps.Caption = "Select All"
        UnselectAllServerHoldingArchive.SharedProps.Caption = "Unselect All"
        SharedToolAudio.SharedProps.Caption = "Include Audio"
        SharedToolVoiceData.SharedProps.Caption = "Include Voice Data"
        Receive_Tool_Refresh.SharedProps.Caption = "Refresh"
        SharedToolVideo.SharedProps.Caption = "Include Video"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SelectAllServerHoldingArchive, UnselectAllServerHoldingArchive, SharedToolAudio, SharedToolVoiceData, Receive_Tool_Refresh, SharedToolVideo})
        '
        'Archive_Fill_Panel
        '
        Me.Archive_Fill_Panel.Controls.Add(Me.btnBrowse)
        Me.Archive_Fill_Panel.Controls.Add(Me.txtSource)
        Me.Archive_Fill_Panel.Controls.Add(Me.UltraLabel1)
        Me.Archive_Fill_Panel.Controls.Add(Me.Status)
        Me.Archive_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.Archive_Fill_Panel.Controls.Add(Me.btnImport)
        Me.Archive_Fill_Panel.Controls.Add(Me.grd)
        Me.Archive_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Archive_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Archive_Fill_Panel.Location = New System.Drawing.Point(0, 23)
        Me.Archive_Fill_Panel.Name = "Archive_Fill_Panel"
        Me.Archive_Fill_Panel.Size = New System.Drawing.Size(422, 331)
        Me.Archive_Fill_Panel.TabIndex = 0
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowse.Location = New System.Drawing.Point(330, 10)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 124
        Me.btnBrowse.Text = "Browse"
        '
        'txtSource
        '
        Me.txtSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSource.Location = New System.Drawing.Point(82, 10)
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(242, 21)
        Me.txtSource.TabIndex = 122
        '
        'UltraLabel1
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance2
        Me.UltraLabel1.Location = New System.Drawing.Point(10, 14)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(66, 18)
        Me.UltraLabel1.TabIndex = 123
        Me.UltraLabel1.Text = "Source:"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 281)
        Me.Status.Name = "Status"
        UltraStatusPanel3.Key = "Msg"
        UltraStatusPanel3.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel1.Key = "ProgressMajor"
        UltraStatusPanel1.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.ProgressBar
        UltraStatusPanel1.Visible = False
        UltraStatusPanel2.Key = "ProgressMinor"
        UltraStatusPanel2.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.ProgressBar
        UltraStatusPanel2.Visible = False
        UltraStatusPanel2.Width = 200
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel3, UltraStatusPanel1, UltraStatusPanel2})
        Me.Status.Size = New System.Drawing.Size(422, 50)
        Me.Status.TabIndex = 25
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(214, 251)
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
        Me._Archive_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 331)
        Me._Archive_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Right
        '
        Me._Archive_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Archive_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(422, 23)
        Me._Archive_Toolbars_Dock_Area_Right.Name = "_Archive_Toolbars_Dock_Area_Right"
        Me._Archive_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 331)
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
        Me._Archive_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(422, 23)
        Me._Archive_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Bottom
        '
        Me._Archive_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Archive_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 354)
        Me._Archive_Toolbars_Dock_Area_Bottom.Name = "_Archive_Toolbars_Dock_Area_Bottom"
        Me._Archive_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(422, 0)
        Me._Archive_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'Import
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(422, 354)
        Me.ControlBox = False
        Me.Controls.Add(Me.Archive_Fill_Panel)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Import"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Archive_Fill_Panel.ResumeLayout(False)
        Me.Archive_Fill_Panel.PerformLayout()
        CType(Me.txtSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
