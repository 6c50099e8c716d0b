<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RulesForLocation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find Next")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find Next")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RulesForLocation))
        Me.RulesForLocation_Fill_Panel = New System.Windows.Forms.Panel
        Me.lstRules = New SpeechCAT.RulesListBox
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me._RulesForLocation_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._RulesForLocation_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._RulesForLocation_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._RulesForLocation_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.RulesForLocation_Fill_Panel.SuspendLayout()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RulesForLocation_Fill_Panel
        '
        Me.RulesForLocation_Fill_Panel.Controls.Add(Me.lstRules)
        Me.RulesForLocation_Fill_Panel.Controls.Add(Me.Status)
        Me.RulesForLocation_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.RulesForLocation_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RulesForLocation_Fill_Panel.Location = New System.Drawing.Point(0, 39)
        Me.RulesForLocation_Fill_Panel.Name = "RulesForLocation_Fill_Panel"
        Me.RulesForLocation_Fill_Panel.Size = New System.Drawing.Size(617, 227)
        Me.RulesForLocation_Fill_Panel.TabIndex = 0
        '
        'lstRules
        '
        Me.lstRules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstRules.ItemHeight = 50
        Me.lstRules.Location = New System.Drawing.Point(0, 0)
        Me.lstRules.Name = "lstRules"
        Me.lstRules.SelectedIndex = -1
        Me.lstRules.Size = New System.Drawing.Size(617, 204)
        Me.lstRules.TabIndex = 1
        Me.lstRules.Text = "RulesListBox1"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 204)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(617, 23)
        Me.Status.TabIndex = 0
        Me.Status.Text = "UltraStatusBar1"
        '
        '_RulesForLocation_Toolbars_Dock_Area_Left
        '
        Me._RulesForLocation_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._RulesForLocation_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._RulesForLocation_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._RulesForLocation_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._RulesForLocation_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 39)
        Me._RulesForLocation_Toolbars_Dock_Area_Left.Name = "_RulesForLocation_Toolbars_Dock_Area_Left"
        Me._RulesForLocation_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 227)
        Me._RulesForLocation_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4, ButtonTool1, ButtonTool2})
        UltraToolbar1.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.UltraToolbarsManager.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraToolbarsManager.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool8.SharedProps.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool8.SharedProps.Caption = "Edit"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool5.SharedProps.AppearancesLarge.Appearance = Appearance3
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool5.SharedProps.Caption = "Delete"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool7.SharedProps.AppearancesLarge.Appearance = Appearance5
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool7.SharedProps.Caption = "Find"
        ButtonTool7.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool6.SharedProps.AppearancesLarge.Appearance = Appearance7
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool6.SharedProps.Caption = "Find Next"
        ButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, ButtonTool5, ButtonTool7, ButtonTool6})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        '_RulesForLocation_Toolbars_Dock_Area_Right
        '
        Me._RulesForLocation_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._RulesForLocation_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._RulesForLocation_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._RulesForLocation_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._RulesForLocation_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(617, 39)
        Me._RulesForLocation_Toolbars_Dock_Area_Right.Name = "_RulesForLocation_Toolbars_Dock_Area_Right"
        Me._RulesForLocation_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 227)
        Me._RulesForLocation_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_RulesForLocation_Toolbars_Dock_Area_Top
        '
        Me._RulesForLocation_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._RulesForLocation_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._RulesForLocation_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._RulesForLocation_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._RulesForLocation_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._RulesForLocation_Toolbars_Dock_Area_Top.Name = "_RulesForLocation_Toolbars_Dock_Area_Top"
        Me._RulesForLocation_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(617, 39)
        Me._RulesForLocation_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_RulesForLocation_Toolbars_Dock_Area_Bottom
        '
        Me._RulesForLocation_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._RulesForLocation_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._RulesForLocation_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._RulesForLocation_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._RulesForLocation_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 266)
        Me._RulesForLocation_Toolbars_Dock_Area_Bottom.Name = "_RulesForLocation_Toolbars_Dock_Area_Bottom"
        Me._RulesForLocation_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(617, 0)
        Me._RulesForLocation_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'RulesForLocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 266)
        Me.Controls.Add(Me.RulesForLocation_Fill_Panel)
        Me.Controls.Add(Me._RulesForLocation_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._RulesForLocation_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._RulesForLocation_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._RulesForLocation_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RulesForLocation"
        Me.Text = "Rules For Location:"
        Me.RulesForLocation_Fill_Panel.ResumeLayout(False)
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents RulesForLocation_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents _RulesForLocation_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _RulesForLocation_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _RulesForLocation_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _RulesForLocation_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lstRules As SpeechCAT.RulesListBox
End Class
