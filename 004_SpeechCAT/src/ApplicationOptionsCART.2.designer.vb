Partial Class ApplicationOptionsCART
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ApplicationOptionsCART))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.btnApply = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.UltraTabPageControl12 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDropboxFolderName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraTabPageControl11 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.chkPageViewRealtime = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkPageViewScope = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkPageViewScratchPad = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.colorGrid1 = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.colorGrid2 = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.colorGradient = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.colorHistory1 = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel()
        Me.colorHistory2 = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.colorCourtroom1 = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel()
        Me.colorCourtroom2 = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.ConflictsMgr = New WordSwapMgr()
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.btnBrowseAudioPath = New Infragistics.Win.Misc.UltraButton()
        Me.chkUseStandardAudioPath = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblNewAudioPath = New System.Windows.Forms.Label()
        Me.chkIgnoreDuplicateNotes = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtNewAudioPath = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.btnBrowseVideoPath = New Infragistics.Win.Misc.UltraButton()
        Me.chkUseStandardVideoPath = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblNewVideoPath = New System.Windows.Forms.Label()
        Me.txtNewVideoPath = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkUseUniversalKeys = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCaptionEditorWordCount = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkCaptioningAllowCorrection = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkCaptioningUsesPresent = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkCARTUsesPresent = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkAutoOpenViewAndPlacement = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSizeDocumentToScreen = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.btnEditCarlin = New System.Windows.Forms.Button()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.chkAutoHideFindBox = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblZoomFactor = New System.Windows.Forms.Label()
        Me.chkReplaceAllWarnsAtEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkReplaceAllStopsAtEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkReplaceAllStartsAtBeginning = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkMP3sAreTwoChannel = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkBriefFormsAreCaseSensitive = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkWarnOnLargeDeletions = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkStitchCapsWord = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLargeDeletionAmount = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtZoomFactor = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkDisallowLargeDeletions = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkRealtimeBacksUpAsScope = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.chkColonActsLikePeriod = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkAlwaysAllowSave = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkShowConflicts = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkConflictsResolutionMovesToNext = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkRealtimeSupportsBluetooth = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkUseLineNumbers = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSlowModemDelay = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.grpDataDrive = New System.Windows.Forms.GroupBox()
        Me.chkUseDataDrive = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboDataLetter = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkDataShowAllDrives = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.chkAutoPlaybackOnCorrection = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkDefaultUnperformedCorrections = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkShowUnperformedCorrectionsOption = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkNeverLoadSpeechEngineWhenScoping = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkPromptToOpenSpeechEngineWhenScoping = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkUseSRETimesForDictatedMarkers = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkCommandAndControl = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkUseBriefFormsInCorrectionMode = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkPromptToSaveVoiceData = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkWarnToPreserveVoiceData = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkPromptToSaveSpeechFiles = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkKillDragonUIProcess = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.chkPromptNewCase = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkShowDebugTools = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkAdjustScreenSizes = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.grpLogging = New System.Windows.Forms.GroupBox()
        Me.chkLogState = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkLogStreamState = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkLogSpeechState = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkLogRecorderState = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkGrowProgramLog = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkGrowStreamLog = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkGrowSpeechLog = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkGrowRecorderLog = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIgnoreSREs = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSeparateSettings = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSuppressStateWarnings = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkNoSpeechGATEDisconnect = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkScopeLogsForStream = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkNoPresentSet = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkClearClipboard = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkStripCorrectedCRLF = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkStreamBackup = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkEncoderBackup = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSlowMethod = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboPromptForNewCase = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lblAutoSave = New System.Windows.Forms.Label()
        Me.numAutoSaveSeconds = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.chkAutoSaveDefault = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblSeconds = New System.Windows.Forms.Label()
        Me.chkUseDisplaySetFromStyle = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkOpenInCourtroom = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkShowOpenMediaController = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkExportJobsIncludeAudio = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkMultipleJobDeletion = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.grpASCII = New System.Windows.Forms.GroupBox()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtASCIIName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtASCIIPath = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.btnBrowse = New Infragistics.Win.Misc.UltraButton()
        Me.chkUseLogin = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkCopySpeakersFromCase = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkCopyUntranslatesFromCase = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSpellCheckAsYouType = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkJobSpeakersUpdateCase = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkOldRealtimeRulesHotkeys = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.WordSwapMgr = New WordSwapMgr()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.BriefFormsMgr = New BriefFormMgr()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.tabDefaults = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabPageControl12.SuspendLayout()
        CType(Me.txtDropboxFolderName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl11.SuspendLayout()
        Me.UltraTabPageControl10.SuspendLayout()
        CType(Me.colorGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colorGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colorGradient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colorHistory1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colorHistory2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colorCourtroom1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.colorCourtroom2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl9.SuspendLayout()
        Me.UltraTabPageControl8.SuspendLayout()
        CType(Me.txtNewAudioPath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNewVideoPath, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl7.SuspendLayout()
        CType(Me.txtCaptionEditorWordCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        CType(Me.txtLargeDeletionAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZoomFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.txtSlowModemDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDataDrive.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.grpLogging.SuspendLayout()
        Me.cboPromptForNewCase.SuspendLayout()
        CType(Me.numAutoSaveSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpASCII.SuspendLayout()
        CType(Me.txtASCIIName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtASCIIPath, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.tabDefaults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDefaults.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnApply.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnApply.Location = New System.Drawing.Point(367, 464)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 19
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(289, 464)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(211, 464)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 499)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(660, 23)
        Me.Status.SizeGripVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.Status.TabIndex = 20
        '
        'UltraTabPageControl12
        '
        Me.UltraTabPageControl12.Controls.Add(Me.txtDropboxFolderName)
        Me.UltraTabPageControl12.Controls.Add(Me.Label4)
        Me.UltraTabPageControl12.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl12.Name = "UltraTabPageControl12"
        Me.UltraTabPageControl12.Size = New System.Drawing.Size(650, 426)
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Location = New System.Drawing.Point(9, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 116
        Me.Label4.Text = "Dropbox Folder Name:"
        '
        'txtDropboxFolderName
        '
        Me.txtDropboxFolderName.Location = New System.Drawing.Point(136, 16)
        Me.txtDropboxFolderName.Name = "txtDropboxFolderName"
        Me.txtDropboxFolderName.Size = New System.Drawing.Size(495, 21)
        Me.txtDropboxFolderName.TabIndex = 117
        '
        'UltraTabPageControl11
        '
        Me.UltraTabPageControl11.Controls.Add(Me.chkPageViewScratchPad)
        Me.UltraTabPageControl11.Controls.Add(Me.chkPageViewScope)
        Me.UltraTabPageControl11.Controls.Add(Me.chkPageViewRealtime)
        Me.UltraTabPageControl11.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl11.Name = "UltraTabPageControl11"
        Me.UltraTabPageControl11.Size = New System.Drawing.Size(650, 426)
        '
        'chkPageViewRealtime
        '
        Me.chkPageViewRealtime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPageViewRealtime.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkPageViewRealtime.Location = New System.Drawing.Point(8, 14)
        Me.chkPageViewRealtime.Name = "chkPageViewRealtime"
        Me.chkPageViewRealtime.Size = New System.Drawing.Size(416, 20)
        Me.chkPageViewRealtime.TabIndex = 44
        Me.chkPageViewRealtime.Text = "CART"
        '
        'chkPageViewScope
        '
        Me.chkPageViewScope.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPageViewScope.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkPageViewScope.Location = New System.Drawing.Point(8, 40)
        Me.chkPageViewScope.Name = "chkPageViewScope"
        Me.chkPageViewScope.Size = New System.Drawing.Size(416, 20)
        Me.chkPageViewScope.TabIndex = 45
        Me.chkPageViewScope.Text = "Scope"
        '
        'chkPageViewScratchPad
        '
        Me.chkPageViewScratchPad.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPageViewScratchPad.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkPageViewScratchPad.Location = New System.Drawing.Point(8, 67)
        Me.chkPageViewScratchPad.Name = "chkPageViewScratchPad"
        Me.chkPageViewScratchPad.Size = New System.Drawing.Size(416, 20)
        Me.chkPageViewScratchPad.TabIndex = 49
        Me.chkPageViewScratchPad.Text = "Open with Scratch Pad"
        '
        'UltraTabPageControl10
        '
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel15)
        Me.UltraTabPageControl10.Controls.Add(Me.colorCourtroom2)
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel16)
        Me.UltraTabPageControl10.Controls.Add(Me.colorCourtroom1)
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel12)
        Me.UltraTabPageControl10.Controls.Add(Me.colorHistory2)
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel14)
        Me.UltraTabPageControl10.Controls.Add(Me.colorHistory1)
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel11)
        Me.UltraTabPageControl10.Controls.Add(Me.colorGradient)
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel10)
        Me.UltraTabPageControl10.Controls.Add(Me.colorGrid2)
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel9)
        Me.UltraTabPageControl10.Controls.Add(Me.colorGrid1)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(650, 426)
        '
        'colorGrid1
        '
        Me.colorGrid1.Location = New System.Drawing.Point(170, 21)
        Me.colorGrid1.Name = "colorGrid1"
        Me.colorGrid1.Nullable = False
        Me.colorGrid1.Size = New System.Drawing.Size(130, 21)
        Me.colorGrid1.TabIndex = 901
        Me.colorGrid1.Text = "Control"
        '
        'UltraLabel9
        '
        Appearance51.TextHAlignAsString = "Right"
        Appearance51.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance51
        Me.UltraLabel9.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel9.Location = New System.Drawing.Point(8, 21)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(158, 23)
        Me.UltraLabel9.TabIndex = 137
        Me.UltraLabel9.Text = "Grid 1 Color:"
        '
        'colorGrid2
        '
        Me.colorGrid2.Location = New System.Drawing.Point(170, 54)
        Me.colorGrid2.Name = "colorGrid2"
        Me.colorGrid2.Nullable = False
        Me.colorGrid2.Size = New System.Drawing.Size(130, 21)
        Me.colorGrid2.TabIndex = 902
        Me.colorGrid2.Text = "Control"
        '
        'UltraLabel10
        '
        Appearance52.TextHAlignAsString = "Right"
        Appearance52.TextVAlignAsString = "Middle"
        Me.UltraLabel10.Appearance = Appearance52
        Me.UltraLabel10.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel10.Location = New System.Drawing.Point(8, 54)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(158, 23)
        Me.UltraLabel10.TabIndex = 139
        Me.UltraLabel10.Text = "Grid 2 Color:"
        '
        'colorGradient
        '
        Me.colorGradient.Location = New System.Drawing.Point(170, 220)
        Me.colorGradient.Name = "colorGradient"
        Me.colorGradient.Nullable = False
        Me.colorGradient.Size = New System.Drawing.Size(130, 21)
        Me.colorGradient.TabIndex = 907
        Me.colorGradient.Text = "Control"
        '
        'UltraLabel11
        '
        Appearance13.TextHAlignAsString = "Right"
        Appearance13.TextVAlignAsString = "Middle"
        Me.UltraLabel11.Appearance = Appearance13
        Me.UltraLabel11.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel11.Location = New System.Drawing.Point(8, 220)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(158, 23)
        Me.UltraLabel11.TabIndex = 141
        Me.UltraLabel11.Text = "Gradient Color:"
        '
        'colorHistory1
        '
        Me.colorHistory1.Location = New System.Drawing.Point(170, 87)
        Me.colorHistory1.Name = "colorHistory1"
        Me.colorHistory1.Nullable = False
        Me.colorHistory1.Size = New System.Drawing.Size(130, 21)
        Me.colorHistory1.TabIndex = 903
        Me.colorHistory1.Text = "Control"
        '
        'UltraLabel14
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel14.Appearance = Appearance4
        Me.UltraLabel14.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel14.Location = New System.Drawing.Point(8, 87)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(158, 23)
        Me.UltraLabel14.TabIndex = 143
        Me.UltraLabel14.Text = "History 1 Color:"
        '
        'colorHistory2
        '
        Me.colorHistory2.Location = New System.Drawing.Point(170, 120)
        Me.colorHistory2.Name = "colorHistory2"
        Me.colorHistory2.Nullable = False
        Me.colorHistory2.Size = New System.Drawing.Size(130, 21)
        Me.colorHistory2.TabIndex = 904
        Me.colorHistory2.Text = "Control"
        '
        'UltraLabel12
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel12.Appearance = Appearance5
        Me.UltraLabel12.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel12.Location = New System.Drawing.Point(8, 120)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(158, 23)
        Me.UltraLabel12.TabIndex = 145
        Me.UltraLabel12.Text = "History 2 Color:"
        '
        'colorCourtroom1
        '
        Me.colorCourtroom1.Location = New System.Drawing.Point(170, 153)
        Me.colorCourtroom1.Name = "colorCourtroom1"
        Me.colorCourtroom1.Nullable = False
        Me.colorCourtroom1.Size = New System.Drawing.Size(130, 21)
        Me.colorCourtroom1.TabIndex = 905
        Me.colorCourtroom1.Text = "Control"
        '
        'UltraLabel16
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel16.Appearance = Appearance2
        Me.UltraLabel16.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel16.Location = New System.Drawing.Point(8, 153)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(158, 23)
        Me.UltraLabel16.TabIndex = 147
        Me.UltraLabel16.Text = "Courtroom 1 Color:"
        '
        'colorCourtroom2
        '
        Me.colorCourtroom2.Location = New System.Drawing.Point(170, 186)
        Me.colorCourtroom2.Name = "colorCourtroom2"
        Me.colorCourtroom2.Nullable = False
        Me.colorCourtroom2.Size = New System.Drawing.Size(130, 21)
        Me.colorCourtroom2.TabIndex = 906
        Me.colorCourtroom2.Text = "Control"
        '
        'UltraLabel15
        '
        Appearance20.TextHAlignAsString = "Right"
        Appearance20.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = Appearance20
        Me.UltraLabel15.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel15.Location = New System.Drawing.Point(8, 186)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(158, 23)
        Me.UltraLabel15.TabIndex = 149
        Me.UltraLabel15.Text = "Courtroomi 2 Color:"
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.ConflictsMgr)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(650, 426)
        '
        'ConflictsMgr
        '
        Me.ConflictsMgr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConflictsMgr.Conflicts = False
        Me.ConflictsMgr.Location = New System.Drawing.Point(1, 0)
        Me.ConflictsMgr.Name = "ConflictsMgr"
        Me.ConflictsMgr.Size = New System.Drawing.Size(648, 426)
        Me.ConflictsMgr.TabIndex = 2
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Controls.Add(Me.chkUseUniversalKeys)
        Me.UltraTabPageControl8.Controls.Add(Me.txtNewVideoPath)
        Me.UltraTabPageControl8.Controls.Add(Me.lblNewVideoPath)
        Me.UltraTabPageControl8.Controls.Add(Me.chkUseStandardVideoPath)
        Me.UltraTabPageControl8.Controls.Add(Me.btnBrowseVideoPath)
        Me.UltraTabPageControl8.Controls.Add(Me.txtNewAudioPath)
        Me.UltraTabPageControl8.Controls.Add(Me.chkIgnoreDuplicateNotes)
        Me.UltraTabPageControl8.Controls.Add(Me.lblNewAudioPath)
        Me.UltraTabPageControl8.Controls.Add(Me.chkUseStandardAudioPath)
        Me.UltraTabPageControl8.Controls.Add(Me.btnBrowseAudioPath)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(650, 426)
        '
        'btnBrowseAudioPath
        '
        Me.btnBrowseAudioPath.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseAudioPath.Location = New System.Drawing.Point(568, 40)
        Me.btnBrowseAudioPath.Name = "btnBrowseAudioPath"
        Me.btnBrowseAudioPath.Size = New System.Drawing.Size(56, 23)
        Me.btnBrowseAudioPath.TabIndex = 60
        Me.btnBrowseAudioPath.Text = "Browse"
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
        'lblNewAudioPath
        '
        Me.lblNewAudioPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNewAudioPath.Location = New System.Drawing.Point(32, 44)
        Me.lblNewAudioPath.Name = "lblNewAudioPath"
        Me.lblNewAudioPath.Size = New System.Drawing.Size(94, 14)
        Me.lblNewAudioPath.TabIndex = 58
        Me.lblNewAudioPath.Text = "New Audio Path:"
        '
        'chkIgnoreDuplicateNotes
        '
        Me.chkIgnoreDuplicateNotes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkIgnoreDuplicateNotes.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkIgnoreDuplicateNotes.Location = New System.Drawing.Point(8, 260)
        Me.chkIgnoreDuplicateNotes.Name = "chkIgnoreDuplicateNotes"
        Me.chkIgnoreDuplicateNotes.Size = New System.Drawing.Size(204, 20)
        Me.chkIgnoreDuplicateNotes.TabIndex = 61
        Me.chkIgnoreDuplicateNotes.Text = "Ignore Duplicate Notes"
        '
        'txtNewAudioPath
        '
        Me.txtNewAudioPath.Location = New System.Drawing.Point(122, 40)
        Me.txtNewAudioPath.Name = "txtNewAudioPath"
        Me.txtNewAudioPath.Size = New System.Drawing.Size(438, 21)
        Me.txtNewAudioPath.TabIndex = 63
        '
        'btnBrowseVideoPath
        '
        Me.btnBrowseVideoPath.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseVideoPath.Location = New System.Drawing.Point(568, 93)
        Me.btnBrowseVideoPath.Name = "btnBrowseVideoPath"
        Me.btnBrowseVideoPath.Size = New System.Drawing.Size(56, 23)
        Me.btnBrowseVideoPath.TabIndex = 70
        Me.btnBrowseVideoPath.Text = "Browse"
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
        'lblNewVideoPath
        '
        Me.lblNewVideoPath.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNewVideoPath.Location = New System.Drawing.Point(32, 97)
        Me.lblNewVideoPath.Name = "lblNewVideoPath"
        Me.lblNewVideoPath.Size = New System.Drawing.Size(94, 14)
        Me.lblNewVideoPath.TabIndex = 68
        Me.lblNewVideoPath.Text = "New Video Path:"
        '
        'txtNewVideoPath
        '
        Me.txtNewVideoPath.Location = New System.Drawing.Point(122, 93)
        Me.txtNewVideoPath.Name = "txtNewVideoPath"
        Me.txtNewVideoPath.Size = New System.Drawing.Size(438, 21)
        Me.txtNewVideoPath.TabIndex = 71
        '
        'chkUseUniversalKeys
        '
        Me.chkUseUniversalKeys.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseUniversalKeys.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseUniversalKeys.Location = New System.Drawing.Point(8, 295)
        Me.chkUseUniversalKeys.Name = "chkUseUniversalKeys"
        Me.chkUseUniversalKeys.Size = New System.Drawing.Size(204, 20)
        Me.chkUseUniversalKeys.TabIndex = 72
        Me.chkUseUniversalKeys.Text = "Use Universal Keys"
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.btnEditCarlin)
        Me.UltraTabPageControl7.Controls.Add(Me.chkSizeDocumentToScreen)
        Me.UltraTabPageControl7.Controls.Add(Me.chkAutoOpenViewAndPlacement)
        Me.UltraTabPageControl7.Controls.Add(Me.chkCARTUsesPresent)
        Me.UltraTabPageControl7.Controls.Add(Me.chkCaptioningUsesPresent)
        Me.UltraTabPageControl7.Controls.Add(Me.chkCaptioningAllowCorrection)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel3)
        Me.UltraTabPageControl7.Controls.Add(Me.txtCaptionEditorWordCount)
        Me.UltraTabPageControl7.Controls.Add(Me.UltraLabel2)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(650, 426)
        '
        'UltraLabel2
        '
        Appearance43.TextHAlignAsString = "Right"
        Appearance43.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance43
        Me.UltraLabel2.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel2.Location = New System.Drawing.Point(8, 47)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(158, 23)
        Me.UltraLabel2.TabIndex = 53
        Me.UltraLabel2.Text = "Caption Editor Word Count:"
        '
        'txtCaptionEditorWordCount
        '
        Me.txtCaptionEditorWordCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCaptionEditorWordCount.Location = New System.Drawing.Point(170, 49)
        Me.txtCaptionEditorWordCount.Name = "txtCaptionEditorWordCount"
        Me.txtCaptionEditorWordCount.Size = New System.Drawing.Size(128, 21)
        Me.txtCaptionEditorWordCount.TabIndex = 52
        '
        'UltraLabel3
        '
        Appearance53.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance53
        Me.UltraLabel3.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel3.Location = New System.Drawing.Point(304, 47)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(180, 23)
        Me.UltraLabel3.TabIndex = 54
        Me.UltraLabel3.Text = "(Zero turns off caption editing)"
        '
        'chkCaptioningAllowCorrection
        '
        Me.chkCaptioningAllowCorrection.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkCaptioningAllowCorrection.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkCaptioningAllowCorrection.Location = New System.Drawing.Point(8, 102)
        Me.chkCaptioningAllowCorrection.Name = "chkCaptioningAllowCorrection"
        Me.chkCaptioningAllowCorrection.Size = New System.Drawing.Size(478, 20)
        Me.chkCaptioningAllowCorrection.TabIndex = 139
        Me.chkCaptioningAllowCorrection.Text = "Allow Correction"
        '
        'chkCaptioningUsesPresent
        '
        Me.chkCaptioningUsesPresent.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkCaptioningUsesPresent.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkCaptioningUsesPresent.Location = New System.Drawing.Point(8, 128)
        Me.chkCaptioningUsesPresent.Name = "chkCaptioningUsesPresent"
        Me.chkCaptioningUsesPresent.Size = New System.Drawing.Size(478, 20)
        Me.chkCaptioningUsesPresent.TabIndex = 140
        Me.chkCaptioningUsesPresent.Text = "Captioning Uses Present"
        '
        'chkCARTUsesPresent
        '
        Me.chkCARTUsesPresent.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkCARTUsesPresent.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkCARTUsesPresent.Location = New System.Drawing.Point(8, 179)
        Me.chkCARTUsesPresent.Name = "chkCARTUsesPresent"
        Me.chkCARTUsesPresent.Size = New System.Drawing.Size(478, 20)
        Me.chkCARTUsesPresent.TabIndex = 141
        Me.chkCARTUsesPresent.Text = "CART Uses Present"
        '
        'chkAutoOpenViewAndPlacement
        '
        Me.chkAutoOpenViewAndPlacement.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkAutoOpenViewAndPlacement.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkAutoOpenViewAndPlacement.Location = New System.Drawing.Point(8, 153)
        Me.chkAutoOpenViewAndPlacement.Name = "chkAutoOpenViewAndPlacement"
        Me.chkAutoOpenViewAndPlacement.Size = New System.Drawing.Size(478, 20)
        Me.chkAutoOpenViewAndPlacement.TabIndex = 142
        Me.chkAutoOpenViewAndPlacement.Text = "Initially Open Caption Placement And View / Connection Information Windows"
        '
        'chkSizeDocumentToScreen
        '
        Me.chkSizeDocumentToScreen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkSizeDocumentToScreen.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkSizeDocumentToScreen.Location = New System.Drawing.Point(9, 205)
        Me.chkSizeDocumentToScreen.Name = "chkSizeDocumentToScreen"
        Me.chkSizeDocumentToScreen.Size = New System.Drawing.Size(478, 20)
        Me.chkSizeDocumentToScreen.TabIndex = 145
        Me.chkSizeDocumentToScreen.Text = "Size Document To Screen"
        '
        'btnEditCarlin
        '
        Me.btnEditCarlin.Location = New System.Drawing.Point(9, 231)
        Me.btnEditCarlin.Name = "btnEditCarlin"
        Me.btnEditCarlin.Size = New System.Drawing.Size(145, 23)
        Me.btnEditCarlin.TabIndex = 146
        Me.btnEditCarlin.Text = "Edit Bad Words (Carlin.txt)"
        Me.btnEditCarlin.UseVisualStyleBackColor = True
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.chkRealtimeBacksUpAsScope)
        Me.UltraTabPageControl6.Controls.Add(Me.chkDisallowLargeDeletions)
        Me.UltraTabPageControl6.Controls.Add(Me.txtZoomFactor)
        Me.UltraTabPageControl6.Controls.Add(Me.txtLargeDeletionAmount)
        Me.UltraTabPageControl6.Controls.Add(Me.Label1)
        Me.UltraTabPageControl6.Controls.Add(Me.chkStitchCapsWord)
        Me.UltraTabPageControl6.Controls.Add(Me.chkWarnOnLargeDeletions)
        Me.UltraTabPageControl6.Controls.Add(Me.chkBriefFormsAreCaseSensitive)
        Me.UltraTabPageControl6.Controls.Add(Me.chkMP3sAreTwoChannel)
        Me.UltraTabPageControl6.Controls.Add(Me.chkReplaceAllStartsAtBeginning)
        Me.UltraTabPageControl6.Controls.Add(Me.chkReplaceAllStopsAtEnd)
        Me.UltraTabPageControl6.Controls.Add(Me.chkReplaceAllWarnsAtEnd)
        Me.UltraTabPageControl6.Controls.Add(Me.lblZoomFactor)
        Me.UltraTabPageControl6.Controls.Add(Me.chkAutoHideFindBox)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(650, 426)
        '
        'chkAutoHideFindBox
        '
        Me.chkAutoHideFindBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkAutoHideFindBox.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkAutoHideFindBox.Location = New System.Drawing.Point(32, 18)
        Me.chkAutoHideFindBox.Name = "chkAutoHideFindBox"
        Me.chkAutoHideFindBox.Size = New System.Drawing.Size(416, 20)
        Me.chkAutoHideFindBox.TabIndex = 91
        Me.chkAutoHideFindBox.Text = "Auto Hide Find Box"
        '
        'lblZoomFactor
        '
        Me.lblZoomFactor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblZoomFactor.Location = New System.Drawing.Point(30, 140)
        Me.lblZoomFactor.Name = "lblZoomFactor"
        Me.lblZoomFactor.Size = New System.Drawing.Size(129, 18)
        Me.lblZoomFactor.TabIndex = 45
        Me.lblZoomFactor.Text = "Zoom Factor (Percent):"
        '
        'chkReplaceAllWarnsAtEnd
        '
        Me.chkReplaceAllWarnsAtEnd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkReplaceAllWarnsAtEnd.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkReplaceAllWarnsAtEnd.Location = New System.Drawing.Point(32, 108)
        Me.chkReplaceAllWarnsAtEnd.Name = "chkReplaceAllWarnsAtEnd"
        Me.chkReplaceAllWarnsAtEnd.Size = New System.Drawing.Size(416, 20)
        Me.chkReplaceAllWarnsAtEnd.TabIndex = 94
        Me.chkReplaceAllWarnsAtEnd.Text = "Replace All Warns At End"
        '
        'chkReplaceAllStopsAtEnd
        '
        Me.chkReplaceAllStopsAtEnd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkReplaceAllStopsAtEnd.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkReplaceAllStopsAtEnd.Location = New System.Drawing.Point(32, 78)
        Me.chkReplaceAllStopsAtEnd.Name = "chkReplaceAllStopsAtEnd"
        Me.chkReplaceAllStopsAtEnd.Size = New System.Drawing.Size(416, 20)
        Me.chkReplaceAllStopsAtEnd.TabIndex = 93
        Me.chkReplaceAllStopsAtEnd.Text = "Replace All Stops At End"
        '
        'chkReplaceAllStartsAtBeginning
        '
        Me.chkReplaceAllStartsAtBeginning.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkReplaceAllStartsAtBeginning.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkReplaceAllStartsAtBeginning.Location = New System.Drawing.Point(32, 48)
        Me.chkReplaceAllStartsAtBeginning.Name = "chkReplaceAllStartsAtBeginning"
        Me.chkReplaceAllStartsAtBeginning.Size = New System.Drawing.Size(416, 20)
        Me.chkReplaceAllStartsAtBeginning.TabIndex = 92
        Me.chkReplaceAllStartsAtBeginning.Text = "Replace All Starts At Beginning"
        '
        'chkMP3sAreTwoChannel
        '
        Me.chkMP3sAreTwoChannel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkMP3sAreTwoChannel.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkMP3sAreTwoChannel.Location = New System.Drawing.Point(32, 197)
        Me.chkMP3sAreTwoChannel.Name = "chkMP3sAreTwoChannel"
        Me.chkMP3sAreTwoChannel.Size = New System.Drawing.Size(416, 20)
        Me.chkMP3sAreTwoChannel.TabIndex = 98
        Me.chkMP3sAreTwoChannel.Text = "MP3s Are Two Channel (Re-enter Job)"
        '
        'chkBriefFormsAreCaseSensitive
        '
        Me.chkBriefFormsAreCaseSensitive.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkBriefFormsAreCaseSensitive.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkBriefFormsAreCaseSensitive.Location = New System.Drawing.Point(32, 227)
        Me.chkBriefFormsAreCaseSensitive.Name = "chkBriefFormsAreCaseSensitive"
        Me.chkBriefFormsAreCaseSensitive.Size = New System.Drawing.Size(416, 20)
        Me.chkBriefFormsAreCaseSensitive.TabIndex = 99
        Me.chkBriefFormsAreCaseSensitive.Text = "Brief Forms Short Forms Are Case Sensitive"
        '
        'chkWarnOnLargeDeletions
        '
        Me.chkWarnOnLargeDeletions.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkWarnOnLargeDeletions.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkWarnOnLargeDeletions.Location = New System.Drawing.Point(33, 257)
        Me.chkWarnOnLargeDeletions.Name = "chkWarnOnLargeDeletions"
        Me.chkWarnOnLargeDeletions.Size = New System.Drawing.Size(181, 20)
        Me.chkWarnOnLargeDeletions.TabIndex = 101
        Me.chkWarnOnLargeDeletions.Text = "Warn On Large Deletions"
        '
        'chkStitchCapsWord
        '
        Me.chkStitchCapsWord.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkStitchCapsWord.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkStitchCapsWord.Location = New System.Drawing.Point(32, 166)
        Me.chkStitchCapsWord.Name = "chkStitchCapsWord"
        Me.chkStitchCapsWord.Size = New System.Drawing.Size(416, 20)
        Me.chkStitchCapsWord.TabIndex = 102
        Me.chkStitchCapsWord.Text = "Stitch Capitalizes Word"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Location = New System.Drawing.Point(220, 257)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 21)
        Me.Label1.TabIndex = 104
        Me.Label1.Text = "Delete Character Count:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLargeDeletionAmount
        '
        Me.txtLargeDeletionAmount.Location = New System.Drawing.Point(366, 257)
        Me.txtLargeDeletionAmount.Name = "txtLargeDeletionAmount"
        Me.txtLargeDeletionAmount.Size = New System.Drawing.Size(83, 21)
        Me.txtLargeDeletionAmount.TabIndex = 105
        '
        'txtZoomFactor
        '
        Me.txtZoomFactor.Location = New System.Drawing.Point(165, 137)
        Me.txtZoomFactor.Name = "txtZoomFactor"
        Me.txtZoomFactor.Size = New System.Drawing.Size(83, 21)
        Me.txtZoomFactor.TabIndex = 106
        '
        'chkDisallowLargeDeletions
        '
        Me.chkDisallowLargeDeletions.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkDisallowLargeDeletions.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkDisallowLargeDeletions.Location = New System.Drawing.Point(33, 283)
        Me.chkDisallowLargeDeletions.Name = "chkDisallowLargeDeletions"
        Me.chkDisallowLargeDeletions.Size = New System.Drawing.Size(181, 20)
        Me.chkDisallowLargeDeletions.TabIndex = 109
        Me.chkDisallowLargeDeletions.Text = "Disallow Large Deletions"
        '
        'chkRealtimeBacksUpAsScope
        '
        Me.chkRealtimeBacksUpAsScope.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkRealtimeBacksUpAsScope.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkRealtimeBacksUpAsScope.Location = New System.Drawing.Point(223, 283)
        Me.chkRealtimeBacksUpAsScope.Name = "chkRealtimeBacksUpAsScope"
        Me.chkRealtimeBacksUpAsScope.Size = New System.Drawing.Size(225, 20)
        Me.chkRealtimeBacksUpAsScope.TabIndex = 110
        Me.chkRealtimeBacksUpAsScope.Text = "Realtime Backs Up As Scope"
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.grpDataDrive)
        Me.UltraTabPageControl5.Controls.Add(Me.txtSlowModemDelay)
        Me.UltraTabPageControl5.Controls.Add(Me.Label2)
        Me.UltraTabPageControl5.Controls.Add(Me.chkUseLineNumbers)
        Me.UltraTabPageControl5.Controls.Add(Me.chkRealtimeSupportsBluetooth)
        Me.UltraTabPageControl5.Controls.Add(Me.chkConflictsResolutionMovesToNext)
        Me.UltraTabPageControl5.Controls.Add(Me.chkShowConflicts)
        Me.UltraTabPageControl5.Controls.Add(Me.chkAlwaysAllowSave)
        Me.UltraTabPageControl5.Controls.Add(Me.chkColonActsLikePeriod)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(650, 426)
        '
        'chkColonActsLikePeriod
        '
        Me.chkColonActsLikePeriod.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkColonActsLikePeriod.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkColonActsLikePeriod.Location = New System.Drawing.Point(28, 50)
        Me.chkColonActsLikePeriod.Name = "chkColonActsLikePeriod"
        Me.chkColonActsLikePeriod.Size = New System.Drawing.Size(186, 20)
        Me.chkColonActsLikePeriod.TabIndex = 83
        Me.chkColonActsLikePeriod.Text = "Colon Acts Like Period"
        '
        'chkAlwaysAllowSave
        '
        Me.chkAlwaysAllowSave.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkAlwaysAllowSave.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkAlwaysAllowSave.Location = New System.Drawing.Point(28, 241)
        Me.chkAlwaysAllowSave.Name = "chkAlwaysAllowSave"
        Me.chkAlwaysAllowSave.Size = New System.Drawing.Size(416, 20)
        Me.chkAlwaysAllowSave.TabIndex = 105
        Me.chkAlwaysAllowSave.Text = "Always Show The Save Button In SpeechCAT Viewer (Receiver)"
        '
        'chkShowConflicts
        '
        Me.chkShowConflicts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowConflicts.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkShowConflicts.Location = New System.Drawing.Point(28, 298)
        Me.chkShowConflicts.Name = "chkShowConflicts"
        Me.chkShowConflicts.Size = New System.Drawing.Size(186, 20)
        Me.chkShowConflicts.TabIndex = 108
        Me.chkShowConflicts.Text = "Show Conflicts"
        '
        'chkConflictsResolutionMovesToNext
        '
        Me.chkConflictsResolutionMovesToNext.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkConflictsResolutionMovesToNext.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkConflictsResolutionMovesToNext.Location = New System.Drawing.Point(220, 298)
        Me.chkConflictsResolutionMovesToNext.Name = "chkConflictsResolutionMovesToNext"
        Me.chkConflictsResolutionMovesToNext.Size = New System.Drawing.Size(224, 20)
        Me.chkConflictsResolutionMovesToNext.TabIndex = 109
        Me.chkConflictsResolutionMovesToNext.Text = "Conflicts Resolution Moves To Next"
        '
        'chkRealtimeSupportsBluetooth
        '
        Me.chkRealtimeSupportsBluetooth.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkRealtimeSupportsBluetooth.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkRealtimeSupportsBluetooth.Location = New System.Drawing.Point(27, 269)
        Me.chkRealtimeSupportsBluetooth.Name = "chkRealtimeSupportsBluetooth"
        Me.chkRealtimeSupportsBluetooth.Size = New System.Drawing.Size(224, 20)
        Me.chkRealtimeSupportsBluetooth.TabIndex = 110
        Me.chkRealtimeSupportsBluetooth.Text = "Realtime Supports Bluetooth"
        '
        'chkUseLineNumbers
        '
        Me.chkUseLineNumbers.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseLineNumbers.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseLineNumbers.Location = New System.Drawing.Point(28, 82)
        Me.chkUseLineNumbers.Name = "chkUseLineNumbers"
        Me.chkUseLineNumbers.Size = New System.Drawing.Size(209, 20)
        Me.chkUseLineNumbers.TabIndex = 113
        Me.chkUseLineNumbers.Text = "Use Line Numbers"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(25, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 14)
        Me.Label2.TabIndex = 114
        Me.Label2.Text = "Slow Modem Delay:"
        '
        'txtSlowModemDelay
        '
        Me.txtSlowModemDelay.Location = New System.Drawing.Point(137, 17)
        Me.txtSlowModemDelay.Name = "txtSlowModemDelay"
        Me.txtSlowModemDelay.Size = New System.Drawing.Size(100, 21)
        Me.txtSlowModemDelay.TabIndex = 115
        '
        'grpDataDrive
        '
        Me.grpDataDrive.Controls.Add(Me.chkDataShowAllDrives)
        Me.grpDataDrive.Controls.Add(Me.Label3)
        Me.grpDataDrive.Controls.Add(Me.cboDataLetter)
        Me.grpDataDrive.Controls.Add(Me.chkUseDataDrive)
        Me.grpDataDrive.Location = New System.Drawing.Point(32, 114)
        Me.grpDataDrive.Name = "grpDataDrive"
        Me.grpDataDrive.Size = New System.Drawing.Size(209, 114)
        Me.grpDataDrive.TabIndex = 140
        Me.grpDataDrive.TabStop = False
        Me.grpDataDrive.Text = "Custom Data Drive"
        '
        'chkUseDataDrive
        '
        Me.chkUseDataDrive.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseDataDrive.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseDataDrive.Location = New System.Drawing.Point(6, 19)
        Me.chkUseDataDrive.Name = "chkUseDataDrive"
        Me.chkUseDataDrive.Size = New System.Drawing.Size(180, 20)
        Me.chkUseDataDrive.TabIndex = 105
        Me.chkUseDataDrive.Text = "Use Custom Data Drive"
        '
        'cboDataLetter
        '
        Me.cboDataLetter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataLetter.Enabled = False
        Me.cboDataLetter.Location = New System.Drawing.Point(113, 48)
        Me.cboDataLetter.Name = "cboDataLetter"
        Me.cboDataLetter.Size = New System.Drawing.Size(73, 21)
        Me.cboDataLetter.TabIndex = 106
        Me.cboDataLetter.Tag = "0"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Location = New System.Drawing.Point(6, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 14)
        Me.Label3.TabIndex = 107
        Me.Label3.Text = "Data Drive Letter:"
        '
        'chkDataShowAllDrives
        '
        Me.chkDataShowAllDrives.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkDataShowAllDrives.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkDataShowAllDrives.Location = New System.Drawing.Point(31, 75)
        Me.chkDataShowAllDrives.Name = "chkDataShowAllDrives"
        Me.chkDataShowAllDrives.Size = New System.Drawing.Size(155, 20)
        Me.chkDataShowAllDrives.TabIndex = 108
        Me.chkDataShowAllDrives.Text = "Show All Drives"
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.chkKillDragonUIProcess)
        Me.UltraTabPageControl4.Controls.Add(Me.chkPromptToSaveSpeechFiles)
        Me.UltraTabPageControl4.Controls.Add(Me.chkWarnToPreserveVoiceData)
        Me.UltraTabPageControl4.Controls.Add(Me.chkPromptToSaveVoiceData)
        Me.UltraTabPageControl4.Controls.Add(Me.chkUseBriefFormsInCorrectionMode)
        Me.UltraTabPageControl4.Controls.Add(Me.chkCommandAndControl)
        Me.UltraTabPageControl4.Controls.Add(Me.chkUseSRETimesForDictatedMarkers)
        Me.UltraTabPageControl4.Controls.Add(Me.chkPromptToOpenSpeechEngineWhenScoping)
        Me.UltraTabPageControl4.Controls.Add(Me.chkNeverLoadSpeechEngineWhenScoping)
        Me.UltraTabPageControl4.Controls.Add(Me.chkShowUnperformedCorrectionsOption)
        Me.UltraTabPageControl4.Controls.Add(Me.chkDefaultUnperformedCorrections)
        Me.UltraTabPageControl4.Controls.Add(Me.chkAutoPlaybackOnCorrection)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(650, 426)
        '
        'chkAutoPlaybackOnCorrection
        '
        Me.chkAutoPlaybackOnCorrection.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkAutoPlaybackOnCorrection.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkAutoPlaybackOnCorrection.Location = New System.Drawing.Point(28, 30)
        Me.chkAutoPlaybackOnCorrection.Name = "chkAutoPlaybackOnCorrection"
        Me.chkAutoPlaybackOnCorrection.Size = New System.Drawing.Size(416, 20)
        Me.chkAutoPlaybackOnCorrection.TabIndex = 71
        Me.chkAutoPlaybackOnCorrection.Text = "Automatic Playback On Correction"
        '
        'chkDefaultUnperformedCorrections
        '
        Me.chkDefaultUnperformedCorrections.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkDefaultUnperformedCorrections.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkDefaultUnperformedCorrections.Location = New System.Drawing.Point(28, 60)
        Me.chkDefaultUnperformedCorrections.Name = "chkDefaultUnperformedCorrections"
        Me.chkDefaultUnperformedCorrections.Size = New System.Drawing.Size(416, 20)
        Me.chkDefaultUnperformedCorrections.TabIndex = 72
        Me.chkDefaultUnperformedCorrections.Text = "Default Behavior For Unperformed Corrections Is To Keyboard"
        '
        'chkShowUnperformedCorrectionsOption
        '
        Me.chkShowUnperformedCorrectionsOption.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowUnperformedCorrectionsOption.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkShowUnperformedCorrectionsOption.Location = New System.Drawing.Point(28, 90)
        Me.chkShowUnperformedCorrectionsOption.Name = "chkShowUnperformedCorrectionsOption"
        Me.chkShowUnperformedCorrectionsOption.Size = New System.Drawing.Size(416, 20)
        Me.chkShowUnperformedCorrectionsOption.TabIndex = 73
        Me.chkShowUnperformedCorrectionsOption.Text = "Show Unperformed Corrections Option"
        '
        'chkNeverLoadSpeechEngineWhenScoping
        '
        Me.chkNeverLoadSpeechEngineWhenScoping.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkNeverLoadSpeechEngineWhenScoping.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkNeverLoadSpeechEngineWhenScoping.Location = New System.Drawing.Point(28, 120)
        Me.chkNeverLoadSpeechEngineWhenScoping.Name = "chkNeverLoadSpeechEngineWhenScoping"
        Me.chkNeverLoadSpeechEngineWhenScoping.Size = New System.Drawing.Size(416, 20)
        Me.chkNeverLoadSpeechEngineWhenScoping.TabIndex = 74
        Me.chkNeverLoadSpeechEngineWhenScoping.Text = "Never Load Speech Engine When Scoping"
        '
        'chkPromptToOpenSpeechEngineWhenScoping
        '
        Me.chkPromptToOpenSpeechEngineWhenScoping.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPromptToOpenSpeechEngineWhenScoping.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkPromptToOpenSpeechEngineWhenScoping.Location = New System.Drawing.Point(28, 150)
        Me.chkPromptToOpenSpeechEngineWhenScoping.Name = "chkPromptToOpenSpeechEngineWhenScoping"
        Me.chkPromptToOpenSpeechEngineWhenScoping.Size = New System.Drawing.Size(416, 20)
        Me.chkPromptToOpenSpeechEngineWhenScoping.TabIndex = 75
        Me.chkPromptToOpenSpeechEngineWhenScoping.Text = "Prompt To Load Speech Engine When Scoping"
        '
        'chkUseSRETimesForDictatedMarkers
        '
        Me.chkUseSRETimesForDictatedMarkers.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseSRETimesForDictatedMarkers.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseSRETimesForDictatedMarkers.Location = New System.Drawing.Point(28, 181)
        Me.chkUseSRETimesForDictatedMarkers.Name = "chkUseSRETimesForDictatedMarkers"
        Me.chkUseSRETimesForDictatedMarkers.Size = New System.Drawing.Size(416, 20)
        Me.chkUseSRETimesForDictatedMarkers.TabIndex = 77
        Me.chkUseSRETimesForDictatedMarkers.Text = "Use SRE Times For Dictated Markers"
        '
        'chkCommandAndControl
        '
        Me.chkCommandAndControl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkCommandAndControl.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkCommandAndControl.Location = New System.Drawing.Point(28, 214)
        Me.chkCommandAndControl.Name = "chkCommandAndControl"
        Me.chkCommandAndControl.Size = New System.Drawing.Size(416, 20)
        Me.chkCommandAndControl.TabIndex = 82
        Me.chkCommandAndControl.Text = "Allow DNS Command And Control"
        '
        'chkUseBriefFormsInCorrectionMode
        '
        Me.chkUseBriefFormsInCorrectionMode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseBriefFormsInCorrectionMode.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseBriefFormsInCorrectionMode.Location = New System.Drawing.Point(28, 244)
        Me.chkUseBriefFormsInCorrectionMode.Name = "chkUseBriefFormsInCorrectionMode"
        Me.chkUseBriefFormsInCorrectionMode.Size = New System.Drawing.Size(416, 20)
        Me.chkUseBriefFormsInCorrectionMode.TabIndex = 83
        Me.chkUseBriefFormsInCorrectionMode.Text = "Use Brief Forms In Correction Mode"
        '
        'chkPromptToSaveVoiceData
        '
        Me.chkPromptToSaveVoiceData.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPromptToSaveVoiceData.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkPromptToSaveVoiceData.Location = New System.Drawing.Point(28, 274)
        Me.chkPromptToSaveVoiceData.Name = "chkPromptToSaveVoiceData"
        Me.chkPromptToSaveVoiceData.Size = New System.Drawing.Size(416, 20)
        Me.chkPromptToSaveVoiceData.TabIndex = 84
        Me.chkPromptToSaveVoiceData.Text = "Prompt To Save Voice Data"
        '
        'chkWarnToPreserveVoiceData
        '
        Me.chkWarnToPreserveVoiceData.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkWarnToPreserveVoiceData.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkWarnToPreserveVoiceData.Location = New System.Drawing.Point(28, 304)
        Me.chkWarnToPreserveVoiceData.Name = "chkWarnToPreserveVoiceData"
        Me.chkWarnToPreserveVoiceData.Size = New System.Drawing.Size(416, 20)
        Me.chkWarnToPreserveVoiceData.TabIndex = 85
        Me.chkWarnToPreserveVoiceData.Text = "Warn To Preserve Voice Data"
        '
        'chkPromptToSaveSpeechFiles
        '
        Me.chkPromptToSaveSpeechFiles.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPromptToSaveSpeechFiles.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkPromptToSaveSpeechFiles.Location = New System.Drawing.Point(28, 333)
        Me.chkPromptToSaveSpeechFiles.Name = "chkPromptToSaveSpeechFiles"
        Me.chkPromptToSaveSpeechFiles.Size = New System.Drawing.Size(416, 20)
        Me.chkPromptToSaveSpeechFiles.TabIndex = 86
        Me.chkPromptToSaveSpeechFiles.Text = "Prompt To Save Speech Files"
        '
        'chkKillDragonUIProcess
        '
        Me.chkKillDragonUIProcess.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkKillDragonUIProcess.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkKillDragonUIProcess.Location = New System.Drawing.Point(28, 362)
        Me.chkKillDragonUIProcess.Name = "chkKillDragonUIProcess"
        Me.chkKillDragonUIProcess.Size = New System.Drawing.Size(416, 20)
        Me.chkKillDragonUIProcess.TabIndex = 87
        Me.chkKillDragonUIProcess.Text = "Kill Dragon UI Process"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.chkSlowMethod)
        Me.UltraTabPageControl1.Controls.Add(Me.chkEncoderBackup)
        Me.UltraTabPageControl1.Controls.Add(Me.chkStreamBackup)
        Me.UltraTabPageControl1.Controls.Add(Me.chkStripCorrectedCRLF)
        Me.UltraTabPageControl1.Controls.Add(Me.chkClearClipboard)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel1)
        Me.UltraTabPageControl1.Controls.Add(Me.grpLogging)
        Me.UltraTabPageControl1.Controls.Add(Me.chkAdjustScreenSizes)
        Me.UltraTabPageControl1.Controls.Add(Me.chkShowDebugTools)
        Me.UltraTabPageControl1.Controls.Add(Me.chkPromptNewCase)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(650, 426)
        '
        'chkPromptNewCase
        '
        Me.chkPromptNewCase.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkPromptNewCase.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkPromptNewCase.Location = New System.Drawing.Point(32, 130)
        Me.chkPromptNewCase.Name = "chkPromptNewCase"
        Me.chkPromptNewCase.Size = New System.Drawing.Size(416, 20)
        Me.chkPromptNewCase.TabIndex = 61
        Me.chkPromptNewCase.Text = "Prompt Before Creating New "
        '
        'chkShowDebugTools
        '
        Me.chkShowDebugTools.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowDebugTools.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkShowDebugTools.Location = New System.Drawing.Point(32, 190)
        Me.chkShowDebugTools.Name = "chkShowDebugTools"
        Me.chkShowDebugTools.Size = New System.Drawing.Size(198, 20)
        Me.chkShowDebugTools.TabIndex = 64
        Me.chkShowDebugTools.Text = "Show Debug Tools"
        '
        'chkAdjustScreenSizes
        '
        Me.chkAdjustScreenSizes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkAdjustScreenSizes.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkAdjustScreenSizes.Location = New System.Drawing.Point(32, 160)
        Me.chkAdjustScreenSizes.Name = "chkAdjustScreenSizes"
        Me.chkAdjustScreenSizes.Size = New System.Drawing.Size(198, 20)
        Me.chkAdjustScreenSizes.TabIndex = 65
        Me.chkAdjustScreenSizes.Text = "Adjust Screen Sizes"
        '
        'grpLogging
        '
        Me.grpLogging.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpLogging.Controls.Add(Me.chkNoPresentSet)
        Me.grpLogging.Controls.Add(Me.chkScopeLogsForStream)
        Me.grpLogging.Controls.Add(Me.chkNoSpeechGATEDisconnect)
        Me.grpLogging.Controls.Add(Me.chkSuppressStateWarnings)
        Me.grpLogging.Controls.Add(Me.chkSeparateSettings)
        Me.grpLogging.Controls.Add(Me.chkIgnoreSREs)
        Me.grpLogging.Controls.Add(Me.chkGrowRecorderLog)
        Me.grpLogging.Controls.Add(Me.chkGrowSpeechLog)
        Me.grpLogging.Controls.Add(Me.chkGrowStreamLog)
        Me.grpLogging.Controls.Add(Me.chkGrowProgramLog)
        Me.grpLogging.Controls.Add(Me.chkLogRecorderState)
        Me.grpLogging.Controls.Add(Me.chkLogSpeechState)
        Me.grpLogging.Controls.Add(Me.chkLogStreamState)
        Me.grpLogging.Controls.Add(Me.chkLogState)
        Me.grpLogging.ForeColor = System.Drawing.Color.Red
        Me.grpLogging.Location = New System.Drawing.Point(30, 222)
        Me.grpLogging.Name = "grpLogging"
        Me.grpLogging.Size = New System.Drawing.Size(596, 200)
        Me.grpLogging.TabIndex = 66
        Me.grpLogging.TabStop = False
        Me.grpLogging.Text = "Logging Control, Etc...(BririZo Support Only!)"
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
        'chkLogStreamState
        '
        Me.chkLogStreamState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkLogStreamState.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkLogStreamState.Location = New System.Drawing.Point(12, 56)
        Me.chkLogStreamState.Name = "chkLogStreamState"
        Me.chkLogStreamState.Size = New System.Drawing.Size(156, 20)
        Me.chkLogStreamState.TabIndex = 64
        Me.chkLogStreamState.Text = "Log Stream State"
        '
        'chkLogSpeechState
        '
        Me.chkLogSpeechState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkLogSpeechState.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkLogSpeechState.Location = New System.Drawing.Point(12, 86)
        Me.chkLogSpeechState.Name = "chkLogSpeechState"
        Me.chkLogSpeechState.Size = New System.Drawing.Size(156, 20)
        Me.chkLogSpeechState.TabIndex = 65
        Me.chkLogSpeechState.Text = "Log Speech State"
        '
        'chkLogRecorderState
        '
        Me.chkLogRecorderState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkLogRecorderState.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkLogRecorderState.Location = New System.Drawing.Point(12, 116)
        Me.chkLogRecorderState.Name = "chkLogRecorderState"
        Me.chkLogRecorderState.Size = New System.Drawing.Size(156, 20)
        Me.chkLogRecorderState.TabIndex = 66
        Me.chkLogRecorderState.Text = "Log Recorder State"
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
        'chkGrowStreamLog
        '
        Me.chkGrowStreamLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGrowStreamLog.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkGrowStreamLog.Location = New System.Drawing.Point(226, 56)
        Me.chkGrowStreamLog.Name = "chkGrowStreamLog"
        Me.chkGrowStreamLog.Size = New System.Drawing.Size(156, 20)
        Me.chkGrowStreamLog.TabIndex = 68
        Me.chkGrowStreamLog.Text = "Grow Stream Log"
        '
        'chkGrowSpeechLog
        '
        Me.chkGrowSpeechLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGrowSpeechLog.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkGrowSpeechLog.Location = New System.Drawing.Point(226, 86)
        Me.chkGrowSpeechLog.Name = "chkGrowSpeechLog"
        Me.chkGrowSpeechLog.Size = New System.Drawing.Size(156, 20)
        Me.chkGrowSpeechLog.TabIndex = 69
        Me.chkGrowSpeechLog.Text = "Grow Speech Log"
        '
        'chkGrowRecorderLog
        '
        Me.chkGrowRecorderLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkGrowRecorderLog.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkGrowRecorderLog.Location = New System.Drawing.Point(226, 116)
        Me.chkGrowRecorderLog.Name = "chkGrowRecorderLog"
        Me.chkGrowRecorderLog.Size = New System.Drawing.Size(156, 20)
        Me.chkGrowRecorderLog.TabIndex = 70
        Me.chkGrowRecorderLog.Text = "Grow Recorder Log"
        '
        'chkIgnoreSREs
        '
        Me.chkIgnoreSREs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkIgnoreSREs.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkIgnoreSREs.Location = New System.Drawing.Point(12, 146)
        Me.chkIgnoreSREs.Name = "chkIgnoreSREs"
        Me.chkIgnoreSREs.Size = New System.Drawing.Size(156, 20)
        Me.chkIgnoreSREs.TabIndex = 71
        Me.chkIgnoreSREs.Text = "Ignore SREs"
        '
        'chkSeparateSettings
        '
        Me.chkSeparateSettings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkSeparateSettings.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkSeparateSettings.Location = New System.Drawing.Point(226, 146)
        Me.chkSeparateSettings.Name = "chkSeparateSettings"
        Me.chkSeparateSettings.Size = New System.Drawing.Size(156, 20)
        Me.chkSeparateSettings.TabIndex = 72
        Me.chkSeparateSettings.Text = "Separate Settings"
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
        'chkNoSpeechGATEDisconnect
        '
        Me.chkNoSpeechGATEDisconnect.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkNoSpeechGATEDisconnect.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkNoSpeechGATEDisconnect.Location = New System.Drawing.Point(436, 56)
        Me.chkNoSpeechGATEDisconnect.Name = "chkNoSpeechGATEDisconnect"
        Me.chkNoSpeechGATEDisconnect.Size = New System.Drawing.Size(156, 20)
        Me.chkNoSpeechGATEDisconnect.TabIndex = 74
        Me.chkNoSpeechGATEDisconnect.Text = "No SG Disconnect"
        '
        'chkScopeLogsForStream
        '
        Me.chkScopeLogsForStream.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkScopeLogsForStream.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkScopeLogsForStream.Location = New System.Drawing.Point(436, 86)
        Me.chkScopeLogsForStream.Name = "chkScopeLogsForStream"
        Me.chkScopeLogsForStream.Size = New System.Drawing.Size(156, 20)
        Me.chkScopeLogsForStream.TabIndex = 75
        Me.chkScopeLogsForStream.Text = "Scope Logs For Stream"
        '
        'chkNoPresentSet
        '
        Me.chkNoPresentSet.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkNoPresentSet.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkNoPresentSet.Location = New System.Drawing.Point(434, 116)
        Me.chkNoPresentSet.Name = "chkNoPresentSet"
        Me.chkNoPresentSet.Size = New System.Drawing.Size(156, 20)
        Me.chkNoPresentSet.TabIndex = 76
        Me.chkNoPresentSet.Text = "No Present Set"
        '
        'UltraLabel1
        '
        Appearance1.FontData.BoldAsString = "True"
        Appearance1.ForeColor = System.Drawing.Color.Red
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel1.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(32, 14)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(596, 102)
        Me.UltraLabel1.TabIndex = 67
        Me.UltraLabel1.Text = resources.GetString("UltraLabel1.Text")
        '
        'chkClearClipboard
        '
        Me.chkClearClipboard.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkClearClipboard.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkClearClipboard.Location = New System.Drawing.Point(259, 190)
        Me.chkClearClipboard.Name = "chkClearClipboard"
        Me.chkClearClipboard.Size = New System.Drawing.Size(189, 20)
        Me.chkClearClipboard.TabIndex = 68
        Me.chkClearClipboard.Text = "Clear Clipboard"
        '
        'chkStripCorrectedCRLF
        '
        Me.chkStripCorrectedCRLF.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkStripCorrectedCRLF.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkStripCorrectedCRLF.Location = New System.Drawing.Point(467, 190)
        Me.chkStripCorrectedCRLF.Name = "chkStripCorrectedCRLF"
        Me.chkStripCorrectedCRLF.Size = New System.Drawing.Size(161, 20)
        Me.chkStripCorrectedCRLF.TabIndex = 69
        Me.chkStripCorrectedCRLF.Text = "Strip Corrected CRLF"
        '
        'chkStreamBackup
        '
        Me.chkStreamBackup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkStreamBackup.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkStreamBackup.Location = New System.Drawing.Point(467, 160)
        Me.chkStreamBackup.Name = "chkStreamBackup"
        Me.chkStreamBackup.Size = New System.Drawing.Size(161, 20)
        Me.chkStreamBackup.TabIndex = 70
        Me.chkStreamBackup.Text = "Stream Backup"
        '
        'chkEncoderBackup
        '
        Me.chkEncoderBackup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkEncoderBackup.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkEncoderBackup.Location = New System.Drawing.Point(467, 130)
        Me.chkEncoderBackup.Name = "chkEncoderBackup"
        Me.chkEncoderBackup.Size = New System.Drawing.Size(161, 20)
        Me.chkEncoderBackup.TabIndex = 71
        Me.chkEncoderBackup.Text = "Encoder Backup"
        '
        'chkSlowMethod
        '
        Me.chkSlowMethod.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkSlowMethod.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkSlowMethod.Location = New System.Drawing.Point(259, 160)
        Me.chkSlowMethod.Name = "chkSlowMethod"
        Me.chkSlowMethod.Size = New System.Drawing.Size(189, 20)
        Me.chkSlowMethod.TabIndex = 72
        Me.chkSlowMethod.Text = "Use Slow Delete Method"
        '
        'cboPromptForNewCase
        '
        Me.cboPromptForNewCase.Controls.Add(Me.chkOldRealtimeRulesHotkeys)
        Me.cboPromptForNewCase.Controls.Add(Me.chkJobSpeakersUpdateCase)
        Me.cboPromptForNewCase.Controls.Add(Me.chkSpellCheckAsYouType)
        Me.cboPromptForNewCase.Controls.Add(Me.chkCopyUntranslatesFromCase)
        Me.cboPromptForNewCase.Controls.Add(Me.chkCopySpeakersFromCase)
        Me.cboPromptForNewCase.Controls.Add(Me.chkUseLogin)
        Me.cboPromptForNewCase.Controls.Add(Me.grpASCII)
        Me.cboPromptForNewCase.Controls.Add(Me.chkMultipleJobDeletion)
        Me.cboPromptForNewCase.Controls.Add(Me.chkExportJobsIncludeAudio)
        Me.cboPromptForNewCase.Controls.Add(Me.chkShowOpenMediaController)
        Me.cboPromptForNewCase.Controls.Add(Me.chkOpenInCourtroom)
        Me.cboPromptForNewCase.Controls.Add(Me.chkUseDisplaySetFromStyle)
        Me.cboPromptForNewCase.Controls.Add(Me.lblSeconds)
        Me.cboPromptForNewCase.Controls.Add(Me.chkAutoSaveDefault)
        Me.cboPromptForNewCase.Controls.Add(Me.numAutoSaveSeconds)
        Me.cboPromptForNewCase.Controls.Add(Me.lblAutoSave)
        Me.cboPromptForNewCase.Location = New System.Drawing.Point(-10000, -10000)
        Me.cboPromptForNewCase.Name = "cboPromptForNewCase"
        Me.cboPromptForNewCase.Size = New System.Drawing.Size(650, 426)
        '
        'lblAutoSave
        '
        Me.lblAutoSave.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAutoSave.Location = New System.Drawing.Point(32, 52)
        Me.lblAutoSave.Name = "lblAutoSave"
        Me.lblAutoSave.Size = New System.Drawing.Size(100, 14)
        Me.lblAutoSave.TabIndex = 7
        Me.lblAutoSave.Text = "Auto Save Interval:"
        '
        'numAutoSaveSeconds
        '
        Me.numAutoSaveSeconds.Location = New System.Drawing.Point(136, 46)
        Me.numAutoSaveSeconds.MaxValue = 100000
        Me.numAutoSaveSeconds.MinValue = 0
        Me.numAutoSaveSeconds.Name = "numAutoSaveSeconds"
        Me.numAutoSaveSeconds.Size = New System.Drawing.Size(100, 21)
        Me.numAutoSaveSeconds.TabIndex = 42
        Me.numAutoSaveSeconds.Value = 30
        '
        'chkAutoSaveDefault
        '
        Me.chkAutoSaveDefault.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkAutoSaveDefault.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkAutoSaveDefault.Location = New System.Drawing.Point(32, 18)
        Me.chkAutoSaveDefault.Name = "chkAutoSaveDefault"
        Me.chkAutoSaveDefault.Size = New System.Drawing.Size(416, 20)
        Me.chkAutoSaveDefault.TabIndex = 41
        Me.chkAutoSaveDefault.Text = "Auto Save Defaults To On"
        '
        'lblSeconds
        '
        Me.lblSeconds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSeconds.Location = New System.Drawing.Point(240, 52)
        Me.lblSeconds.Name = "lblSeconds"
        Me.lblSeconds.Size = New System.Drawing.Size(52, 14)
        Me.lblSeconds.TabIndex = 11
        Me.lblSeconds.Text = "seconds"
        '
        'chkUseDisplaySetFromStyle
        '
        Me.chkUseDisplaySetFromStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseDisplaySetFromStyle.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseDisplaySetFromStyle.Location = New System.Drawing.Point(32, 194)
        Me.chkUseDisplaySetFromStyle.Name = "chkUseDisplaySetFromStyle"
        Me.chkUseDisplaySetFromStyle.Size = New System.Drawing.Size(204, 20)
        Me.chkUseDisplaySetFromStyle.TabIndex = 50
        Me.chkUseDisplaySetFromStyle.Text = "Use Display Set From Style"
        '
        'chkOpenInCourtroom
        '
        Me.chkOpenInCourtroom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkOpenInCourtroom.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkOpenInCourtroom.Location = New System.Drawing.Point(32, 134)
        Me.chkOpenInCourtroom.Name = "chkOpenInCourtroom"
        Me.chkOpenInCourtroom.Size = New System.Drawing.Size(204, 20)
        Me.chkOpenInCourtroom.TabIndex = 46
        Me.chkOpenInCourtroom.Text = "Open In Courtroom"
        '
        'chkShowOpenMediaController
        '
        Me.chkShowOpenMediaController.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowOpenMediaController.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkShowOpenMediaController.Location = New System.Drawing.Point(32, 104)
        Me.chkShowOpenMediaController.Name = "chkShowOpenMediaController"
        Me.chkShowOpenMediaController.Size = New System.Drawing.Size(204, 20)
        Me.chkShowOpenMediaController.TabIndex = 44
        Me.chkShowOpenMediaController.Text = "Show Open Media Controller"
        '
        'chkExportJobsIncludeAudio
        '
        Me.chkExportJobsIncludeAudio.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkExportJobsIncludeAudio.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkExportJobsIncludeAudio.Location = New System.Drawing.Point(32, 225)
        Me.chkExportJobsIncludeAudio.Name = "chkExportJobsIncludeAudio"
        Me.chkExportJobsIncludeAudio.Size = New System.Drawing.Size(204, 20)
        Me.chkExportJobsIncludeAudio.TabIndex = 58
        Me.chkExportJobsIncludeAudio.Text = "Exported Jobs Include Audio Default"
        '
        'chkMultipleJobDeletion
        '
        Me.chkMultipleJobDeletion.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkMultipleJobDeletion.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkMultipleJobDeletion.Location = New System.Drawing.Point(32, 164)
        Me.chkMultipleJobDeletion.Name = "chkMultipleJobDeletion"
        Me.chkMultipleJobDeletion.Size = New System.Drawing.Size(204, 20)
        Me.chkMultipleJobDeletion.TabIndex = 48
        Me.chkMultipleJobDeletion.Text = "Allow Multiple Job Deletion"
        '
        'grpASCII
        '
        Me.grpASCII.Controls.Add(Me.btnBrowse)
        Me.grpASCII.Controls.Add(Me.txtASCIIPath)
        Me.grpASCII.Controls.Add(Me.UltraLabel8)
        Me.grpASCII.Controls.Add(Me.txtASCIIName)
        Me.grpASCII.Controls.Add(Me.UltraLabel7)
        Me.grpASCII.Location = New System.Drawing.Point(32, 342)
        Me.grpASCII.Name = "grpASCII"
        Me.grpASCII.Size = New System.Drawing.Size(600, 76)
        Me.grpASCII.TabIndex = 59
        Me.grpASCII.TabStop = False
        Me.grpASCII.Text = "ASCII Viewer Program"
        '
        'UltraLabel7
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance3
        Me.UltraLabel7.BackColorInternal = System.Drawing.SystemColors.Control
        Me.UltraLabel7.Location = New System.Drawing.Point(4, 16)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(74, 23)
        Me.UltraLabel7.TabIndex = 60
        Me.UltraLabel7.Text = "Name:"
        '
        'txtASCIIName
        '
        Me.txtASCIIName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtASCIIName.Location = New System.Drawing.Point(80, 18)
        Me.txtASCIIName.Name = "txtASCIIName"
        Me.txtASCIIName.Size = New System.Drawing.Size(170, 21)
        Me.txtASCIIName.TabIndex = 63
        '
        'UltraLabel8
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance6
        Me.UltraLabel8.BackColorInternal = System.Drawing.SystemColors.Control
        Me.UltraLabel8.Location = New System.Drawing.Point(4, 46)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(74, 23)
        Me.UltraLabel8.TabIndex = 62
        Me.UltraLabel8.Text = "Path:"
        '
        'txtASCIIPath
        '
        Me.txtASCIIPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtASCIIPath.Location = New System.Drawing.Point(80, 48)
        Me.txtASCIIPath.Name = "txtASCIIPath"
        Me.txtASCIIPath.Size = New System.Drawing.Size(426, 21)
        Me.txtASCIIPath.TabIndex = 64
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBrowse.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowse.Location = New System.Drawing.Point(510, 48)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 65
        Me.btnBrowse.Text = "Browse"
        '
        'chkUseLogin
        '
        Me.chkUseLogin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUseLogin.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUseLogin.Location = New System.Drawing.Point(244, 283)
        Me.chkUseLogin.Name = "chkUseLogin"
        Me.chkUseLogin.Size = New System.Drawing.Size(204, 20)
        Me.chkUseLogin.TabIndex = 61
        Me.chkUseLogin.Text = "Use Login"
        '
        'chkCopySpeakersFromCase
        '
        Me.chkCopySpeakersFromCase.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkCopySpeakersFromCase.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkCopySpeakersFromCase.Location = New System.Drawing.Point(244, 194)
        Me.chkCopySpeakersFromCase.Name = "chkCopySpeakersFromCase"
        Me.chkCopySpeakersFromCase.Size = New System.Drawing.Size(204, 20)
        Me.chkCopySpeakersFromCase.TabIndex = 51
        Me.chkCopySpeakersFromCase.Text = "Copy Speakers From Case"
        '
        'chkCopyUntranslatesFromCase
        '
        Me.chkCopyUntranslatesFromCase.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkCopyUntranslatesFromCase.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkCopyUntranslatesFromCase.Location = New System.Drawing.Point(244, 224)
        Me.chkCopyUntranslatesFromCase.Name = "chkCopyUntranslatesFromCase"
        Me.chkCopyUntranslatesFromCase.Size = New System.Drawing.Size(204, 20)
        Me.chkCopyUntranslatesFromCase.TabIndex = 53
        Me.chkCopyUntranslatesFromCase.Text = "Copy Untranslates From Case"
        '
        'chkSpellCheckAsYouType
        '
        Me.chkSpellCheckAsYouType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkSpellCheckAsYouType.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkSpellCheckAsYouType.Location = New System.Drawing.Point(244, 253)
        Me.chkSpellCheckAsYouType.Name = "chkSpellCheckAsYouType"
        Me.chkSpellCheckAsYouType.Size = New System.Drawing.Size(204, 20)
        Me.chkSpellCheckAsYouType.TabIndex = 59
        Me.chkSpellCheckAsYouType.Text = "Spell Check As You Type"
        '
        'chkJobSpeakersUpdateCase
        '
        Me.chkJobSpeakersUpdateCase.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkJobSpeakersUpdateCase.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkJobSpeakersUpdateCase.Location = New System.Drawing.Point(244, 164)
        Me.chkJobSpeakersUpdateCase.Name = "chkJobSpeakersUpdateCase"
        Me.chkJobSpeakersUpdateCase.Size = New System.Drawing.Size(204, 20)
        Me.chkJobSpeakersUpdateCase.TabIndex = 49
        Me.chkJobSpeakersUpdateCase.Text = "Job Speakers Update Case"
        '
        'chkOldRealtimeRulesHotkeys
        '
        Me.chkOldRealtimeRulesHotkeys.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkOldRealtimeRulesHotkeys.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkOldRealtimeRulesHotkeys.Location = New System.Drawing.Point(244, 104)
        Me.chkOldRealtimeRulesHotkeys.Name = "chkOldRealtimeRulesHotkeys"
        Me.chkOldRealtimeRulesHotkeys.Size = New System.Drawing.Size(204, 20)
        Me.chkOldRealtimeRulesHotkeys.TabIndex = 45
        Me.chkOldRealtimeRulesHotkeys.Text = "Old Realtime Rules Hotkeys"
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.WordSwapMgr)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(650, 426)
        '
        'WordSwapMgr
        '
        Me.WordSwapMgr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WordSwapMgr.Conflicts = False
        Me.WordSwapMgr.Location = New System.Drawing.Point(0, 0)
        Me.WordSwapMgr.Name = "WordSwapMgr"
        Me.WordSwapMgr.Size = New System.Drawing.Size(648, 426)
        Me.WordSwapMgr.TabIndex = 1
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.BriefFormsMgr)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(650, 426)
        '
        'BriefFormsMgr
        '
        Me.BriefFormsMgr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BriefFormsMgr.Location = New System.Drawing.Point(0, 0)
        Me.BriefFormsMgr.Name = "BriefFormsMgr"
        Me.BriefFormsMgr.Size = New System.Drawing.Size(648, 426)
        Me.BriefFormsMgr.TabIndex = 0
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(650, 426)
        '
        'tabDefaults
        '
        Me.tabDefaults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabDefaults.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl2)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl3)
        Me.tabDefaults.Controls.Add(Me.cboPromptForNewCase)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl1)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl4)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl5)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl6)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl8)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl9)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl10)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl11)
        Me.tabDefaults.Controls.Add(Me.UltraTabPageControl12)
        Me.tabDefaults.Location = New System.Drawing.Point(2, 2)
        Me.tabDefaults.Name = "tabDefaults"
        Me.tabDefaults.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabDefaults.Size = New System.Drawing.Size(654, 452)
        Me.tabDefaults.TabIndex = 1
        UltraTab1.TabPage = Me.UltraTabPageControl2
        UltraTab1.Text = "Brief Forms"
        UltraTab9.TabPage = Me.UltraTabPageControl3
        UltraTab9.Text = "Word Swap"
        UltraTab10.TabPage = Me.UltraTabPageControl9
        UltraTab10.Text = "Conflicts"
        UltraTab11.TabPage = Me.cboPromptForNewCase
        UltraTab11.Text = "Preferences"
        UltraTab2.TabPage = Me.UltraTabPageControl1
        UltraTab2.Text = "Support"
        UltraTab5.Key = "SRE"
        UltraTab5.TabPage = Me.UltraTabPageControl4
        UltraTab5.Text = "SRE"
        UltraTab3.Key = "Realtime"
        UltraTab3.TabPage = Me.UltraTabPageControl5
        UltraTab3.Text = "Realtime"
        UltraTab4.TabPage = Me.UltraTabPageControl6
        UltraTab4.Text = "Editing / Scoping"
        UltraTab6.Key = "Recording"
        UltraTab6.TabPage = Me.UltraTabPageControl8
        UltraTab6.Text = "Recording"
        UltraTab7.TabPage = Me.UltraTabPageControl10
        UltraTab7.Text = "Appearance"
        UltraTab8.TabPage = Me.UltraTabPageControl11
        UltraTab8.Text = "Page Views"
        UltraTab12.TabPage = Me.UltraTabPageControl12
        UltraTab12.Text = "Cloud"
        Me.tabDefaults.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab9, UltraTab10, UltraTab11, UltraTab2, UltraTab5, UltraTab3, UltraTab4, UltraTab6, UltraTab7, UltraTab8, UltraTab12})
        '
        'ApplicationOptionsCART
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(660, 522)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabDefaults)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "ApplicationOptionsCART"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.UltraTabPageControl12.ResumeLayout(False)
        Me.UltraTabPageControl12.PerformLayout()
        CType(Me.txtDropboxFolderName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl11.ResumeLayout(False)
        Me.UltraTabPageControl10.ResumeLayout(False)
        Me.UltraTabPageControl10.PerformLayout()
        CType(Me.colorGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colorGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colorGradient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colorHistory1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colorHistory2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colorCourtroom1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.colorCourtroom2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl9.ResumeLayout(False)
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.UltraTabPageControl8.PerformLayout()
        CType(Me.txtNewAudioPath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNewVideoPath, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.UltraTabPageControl7.PerformLayout()
        CType(Me.txtCaptionEditorWordCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl6.PerformLayout()
        CType(Me.txtLargeDeletionAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZoomFactor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        CType(Me.txtSlowModemDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDataDrive.ResumeLayout(False)
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.grpLogging.ResumeLayout(False)
        Me.cboPromptForNewCase.ResumeLayout(False)
        Me.cboPromptForNewCase.PerformLayout()
        CType(Me.numAutoSaveSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpASCII.ResumeLayout(False)
        Me.grpASCII.PerformLayout()
        CType(Me.txtASCIIName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtASCIIPath, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.tabDefaults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDefaults.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
