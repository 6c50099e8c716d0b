<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StenoEditior
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Steno_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _Steno_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Steno_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Steno_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Steno_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StenoEditior))
        Dim ultraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Toolbar")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add Dictionary Entry")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Remove Dictionary Entry")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Dictionary Entry")
        Dim _Save1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim _AddDictionaryEntry1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add Dictionary Entry")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim _RemoveDictionaryEntry1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Remove Dictionary Entry")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim _EditDictionaryEntry1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Dictionary Entry")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim _Find1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim _Msg As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.Steno_Fill_Panel = New System.Windows.Forms.Panel
        Me.grd = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me._Steno_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Steno_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Steno_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Steno_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Steno_Fill_Panel.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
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
        ultraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8})
        ultraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        ultraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        ultraToolbar1.Text = "Toolbar"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {ultraToolbar1})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        _Save1.SharedProps.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        _Save1.SharedProps.AppearancesSmall.Appearance = Appearance2
        _Save1.SharedProps.Caption = "Save"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        _AddDictionaryEntry1.SharedProps.AppearancesLarge.Appearance = Appearance3
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        _AddDictionaryEntry1.SharedProps.AppearancesSmall.Appearance = Appearance4
        _AddDictionaryEntry1.SharedProps.Caption = "Add Dictionary Entry"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        _RemoveDictionaryEntry1.SharedProps.AppearancesLarge.Appearance = Appearance5
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        _RemoveDictionaryEntry1.SharedProps.AppearancesSmall.Appearance = Appearance6
        _RemoveDictionaryEntry1.SharedProps.Caption = "Remove Dictionary Entry"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        _EditDictionaryEntry1.SharedProps.AppearancesLarge.Appearance = Appearance7
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        _EditDictionaryEntry1.SharedProps.AppearancesSmall.Appearance = Appearance8
        _EditDictionaryEntry1.SharedProps.Caption = "Edit Dictionary Entry"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        _Find1.SharedProps.AppearancesLarge.Appearance = Appearance9
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        _Find1.SharedProps.AppearancesSmall.Appearance = Appearance10
        _Find1.SharedProps.Caption = "Find"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {_Save1, _AddDictionaryEntry1, _RemoveDictionaryEntry1, _EditDictionaryEntry1, _Find1})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        'Steno_Fill_Panel
        '
        Me.Steno_Fill_Panel.Controls.Add(Me.grd)
        Me.Steno_Fill_Panel.Controls.Add(Me.Status)
        Me.Steno_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Steno_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Steno_Fill_Panel.Location = New System.Drawing.Point(0, 39)
        Me.Steno_Fill_Panel.Name = "Steno_Fill_Panel"
        Me.Steno_Fill_Panel.Size = New System.Drawing.Size(292, 227)
        Me.Steno_Fill_Panel.TabIndex = 0
        '
        'grd
        '
        Me.grd.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grd.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grd.DisplayLayout.GroupByBox.ShowBandLabels = Infragistics.Win.UltraWinGrid.ShowBandLabels.None
        Me.grd.DisplayLayout.MaxColScrollRegions = 1
        Me.grd.DisplayLayout.MaxRowScrollRegions = 1
        Me.grd.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grd.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grd.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
        Me.grd.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grd.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.grd.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.grd.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        Me.grd.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
        Me.grd.DisplayLayout.Override.NullText = ""
        Me.grd.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.grd.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Free
        Me.grd.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grd.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grd.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grd.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.grd.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.Location = New System.Drawing.Point(0, 0)
        Me.grd.Name = "grd"
        Me.grd.Size = New System.Drawing.Size(292, 204)
        Me.grd.TabIndex = 11
        Me.grd.Text = "Dictionary"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 204)
        Me.Status.Name = "Status"
        _Msg.Key = "Msg"
        _Msg.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {_Msg})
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
        'StenoEditior
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.Steno_Fill_Panel)
        Me.Controls.Add(Me._Steno_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Steno_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Steno_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Steno_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "StenoEditior"
        Me.Text = "Steno Editor"
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Steno_Fill_Panel.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents grd As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
