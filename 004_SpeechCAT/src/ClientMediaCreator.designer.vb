<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClientMediaCreator
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtWords2 As TXTextControl.TextControl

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _Archive_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Archive_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCreate As Infragistics.Win.Misc.UltraButton
    Friend WithEvents timerOneShot As System.Windows.Forms.Timer
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents cboCDDVD As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblCDDVD As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnBrowseDest As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtDestination As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTitle As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdAudio As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdOtherFiles As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents chkIncludeText As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lblNotPresented As Infragistics.Win.Misc.UltraLabel
    Private WithEvents cboTextSource As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents btnBrowseCert As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnBrowseCover As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtCover As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblCert As System.Windows.Forms.Label
    Friend WithEvents lblCover As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClientMediaCreator))
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recalculate Free Space")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add Audio")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Start Audio")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add Other File")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Start Other File")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recalculate Free Space")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add Audio")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add Other File")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Start Audio")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Start Other File")
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cboCDDVD = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblCDDVD = New Infragistics.Win.Misc.UltraLabel
        Me.btnBrowseDest = New Infragistics.Win.Misc.UltraButton
        Me.txtDestination = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.txtTitle = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblName = New Infragistics.Win.Misc.UltraLabel
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.btnBrowseCert = New Infragistics.Win.Misc.UltraButton
        Me.btnBrowseCover = New Infragistics.Win.Misc.UltraButton
        Me.txtCover = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblCert = New System.Windows.Forms.Label
        Me.lblCover = New System.Windows.Forms.Label
        Me.chkIncludeText = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.lblNotPresented = New Infragistics.Win.Misc.UltraLabel
        Me.cboTextSource = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdAudio = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdOtherFiles = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnCreate = New Infragistics.Win.Misc.UltraButton
        Me.timerOneShot = New System.Windows.Forms.Timer(Me.components)
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me._Archive_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._Archive_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Archive_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.txtWords2 = New TXTextControl.TextControl
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.cboCDDVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDestination, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.txtCover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboTextSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.grdAudio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.grdOtherFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.cboCDDVD)
        Me.UltraTabPageControl1.Controls.Add(Me.lblCDDVD)
        Me.UltraTabPageControl1.Controls.Add(Me.btnBrowseDest)
        Me.UltraTabPageControl1.Controls.Add(Me.txtDestination)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel1)
        Me.UltraTabPageControl1.Controls.Add(Me.txtTitle)
        Me.UltraTabPageControl1.Controls.Add(Me.lblName)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(778, 371)
        '
        'cboCDDVD
        '
        Me.cboCDDVD.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboCDDVD.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboCDDVD.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboCDDVD.Location = New System.Drawing.Point(94, 88)
        Me.cboCDDVD.Name = "cboCDDVD"
        Me.cboCDDVD.Size = New System.Drawing.Size(144, 22)
        Me.cboCDDVD.TabIndex = 169
        '
        'lblCDDVD
        '
        Appearance1.TextHAlignAsString = "Right"
        Me.lblCDDVD.Appearance = Appearance1
        Me.lblCDDVD.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblCDDVD.Location = New System.Drawing.Point(14, 92)
        Me.lblCDDVD.Name = "lblCDDVD"
        Me.lblCDDVD.Size = New System.Drawing.Size(74, 18)
        Me.lblCDDVD.TabIndex = 172
        Me.lblCDDVD.Text = "CD / DVD:"
        '
        'btnBrowseDest
        '
        Me.btnBrowseDest.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnBrowseDest.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseDest.Location = New System.Drawing.Point(680, 60)
        Me.btnBrowseDest.Name = "btnBrowseDest"
        Me.btnBrowseDest.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseDest.TabIndex = 168
        Me.btnBrowseDest.Text = "Browse"
        '
        'txtDestination
        '
        Me.txtDestination.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestination.Location = New System.Drawing.Point(94, 58)
        Me.txtDestination.Name = "txtDestination"
        Me.txtDestination.Size = New System.Drawing.Size(574, 21)
        Me.txtDestination.TabIndex = 167
        '
        'UltraLabel1
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance2
        Me.UltraLabel1.Location = New System.Drawing.Point(14, 62)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(74, 18)
        Me.UltraLabel1.TabIndex = 171
        Me.UltraLabel1.Text = "Destination:"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(94, 28)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(660, 21)
        Me.txtTitle.TabIndex = 166
        '
        'lblName
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblName.Appearance = Appearance3
        Me.lblName.Location = New System.Drawing.Point(14, 32)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(74, 18)
        Me.lblName.TabIndex = 170
        Me.lblName.Text = "Title:"
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.btnBrowseCert)
        Me.UltraTabPageControl5.Controls.Add(Me.btnBrowseCover)
        Me.UltraTabPageControl5.Controls.Add(Me.txtCover)
        Me.UltraTabPageControl5.Controls.Add(Me.lblCert)
        Me.UltraTabPageControl5.Controls.Add(Me.lblCover)
        Me.UltraTabPageControl5.Controls.Add(Me.chkIncludeText)
        Me.UltraTabPageControl5.Controls.Add(Me.lblNotPresented)
        Me.UltraTabPageControl5.Controls.Add(Me.cboTextSource)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(778, 371)
        '
        'btnBrowseCert
        '
        Me.btnBrowseCert.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnBrowseCert.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseCert.Location = New System.Drawing.Point(662, 78)
        Me.btnBrowseCert.Name = "btnBrowseCert"
        Me.btnBrowseCert.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseCert.TabIndex = 190
        Me.btnBrowseCert.Text = "Browse"
        '
        'btnBrowseCover
        '
        Me.btnBrowseCover.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnBrowseCover.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseCover.Location = New System.Drawing.Point(662, 46)
        Me.btnBrowseCover.Name = "btnBrowseCover"
        Me.btnBrowseCover.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseCover.TabIndex = 188
        Me.btnBrowseCover.Text = "Browse"
        '
        'txtCover
        '
        Me.txtCover.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCover.Location = New System.Drawing.Point(88, 46)
        Me.txtCover.Name = "txtCover"
        Me.txtCover.Size = New System.Drawing.Size(564, 21)
        Me.txtCover.TabIndex = 187
        '
        'lblCert
        '
        Me.lblCert.Location = New System.Drawing.Point(8, 78)
        Me.lblCert.Name = "lblCert"
        Me.lblCert.Size = New System.Drawing.Size(74, 23)
        Me.lblCert.TabIndex = 191
        Me.lblCert.Text = "Cert:"
        Me.lblCert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCover
        '
        Me.lblCover.Location = New System.Drawing.Point(8, 46)
        Me.lblCover.Name = "lblCover"
        Me.lblCover.Size = New System.Drawing.Size(74, 23)
        Me.lblCover.TabIndex = 190
        Me.lblCover.Text = "Cover:"
        Me.lblCover.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkIncludeText
        '
        Appearance4.TextHAlignAsString = "Right"
        Me.chkIncludeText.Appearance = Appearance4
        Me.chkIncludeText.Location = New System.Drawing.Point(8, 16)
        Me.chkIncludeText.Name = "chkIncludeText"
        Me.chkIncludeText.Size = New System.Drawing.Size(74, 18)
        Me.chkIncludeText.TabIndex = 188
        Me.chkIncludeText.Text = "Text:"
        '
        'lblNotPresented
        '
        Appearance5.FontData.BoldAsString = "True"
        Appearance5.TextHAlignAsString = "Left"
        Me.lblNotPresented.Appearance = Appearance5
        Me.lblNotPresented.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblNotPresented.Location = New System.Drawing.Point(248, 16)
        Me.lblNotPresented.Name = "lblNotPresented"
        Me.lblNotPresented.Size = New System.Drawing.Size(250, 18)
        Me.lblNotPresented.TabIndex = 187
        Me.lblNotPresented.Text = "(Not Presented)"
        '
        'cboTextSource
        '
        Me.cboTextSource.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboTextSource.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboTextSource.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboTextSource.Location = New System.Drawing.Point(88, 14)
        Me.cboTextSource.Name = "cboTextSource"
        Me.cboTextSource.Size = New System.Drawing.Size(152, 22)
        Me.cboTextSource.TabIndex = 186
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.grdAudio)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(778, 371)
        '
        'grdAudio
        '
        Me.grdAudio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAudio.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Appearance6.ImageBackground = CType(resources.GetObject("Appearance6.ImageBackground"), System.Drawing.Image)
        Me.grdAudio.DisplayLayout.Appearance = Appearance6
        Me.grdAudio.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdAudio.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdAudio.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdAudio.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdAudio.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        Me.grdAudio.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.grdAudio.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.grdAudio.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        Me.grdAudio.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        Me.grdAudio.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.grdAudio.DisplayLayout.Override.MaxSelectedRows = 200
        Me.grdAudio.DisplayLayout.Override.NullText = ""
        Me.grdAudio.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdAudio.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdAudio.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdAudio.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdAudio.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdAudio.Location = New System.Drawing.Point(8, 8)
        Me.grdAudio.Name = "grdAudio"
        Me.grdAudio.Size = New System.Drawing.Size(762, 355)
        Me.grdAudio.TabIndex = 10
        Me.grdAudio.Text = "Audio"
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(778, 371)
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.grdOtherFiles)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(778, 371)
        '
        'grdOtherFiles
        '
        Me.grdOtherFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdOtherFiles.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Appearance8.ImageBackground = CType(resources.GetObject("Appearance8.ImageBackground"), System.Drawing.Image)
        Me.grdOtherFiles.DisplayLayout.Appearance = Appearance8
        Me.grdOtherFiles.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdOtherFiles.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdOtherFiles.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdOtherFiles.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdOtherFiles.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        Me.grdOtherFiles.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.grdOtherFiles.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.grdOtherFiles.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        Me.grdOtherFiles.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        Me.grdOtherFiles.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.grdOtherFiles.DisplayLayout.Override.MaxSelectedRows = 200
        Me.grdOtherFiles.DisplayLayout.Override.NullText = ""
        Me.grdOtherFiles.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdOtherFiles.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdOtherFiles.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdOtherFiles.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdOtherFiles.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdOtherFiles.Location = New System.Drawing.Point(8, 8)
        Me.grdOtherFiles.Name = "grdOtherFiles"
        Me.grdOtherFiles.Size = New System.Drawing.Size(762, 355)
        Me.grdOtherFiles.TabIndex = 11
        Me.grdOtherFiles.Text = "Other Files"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 468)
        Me.Status.Name = "Status"
        Appearance9.BackColor = System.Drawing.Color.PaleTurquoise
        Appearance9.FontData.BoldAsString = "True"
        Appearance9.FontData.SizeInPoints = 10.0!
        UltraStatusPanel1.Appearance = Appearance9
        UltraStatusPanel1.Key = "MediaSize"
        UltraStatusPanel1.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel1.Text = "Media Size: 0 KB"
        Appearance10.BackColor = System.Drawing.Color.PaleTurquoise
        Appearance10.FontData.BoldAsString = "True"
        Appearance10.FontData.SizeInPoints = 10.0!
        UltraStatusPanel2.Appearance = Appearance10
        UltraStatusPanel2.Key = "Available"
        UltraStatusPanel2.Padding = New System.Drawing.Size(2, 0)
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel2.Text = "Available: 0 KB"
        Appearance11.BackColor = System.Drawing.Color.PaleTurquoise
        Appearance11.FontData.BoldAsString = "True"
        Appearance11.FontData.SizeInPoints = 10.0!
        UltraStatusPanel3.Appearance = Appearance11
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
        Me.Status.Size = New System.Drawing.Size(786, 106)
        Me.Status.TabIndex = 151
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(395, 438)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Close"
        '
        'btnCreate
        '
        Me.btnCreate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCreate.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCreate.Location = New System.Drawing.Point(317, 438)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(75, 23)
        Me.btnCreate.TabIndex = 14
        Me.btnCreate.Text = "Create"
        '
        'timerOneShot
        '
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl4)
        Me.UltraTabControl1.Location = New System.Drawing.Point(2, 29)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(782, 397)
        Me.UltraTabControl1.TabIndex = 190
        UltraTab6.Key = "General"
        UltraTab6.TabPage = Me.UltraTabPageControl1
        UltraTab6.Text = "General"
        UltraTab7.Key = "Audio"
        UltraTab7.TabPage = Me.UltraTabPageControl2
        UltraTab7.Text = "Audio"
        UltraTab8.Key = "Video"
        UltraTab8.TabPage = Me.UltraTabPageControl3
        UltraTab8.Text = "Video"
        UltraTab9.Key = "Other Items"
        UltraTab9.TabPage = Me.UltraTabPageControl4
        UltraTab9.Text = "Other Items"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab6, UltraTab7, UltraTab8, UltraTab9})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(778, 371)
        '
        '_Archive_Toolbars_Dock_Area_Right
        '
        Me._Archive_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Archive_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(786, 23)
        Me._Archive_Toolbars_Dock_Area_Right.Name = "_Archive_Toolbars_Dock_Area_Right"
        Me._Archive_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 445)
        Me._Archive_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13})
        UltraToolbar1.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        UltraToolbar1.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool1.SharedProps.Caption = "Recalculate Free Space"
        ButtonTool2.SharedProps.Caption = "Add Audio"
        ButtonTool3.SharedProps.Caption = "Add Other File"
        ButtonTool4.SharedProps.Caption = "Start Audio"
        ButtonTool5.SharedProps.Caption = "Start Other File"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        '
        '_Archive_Toolbars_Dock_Area_Left
        '
        Me._Archive_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Archive_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 23)
        Me._Archive_Toolbars_Dock_Area_Left.Name = "_Archive_Toolbars_Dock_Area_Left"
        Me._Archive_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 445)
        Me._Archive_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Top
        '
        Me._Archive_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Archive_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Archive_Toolbars_Dock_Area_Top.Name = "_Archive_Toolbars_Dock_Area_Top"
        Me._Archive_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(786, 23)
        Me._Archive_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_Archive_Toolbars_Dock_Area_Bottom
        '
        Me._Archive_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Archive_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._Archive_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Archive_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Archive_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 468)
        Me._Archive_Toolbars_Dock_Area_Bottom.Name = "_Archive_Toolbars_Dock_Area_Bottom"
        Me._Archive_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(786, 0)
        Me._Archive_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'txtWords2
        '
        Me.txtWords2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtWords2.Location = New System.Drawing.Point(2, 75)
        Me.txtWords2.Name = "txtWords2"
        Me.txtWords2.Size = New System.Drawing.Size(225, 107)
        Me.txtWords2.TabIndex = 196
        Me.txtWords2.Text = "TextControl1"
        Me.txtWords2.ViewMode = TXTextControl.ViewMode.PageView
        '
        'ClientMediaCreator
        '
        Me.AcceptButton = Me.btnCreate
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(786, 574)
        Me.ControlBox = False
        Me.Controls.Add(Me.UltraTabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.txtWords2)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Archive_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ClientMediaCreator"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Client Media"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.cboCDDVD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDestination, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        CType(Me.txtCover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTextSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.grdAudio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl3.PerformLayout()
        Me.UltraTabPageControl4.ResumeLayout(False)
        CType(Me.grdOtherFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
