<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdditionalSpeakerInformation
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

    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _BustOut_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _BustOut_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _BustOut_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _BustOut_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtShortName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtTitle As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtFirst As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtMiddle As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtLast As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtJudiciaryFirm As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtNotes As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkAscii As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkCondensed As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkCopy As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtAddress As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtRepresents As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblDate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDate As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy From Speaker")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy From Speaker")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdditionalSpeakerInformation))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._BustOut_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._BustOut_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._BustOut_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._BustOut_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.txtShortName = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.txtTitle = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtFirst = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.txtMiddle = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.txtLast = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.txtJudiciaryFirm = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.txtNotes = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.chkAscii = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkCondensed = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkCopy = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtAddress = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.txtRepresents = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        Me.lblDate = New Infragistics.Win.Misc.UltraLabel
        Me.txtDate = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShortName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMiddle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJudiciaryFirm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRepresents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 543)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(594, 23)
        Me.Status.TabIndex = 29
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool14, ButtonTool15})
        UltraToolbar2.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool2.SharedProps.Caption = "Copy From Speaker"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool1.SharedProps.AppearancesLarge.Appearance = Appearance3
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool1.SharedProps.Caption = "Delete"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool1})
        '
        '_BustOut_Toolbars_Dock_Area_Top
        '
        Me._BustOut_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BustOut_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._BustOut_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._BustOut_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BustOut_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._BustOut_Toolbars_Dock_Area_Top.Name = "_BustOut_Toolbars_Dock_Area_Top"
        Me._BustOut_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(594, 23)
        Me._BustOut_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_BustOut_Toolbars_Dock_Area_Bottom
        '
        Me._BustOut_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BustOut_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._BustOut_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._BustOut_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BustOut_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 543)
        Me._BustOut_Toolbars_Dock_Area_Bottom.Name = "_BustOut_Toolbars_Dock_Area_Bottom"
        Me._BustOut_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(594, 0)
        Me._BustOut_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_BustOut_Toolbars_Dock_Area_Left
        '
        Me._BustOut_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BustOut_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._BustOut_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._BustOut_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BustOut_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 23)
        Me._BustOut_Toolbars_Dock_Area_Left.Name = "_BustOut_Toolbars_Dock_Area_Left"
        Me._BustOut_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 520)
        Me._BustOut_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_BustOut_Toolbars_Dock_Area_Right
        '
        Me._BustOut_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BustOut_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._BustOut_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._BustOut_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BustOut_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(594, 23)
        Me._BustOut_Toolbars_Dock_Area_Right.Name = "_BustOut_Toolbars_Dock_Area_Right"
        Me._BustOut_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 520)
        Me._BustOut_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        'txtShortName
        '
        Me.txtShortName.Location = New System.Drawing.Point(14, 48)
        Me.txtShortName.Name = "txtShortName"
        Me.txtShortName.Size = New System.Drawing.Size(320, 19)
        Me.txtShortName.TabIndex = 1
        Me.txtShortName.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel1
        '
        Me.UltraLabel1.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(16, 30)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(82, 18)
        Me.UltraLabel1.TabIndex = 124
        Me.UltraLabel1.Text = "Short Name:"
        '
        'UltraLabel2
        '
        Me.UltraLabel2.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel2.Location = New System.Drawing.Point(16, 82)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(82, 18)
        Me.UltraLabel2.TabIndex = 129
        Me.UltraLabel2.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(14, 100)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(84, 19)
        Me.txtTitle.TabIndex = 2
        Me.txtTitle.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'txtFirst
        '
        Me.txtFirst.Location = New System.Drawing.Point(108, 100)
        Me.txtFirst.Name = "txtFirst"
        Me.txtFirst.Size = New System.Drawing.Size(142, 19)
        Me.txtFirst.TabIndex = 3
        Me.txtFirst.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel3
        '
        Me.UltraLabel3.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel3.Location = New System.Drawing.Point(110, 82)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(82, 18)
        Me.UltraLabel3.TabIndex = 131
        Me.UltraLabel3.Text = "First:"
        '
        'txtMiddle
        '
        Me.txtMiddle.Location = New System.Drawing.Point(262, 100)
        Me.txtMiddle.Name = "txtMiddle"
        Me.txtMiddle.Size = New System.Drawing.Size(142, 19)
        Me.txtMiddle.TabIndex = 4
        Me.txtMiddle.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel4
        '
        Me.UltraLabel4.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel4.Location = New System.Drawing.Point(264, 82)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(82, 18)
        Me.UltraLabel4.TabIndex = 133
        Me.UltraLabel4.Text = "Middle:"
        '
        'txtLast
        '
        Me.txtLast.Location = New System.Drawing.Point(418, 100)
        Me.txtLast.Name = "txtLast"
        Me.txtLast.Size = New System.Drawing.Size(142, 19)
        Me.txtLast.TabIndex = 5
        Me.txtLast.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel5
        '
        Me.UltraLabel5.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel5.Location = New System.Drawing.Point(420, 82)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(82, 18)
        Me.UltraLabel5.TabIndex = 135
        Me.UltraLabel5.Text = "Last:"
        '
        'txtJudiciaryFirm
        '
        Me.txtJudiciaryFirm.Location = New System.Drawing.Point(14, 152)
        Me.txtJudiciaryFirm.Name = "txtJudiciaryFirm"
        Me.txtJudiciaryFirm.Nullable = False
        Me.txtJudiciaryFirm.Size = New System.Drawing.Size(142, 19)
        Me.txtJudiciaryFirm.TabIndex = 6
        Me.txtJudiciaryFirm.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel6
        '
        Me.UltraLabel6.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel6.Location = New System.Drawing.Point(16, 134)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(120, 18)
        Me.UltraLabel6.TabIndex = 137
        Me.UltraLabel6.Text = "Judiciary / Firm Name:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(14, 390)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Nullable = False
        Me.txtNotes.Size = New System.Drawing.Size(552, 102)
        Me.txtNotes.TabIndex = 13
        Me.txtNotes.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel8
        '
        Me.UltraLabel8.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel8.Location = New System.Drawing.Point(16, 372)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(120, 18)
        Me.UltraLabel8.TabIndex = 141
        Me.UltraLabel8.Text = "Notes:"
        '
        'chkAscii
        '
        Me.chkAscii.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkAscii.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkAscii.Location = New System.Drawing.Point(420, 130)
        Me.chkAscii.Name = "chkAscii"
        Me.chkAscii.Size = New System.Drawing.Size(48, 20)
        Me.chkAscii.TabIndex = 8
        Me.chkAscii.Text = "Ascii"
        Me.chkAscii.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkCondensed
        '
        Me.chkCondensed.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkCondensed.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkCondensed.Location = New System.Drawing.Point(420, 154)
        Me.chkCondensed.Name = "chkCondensed"
        Me.chkCondensed.Size = New System.Drawing.Size(168, 20)
        Me.chkCondensed.TabIndex = 9
        Me.chkCondensed.Text = "Condensed / Concordance"
        Me.chkCondensed.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkCopy
        '
        Me.chkCopy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkCopy.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkCopy.Location = New System.Drawing.Point(420, 178)
        Me.chkCopy.Name = "chkCopy"
        Me.chkCopy.Size = New System.Drawing.Size(48, 20)
        Me.chkCopy.TabIndex = 10
        Me.chkCopy.Text = "Copy"
        Me.chkCopy.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(14, 256)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Nullable = False
        Me.txtAddress.Size = New System.Drawing.Size(552, 102)
        Me.txtAddress.TabIndex = 12
        Me.txtAddress.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel7
        '
        Me.UltraLabel7.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel7.Location = New System.Drawing.Point(16, 238)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(120, 18)
        Me.UltraLabel7.TabIndex = 146
        Me.UltraLabel7.Text = " Address:"
        '
        'btnCancel
        '
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(306, 506)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(228, 506)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "&OK"
        '
        'txtRepresents
        '
        Me.txtRepresents.Location = New System.Drawing.Point(14, 204)
        Me.txtRepresents.Name = "txtRepresents"
        Me.txtRepresents.Nullable = False
        Me.txtRepresents.Size = New System.Drawing.Size(142, 19)
        Me.txtRepresents.TabIndex = 11
        Me.txtRepresents.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel9
        '
        Me.UltraLabel9.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel9.Location = New System.Drawing.Point(16, 186)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(120, 18)
        Me.UltraLabel9.TabIndex = 152
        Me.UltraLabel9.Text = "Represents:"
        '
        'UltraLabel10
        '
        Me.UltraLabel10.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel10.Location = New System.Drawing.Point(346, 28)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(82, 18)
        Me.UltraLabel10.TabIndex = 157
        Me.UltraLabel10.Text = "Created:"
        '
        'lblDate
        '
        Appearance1.FontData.BoldAsString = "True"
        Appearance1.ForeColor = System.Drawing.Color.SaddleBrown
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblDate.Appearance = Appearance1
        Me.lblDate.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(346, 46)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(214, 22)
        Me.lblDate.TabIndex = 158
        Me.lblDate.Text = "None."
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(262, 152)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Nullable = False
        Me.txtDate.Size = New System.Drawing.Size(142, 19)
        Me.txtDate.TabIndex = 7
        Me.txtDate.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraLabel11
        '
        Me.UltraLabel11.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel11.Location = New System.Drawing.Point(264, 134)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(120, 18)
        Me.UltraLabel11.TabIndex = 164
        Me.UltraLabel11.Text = "Date:"
        '
        'AdditionalSpeakerInformation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(594, 566)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.UltraLabel11)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.UltraLabel10)
        Me.Controls.Add(Me.txtRepresents)
        Me.Controls.Add(Me.UltraLabel9)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.chkCopy)
        Me.Controls.Add(Me.chkCondensed)
        Me.Controls.Add(Me.chkAscii)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.UltraLabel8)
        Me.Controls.Add(Me.txtJudiciaryFirm)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.txtLast)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.txtMiddle)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.txtFirst)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.txtShortName)
        Me.Controls.Add(Me._BustOut_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._BustOut_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._BustOut_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._BustOut_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AdditionalSpeakerInformation"
        Me.Text = "Additional Speaker Information"
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShortName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFirst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMiddle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJudiciaryFirm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRepresents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
