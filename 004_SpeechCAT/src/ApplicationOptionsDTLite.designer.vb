<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ApplicationOptionsDTLite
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ApplicationOptionsDTLite))
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.cboPromptForNewCase = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.MicShortcutCheckbox = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkUseConfigurationList = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkUseLogin = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkEjectMedia = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkStopSymantec = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkMultipleJobDeletion = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkExportJobsIncludeAudio = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkShowOpenMediaController = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkDefaultOpenMediaController = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.grpLogging = New System.Windows.Forms.GroupBox()
        Me.chkSuppressStateWarnings = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkGrowRecorderLog = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkGrowProgramLog = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkLogRecorderState = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkLogState = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkAdjustScreenSizes = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.txtNewVideoPath = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblNewVideoPath = New System.Windows.Forms.Label()
        Me.chkUseStandardVideoPath = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.btnBrowseVideoPath = New Infragistics.Win.Misc.UltraButton()
        Me.chkUseStandardMirrorPath = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtNewMirrorPath = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblNewMirrorPath = New System.Windows.Forms.Label()
        Me.btnBrowseMirrorPath = New Infragistics.Win.Misc.UltraButton()
        Me.txtNewAudioPath = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkMirrorWaveFiles = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIgnoreDuplicateNotes = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblNewAudioPath = New System.Windows.Forms.Label()
        Me.chkUseStandardAudioPath = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.btnBrowseAudioPath = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.PageCalcUtilButton = New System.Windows.Forms.Button()
        Me.tabDefaults = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grpTextEditor = New System.Windows.Forms.GroupBox()
        Me.rdoWord = New System.Windows.Forms.RadioButton()
        Me.rdoWordPerfect = New System.Windows.Forms.RadioButton()
        Me.rdoWordPad = New System.Windows.Forms.RadioButton()
        Me.rdoNotepad = New System.Windows.Forms.RadioButton()
        Me.BriefFormsMgr = New SpeechCAT.BriefFormMgr()
        Me.rdoSystem = New System.Windows.Forms.RadioButton()
        Me.cboPromptForNewCase.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.grpLogging.SuspendLayout()
        Me.UltraTabPageControl8.SuspendLayout()
        CType(Me.txtNewVideoPath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNewMirrorPath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNewAudioPath, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.tabDefaults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDefaults.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.grpTextEditor.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboPromptForNewCase
        '
        Me.cboPromptForNewCase.Controls.Add(Me.MicShortcutCheckbox)
        Me.cboPromptForNewCase.Controls.Add(Me.chkUseConfigurationList)
        Me.cboPromptForNewCase.Controls.Add(Me.chkUseLogin)
        Me.cboPromptForNewCase.Controls.Add(Me.chkEjectMedia)
        Me.cboPromptForNewCase.Controls.Add(Me.chkStopSymantec)
        Me.cboPromptForNewCase.Controls.Add(Me.chkMultipleJobDeletion)
        Me.cboPromptForNewCase.Controls.Add(Me.chkExportJobsIncludeAudio)
        Me.cboPromptForNewCase.Controls.Add(Me.chkShowOpenMediaController)
        Me.cboPromptForNewCase.Controls.Add(Me.chkDefaultOpenMediaController)
        Me.cboPromptForNewCase.Location = New System.Drawing.Point(-10000, -10000)
        Me.cboPromptForNewCase.Name = "cboPromptForNewCase"
        Me.cboPromptForNewCase.Size = New System.Drawing.Size(718, 273)
        '
        'MicShortcutCheckbox
        '
        Me.MicShortcutCheckbox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MicShortcutCheckbox.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.MicShortcutCheckbox.Location = New System.Drawing.Point(32, 225)
        Me.MicShortcutCheckbox.Name = "MicShortcutCheckbox"
        Me.MicShortcutCheckbox.Size = New System.Drawing.Size(416, 20)
        Me.MicShortcutCheckbox.TabIndex = 64
        Me.MicShortcutCheckbox.Text = "Alt+S Shortcut is Enabled"
        '
        'chkUseConfigurationList
        '
        Me.chkUseConfigurationList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseConfigurationList.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseConfigurationList.Location = New System.Drawing.Point(32, 199)
        Me.chkUseConfigurationList.Name = "chkUseConfigurationList"
        Me.chkUseConfigurationList.Size = New System.Drawing.Size(416, 20)
        Me.chkUseConfigurationList.TabIndex = 63
        Me.chkUseConfigurationList.Text = "Use Configuration List"
        '
        'chkUseLogin
        '
        Me.chkUseLogin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseLogin.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseLogin.Location = New System.Drawing.Point(32, 173)
        Me.chkUseLogin.Name = "chkUseLogin"
        Me.chkUseLogin.Size = New System.Drawing.Size(416, 20)
        Me.chkUseLogin.TabIndex = 62
        Me.chkUseLogin.Text = "Use Login"
        '
        'chkEjectMedia
        '
        Me.chkEjectMedia.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkEjectMedia.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkEjectMedia.Location = New System.Drawing.Point(32, 95)
        Me.chkEjectMedia.Name = "chkEjectMedia"
        Me.chkEjectMedia.Size = New System.Drawing.Size(416, 20)
        Me.chkEjectMedia.TabIndex = 61
        Me.chkEjectMedia.Text = "Eject Media"
        '
        'chkStopSymantec
        '
        Me.chkStopSymantec.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkStopSymantec.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkStopSymantec.Location = New System.Drawing.Point(32, 147)
        Me.chkStopSymantec.Name = "chkStopSymantec"
        Me.chkStopSymantec.Size = New System.Drawing.Size(416, 20)
        Me.chkStopSymantec.TabIndex = 56
        Me.chkStopSymantec.Text = "Stop Symantec"
        '
        'chkMultipleJobDeletion
        '
        Me.chkMultipleJobDeletion.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkMultipleJobDeletion.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkMultipleJobDeletion.Location = New System.Drawing.Point(32, 69)
        Me.chkMultipleJobDeletion.Name = "chkMultipleJobDeletion"
        Me.chkMultipleJobDeletion.Size = New System.Drawing.Size(416, 20)
        Me.chkMultipleJobDeletion.TabIndex = 47
        Me.chkMultipleJobDeletion.Text = "Allow Multiple Job Deletion"
        '
        'chkExportJobsIncludeAudio
        '
        Me.chkExportJobsIncludeAudio.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkExportJobsIncludeAudio.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkExportJobsIncludeAudio.Location = New System.Drawing.Point(32, 121)
        Me.chkExportJobsIncludeAudio.Name = "chkExportJobsIncludeAudio"
        Me.chkExportJobsIncludeAudio.Size = New System.Drawing.Size(416, 20)
        Me.chkExportJobsIncludeAudio.TabIndex = 51
        Me.chkExportJobsIncludeAudio.Text = "Exported Jobs Include Audio Default"
        '
        'chkShowOpenMediaController
        '
        Me.chkShowOpenMediaController.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowOpenMediaController.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkShowOpenMediaController.Location = New System.Drawing.Point(32, 43)
        Me.chkShowOpenMediaController.Name = "chkShowOpenMediaController"
        Me.chkShowOpenMediaController.Size = New System.Drawing.Size(416, 20)
        Me.chkShowOpenMediaController.TabIndex = 44
        Me.chkShowOpenMediaController.Text = "Show Open Media Controller"
        '
        'chkDefaultOpenMediaController
        '
        Me.chkDefaultOpenMediaController.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkDefaultOpenMediaController.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkDefaultOpenMediaController.Location = New System.Drawing.Point(32, 17)
        Me.chkDefaultOpenMediaController.Name = "chkDefaultOpenMediaController"
        Me.chkDefaultOpenMediaController.Size = New System.Drawing.Size(416, 20)
        Me.chkDefaultOpenMediaController.TabIndex = 43
        Me.chkDefaultOpenMediaController.Text = "Word Processor Opens Media Controller Default"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel1)
        Me.UltraTabPageControl1.Controls.Add(Me.grpLogging)
        Me.UltraTabPageControl1.Controls.Add(Me.chkAdjustScreenSizes)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(718, 273)
        '
        'UltraLabel1
        '
        Appearance1.FontData.BoldAsString = "True"
        Appearance1.ForeColor = System.Drawing.Color.Red
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel1.BorderStyleInner = CType(5, Infragistics.Win.UIElementBorderStyle)
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(32, 14)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(596, 102)
        Me.UltraLabel1.TabIndex = 67
        Me.UltraLabel1.Text = resources.GetString("UltraLabel1.Text")
        '
        'grpLogging
        '
        Me.grpLogging.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpLogging.Controls.Add(Me.chkSuppressStateWarnings)
        Me.grpLogging.Controls.Add(Me.chkGrowRecorderLog)
        Me.grpLogging.Controls.Add(Me.chkGrowProgramLog)
        Me.grpLogging.Controls.Add(Me.chkLogRecorderState)
        Me.grpLogging.Controls.Add(Me.chkLogState)
        Me.grpLogging.ForeColor = System.Drawing.Color.Red
        Me.grpLogging.Location = New System.Drawing.Point(30, 166)
        Me.grpLogging.Name = "grpLogging"
        Me.grpLogging.Size = New System.Drawing.Size(596, 98)
        Me.grpLogging.TabIndex = 66
        Me.grpLogging.TabStop = False
        Me.grpLogging.Text = "Logging Control, Etc...(BririZo Support Only!)"
        '
        'chkSuppressStateWarnings
        '
        Me.chkSuppressStateWarnings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkSuppressStateWarnings.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkSuppressStateWarnings.Location = New System.Drawing.Point(436, 26)
        Me.chkSuppressStateWarnings.Name = "chkSuppressStateWarnings"
        Me.chkSuppressStateWarnings.Size = New System.Drawing.Size(156, 20)
        Me.chkSuppressStateWarnings.TabIndex = 73
        Me.chkSuppressStateWarnings.Text = "Suppress State Warnings"
        '
        'chkGrowRecorderLog
        '
        Me.chkGrowRecorderLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGrowRecorderLog.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkGrowRecorderLog.Location = New System.Drawing.Point(226, 56)
        Me.chkGrowRecorderLog.Name = "chkGrowRecorderLog"
        Me.chkGrowRecorderLog.Size = New System.Drawing.Size(156, 20)
        Me.chkGrowRecorderLog.TabIndex = 70
        Me.chkGrowRecorderLog.Text = "Grow Recorder Log"
        '
        'chkGrowProgramLog
        '
        Me.chkGrowProgramLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGrowProgramLog.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkGrowProgramLog.Location = New System.Drawing.Point(226, 26)
        Me.chkGrowProgramLog.Name = "chkGrowProgramLog"
        Me.chkGrowProgramLog.Size = New System.Drawing.Size(156, 20)
        Me.chkGrowProgramLog.TabIndex = 67
        Me.chkGrowProgramLog.Text = "Grow Program Log"
        '
        'chkLogRecorderState
        '
        Me.chkLogRecorderState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkLogRecorderState.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkLogRecorderState.Location = New System.Drawing.Point(12, 56)
        Me.chkLogRecorderState.Name = "chkLogRecorderState"
        Me.chkLogRecorderState.Size = New System.Drawing.Size(156, 20)
        Me.chkLogRecorderState.TabIndex = 66
        Me.chkLogRecorderState.Text = "Log Recorder State"
        '
        'chkLogState
        '
        Me.chkLogState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkLogState.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkLogState.Location = New System.Drawing.Point(12, 26)
        Me.chkLogState.Name = "chkLogState"
        Me.chkLogState.Size = New System.Drawing.Size(156, 20)
        Me.chkLogState.TabIndex = 63
        Me.chkLogState.Text = "Log Program State "
        '
        'chkAdjustScreenSizes
        '
        Me.chkAdjustScreenSizes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkAdjustScreenSizes.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkAdjustScreenSizes.Location = New System.Drawing.Point(30, 131)
        Me.chkAdjustScreenSizes.Name = "chkAdjustScreenSizes"
        Me.chkAdjustScreenSizes.Size = New System.Drawing.Size(416, 20)
        Me.chkAdjustScreenSizes.TabIndex = 65
        Me.chkAdjustScreenSizes.Text = "Adjust Screen Sizes"
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Controls.Add(Me.txtNewVideoPath)
        Me.UltraTabPageControl8.Controls.Add(Me.lblNewVideoPath)
        Me.UltraTabPageControl8.Controls.Add(Me.chkUseStandardVideoPath)
        Me.UltraTabPageControl8.Controls.Add(Me.btnBrowseVideoPath)
        Me.UltraTabPageControl8.Controls.Add(Me.chkUseStandardMirrorPath)
        Me.UltraTabPageControl8.Controls.Add(Me.txtNewMirrorPath)
        Me.UltraTabPageControl8.Controls.Add(Me.lblNewMirrorPath)
        Me.UltraTabPageControl8.Controls.Add(Me.btnBrowseMirrorPath)
        Me.UltraTabPageControl8.Controls.Add(Me.txtNewAudioPath)
        Me.UltraTabPageControl8.Controls.Add(Me.chkMirrorWaveFiles)
        Me.UltraTabPageControl8.Controls.Add(Me.chkIgnoreDuplicateNotes)
        Me.UltraTabPageControl8.Controls.Add(Me.lblNewAudioPath)
        Me.UltraTabPageControl8.Controls.Add(Me.chkUseStandardAudioPath)
        Me.UltraTabPageControl8.Controls.Add(Me.btnBrowseAudioPath)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(718, 273)
        '
        'txtNewVideoPath
        '
        Me.txtNewVideoPath.Location = New System.Drawing.Point(122, 93)
        Me.txtNewVideoPath.Name = "txtNewVideoPath"
        Me.txtNewVideoPath.Size = New System.Drawing.Size(438, 21)
        Me.txtNewVideoPath.TabIndex = 71
        '
        'lblNewVideoPath
        '
        Me.lblNewVideoPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNewVideoPath.Location = New System.Drawing.Point(32, 97)
        Me.lblNewVideoPath.Name = "lblNewVideoPath"
        Me.lblNewVideoPath.Size = New System.Drawing.Size(94, 14)
        Me.lblNewVideoPath.TabIndex = 68
        Me.lblNewVideoPath.Text = "New Video Path:"
        '
        'chkUseStandardVideoPath
        '
        Me.chkUseStandardVideoPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseStandardVideoPath.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseStandardVideoPath.Location = New System.Drawing.Point(8, 67)
        Me.chkUseStandardVideoPath.Name = "chkUseStandardVideoPath"
        Me.chkUseStandardVideoPath.Size = New System.Drawing.Size(416, 20)
        Me.chkUseStandardVideoPath.TabIndex = 69
        Me.chkUseStandardVideoPath.Text = "Use Standard Video Path"
        '
        'btnBrowseVideoPath
        '
        Me.btnBrowseVideoPath.ButtonStyle = CType(1, Infragistics.Win.UIElementButtonStyle)
        Me.btnBrowseVideoPath.Location = New System.Drawing.Point(568, 93)
        Me.btnBrowseVideoPath.Name = "btnBrowseVideoPath"
        Me.btnBrowseVideoPath.Size = New System.Drawing.Size(56, 23)
        Me.btnBrowseVideoPath.TabIndex = 70
        Me.btnBrowseVideoPath.Text = "Browse"
        '
        'chkUseStandardMirrorPath
        '
        Me.chkUseStandardMirrorPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseStandardMirrorPath.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseStandardMirrorPath.Location = New System.Drawing.Point(8, 150)
        Me.chkUseStandardMirrorPath.Name = "chkUseStandardMirrorPath"
        Me.chkUseStandardMirrorPath.Size = New System.Drawing.Size(416, 20)
        Me.chkUseStandardMirrorPath.TabIndex = 67
        Me.chkUseStandardMirrorPath.Text = "Use Standard Mirror Path"
        '
        'txtNewMirrorPath
        '
        Me.txtNewMirrorPath.Location = New System.Drawing.Point(122, 176)
        Me.txtNewMirrorPath.Name = "txtNewMirrorPath"
        Me.txtNewMirrorPath.Size = New System.Drawing.Size(438, 21)
        Me.txtNewMirrorPath.TabIndex = 66
        '
        'lblNewMirrorPath
        '
        Me.lblNewMirrorPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNewMirrorPath.Location = New System.Drawing.Point(32, 180)
        Me.lblNewMirrorPath.Name = "lblNewMirrorPath"
        Me.lblNewMirrorPath.Size = New System.Drawing.Size(90, 14)
        Me.lblNewMirrorPath.TabIndex = 64
        Me.lblNewMirrorPath.Text = "New Mirror Path:"
        '
        'btnBrowseMirrorPath
        '
        Me.btnBrowseMirrorPath.ButtonStyle = CType(1, Infragistics.Win.UIElementButtonStyle)
        Me.btnBrowseMirrorPath.Location = New System.Drawing.Point(568, 176)
        Me.btnBrowseMirrorPath.Name = "btnBrowseMirrorPath"
        Me.btnBrowseMirrorPath.Size = New System.Drawing.Size(56, 23)
        Me.btnBrowseMirrorPath.TabIndex = 65
        Me.btnBrowseMirrorPath.Text = "Browse"
        '
        'txtNewAudioPath
        '
        Me.txtNewAudioPath.Location = New System.Drawing.Point(122, 40)
        Me.txtNewAudioPath.Name = "txtNewAudioPath"
        Me.txtNewAudioPath.Size = New System.Drawing.Size(438, 21)
        Me.txtNewAudioPath.TabIndex = 63
        '
        'chkMirrorWaveFiles
        '
        Me.chkMirrorWaveFiles.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkMirrorWaveFiles.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkMirrorWaveFiles.Location = New System.Drawing.Point(8, 122)
        Me.chkMirrorWaveFiles.Name = "chkMirrorWaveFiles"
        Me.chkMirrorWaveFiles.Size = New System.Drawing.Size(352, 20)
        Me.chkMirrorWaveFiles.TabIndex = 62
        Me.chkMirrorWaveFiles.Text = "Mirror Wave Files"
        '
        'chkIgnoreDuplicateNotes
        '
        Me.chkIgnoreDuplicateNotes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkIgnoreDuplicateNotes.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkIgnoreDuplicateNotes.Location = New System.Drawing.Point(8, 206)
        Me.chkIgnoreDuplicateNotes.Name = "chkIgnoreDuplicateNotes"
        Me.chkIgnoreDuplicateNotes.Size = New System.Drawing.Size(204, 20)
        Me.chkIgnoreDuplicateNotes.TabIndex = 61
        Me.chkIgnoreDuplicateNotes.Text = "Ignore Duplicate Notes"
        '
        'lblNewAudioPath
        '
        Me.lblNewAudioPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNewAudioPath.Location = New System.Drawing.Point(32, 44)
        Me.lblNewAudioPath.Name = "lblNewAudioPath"
        Me.lblNewAudioPath.Size = New System.Drawing.Size(94, 14)
        Me.lblNewAudioPath.TabIndex = 58
        Me.lblNewAudioPath.Text = "New Audio Path:"
        '
        'chkUseStandardAudioPath
        '
        Me.chkUseStandardAudioPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseStandardAudioPath.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseStandardAudioPath.Location = New System.Drawing.Point(8, 14)
        Me.chkUseStandardAudioPath.Name = "chkUseStandardAudioPath"
        Me.chkUseStandardAudioPath.Size = New System.Drawing.Size(416, 20)
        Me.chkUseStandardAudioPath.TabIndex = 59
        Me.chkUseStandardAudioPath.Text = "Use Standard Audio Path"
        '
        'btnBrowseAudioPath
        '
        Me.btnBrowseAudioPath.ButtonStyle = CType(1, Infragistics.Win.UIElementButtonStyle)
        Me.btnBrowseAudioPath.Location = New System.Drawing.Point(568, 40)
        Me.btnBrowseAudioPath.Name = "btnBrowseAudioPath"
        Me.btnBrowseAudioPath.Size = New System.Drawing.Size(56, 23)
        Me.btnBrowseAudioPath.TabIndex = 60
        Me.btnBrowseAudioPath.Text = "Browse"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.BriefFormsMgr)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(718, 273)
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.PageCalcUtilButton)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(718, 273)
        '
        'PageCalcUtilButton
        '
        Me.PageCalcUtilButton.Location = New System.Drawing.Point(268, 101)
        Me.PageCalcUtilButton.Name = "PageCalcUtilButton"
        Me.PageCalcUtilButton.Size = New System.Drawing.Size(182, 70)
        Me.PageCalcUtilButton.TabIndex = 2
        Me.PageCalcUtilButton.Text = "Calculate Page Counts"
        Me.PageCalcUtilButton.UseVisualStyleBackColor = True
        '
        'tabDefaults
        '
        Me.tabDefaults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabDefaults.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabDefaults.Controls.Add(Me.cboPromptForNewCase)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl1)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl8)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl2)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl3)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl4)
        Me.tabDefaults.Location = New System.Drawing.Point(3, 2)
        Me.tabDefaults.Name = "tabDefaults"
        Me.tabDefaults.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabDefaults.Size = New System.Drawing.Size(722, 299)
        Me.tabDefaults.TabIndex = 2
        UltraTab2.TabPage = Me.cboPromptForNewCase
        UltraTab2.Text = "Preferences"
        UltraTab3.TabPage = Me.UltraTabPageControl1
        UltraTab3.Text = "Support"
        UltraTab6.Key = "Recording"
        UltraTab6.TabPage = Me.UltraTabPageControl8
        UltraTab6.Text = "Recording"
        UltraTab4.TabPage = Me.UltraTabPageControl2
        UltraTab4.Text = "Brief Forms"
        UltraTab7.TabPage = Me.UltraTabPageControl4
        UltraTab7.Text = "Text Editor"
        UltraTab5.TabPage = Me.UltraTabPageControl3
        UltraTab5.Text = "Misc."
        Me.tabDefaults.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab2, UltraTab3, UltraTab6, UltraTab4, UltraTab7, UltraTab5})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(718, 273)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = CType(1, Infragistics.Win.UIElementButtonStyle)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(363, 310)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.ButtonStyle = CType(1, Infragistics.Win.UIElementButtonStyle)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(285, 310)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.grpTextEditor)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(718, 273)
        '
        'grpTextEditor
        '
        Me.grpTextEditor.BackColor = System.Drawing.Color.Transparent
        Me.grpTextEditor.Controls.Add(Me.rdoSystem)
        Me.grpTextEditor.Controls.Add(Me.rdoNotepad)
        Me.grpTextEditor.Controls.Add(Me.rdoWordPad)
        Me.grpTextEditor.Controls.Add(Me.rdoWordPerfect)
        Me.grpTextEditor.Controls.Add(Me.rdoWord)
        Me.grpTextEditor.Location = New System.Drawing.Point(8, 15)
        Me.grpTextEditor.Name = "grpTextEditor"
        Me.grpTextEditor.Size = New System.Drawing.Size(200, 239)
        Me.grpTextEditor.TabIndex = 0
        Me.grpTextEditor.TabStop = False
        Me.grpTextEditor.Text = "Open Notes With"
        '
        'rdoWord
        '
        Me.rdoWord.AutoSize = True
        Me.rdoWord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoWord.Location = New System.Drawing.Point(51, 39)
        Me.rdoWord.Name = "rdoWord"
        Me.rdoWord.Size = New System.Drawing.Size(50, 17)
        Me.rdoWord.TabIndex = 2
        Me.rdoWord.TabStop = True
        Me.rdoWord.Text = "Word"
        Me.rdoWord.UseVisualStyleBackColor = True
        '
        'rdoWordPerfect
        '
        Me.rdoWordPerfect.AutoSize = True
        Me.rdoWordPerfect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoWordPerfect.Location = New System.Drawing.Point(51, 75)
        Me.rdoWordPerfect.Name = "rdoWordPerfect"
        Me.rdoWordPerfect.Size = New System.Drawing.Size(87, 17)
        Me.rdoWordPerfect.TabIndex = 3
        Me.rdoWordPerfect.TabStop = True
        Me.rdoWordPerfect.Text = "Word Perfect"
        Me.rdoWordPerfect.UseVisualStyleBackColor = True
        '
        'rdoWordPad
        '
        Me.rdoWordPad.AutoSize = True
        Me.rdoWordPad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoWordPad.Location = New System.Drawing.Point(51, 112)
        Me.rdoWordPad.Name = "rdoWordPad"
        Me.rdoWordPad.Size = New System.Drawing.Size(69, 17)
        Me.rdoWordPad.TabIndex = 4
        Me.rdoWordPad.TabStop = True
        Me.rdoWordPad.Text = "WordPad"
        Me.rdoWordPad.UseVisualStyleBackColor = True
        '
        'rdoNotepad
        '
        Me.rdoNotepad.AutoSize = True
        Me.rdoNotepad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoNotepad.Location = New System.Drawing.Point(51, 150)
        Me.rdoNotepad.Name = "rdoNotepad"
        Me.rdoNotepad.Size = New System.Drawing.Size(65, 17)
        Me.rdoNotepad.TabIndex = 5
        Me.rdoNotepad.TabStop = True
        Me.rdoNotepad.Text = "Notepad"
        Me.rdoNotepad.UseVisualStyleBackColor = True
        '
        'BriefFormsMgr
        '
        Me.BriefFormsMgr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BriefFormsMgr.Location = New System.Drawing.Point(-2, 0)
        Me.BriefFormsMgr.Name = "BriefFormsMgr"
        Me.BriefFormsMgr.Size = New System.Drawing.Size(720, 270)
        Me.BriefFormsMgr.TabIndex = 1
        '
        'rdoSystem
        '
        Me.rdoSystem.AutoSize = True
        Me.rdoSystem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoSystem.Location = New System.Drawing.Point(51, 189)
        Me.rdoSystem.Name = "rdoSystem"
        Me.rdoSystem.Size = New System.Drawing.Size(98, 17)
        Me.rdoSystem.TabIndex = 6
        Me.rdoSystem.TabStop = True
        Me.rdoSystem.Text = "System Defined"
        Me.rdoSystem.UseVisualStyleBackColor = True
        '
        'ApplicationOptionsDTLite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(721, 345)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabDefaults)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ApplicationOptionsDTLite"
        Me.Text = "Application Options"
        Me.cboPromptForNewCase.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.grpLogging.ResumeLayout(False)
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.UltraTabPageControl8.PerformLayout()
        CType(Me.txtNewVideoPath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNewMirrorPath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNewAudioPath, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.tabDefaults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDefaults.ResumeLayout(False)
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.grpTextEditor.ResumeLayout(False)
        Me.grpTextEditor.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabDefaults As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents cboPromptForNewCase As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents chkUseLogin As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkEjectMedia As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkStopSymantec As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMultipleJobDeletion As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkExportJobsIncludeAudio As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkShowOpenMediaController As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkDefaultOpenMediaController As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grpLogging As System.Windows.Forms.GroupBox
    Friend WithEvents chkSuppressStateWarnings As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkGrowRecorderLog As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkGrowProgramLog As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLogRecorderState As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLogState As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkAdjustScreenSizes As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtNewVideoPath As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblNewVideoPath As System.Windows.Forms.Label
    Friend WithEvents chkUseStandardVideoPath As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents btnBrowseVideoPath As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkUseStandardMirrorPath As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtNewMirrorPath As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblNewMirrorPath As System.Windows.Forms.Label
    Friend WithEvents btnBrowseMirrorPath As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtNewAudioPath As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkMirrorWaveFiles As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkIgnoreDuplicateNotes As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lblNewAudioPath As System.Windows.Forms.Label
    Friend WithEvents chkUseStandardAudioPath As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents btnBrowseAudioPath As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents BriefFormsMgr As SpeechCAT.BriefFormMgr
    Friend WithEvents chkUseConfigurationList As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents MicShortcutCheckbox As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents PageCalcUtilButton As System.Windows.Forms.Button
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grpTextEditor As System.Windows.Forms.GroupBox
    Friend WithEvents rdoWordPad As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWordPerfect As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWord As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNotepad As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSystem As System.Windows.Forms.RadioButton
End Class
