Partial Public Class Steno
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Steno_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _Steno_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Steno_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Steno_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Steno_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents txtSteno As AxRichTextLib.AxRichTextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Dictionary")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Dictionary")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Steno))
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim ultraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Toolbar")
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.Steno_Fill_Panel = New System.Windows.Forms.Panel
        Me.txtSteno = New AxRichTextLib.AxRichTextBox
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me._Steno_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Steno_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Steno_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Steno_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Steno_Fill_Panel.SuspendLayout()
        CType(Me.txtSteno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager.ShowQuickCustomizeButton = False
        ultraToolbar1.DockedColumn = 0
        ultraToolbar1.DockedRow = 0
        ultraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool3, ButtonTool1})
        ultraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        ultraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Text = "Toolbar"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {ultraToolbar1})
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        ButtonTool4.SharedProps.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool4.SharedProps.Caption = "Edit Dictionary"
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool5.SharedProps.AppearancesLarge.Appearance = Appearance3
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool5.SharedProps.Caption = "Print"
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool6.SharedProps.AppearancesLarge.Appearance = Appearance5
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool6.SharedProps.Caption = "Save"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool6})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        'Steno_Fill_Panel
        '
        Me.Steno_Fill_Panel.Controls.Add(Me.txtSteno)
        Me.Steno_Fill_Panel.Controls.Add(Me.Status)
        Me.Steno_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Steno_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Steno_Fill_Panel.Location = New System.Drawing.Point(0, 39)
        Me.Steno_Fill_Panel.Name = "Steno_Fill_Panel"
        Me.Steno_Fill_Panel.Size = New System.Drawing.Size(292, 227)
        Me.Steno_Fill_Panel.TabIndex = 0
        '
        'txtSteno
        '
        Me.txtSteno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSteno.Location = New System.Drawing.Point(0, 0)
        Me.txtSteno.Name = "txtSteno"
        Me.txtSteno.OcxState = CType(resources.GetObject("txtSteno.OcxState"), System.Windows.Forms.AxHost.State)
        Me.txtSteno.Size = New System.Drawing.Size(292, 204)
        Me.txtSteno.TabIndex = 1
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 204)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(292, 23)
        Me.Status.TabIndex = 0
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        '_Steno_Toolbars_Dock_Area_Left
        '
        Me._Steno_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Steno_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._Steno_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Steno_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Steno_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 39)
        Me._Steno_Toolbars_Dock_Area_Left.Name = "_Steno_Toolbars_Dock_Area_Left"
        Me._Steno_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 227)
        Me._Steno_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Steno_Toolbars_Dock_Area_Right
        '
        Me._Steno_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Steno_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._Steno_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Steno_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Steno_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(292, 39)
        Me._Steno_Toolbars_Dock_Area_Right.Name = "_Steno_Toolbars_Dock_Area_Right"
        Me._Steno_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 227)
        Me._Steno_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Steno_Toolbars_Dock_Area_Top
        '
        Me._Steno_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Steno_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._Steno_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Steno_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Steno_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Steno_Toolbars_Dock_Area_Top.Name = "_Steno_Toolbars_Dock_Area_Top"
        Me._Steno_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(292, 39)
        Me._Steno_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Steno_Toolbars_Dock_Area_Bottom
        '
        Me._Steno_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Steno_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._Steno_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Steno_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Steno_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 266)
        Me._Steno_Toolbars_Dock_Area_Bottom.Name = "_Steno_Toolbars_Dock_Area_Bottom"
        Me._Steno_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(292, 0)
        Me._Steno_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'Steno
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.Steno_Fill_Panel)
        Me.Controls.Add(Me._Steno_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Steno_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Steno_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Steno_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Steno"
        Me.Text = "Steno Pane"
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Steno_Fill_Panel.ResumeLayout(False)
        CType(Me.txtSteno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
