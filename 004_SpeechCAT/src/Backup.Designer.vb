Partial Class Backup
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recalculate Free Space")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Audio", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Voice Data", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Video", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Mirror", "")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recalculate Free Space")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Audio", "")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Voice Data", "")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Video", "")
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Include Mirror", "")
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Backup))
        Me.btnBrowse = New Infragistics.Win.Misc.UltraButton()
        Me.txtDestination = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblName = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._Archive_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._Archive_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._Archive_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._Archive_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.timerOneShot = New System.Windows.Forms.Timer(Me.components)
        Me.btnBackup = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.cboCDDVD = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.lblCDDVD = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.txtDestination, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCDDVD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowse.Location = New System.Drawing.Point(832, 78)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 134
        Me.btnBrowse.Text = "Browse"
        '
        'txtDestination
        '
        Me.txtDestination.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestination.Location = New System.Drawing.Point(106, 78)
        Me.txtDestination.Name = "txtDestination"
        Me.txtDestination.Size = New System.Drawing.Size(722, 21)
        Me.txtDestination.TabIndex = 132
        '
        'UltraLabel1
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance9
        Me.UltraLabel1.Location = New System.Drawing.Point(22, 80)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(78, 18)
        Me.UltraLabel1.TabIndex = 133
        Me.UltraLabel1.Text = "Destination:"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(106, 52)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(802, 21)
        Me.txtName.TabIndex = 130
        '
        'lblName
        '
        Appearance10.TextHAlignAsString = "Right"
        Appearance10.TextVAlignAsString = "Middle"
        Me.lblName.Appearance = Appearance10
        Me.lblName.Location = New System.Drawing.Point(22, 54)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(78, 18)
        Me.lblName.TabIndex = 131
        Me.lblName.Text = "Backup Name:"
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, StateButtonTool1, StateButtonTool2, StateButtonTool3, StateButtonTool4})
        UltraToolbar2.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        UltraToolbar2.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        ButtonTool2.SharedProps.Caption = "Recalculate Free Space"
        StateButtonTool5.SharedProps.Caption = "Include Audio"
        StateButtonTool6.SharedProps.Caption = "Include Voice Data"
        StateButtonTool7.SharedProps.Caption = "Include Video"
        StateButtonTool8.SharedProps.Caption = "Include Mirror"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, StateButtonTool5, StateButtonTool6, StateButtonTool7, StateButtonTool8})
        '
        '_Archive_Toolbars_Dock_Area_Top
        '
        Me._Archive_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Archive_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Archive_Toolbars_Dock_Area_Top.Name = "_Archive_Toolbars_Dock_Area_Top"
        Me._Archive_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(912, 23)
        Me._Archive_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Bottom
        '
        Me._Archive_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Archive_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 153)
        Me._Archive_Toolbars_Dock_Area_Bottom.Name = "_Archive_Toolbars_Dock_Area_Bottom"
        Me._Archive_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(912, 0)
        Me._Archive_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Left
        '
        Me._Archive_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Archive_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 23)
        Me._Archive_Toolbars_Dock_Area_Left.Name = "_Archive_Toolbars_Dock_Area_Left"
        Me._Archive_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 130)
        Me._Archive_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Right
        '
        Me._Archive_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Archive_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(912, 23)
        Me._Archive_Toolbars_Dock_Area_Right.Name = "_Archive_Toolbars_Dock_Area_Right"
        Me._Archive_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 130)
        Me._Archive_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        'btnBackup
        '
        Me.btnBackup.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnBackup.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBackup.Location = New System.Drawing.Point(380, 124)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(75, 23)
        Me.btnBackup.TabIndex = 144
        Me.btnBackup.Text = "Backup"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnCancel.Location = New System.Drawing.Point(458, 124)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 145
        Me.btnCancel.Text = "Close"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 153)
        Me.Status.Name = "Status"
        Appearance19.BackColor = System.Drawing.Color.PaleTurquoise
        Appearance19.FontData.BoldAsString = "True"
        Appearance19.FontData.SizeInPoints = 10.0!
        UltraStatusPanel1.Appearance = Appearance19
        UltraStatusPanel1.Key = "MediaSize"
        UltraStatusPanel1.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel1.Text = "Media Size: 0 KB"
        Appearance20.BackColor = System.Drawing.Color.PaleTurquoise
        Appearance20.FontData.BoldAsString = "True"
        Appearance20.FontData.SizeInPoints = 10.0!
        UltraStatusPanel2.Appearance = Appearance20
        UltraStatusPanel2.Key = "Available"
        UltraStatusPanel2.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel2.Text = "Available: 0 KB"
        Appearance21.BackColor = System.Drawing.Color.PaleTurquoise
        Appearance21.FontData.BoldAsString = "True"
        Appearance21.FontData.SizeInPoints = 10.0!
        UltraStatusPanel3.Appearance = Appearance21
        UltraStatusPanel3.Key = "Selected"
        UltraStatusPanel3.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel3.Text = "Required: 0 KB"
        UltraStatusPanel4.Key = "Msg"
        UltraStatusPanel4.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel4.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel5.Key = "ProgressMajor"
        UltraStatusPanel5.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Progress
        UltraStatusPanel5.Visible = False
        UltraStatusPanel6.Key = "ProgressMinor"
        UltraStatusPanel6.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Progress
        UltraStatusPanel6.Visible = False
        UltraStatusPanel6.Width = 200
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2, UltraStatusPanel3, UltraStatusPanel4, UltraStatusPanel5, UltraStatusPanel6})
        Me.Status.Size = New System.Drawing.Size(912, 58)
        Me.Status.TabIndex = 150
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'cboCDDVD
        '
        Me.cboCDDVD.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboCDDVD.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboCDDVD.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboCDDVD.Location = New System.Drawing.Point(106, 104)
        Me.cboCDDVD.Name = "cboCDDVD"
        Me.cboCDDVD.Size = New System.Drawing.Size(144, 22)
        Me.cboCDDVD.TabIndex = 152
        Me.cboCDDVD.Visible = False
        '
        'lblCDDVD
        '
        Appearance11.TextHAlignAsString = "Right"
        Me.lblCDDVD.Appearance = Appearance11
        Me.lblCDDVD.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblCDDVD.Location = New System.Drawing.Point(22, 108)
        Me.lblCDDVD.Name = "lblCDDVD"
        Me.lblCDDVD.Size = New System.Drawing.Size(78, 16)
        Me.lblCDDVD.TabIndex = 151
        Me.lblCDDVD.Text = "CD / DVD:"
        Me.lblCDDVD.Visible = False
        '
        'Backup
        '
        Me.AcceptButton = Me.btnBackup
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(912, 211)
        Me.ControlBox = False
        Me.Controls.Add(Me.cboCDDVD)
        Me.Controls.Add(Me.lblCDDVD)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtDestination)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(100000000, 250)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(380, 250)
        Me.Name = "Backup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "System Backup"
        CType(Me.txtDestination, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCDDVD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtDestination As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _Archive_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents timerOneShot As System.Windows.Forms.Timer
    Friend WithEvents btnBackup As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents cboCDDVD As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblCDDVD As Infragistics.Win.Misc.UltraLabel
End Class
