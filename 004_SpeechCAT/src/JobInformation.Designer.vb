Partial Class JobInformation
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

    Friend WithEvents pnlJob As System.Windows.Forms.Panel
    Friend WithEvents splitJobInfo As System.Windows.Forms.Splitter
    Friend WithEvents ucCaseEditor As SpeechCAT.CaseEditor
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cboCase As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblCase As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnOpen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtTitle As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblTitle As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents ucSpeakers As SpeechCAT.Speakers
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtNote As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Private WithEvents cboClient As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblClient As Infragistics.Win.Misc.UltraLabel
    Protected WithEvents mcboEngine As Infragistics.Win.UltraWinGrid.UltraCombo
    Protected mlblEngine As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnAcquire As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnRecord As Infragistics.Win.Misc.UltraButton
    Friend WithEvents splitJobInfoSpeakUntrans As System.Windows.Forms.Splitter
    Friend WithEvents ucUntrans As SpeakerUntrans
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _JobInformation_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _JobInformation_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _JobInformation_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _JobInformation_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbStyle As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCase As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbUnStyle As System.Windows.Forms.RadioButton
    Friend WithEvents rdbUnCase As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Speaker Information")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear Speakers")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear Untranslates")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Speaker Information")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear Speakers")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear Untranslates")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JobInformation))
        Me.pnlJob = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdbUnStyle = New System.Windows.Forms.RadioButton
        Me.rdbUnCase = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdbStyle = New System.Windows.Forms.RadioButton
        Me.rdbCase = New System.Windows.Forms.RadioButton
        Me.btnAcquire = New Infragistics.Win.Misc.UltraButton
        Me.btnRecord = New Infragistics.Win.Misc.UltraButton
        Me.cboClient = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblClient = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.txtNote = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.ucCaseEditor = New SpeechCAT.CaseEditor
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnApply = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.cboCase = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblCase = New Infragistics.Win.Misc.UltraLabel
        Me.btnOpen = New Infragistics.Win.Misc.UltraButton
        Me.txtTitle = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblTitle = New Infragistics.Win.Misc.UltraLabel
        Me.splitJobInfo = New System.Windows.Forms.Splitter
        Me.splitJobInfoSpeakUntrans = New System.Windows.Forms.Splitter
        Me.ucUntrans = New SpeechCAT.SpeakerUntrans
        Me.ucSpeakers = New SpeechCAT.Speakers
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._JobInformation_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._JobInformation_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._JobInformation_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._JobInformation_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnlJob.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cboClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        CType(Me.cboCase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlJob
        '
        Me.pnlJob.Controls.Add(Me.GroupBox2)
        Me.pnlJob.Controls.Add(Me.GroupBox1)
        Me.pnlJob.Controls.Add(Me.btnAcquire)
        Me.pnlJob.Controls.Add(Me.btnRecord)
        Me.pnlJob.Controls.Add(Me.cboClient)
        Me.pnlJob.Controls.Add(Me.lblClient)
        Me.pnlJob.Controls.Add(Me.UltraLabel1)
        Me.pnlJob.Controls.Add(Me.txtNote)
        Me.pnlJob.Controls.Add(Me.Status)
        Me.pnlJob.Controls.Add(Me.ucCaseEditor)
        Me.pnlJob.Controls.Add(Me.pnlButtons)
        Me.pnlJob.Controls.Add(Me.cboCase)
        Me.pnlJob.Controls.Add(Me.lblCase)
        Me.pnlJob.Controls.Add(Me.btnOpen)
        Me.pnlJob.Controls.Add(Me.txtTitle)
        Me.pnlJob.Controls.Add(Me.lblTitle)
        Me.pnlJob.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlJob.Location = New System.Drawing.Point(0, 39)
        Me.pnlJob.Name = "pnlJob"
        Me.pnlJob.Size = New System.Drawing.Size(483, 547)
        Me.pnlJob.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbUnStyle)
        Me.GroupBox2.Controls.Add(Me.rdbUnCase)
        Me.GroupBox2.Location = New System.Drawing.Point(247, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(142, 47)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Untrans Source"
        '
        'rdbUnStyle
        '
        Me.rdbUnStyle.AutoSize = True
        Me.rdbUnStyle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdbUnStyle.Location = New System.Drawing.Point(73, 19)
        Me.rdbUnStyle.Name = "rdbUnStyle"
        Me.rdbUnStyle.Size = New System.Drawing.Size(47, 17)
        Me.rdbUnStyle.TabIndex = 2
        Me.rdbUnStyle.TabStop = True
        Me.rdbUnStyle.Text = "Style"
        Me.rdbUnStyle.UseVisualStyleBackColor = True
        '
        'rdbUnCase
        '
        Me.rdbUnCase.AutoSize = True
        Me.rdbUnCase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdbUnCase.Location = New System.Drawing.Point(6, 19)
        Me.rdbUnCase.Name = "rdbUnCase"
        Me.rdbUnCase.Size = New System.Drawing.Size(48, 17)
        Me.rdbUnCase.TabIndex = 1
        Me.rdbUnCase.TabStop = True
        Me.rdbUnCase.Text = "Case"
        Me.rdbUnCase.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbStyle)
        Me.GroupBox1.Controls.Add(Me.rdbCase)
        Me.GroupBox1.Location = New System.Drawing.Point(96, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(142, 47)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Speaker Source"
        '
        'rdbStyle
        '
        Me.rdbStyle.AutoSize = True
        Me.rdbStyle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdbStyle.Location = New System.Drawing.Point(75, 19)
        Me.rdbStyle.Name = "rdbStyle"
        Me.rdbStyle.Size = New System.Drawing.Size(47, 17)
        Me.rdbStyle.TabIndex = 2
        Me.rdbStyle.TabStop = True
        Me.rdbStyle.Text = "Style"
        Me.rdbStyle.UseVisualStyleBackColor = True
        '
        'rdbCase
        '
        Me.rdbCase.AutoSize = True
        Me.rdbCase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdbCase.Location = New System.Drawing.Point(6, 19)
        Me.rdbCase.Name = "rdbCase"
        Me.rdbCase.Size = New System.Drawing.Size(48, 17)
        Me.rdbCase.TabIndex = 1
        Me.rdbCase.TabStop = True
        Me.rdbCase.Text = "Case"
        Me.rdbCase.UseVisualStyleBackColor = True
        '
        'btnAcquire
        '
        Me.btnAcquire.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAcquire.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnAcquire.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnAcquire.Location = New System.Drawing.Point(383, 10)
        Me.btnAcquire.Name = "btnAcquire"
        Me.btnAcquire.Size = New System.Drawing.Size(94, 23)
        Me.btnAcquire.TabIndex = 29
        Me.btnAcquire.Text = "&Acquire"
        Me.btnAcquire.Visible = False
        '
        'btnRecord
        '
        Me.btnRecord.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRecord.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnRecord.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnRecord.Location = New System.Drawing.Point(383, 9)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(94, 23)
        Me.btnRecord.TabIndex = 28
        Me.btnRecord.Text = "&Record"
        Me.btnRecord.Visible = False
        '
        'cboClient
        '
        Me.cboClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboClient.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboClient.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cboClient.Location = New System.Drawing.Point(96, 132)
        Me.cboClient.Name = "cboClient"
        Me.cboClient.Size = New System.Drawing.Size(365, 22)
        Me.cboClient.TabIndex = 2
        '
        'lblClient
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblClient.Appearance = Appearance1
        Me.lblClient.Location = New System.Drawing.Point(36, 130)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(54, 23)
        Me.lblClient.TabIndex = 27
        Me.lblClient.Text = "Client:"
        '
        'UltraLabel1
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance2
        Me.UltraLabel1.Location = New System.Drawing.Point(14, 98)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel1.TabIndex = 25
        Me.UltraLabel1.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(96, 100)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(365, 21)
        Me.txtNote.TabIndex = 1
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 524)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(483, 23)
        Me.Status.TabIndex = 22
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'ucCaseEditor
        '
        Me.ucCaseEditor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucCaseEditor.Location = New System.Drawing.Point(16, 207)
        Me.ucCaseEditor.Name = "ucCaseEditor"
        Me.ucCaseEditor.Size = New System.Drawing.Size(453, 279)
        Me.ucCaseEditor.TabIndex = 4
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.pnlButtons.Controls.Add(Me.btnApply)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Location = New System.Drawing.Point(120, 492)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(357, 30)
        Me.pnlButtons.TabIndex = 19
        '
        'btnApply
        '
        Me.btnApply.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnApply.Location = New System.Drawing.Point(160, 0)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 10
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(82, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(4, 0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "&OK"
        '
        'cboCase
        '
        Me.cboCase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCase.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboCase.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cboCase.Location = New System.Drawing.Point(96, 164)
        Me.cboCase.Name = "cboCase"
        Me.cboCase.Size = New System.Drawing.Size(365, 22)
        Me.cboCase.TabIndex = 3
        '
        'lblCase
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblCase.Appearance = Appearance3
        Me.lblCase.Location = New System.Drawing.Point(36, 164)
        Me.lblCase.Name = "lblCase"
        Me.lblCase.Size = New System.Drawing.Size(54, 23)
        Me.lblCase.TabIndex = 18
        Me.lblCase.Text = "Case:"
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOpen.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnOpen.Location = New System.Drawing.Point(383, 12)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(94, 23)
        Me.btnOpen.TabIndex = 6
        Me.btnOpen.Text = "O&pen"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(96, 12)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(283, 21)
        Me.txtTitle.TabIndex = 0
        Me.txtTitle.Text = "Untitled"
        '
        'lblTitle
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblTitle.Appearance = Appearance4
        Me.lblTitle.Location = New System.Drawing.Point(12, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(78, 23)
        Me.lblTitle.TabIndex = 15
        Me.lblTitle.Text = "Job Title:"
        '
        'splitJobInfo
        '
        Me.splitJobInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.splitJobInfo.Location = New System.Drawing.Point(483, 39)
        Me.splitJobInfo.MinSize = 434
        Me.splitJobInfo.Name = "splitJobInfo"
        Me.splitJobInfo.Size = New System.Drawing.Size(3, 547)
        Me.splitJobInfo.TabIndex = 2
        Me.splitJobInfo.TabStop = False
        '
        'splitJobInfoSpeakUntrans
        '
        Me.splitJobInfoSpeakUntrans.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.splitJobInfoSpeakUntrans.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitJobInfoSpeakUntrans.Location = New System.Drawing.Point(486, 249)
        Me.splitJobInfoSpeakUntrans.MinSize = 434
        Me.splitJobInfoSpeakUntrans.Name = "splitJobInfoSpeakUntrans"
        Me.splitJobInfoSpeakUntrans.Size = New System.Drawing.Size(438, 3)
        Me.splitJobInfoSpeakUntrans.TabIndex = 6
        Me.splitJobInfoSpeakUntrans.TabStop = False
        '
        'ucUntrans
        '
        Me.ucUntrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucUntrans.Location = New System.Drawing.Point(486, 252)
        Me.ucUntrans.Name = "ucUntrans"
        Me.ucUntrans.Size = New System.Drawing.Size(438, 334)
        Me.ucUntrans.TabIndex = 90
        '
        'ucSpeakers
        '
        Me.ucSpeakers.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucSpeakers.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucSpeakers.Location = New System.Drawing.Point(486, 39)
        Me.ucSpeakers.Name = "ucSpeakers"
        Me.ucSpeakers.Size = New System.Drawing.Size(438, 210)
        Me.ucSpeakers.TabIndex = 5
        Me.ucSpeakers.UseSpeakerConfig = False
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ImageSizeSmall = New System.Drawing.Size(25, 25)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(100, 51)
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool4.SharedProps.AppearancesLarge.Appearance = Appearance5
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool4.SharedProps.Caption = "Speaker Information"
        ButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool5.SharedProps.AppearancesLarge.Appearance = Appearance7
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool5.SharedProps.Caption = "Clear Speakers"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool6.SharedProps.AppearancesLarge.Appearance = Appearance9
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool6.SharedProps.Caption = "Clear Untranslates"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool6})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        '_JobInformation_Toolbars_Dock_Area_Left
        '
        Me._JobInformation_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._JobInformation_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._JobInformation_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._JobInformation_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._JobInformation_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 39)
        Me._JobInformation_Toolbars_Dock_Area_Left.Name = "_JobInformation_Toolbars_Dock_Area_Left"
        Me._JobInformation_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 547)
        Me._JobInformation_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_JobInformation_Toolbars_Dock_Area_Right
        '
        Me._JobInformation_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._JobInformation_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._JobInformation_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._JobInformation_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._JobInformation_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(924, 39)
        Me._JobInformation_Toolbars_Dock_Area_Right.Name = "_JobInformation_Toolbars_Dock_Area_Right"
        Me._JobInformation_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 547)
        Me._JobInformation_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_JobInformation_Toolbars_Dock_Area_Top
        '
        Me._JobInformation_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._JobInformation_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._JobInformation_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._JobInformation_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._JobInformation_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._JobInformation_Toolbars_Dock_Area_Top.Name = "_JobInformation_Toolbars_Dock_Area_Top"
        Me._JobInformation_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(924, 39)
        Me._JobInformation_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_JobInformation_Toolbars_Dock_Area_Bottom
        '
        Me._JobInformation_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._JobInformation_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._JobInformation_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._JobInformation_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._JobInformation_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 586)
        Me._JobInformation_Toolbars_Dock_Area_Bottom.Name = "_JobInformation_Toolbars_Dock_Area_Bottom"
        Me._JobInformation_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(924, 0)
        Me._JobInformation_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'JobInformation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(924, 586)
        Me.Controls.Add(Me.ucUntrans)
        Me.Controls.Add(Me.splitJobInfoSpeakUntrans)
        Me.Controls.Add(Me.ucSpeakers)
        Me.Controls.Add(Me.splitJobInfo)
        Me.Controls.Add(Me.pnlJob)
        Me.Controls.Add(Me._JobInformation_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._JobInformation_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._JobInformation_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._JobInformation_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(670, 373)
        Me.Name = "JobInformation"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Job Information"
        Me.pnlJob.ResumeLayout(False)
        Me.pnlJob.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cboClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        CType(Me.cboCase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
