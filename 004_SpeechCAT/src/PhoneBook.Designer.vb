<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PhoneBook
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
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Toolbar")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PhoneBook))
        Me.PhoneBook_Fill_Panel = New System.Windows.Forms.Panel
        Me.lstNumbers = New System.Windows.Forms.ListBox
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me._PhoneBook_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._PhoneBook_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._PhoneBook_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._PhoneBook_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PhoneBook_Fill_Panel.SuspendLayout()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PhoneBook_Fill_Panel
        '
        Me.PhoneBook_Fill_Panel.Controls.Add(Me.lstNumbers)
        Me.PhoneBook_Fill_Panel.Controls.Add(Me.Status)
        Me.PhoneBook_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PhoneBook_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PhoneBook_Fill_Panel.Location = New System.Drawing.Point(0, 23)
        Me.PhoneBook_Fill_Panel.Name = "PhoneBook_Fill_Panel"
        Me.PhoneBook_Fill_Panel.Size = New System.Drawing.Size(292, 243)
        Me.PhoneBook_Fill_Panel.TabIndex = 0
        '
        'lstNumbers
        '
        Me.lstNumbers.DisplayMember = "Text1"
        Me.lstNumbers.FormattingEnabled = True
        Me.lstNumbers.Location = New System.Drawing.Point(21, 19)
        Me.lstNumbers.Name = "lstNumbers"
        Me.lstNumbers.Size = New System.Drawing.Size(214, 160)
        Me.lstNumbers.TabIndex = 1
        Me.lstNumbers.ValueMember = "Text1"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 220)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(292, 23)
        Me.Status.TabIndex = 0
        '
        '_PhoneBook_Toolbars_Dock_Area_Left
        '
        Me._PhoneBook_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._PhoneBook_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._PhoneBook_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._PhoneBook_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._PhoneBook_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 23)
        Me._PhoneBook_Toolbars_Dock_Area_Left.Name = "_PhoneBook_Toolbars_Dock_Area_Left"
        Me._PhoneBook_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 243)
        Me._PhoneBook_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedRow = 0
        UltraToolbar3.Text = "Toolbar"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar3})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        '_PhoneBook_Toolbars_Dock_Area_Right
        '
        Me._PhoneBook_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._PhoneBook_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._PhoneBook_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._PhoneBook_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._PhoneBook_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(292, 23)
        Me._PhoneBook_Toolbars_Dock_Area_Right.Name = "_PhoneBook_Toolbars_Dock_Area_Right"
        Me._PhoneBook_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 243)
        Me._PhoneBook_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_PhoneBook_Toolbars_Dock_Area_Top
        '
        Me._PhoneBook_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._PhoneBook_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._PhoneBook_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._PhoneBook_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._PhoneBook_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._PhoneBook_Toolbars_Dock_Area_Top.Name = "_PhoneBook_Toolbars_Dock_Area_Top"
        Me._PhoneBook_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(292, 23)
        Me._PhoneBook_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_PhoneBook_Toolbars_Dock_Area_Bottom
        '
        Me._PhoneBook_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._PhoneBook_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._PhoneBook_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._PhoneBook_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._PhoneBook_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 266)
        Me._PhoneBook_Toolbars_Dock_Area_Bottom.Name = "_PhoneBook_Toolbars_Dock_Area_Bottom"
        Me._PhoneBook_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(292, 0)
        Me._PhoneBook_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'PhoneBook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.PhoneBook_Fill_Panel)
        Me.Controls.Add(Me._PhoneBook_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._PhoneBook_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._PhoneBook_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._PhoneBook_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PhoneBook"
        Me.Text = "Phone Book"
        Me.PhoneBook_Fill_Panel.ResumeLayout(False)
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents PhoneBook_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _PhoneBook_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _PhoneBook_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _PhoneBook_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _PhoneBook_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents lstNumbers As System.Windows.Forms.ListBox
End Class
