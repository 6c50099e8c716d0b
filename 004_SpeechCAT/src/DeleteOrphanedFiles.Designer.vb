<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeleteOrphanedFiles
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnDelete As Infragistics.Win.Misc.UltraButton

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Private WithEvents grd As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Archive_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _Archive_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeleteOrphanedFiles))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play Wave File")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect All")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect All")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Play Wave File")
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.grd = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.btnDelete = New Infragistics.Win.Misc.UltraButton
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.Archive_Fill_Panel = New System.Windows.Forms.Panel
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me._Archive_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Archive_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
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
        Me.grd.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.grd.DisplayLayout.Override.MaxSelectedRows = 200
        Me.grd.DisplayLayout.Override.NullText = ""
        Me.grd.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grd.Location = New System.Drawing.Point(18, 6)
        Me.grd.Name = "grd"
        Me.grd.Size = New System.Drawing.Size(906, 479)
        Me.grd.TabIndex = 0
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDelete.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnDelete.Location = New System.Drawing.Point(392, 505)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 23
        Me.btnDelete.Text = "Delete"
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool1, ButtonTool2})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        UltraToolbar1.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool3.SharedProps.Caption = "Select All"
        ButtonTool4.SharedProps.Caption = "Unselect All"
        ButtonTool5.SharedProps.Caption = "Play Wave File"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4, ButtonTool5})
        '
        'Archive_Fill_Panel
        '
        Me.Archive_Fill_Panel.Controls.Add(Me.Status)
        Me.Archive_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.Archive_Fill_Panel.Controls.Add(Me.btnDelete)
        Me.Archive_Fill_Panel.Controls.Add(Me.grd)
        Me.Archive_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Archive_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Archive_Fill_Panel.Location = New System.Drawing.Point(0, 23)
        Me.Archive_Fill_Panel.Name = "Archive_Fill_Panel"
        Me.Archive_Fill_Panel.Size = New System.Drawing.Size(942, 591)
        Me.Archive_Fill_Panel.TabIndex = 0
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 545)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel2.Key = "Progress"
        UltraStatusPanel2.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Progress
        UltraStatusPanel2.Visible = False
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2})
        Me.Status.Size = New System.Drawing.Size(942, 46)
        Me.Status.TabIndex = 25
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(470, 505)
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
        'DeleteOrphanedFiles
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(942, 614)
        Me.Controls.Add(Me.Archive_Fill_Panel)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DeleteOrphanedFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Orphaned Files"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Archive_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
