<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeleteExtraFiles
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect All")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect All")
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeleteExtraFiles))
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._Archive_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboJobSource = New System.Windows.Forms.ComboBox
        Me.txtDate = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.numDays = New Infragistics.Win.UltraWinEditors.UltraNumericEditor
        Me.chkShowByInterval = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkShowByDate = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkShowPresented = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.grd = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.btnDelete = New Infragistics.Win.Misc.UltraButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkDeleteHomeworkJobFiles = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkDeleteVoiceData = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkDeleteStream = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkDeleteHidden = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        UltraToolbar1.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool3.SharedProps.Caption = "Select All"
        ButtonTool4.SharedProps.Caption = "Unselect All"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4})
        '
        '_Archive_Toolbars_Dock_Area_Top
        '
        Me._Archive_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Archive_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Archive_Toolbars_Dock_Area_Top.Name = "_Archive_Toolbars_Dock_Area_Top"
        Me._Archive_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(820, 23)
        Me._Archive_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Bottom
        '
        Me._Archive_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Archive_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 550)
        Me._Archive_Toolbars_Dock_Area_Bottom.Name = "_Archive_Toolbars_Dock_Area_Bottom"
        Me._Archive_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(820, 0)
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
        Me._Archive_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 527)
        Me._Archive_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Right
        '
        Me._Archive_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Archive_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(820, 23)
        Me._Archive_Toolbars_Dock_Area_Right.Name = "_Archive_Toolbars_Dock_Area_Right"
        Me._Archive_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 527)
        Me._Archive_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 550)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(820, 40)
        Me.Status.TabIndex = 26
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboJobSource)
        Me.GroupBox1.Controls.Add(Me.txtDate)
        Me.GroupBox1.Controls.Add(Me.numDays)
        Me.GroupBox1.Controls.Add(Me.chkShowByInterval)
        Me.GroupBox1.Controls.Add(Me.chkShowByDate)
        Me.GroupBox1.Controls.Add(Me.chkShowPresented)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(436, 126)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Show Jobs"
        '
        'cboJobSource
        '
        Me.cboJobSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobSource.Location = New System.Drawing.Point(8, 18)
        Me.cboJobSource.Name = "cboJobSource"
        Me.cboJobSource.Size = New System.Drawing.Size(398, 21)
        Me.cboJobSource.TabIndex = 1
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(238, 68)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(102, 21)
        Me.txtDate.TabIndex = 4
        '
        'numDays
        '
        Me.numDays.Location = New System.Drawing.Point(306, 94)
        Me.numDays.MaxValue = 100000
        Me.numDays.MinValue = 1
        Me.numDays.Name = "numDays"
        Me.numDays.Size = New System.Drawing.Size(102, 21)
        Me.numDays.TabIndex = 6
        Me.numDays.Value = 120
        '
        'chkShowByInterval
        '
        Me.chkShowByInterval.Location = New System.Drawing.Point(10, 96)
        Me.chkShowByInterval.Name = "chkShowByInterval"
        Me.chkShowByInterval.Size = New System.Drawing.Size(288, 20)
        Me.chkShowByInterval.TabIndex = 5
        Me.chkShowByInterval.Text = "Only Show Jobs Older Than These Number Of Days:"
        '
        'chkShowByDate
        '
        Me.chkShowByDate.Location = New System.Drawing.Point(10, 70)
        Me.chkShowByDate.Name = "chkShowByDate"
        Me.chkShowByDate.Size = New System.Drawing.Size(220, 20)
        Me.chkShowByDate.TabIndex = 3
        Me.chkShowByDate.Text = "Only Show Jobs Older Than This Date:"
        '
        'chkShowPresented
        '
        Me.chkShowPresented.Location = New System.Drawing.Point(10, 44)
        Me.chkShowPresented.Name = "chkShowPresented"
        Me.chkShowPresented.Size = New System.Drawing.Size(210, 20)
        Me.chkShowPresented.TabIndex = 2
        Me.chkShowPresented.Text = "Only Show Presented Jobs"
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
        Me.grd.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.WithinBand
        Me.grd.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.WithinBand
        Me.grd.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.WithinBand
        Me.grd.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.WithinBand
        Me.grd.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grd.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grd.DisplayLayout.Override.MaxSelectedRows = 200
        Me.grd.DisplayLayout.Override.NullText = ""
        Me.grd.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grd.Location = New System.Drawing.Point(10, 166)
        Me.grd.Name = "grd"
        Me.grd.Size = New System.Drawing.Size(802, 336)
        Me.grd.TabIndex = 10
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDelete.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Automatic
        Me.btnDelete.Location = New System.Drawing.Point(334, 514)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 11
        Me.btnDelete.Text = "Delete"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.chkDeleteHomeworkJobFiles)
        Me.GroupBox2.Controls.Add(Me.chkDeleteVoiceData)
        Me.GroupBox2.Controls.Add(Me.chkDeleteStream)
        Me.GroupBox2.Controls.Add(Me.chkDeleteHidden)
        Me.GroupBox2.Location = New System.Drawing.Point(448, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(364, 126)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "File Deletion"
        '
        'chkDeleteHomeworkJobFiles
        '
        Me.chkDeleteHomeworkJobFiles.Location = New System.Drawing.Point(12, 95)
        Me.chkDeleteHomeworkJobFiles.Name = "chkDeleteHomeworkJobFiles"
        Me.chkDeleteHomeworkJobFiles.Size = New System.Drawing.Size(268, 20)
        Me.chkDeleteHomeworkJobFiles.TabIndex = 10
        Me.chkDeleteHomeworkJobFiles.Text = "Delete Homework Job Files"
        '
        'chkDeleteVoiceData
        '
        Me.chkDeleteVoiceData.Location = New System.Drawing.Point(12, 42)
        Me.chkDeleteVoiceData.Name = "chkDeleteVoiceData"
        Me.chkDeleteVoiceData.Size = New System.Drawing.Size(202, 20)
        Me.chkDeleteVoiceData.TabIndex = 8
        Me.chkDeleteVoiceData.Text = "Delete Voice Data"
        '
        'chkDeleteStream
        '
        Me.chkDeleteStream.Location = New System.Drawing.Point(12, 68)
        Me.chkDeleteStream.Name = "chkDeleteStream"
        Me.chkDeleteStream.Size = New System.Drawing.Size(268, 20)
        Me.chkDeleteStream.TabIndex = 9
        Me.chkDeleteStream.Text = "Delete Stream (Timing And Editing Information)"
        '
        'chkDeleteHidden
        '
        Me.chkDeleteHidden.Location = New System.Drawing.Point(12, 16)
        Me.chkDeleteHidden.Name = "chkDeleteHidden"
        Me.chkDeleteHidden.Size = New System.Drawing.Size(202, 20)
        Me.chkDeleteHidden.TabIndex = 7
        Me.chkDeleteHidden.Text = "Delete Hidden Files"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Automatic
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(412, 514)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 41
        Me.btnCancel.Text = "Close"
        '
        'DeleteExtraFiles
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(820, 590)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DeleteExtraFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Extra Files"
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _Archive_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents grd As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents chkShowPresented As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkShowByDate As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkShowByInterval As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtDate As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents numDays As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents cboJobSource As System.Windows.Forms.ComboBox
    Friend WithEvents btnDelete As Infragistics.Win.Misc.UltraButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDeleteVoiceData As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkDeleteStream As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkDeleteHidden As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkDeleteHomeworkJobFiles As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
