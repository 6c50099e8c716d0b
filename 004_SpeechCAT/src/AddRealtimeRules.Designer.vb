<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddRealtimeRules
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
        Me.components = New System.ComponentModel.Container()
        Dim UltraStatusPanel11 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reload Realtime Rules")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Optimize")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Phrase Replacements File For Location")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Word Replacements File For Location")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reload Realtime Rules")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Optimize")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Word Replacements File For Location")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Phrase Replacements File For Location")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddRealtimeRules))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLHS = New System.Windows.Forms.TextBox()
        Me.txtRHS = New System.Windows.Forms.TextBox()
        Me.AddRealtimeRules_Fill_Panel = New System.Windows.Forms.Panel()
        Me.chkReturn = New System.Windows.Forms.CheckBox()
        Me.rrp = New SpeechCAT.RealtimeRulesPanel()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAddRule = New System.Windows.Forms.Button()
        Me.cboDestination = New System.Windows.Forms.ComboBox()
        Me.lblDestination = New System.Windows.Forms.Label()
        Me.grpUnless = New System.Windows.Forms.GroupBox()
        Me.btnEditUnlessText = New System.Windows.Forms.LinkLabel()
        Me.btnRemoveLast = New System.Windows.Forms.Button()
        Me.btnAddUnless = New System.Windows.Forms.Button()
        Me.txtUnless = New System.Windows.Forms.TextBox()
        Me._AddRealtimeRules_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._AddRealtimeRules_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._AddRealtimeRules_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._AddRealtimeRules_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.AddRealtimeRules_Fill_Panel.SuspendLayout()
        Me.grpUnless.SuspendLayout()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(43, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Replace:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(43, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 22)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "With:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLHS
        '
        Me.txtLHS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLHS.Location = New System.Drawing.Point(99, 44)
        Me.txtLHS.Multiline = True
        Me.txtLHS.Name = "txtLHS"
        Me.txtLHS.Size = New System.Drawing.Size(340, 52)
        Me.txtLHS.TabIndex = 2
        '
        'txtRHS
        '
        Me.txtRHS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRHS.Location = New System.Drawing.Point(99, 109)
        Me.txtRHS.Multiline = True
        Me.txtRHS.Name = "txtRHS"
        Me.txtRHS.Size = New System.Drawing.Size(340, 52)
        Me.txtRHS.TabIndex = 3
        '
        'AddRealtimeRules_Fill_Panel
        '
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.chkReturn)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.rrp)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.Status)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.btnAddRule)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.cboDestination)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.lblDestination)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.grpUnless)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.txtRHS)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.txtLHS)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.Label2)
        Me.AddRealtimeRules_Fill_Panel.Controls.Add(Me.Label1)
        Me.AddRealtimeRules_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddRealtimeRules_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddRealtimeRules_Fill_Panel.Location = New System.Drawing.Point(0, 39)
        Me.AddRealtimeRules_Fill_Panel.Name = "AddRealtimeRules_Fill_Panel"
        Me.AddRealtimeRules_Fill_Panel.Size = New System.Drawing.Size(451, 427)
        Me.AddRealtimeRules_Fill_Panel.TabIndex = 0
        '
        'chkReturn
        '
        Me.chkReturn.AutoSize = True
        Me.chkReturn.Checked = True
        Me.chkReturn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReturn.Location = New System.Drawing.Point(11, 265)
        Me.chkReturn.Name = "chkReturn"
        Me.chkReturn.Size = New System.Drawing.Size(261, 17)
        Me.chkReturn.TabIndex = 8
        Me.chkReturn.Text = "Reload and return to dictation after Rule is added."
        Me.chkReturn.UseVisualStyleBackColor = True
        '
        'rrp
        '
        Me.rrp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rrp.BackColor = System.Drawing.SystemColors.Control
        Me.rrp.LHS = ""
        Me.rrp.Location = New System.Drawing.Point(0, 312)
        Me.rrp.Name = "rrp"
        Me.rrp.RHS = ""
        Me.rrp.Size = New System.Drawing.Size(451, 86)
        Me.rrp.TabIndex = 11
        Me.rrp.TabStop = False
        Me.rrp.UnlessClause = ""
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 404)
        Me.Status.Name = "Status"
        UltraStatusPanel11.Key = "Msg"
        UltraStatusPanel11.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel11})
        Me.Status.Size = New System.Drawing.Size(451, 23)
        Me.Status.TabIndex = 10
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(226, 287)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnAddRule
        '
        Me.btnAddRule.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAddRule.Location = New System.Drawing.Point(149, 287)
        Me.btnAddRule.Name = "btnAddRule"
        Me.btnAddRule.Size = New System.Drawing.Size(75, 23)
        Me.btnAddRule.TabIndex = 9
        Me.btnAddRule.Text = "&Add Rule"
        Me.btnAddRule.UseVisualStyleBackColor = True
        '
        'cboDestination
        '
        Me.cboDestination.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDestination.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestination.FormattingEnabled = True
        Me.cboDestination.Location = New System.Drawing.Point(99, 10)
        Me.cboDestination.Name = "cboDestination"
        Me.cboDestination.Size = New System.Drawing.Size(340, 21)
        Me.cboDestination.TabIndex = 1
        '
        'lblDestination
        '
        Me.lblDestination.Location = New System.Drawing.Point(9, 6)
        Me.lblDestination.Name = "lblDestination"
        Me.lblDestination.Size = New System.Drawing.Size(83, 20)
        Me.lblDestination.TabIndex = 6
        Me.lblDestination.Text = "Location:"
        Me.lblDestination.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpUnless
        '
        Me.grpUnless.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpUnless.Controls.Add(Me.btnEditUnlessText)
        Me.grpUnless.Controls.Add(Me.btnRemoveLast)
        Me.grpUnless.Controls.Add(Me.btnAddUnless)
        Me.grpUnless.Controls.Add(Me.txtUnless)
        Me.grpUnless.Location = New System.Drawing.Point(11, 174)
        Me.grpUnless.Name = "grpUnless"
        Me.grpUnless.Size = New System.Drawing.Size(428, 85)
        Me.grpUnless.TabIndex = 5
        Me.grpUnless.TabStop = False
        Me.grpUnless.Text = "(Optional) Unless The Text Is"
        '
        'btnEditUnlessText
        '
        Me.btnEditUnlessText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditUnlessText.AutoSize = True
        Me.btnEditUnlessText.Location = New System.Drawing.Point(314, 45)
        Me.btnEditUnlessText.Name = "btnEditUnlessText"
        Me.btnEditUnlessText.Size = New System.Drawing.Size(95, 13)
        Me.btnEditUnlessText.TabIndex = 7
        Me.btnEditUnlessText.TabStop = True
        Me.btnEditUnlessText.Text = "Edit Unless Clause"
        '
        'btnRemoveLast
        '
        Me.btnRemoveLast.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveLast.Location = New System.Drawing.Point(330, 19)
        Me.btnRemoveLast.Name = "btnRemoveLast"
        Me.btnRemoveLast.Size = New System.Drawing.Size(92, 23)
        Me.btnRemoveLast.TabIndex = 6
        Me.btnRemoveLast.Text = "&Remove Last"
        Me.btnRemoveLast.UseVisualStyleBackColor = True
        '
        'btnAddUnless
        '
        Me.btnAddUnless.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddUnless.Location = New System.Drawing.Point(279, 19)
        Me.btnAddUnless.Name = "btnAddUnless"
        Me.btnAddUnless.Size = New System.Drawing.Size(49, 23)
        Me.btnAddUnless.TabIndex = 5
        Me.btnAddUnless.Text = "Ad&d"
        Me.btnAddUnless.UseVisualStyleBackColor = True
        '
        'txtUnless
        '
        Me.txtUnless.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUnless.Location = New System.Drawing.Point(6, 19)
        Me.txtUnless.Multiline = True
        Me.txtUnless.Name = "txtUnless"
        Me.txtUnless.Size = New System.Drawing.Size(267, 52)
        Me.txtUnless.TabIndex = 4
        '
        '_AddRealtimeRules_Toolbars_Dock_Area_Left
        '
        Me._AddRealtimeRules_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._AddRealtimeRules_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._AddRealtimeRules_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._AddRealtimeRules_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._AddRealtimeRules_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 39)
        Me._AddRealtimeRules_Toolbars_Dock_Area_Left.Name = "_AddRealtimeRules_Toolbars_Dock_Area_Left"
        Me._AddRealtimeRules_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 427)
        Me._AddRealtimeRules_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Hidden
        UltraToolbar1.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool5.SharedPropsInternal.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool5.SharedPropsInternal.Caption = "Reload Realtime Rules"
        ButtonTool5.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.AltF6
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool16.SharedPropsInternal.AppearancesLarge.Appearance = Appearance3
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool16.SharedPropsInternal.Caption = "Optimize"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool17.SharedPropsInternal.AppearancesLarge.Appearance = Appearance5
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool17.SharedPropsInternal.Caption = "Open Word Replacements File For Location"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool18.SharedPropsInternal.AppearancesLarge.Appearance = Appearance7
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool18.SharedPropsInternal.Caption = "Open Phrase Replacements File For Location"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool16, ButtonTool17, ButtonTool18})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        '_AddRealtimeRules_Toolbars_Dock_Area_Right
        '
        Me._AddRealtimeRules_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._AddRealtimeRules_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._AddRealtimeRules_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._AddRealtimeRules_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._AddRealtimeRules_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(451, 39)
        Me._AddRealtimeRules_Toolbars_Dock_Area_Right.Name = "_AddRealtimeRules_Toolbars_Dock_Area_Right"
        Me._AddRealtimeRules_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 427)
        Me._AddRealtimeRules_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_AddRealtimeRules_Toolbars_Dock_Area_Top
        '
        Me._AddRealtimeRules_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._AddRealtimeRules_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._AddRealtimeRules_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._AddRealtimeRules_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._AddRealtimeRules_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._AddRealtimeRules_Toolbars_Dock_Area_Top.Name = "_AddRealtimeRules_Toolbars_Dock_Area_Top"
        Me._AddRealtimeRules_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(451, 39)
        Me._AddRealtimeRules_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_AddRealtimeRules_Toolbars_Dock_Area_Bottom
        '
        Me._AddRealtimeRules_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._AddRealtimeRules_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._AddRealtimeRules_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._AddRealtimeRules_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._AddRealtimeRules_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 466)
        Me._AddRealtimeRules_Toolbars_Dock_Area_Bottom.Name = "_AddRealtimeRules_Toolbars_Dock_Area_Bottom"
        Me._AddRealtimeRules_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(451, 0)
        Me._AddRealtimeRules_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'AddRealtimeRules
        '
        Me.AcceptButton = Me.btnAddRule
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(451, 466)
        Me.Controls.Add(Me.AddRealtimeRules_Fill_Panel)
        Me.Controls.Add(Me._AddRealtimeRules_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._AddRealtimeRules_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._AddRealtimeRules_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._AddRealtimeRules_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AddRealtimeRules"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Realtime Rules"
        Me.AddRealtimeRules_Fill_Panel.ResumeLayout(False)
        Me.AddRealtimeRules_Fill_Panel.PerformLayout()
        Me.grpUnless.ResumeLayout(False)
        Me.grpUnless.PerformLayout()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLHS As System.Windows.Forms.TextBox
    Friend WithEvents txtRHS As System.Windows.Forms.TextBox
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents AddRealtimeRules_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents cboDestination As System.Windows.Forms.ComboBox
    Friend WithEvents lblDestination As System.Windows.Forms.Label
    Friend WithEvents grpUnless As System.Windows.Forms.GroupBox
    Friend WithEvents txtUnless As System.Windows.Forms.TextBox
    Friend WithEvents _AddRealtimeRules_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _AddRealtimeRules_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _AddRealtimeRules_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _AddRealtimeRules_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnAddUnless As System.Windows.Forms.Button
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAddRule As System.Windows.Forms.Button
    Friend WithEvents btnRemoveLast As System.Windows.Forms.Button
    Friend WithEvents btnEditUnlessText As System.Windows.Forms.LinkLabel
    Friend WithEvents rrp As SpeechCAT.RealtimeRulesPanel
    Friend WithEvents chkReturn As System.Windows.Forms.CheckBox
End Class
