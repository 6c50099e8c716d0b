Partial Class StyleEditor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab14 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab15 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StyleEditor))
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lnkEncodersConnectionDetails = New System.Windows.Forms.LinkLabel
        Me.chkInsertIncludeStripNewline = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkOpenMic = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkHardDisconnect = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.cboDisplaySet = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.UltraLabel40 = New Infragistics.Win.Misc.UltraLabel
        Me.chkUseTimeStamps = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtAverageCharctersPerSend = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel
        Me.txtSendIntervalSeconds = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel20 = New Infragistics.Win.Misc.UltraLabel
        Me.chkUseFeedGovernor = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkUseDictationCursor = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkTildaMovesDictationCursor = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkTimeStampsAre24Hour = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkTimeStampsAreTimeOfDay = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtSpeakerConfigName2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblSpeakerConfig2 = New Infragistics.Win.Misc.UltraLabel
        Me.txtSpeakerConfigName1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblSpeakerConfig1 = New Infragistics.Win.Misc.UltraLabel
        Me.btnEditExceptionWords = New Infragistics.Win.Misc.UltraButton
        Me.chkCapAllWithExceptions = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkUseSpeaker2Configuration = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.btnRealtimeSettingsReceiver = New Infragistics.Win.Misc.UltraButton
        Me.btnRealtimeSettingsSender = New Infragistics.Win.Misc.UltraButton
        Me.chkCaptioningAddsNewLineAfterSentence = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMarkersAddPunctuation = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.UltraTabPageControl14 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Speakers = New Speakers
        Me.UltraTabPageControl15 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Untrans = New SpeakerUntrans
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.rtfSpeaker = New RTFCodeEditor
        Me.UltraTabPageControl11 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.rtfSpeaker2 = New RTFCodeEditor
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.rtfQA = New RTFCodeEditor
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel
        Me.txtCustomText = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.rtfCustom = New RTFCodeEditor
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraLabel17 = New Infragistics.Win.Misc.UltraLabel
        Me.txtCustomText2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.rtfCustom2 = New RTFCodeEditor
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraLabel18 = New Infragistics.Win.Misc.UltraLabel
        Me.txtCustomText3 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.rtfCustom3 = New RTFCodeEditor
        Me.pageReplacementFields = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.btnDown = New Infragistics.Win.Misc.UltraButton
        Me.btnUp = New Infragistics.Win.Misc.UltraButton
        Me.btnEditReplacementField = New Infragistics.Win.Misc.UltraButton
        Me.btnDeleteReplacementField = New Infragistics.Win.Misc.UltraButton
        Me.btnAddReplacementField = New Infragistics.Win.Misc.UltraButton
        Me.grdReplacementField = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.btnClearPrintSet = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel
        Me.cboPrintSet = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.btnOpenLayout = New Infragistics.Win.Misc.UltraButton
        Me.btnOpenCert = New Infragistics.Win.Misc.UltraButton
        Me.btnOpenCover = New Infragistics.Win.Misc.UltraButton
        Me.btnBrowseLayout = New Infragistics.Win.Misc.UltraButton
        Me.txtLayout = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblLayout = New Infragistics.Win.Misc.UltraLabel
        Me.btnBrowseCert = New Infragistics.Win.Misc.UltraButton
        Me.txtCert = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.btnBrowseCover = New Infragistics.Win.Misc.UltraButton
        Me.txtCover = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.txtList1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel
        Me.txtList9 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel
        Me.txtList8 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel
        Me.txtList7 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        Me.txtList6 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.txtList5 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.txtList4 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.txtList3 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.txtList2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lstAttachments = New System.Windows.Forms.ListBox
        Me.btnRemoveAttachment = New Infragistics.Win.Misc.UltraButton
        Me.btnAddAttachment = New Infragistics.Win.Misc.UltraButton
        Me.UltraTabPageControl12 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cboCharacterSpacing = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.chkUsePresentFont = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.grpPresentFont = New System.Windows.Forms.GroupBox
        Me.txtCustomLineSpacingSize = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chkCustomLineSpacingSize = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkAllCaps = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkItalic = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkUnderline = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkBold = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.cboLineSpacing = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.UltraLabel34 = New Infragistics.Win.Misc.UltraLabel
        Me.cboFont = New Infragistics.Win.UltraWinEditors.UltraFontNameEditor
        Me.udFontSize = New System.Windows.Forms.NumericUpDown
        Me.UltraLabel37 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.btnBrowse = New Infragistics.Win.Misc.UltraButton
        Me.txtOther = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel
        Me.optWordProcessor = New Infragistics.Win.UltraWinEditors.UltraOptionSet
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkDotOrg = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkBlockBadWords = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkAddCommasToNumbers = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.UltraTabPageControl13 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tabStyle = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.txtTitle = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblTitle = New Infragistics.Win.Misc.UltraLabel
        Me.btnApply = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.chkForceASCIIEncoding = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.cboDisplaySet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAverageCharctersPerSend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSendIntervalSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeakerConfigName2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeakerConfigName1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl14.SuspendLayout()
        Me.UltraTabPageControl15.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl11.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl8.SuspendLayout()
        CType(Me.txtCustomText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl9.SuspendLayout()
        CType(Me.txtCustomText2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl10.SuspendLayout()
        CType(Me.txtCustomText3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageReplacementFields.SuspendLayout()
        CType(Me.grdReplacementField, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.cboPrintSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCover, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.txtList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtList9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtList8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtList7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtList6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtList5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtList4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtList3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtList2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.UltraTabPageControl12.SuspendLayout()
        CType(Me.cboCharacterSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPresentFont.SuspendLayout()
        CType(Me.txtCustomLineSpacingSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboLineSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOther, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optWordProcessor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl7.SuspendLayout()
        CType(Me.tabStyle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabStyle.SuspendLayout()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.chkForceASCIIEncoding)
        Me.UltraTabPageControl2.Controls.Add(Me.lnkEncodersConnectionDetails)
        Me.UltraTabPageControl2.Controls.Add(Me.chkInsertIncludeStripNewline)
        Me.UltraTabPageControl2.Controls.Add(Me.chkOpenMic)
        Me.UltraTabPageControl2.Controls.Add(Me.chkHardDisconnect)
        Me.UltraTabPageControl2.Controls.Add(Me.cboDisplaySet)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel40)
        Me.UltraTabPageControl2.Controls.Add(Me.chkUseTimeStamps)
        Me.UltraTabPageControl2.Controls.Add(Me.txtAverageCharctersPerSend)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel19)
        Me.UltraTabPageControl2.Controls.Add(Me.txtSendIntervalSeconds)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel20)
        Me.UltraTabPageControl2.Controls.Add(Me.chkUseFeedGovernor)
        Me.UltraTabPageControl2.Controls.Add(Me.chkUseDictationCursor)
        Me.UltraTabPageControl2.Controls.Add(Me.chkTildaMovesDictationCursor)
        Me.UltraTabPageControl2.Controls.Add(Me.chkTimeStampsAre24Hour)
        Me.UltraTabPageControl2.Controls.Add(Me.chkTimeStampsAreTimeOfDay)
        Me.UltraTabPageControl2.Controls.Add(Me.txtSpeakerConfigName2)
        Me.UltraTabPageControl2.Controls.Add(Me.lblSpeakerConfig2)
        Me.UltraTabPageControl2.Controls.Add(Me.txtSpeakerConfigName1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblSpeakerConfig1)
        Me.UltraTabPageControl2.Controls.Add(Me.btnEditExceptionWords)
        Me.UltraTabPageControl2.Controls.Add(Me.chkCapAllWithExceptions)
        Me.UltraTabPageControl2.Controls.Add(Me.chkUseSpeaker2Configuration)
        Me.UltraTabPageControl2.Controls.Add(Me.btnRealtimeSettingsReceiver)
        Me.UltraTabPageControl2.Controls.Add(Me.btnRealtimeSettingsSender)
        Me.UltraTabPageControl2.Controls.Add(Me.chkCaptioningAddsNewLineAfterSentence)
        Me.UltraTabPageControl2.Controls.Add(Me.chkMarkersAddPunctuation)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(648, 354)
        '
        'lnkEncodersConnectionDetails
        '
        Me.lnkEncodersConnectionDetails.AutoSize = True
        Me.lnkEncodersConnectionDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkEncodersConnectionDetails.Location = New System.Drawing.Point(196, 310)
        Me.lnkEncodersConnectionDetails.Name = "lnkEncodersConnectionDetails"
        Me.lnkEncodersConnectionDetails.Size = New System.Drawing.Size(263, 16)
        Me.lnkEncodersConnectionDetails.TabIndex = 182
        Me.lnkEncodersConnectionDetails.TabStop = True
        Me.lnkEncodersConnectionDetails.Text = "Multiple Encoder Output Connection Details"
        Me.lnkEncodersConnectionDetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkInsertIncludeStripNewline
        '
        Me.chkInsertIncludeStripNewline.BackColor = System.Drawing.SystemColors.Control
        Me.chkInsertIncludeStripNewline.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkInsertIncludeStripNewline.Location = New System.Drawing.Point(338, 128)
        Me.chkInsertIncludeStripNewline.Name = "chkInsertIncludeStripNewline"
        Me.chkInsertIncludeStripNewline.Size = New System.Drawing.Size(240, 20)
        Me.chkInsertIncludeStripNewline.TabIndex = 180
        Me.chkInsertIncludeStripNewline.Text = "Insert Include Files Strips Trailing Newline"
        '
        'chkOpenMic
        '
        Me.chkOpenMic.BackColor = System.Drawing.SystemColors.Control
        Me.chkOpenMic.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkOpenMic.Location = New System.Drawing.Point(520, 321)
        Me.chkOpenMic.Name = "chkOpenMic"
        Me.chkOpenMic.Size = New System.Drawing.Size(111, 20)
        Me.chkOpenMic.TabIndex = 179
        Me.chkOpenMic.Text = "Open Mic"
        '
        'chkHardDisconnect
        '
        Me.chkHardDisconnect.BackColor = System.Drawing.SystemColors.Control
        Me.chkHardDisconnect.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkHardDisconnect.Location = New System.Drawing.Point(36, 318)
        Me.chkHardDisconnect.Name = "chkHardDisconnect"
        Me.chkHardDisconnect.Size = New System.Drawing.Size(154, 20)
        Me.chkHardDisconnect.TabIndex = 178
        Me.chkHardDisconnect.Text = "Hard Disconnect"
        '
        'cboDisplaySet
        '
        Me.cboDisplaySet.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cboDisplaySet.Location = New System.Drawing.Point(123, 18)
        Me.cboDisplaySet.Name = "cboDisplaySet"
        Me.cboDisplaySet.Size = New System.Drawing.Size(197, 21)
        Me.cboDisplaySet.TabIndex = 177
        '
        'UltraLabel40
        '
        Appearance43.TextHAlignAsString = "Right"
        Me.UltraLabel40.Appearance = Appearance43
        Me.UltraLabel40.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel40.Location = New System.Drawing.Point(29, 21)
        Me.UltraLabel40.Name = "UltraLabel40"
        Me.UltraLabel40.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel40.TabIndex = 176
        Me.UltraLabel40.Text = "Display Set:"
        '
        'chkUseTimeStamps
        '
        Me.chkUseTimeStamps.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseTimeStamps.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkUseTimeStamps.Location = New System.Drawing.Point(35, 102)
        Me.chkUseTimeStamps.Name = "chkUseTimeStamps"
        Me.chkUseTimeStamps.Size = New System.Drawing.Size(226, 20)
        Me.chkUseTimeStamps.TabIndex = 3
        Me.chkUseTimeStamps.Text = "Time Stamps in Realtime and Scope"
        '
        'txtAverageCharctersPerSend
        '
        Me.txtAverageCharctersPerSend.Location = New System.Drawing.Point(467, 101)
        Me.txtAverageCharctersPerSend.Name = "txtAverageCharctersPerSend"
        Me.txtAverageCharctersPerSend.Size = New System.Drawing.Size(64, 21)
        Me.txtAverageCharctersPerSend.TabIndex = 11
        '
        'UltraLabel19
        '
        Appearance44.TextHAlignAsString = "Right"
        Appearance44.TextVAlignAsString = "Middle"
        Me.UltraLabel19.Appearance = Appearance44
        Me.UltraLabel19.Location = New System.Drawing.Point(284, 99)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(177, 23)
        Me.UltraLabel19.TabIndex = 175
        Me.UltraLabel19.Text = "Average Characters Per Send:"
        '
        'txtSendIntervalSeconds
        '
        Me.txtSendIntervalSeconds.Location = New System.Drawing.Point(467, 71)
        Me.txtSendIntervalSeconds.Name = "txtSendIntervalSeconds"
        Me.txtSendIntervalSeconds.Size = New System.Drawing.Size(64, 21)
        Me.txtSendIntervalSeconds.TabIndex = 10
        '
        'UltraLabel20
        '
        Appearance45.TextHAlignAsString = "Right"
        Appearance45.TextVAlignAsString = "Middle"
        Me.UltraLabel20.Appearance = Appearance45
        Me.UltraLabel20.Location = New System.Drawing.Point(320, 69)
        Me.UltraLabel20.Name = "UltraLabel20"
        Me.UltraLabel20.Size = New System.Drawing.Size(141, 23)
        Me.UltraLabel20.TabIndex = 173
        Me.UltraLabel20.Text = "Send Interval In Seconds:"
        '
        'chkUseFeedGovernor
        '
        Me.chkUseFeedGovernor.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseFeedGovernor.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkUseFeedGovernor.Location = New System.Drawing.Point(338, 45)
        Me.chkUseFeedGovernor.Name = "chkUseFeedGovernor"
        Me.chkUseFeedGovernor.Size = New System.Drawing.Size(183, 20)
        Me.chkUseFeedGovernor.TabIndex = 9
        Me.chkUseFeedGovernor.Text = "Dragon Uses Feed Governor"
        '
        'chkUseDictationCursor
        '
        Me.chkUseDictationCursor.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseDictationCursor.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkUseDictationCursor.Location = New System.Drawing.Point(338, 206)
        Me.chkUseDictationCursor.Name = "chkUseDictationCursor"
        Me.chkUseDictationCursor.Size = New System.Drawing.Size(186, 20)
        Me.chkUseDictationCursor.TabIndex = 14
        Me.chkUseDictationCursor.Text = "Use Dictation Cursor"
        '
        'chkTildaMovesDictationCursor
        '
        Me.chkTildaMovesDictationCursor.BackColor = System.Drawing.SystemColors.Control
        Me.chkTildaMovesDictationCursor.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkTildaMovesDictationCursor.Location = New System.Drawing.Point(338, 236)
        Me.chkTildaMovesDictationCursor.Name = "chkTildaMovesDictationCursor"
        Me.chkTildaMovesDictationCursor.Size = New System.Drawing.Size(224, 20)
        Me.chkTildaMovesDictationCursor.TabIndex = 15
        Me.chkTildaMovesDictationCursor.Text = "Tilda Moves Dictation Cursor"
        '
        'chkTimeStampsAre24Hour
        '
        Me.chkTimeStampsAre24Hour.BackColor = System.Drawing.SystemColors.Control
        Me.chkTimeStampsAre24Hour.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkTimeStampsAre24Hour.Location = New System.Drawing.Point(68, 76)
        Me.chkTimeStampsAre24Hour.Name = "chkTimeStampsAre24Hour"
        Me.chkTimeStampsAre24Hour.Size = New System.Drawing.Size(183, 20)
        Me.chkTimeStampsAre24Hour.TabIndex = 2
        Me.chkTimeStampsAre24Hour.Text = "Time Stamps Are 24 Hour"
        '
        'chkTimeStampsAreTimeOfDay
        '
        Me.chkTimeStampsAreTimeOfDay.BackColor = System.Drawing.SystemColors.Control
        Me.chkTimeStampsAreTimeOfDay.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkTimeStampsAreTimeOfDay.Location = New System.Drawing.Point(35, 45)
        Me.chkTimeStampsAreTimeOfDay.Name = "chkTimeStampsAreTimeOfDay"
        Me.chkTimeStampsAreTimeOfDay.Size = New System.Drawing.Size(183, 20)
        Me.chkTimeStampsAreTimeOfDay.TabIndex = 1
        Me.chkTimeStampsAreTimeOfDay.Text = "Time Stamps Are Time Of Day"
        '
        'txtSpeakerConfigName2
        '
        Me.txtSpeakerConfigName2.Location = New System.Drawing.Point(142, 238)
        Me.txtSpeakerConfigName2.Name = "txtSpeakerConfigName2"
        Me.txtSpeakerConfigName2.Size = New System.Drawing.Size(172, 21)
        Me.txtSpeakerConfigName2.TabIndex = 8
        '
        'lblSpeakerConfig2
        '
        Appearance46.TextHAlignAsString = "Right"
        Appearance46.TextVAlignAsString = "Middle"
        Me.lblSpeakerConfig2.Appearance = Appearance46
        Me.lblSpeakerConfig2.Location = New System.Drawing.Point(36, 236)
        Me.lblSpeakerConfig2.Name = "lblSpeakerConfig2"
        Me.lblSpeakerConfig2.Size = New System.Drawing.Size(100, 23)
        Me.lblSpeakerConfig2.TabIndex = 166
        Me.lblSpeakerConfig2.Text = "Config 2 Name:"
        '
        'txtSpeakerConfigName1
        '
        Me.txtSpeakerConfigName1.Location = New System.Drawing.Point(142, 208)
        Me.txtSpeakerConfigName1.Name = "txtSpeakerConfigName1"
        Me.txtSpeakerConfigName1.Size = New System.Drawing.Size(172, 21)
        Me.txtSpeakerConfigName1.TabIndex = 7
        '
        'lblSpeakerConfig1
        '
        Appearance47.TextHAlignAsString = "Right"
        Appearance47.TextVAlignAsString = "Middle"
        Me.lblSpeakerConfig1.Appearance = Appearance47
        Me.lblSpeakerConfig1.Location = New System.Drawing.Point(36, 206)
        Me.lblSpeakerConfig1.Name = "lblSpeakerConfig1"
        Me.lblSpeakerConfig1.Size = New System.Drawing.Size(100, 23)
        Me.lblSpeakerConfig1.TabIndex = 164
        Me.lblSpeakerConfig1.Text = "Config 1 Name:"
        '
        'btnEditExceptionWords
        '
        Me.btnEditExceptionWords.Location = New System.Drawing.Point(334, 172)
        Me.btnEditExceptionWords.Name = "btnEditExceptionWords"
        Me.btnEditExceptionWords.Size = New System.Drawing.Size(190, 28)
        Me.btnEditExceptionWords.TabIndex = 13
        Me.btnEditExceptionWords.Text = "Edit Exceptions (Restart Required)"
        '
        'chkCapAllWithExceptions
        '
        Me.chkCapAllWithExceptions.BackColor = System.Drawing.SystemColors.Control
        Me.chkCapAllWithExceptions.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkCapAllWithExceptions.Location = New System.Drawing.Point(338, 153)
        Me.chkCapAllWithExceptions.Name = "chkCapAllWithExceptions"
        Me.chkCapAllWithExceptions.Size = New System.Drawing.Size(183, 20)
        Me.chkCapAllWithExceptions.TabIndex = 12
        Me.chkCapAllWithExceptions.Text = "Capitalize All With Exceptions"
        '
        'chkUseSpeaker2Configuration
        '
        Me.chkUseSpeaker2Configuration.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseSpeaker2Configuration.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkUseSpeaker2Configuration.Location = New System.Drawing.Point(35, 179)
        Me.chkUseSpeaker2Configuration.Name = "chkUseSpeaker2Configuration"
        Me.chkUseSpeaker2Configuration.Size = New System.Drawing.Size(185, 20)
        Me.chkUseSpeaker2Configuration.TabIndex = 6
        Me.chkUseSpeaker2Configuration.Text = "Use Speaker 2 Configuration"
        '
        'btnRealtimeSettingsReceiver
        '
        Me.btnRealtimeSettingsReceiver.Location = New System.Drawing.Point(320, 277)
        Me.btnRealtimeSettingsReceiver.Name = "btnRealtimeSettingsReceiver"
        Me.btnRealtimeSettingsReceiver.Size = New System.Drawing.Size(190, 28)
        Me.btnRealtimeSettingsReceiver.TabIndex = 17
        Me.btnRealtimeSettingsReceiver.Text = "Edit Realtime Settings, Receiver"
        '
        'btnRealtimeSettingsSender
        '
        Me.btnRealtimeSettingsSender.Location = New System.Drawing.Point(124, 277)
        Me.btnRealtimeSettingsSender.Name = "btnRealtimeSettingsSender"
        Me.btnRealtimeSettingsSender.Size = New System.Drawing.Size(190, 28)
        Me.btnRealtimeSettingsSender.TabIndex = 16
        Me.btnRealtimeSettingsSender.Text = "Edit Realtime Settings, Sender"
        '
        'chkCaptioningAddsNewLineAfterSentence
        '
        Me.chkCaptioningAddsNewLineAfterSentence.BackColor = System.Drawing.SystemColors.Control
        Me.chkCaptioningAddsNewLineAfterSentence.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkCaptioningAddsNewLineAfterSentence.Location = New System.Drawing.Point(35, 153)
        Me.chkCaptioningAddsNewLineAfterSentence.Name = "chkCaptioningAddsNewLineAfterSentence"
        Me.chkCaptioningAddsNewLineAfterSentence.Size = New System.Drawing.Size(242, 20)
        Me.chkCaptioningAddsNewLineAfterSentence.TabIndex = 5
        Me.chkCaptioningAddsNewLineAfterSentence.Text = "Captioning Adds New Line After Sentence"
        '
        'chkMarkersAddPunctuation
        '
        Me.chkMarkersAddPunctuation.BackColor = System.Drawing.SystemColors.Control
        Me.chkMarkersAddPunctuation.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkMarkersAddPunctuation.Location = New System.Drawing.Point(35, 127)
        Me.chkMarkersAddPunctuation.Name = "chkMarkersAddPunctuation"
        Me.chkMarkersAddPunctuation.Size = New System.Drawing.Size(154, 20)
        Me.chkMarkersAddPunctuation.TabIndex = 4
        Me.chkMarkersAddPunctuation.Text = "Markers Add Punctuation"
        '
        'UltraTabPageControl14
        '
        Me.UltraTabPageControl14.Controls.Add(Me.Speakers)
        Me.UltraTabPageControl14.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl14.Name = "UltraTabPageControl14"
        Me.UltraTabPageControl14.Size = New System.Drawing.Size(648, 354)
        '
        'Speakers
        '
        Me.Speakers.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Speakers.Location = New System.Drawing.Point(57, 22)
        Me.Speakers.Name = "Speakers"
        Me.Speakers.Size = New System.Drawing.Size(532, 302)
        Me.Speakers.TabIndex = 0
        Me.Speakers.UseSpeakerConfig = False
        '
        'UltraTabPageControl15
        '
        Me.UltraTabPageControl15.Controls.Add(Me.Untrans)
        Me.UltraTabPageControl15.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl15.Name = "UltraTabPageControl15"
        Me.UltraTabPageControl15.Size = New System.Drawing.Size(648, 354)
        '
        'Untrans
        '
        Me.Untrans.Location = New System.Drawing.Point(57, 22)
        Me.Untrans.Name = "Untrans"
        Me.Untrans.Size = New System.Drawing.Size(532, 302)
        Me.Untrans.TabIndex = 0
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.rtfSpeaker)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(648, 354)
        '
        'rtfSpeaker
        '
        Me.rtfSpeaker.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtfSpeaker.Location = New System.Drawing.Point(2, 6)
        Me.rtfSpeaker.Name = "rtfSpeaker"
        Me.rtfSpeaker.Size = New System.Drawing.Size(642, 344)
        Me.rtfSpeaker.TabIndex = 1
        '
        'UltraTabPageControl11
        '
        Me.UltraTabPageControl11.Controls.Add(Me.rtfSpeaker2)
        Me.UltraTabPageControl11.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl11.Name = "UltraTabPageControl11"
        Me.UltraTabPageControl11.Size = New System.Drawing.Size(648, 354)
        '
        'rtfSpeaker2
        '
        Me.rtfSpeaker2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtfSpeaker2.Location = New System.Drawing.Point(3, 5)
        Me.rtfSpeaker2.Name = "rtfSpeaker2"
        Me.rtfSpeaker2.Size = New System.Drawing.Size(642, 344)
        Me.rtfSpeaker2.TabIndex = 2
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.rtfQA)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(648, 354)
        '
        'rtfQA
        '
        Me.rtfQA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtfQA.Location = New System.Drawing.Point(2, 6)
        Me.rtfQA.Name = "rtfQA"
        Me.rtfQA.Size = New System.Drawing.Size(642, 344)
        Me.rtfQA.TabIndex = 2
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Controls.Add(Me.UltraLabel16)
        Me.UltraTabPageControl8.Controls.Add(Me.txtCustomText)
        Me.UltraTabPageControl8.Controls.Add(Me.rtfCustom)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(648, 354)
        '
        'UltraLabel16
        '
        Appearance48.TextVAlignAsString = "Middle"
        Me.UltraLabel16.Appearance = Appearance48
        Me.UltraLabel16.Location = New System.Drawing.Point(14, 7)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel16.TabIndex = 5
        Me.UltraLabel16.Text = "Custom Text:"
        '
        'txtCustomText
        '
        Me.txtCustomText.Location = New System.Drawing.Point(182, 7)
        Me.txtCustomText.Name = "txtCustomText"
        Me.txtCustomText.Size = New System.Drawing.Size(99, 21)
        Me.txtCustomText.TabIndex = 4
        '
        'rtfCustom
        '
        Me.rtfCustom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtfCustom.Location = New System.Drawing.Point(2, 34)
        Me.rtfCustom.Name = "rtfCustom"
        Me.rtfCustom.Size = New System.Drawing.Size(642, 316)
        Me.rtfCustom.TabIndex = 3
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.UltraLabel17)
        Me.UltraTabPageControl9.Controls.Add(Me.txtCustomText2)
        Me.UltraTabPageControl9.Controls.Add(Me.rtfCustom2)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(648, 354)
        '
        'UltraLabel17
        '
        Appearance49.TextVAlignAsString = "Middle"
        Me.UltraLabel17.Appearance = Appearance49
        Me.UltraLabel17.Location = New System.Drawing.Point(14, 7)
        Me.UltraLabel17.Name = "UltraLabel17"
        Me.UltraLabel17.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel17.TabIndex = 8
        Me.UltraLabel17.Text = "Custom Text:"
        '
        'txtCustomText2
        '
        Me.txtCustomText2.Location = New System.Drawing.Point(182, 7)
        Me.txtCustomText2.Name = "txtCustomText2"
        Me.txtCustomText2.Size = New System.Drawing.Size(99, 21)
        Me.txtCustomText2.TabIndex = 7
        '
        'rtfCustom2
        '
        Me.rtfCustom2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtfCustom2.Location = New System.Drawing.Point(2, 34)
        Me.rtfCustom2.Name = "rtfCustom2"
        Me.rtfCustom2.Size = New System.Drawing.Size(642, 316)
        Me.rtfCustom2.TabIndex = 6
        '
        'UltraTabPageControl10
        '
        Me.UltraTabPageControl10.Controls.Add(Me.UltraLabel18)
        Me.UltraTabPageControl10.Controls.Add(Me.txtCustomText3)
        Me.UltraTabPageControl10.Controls.Add(Me.rtfCustom3)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(648, 354)
        '
        'UltraLabel18
        '
        Appearance50.TextVAlignAsString = "Middle"
        Me.UltraLabel18.Appearance = Appearance50
        Me.UltraLabel18.Location = New System.Drawing.Point(14, 7)
        Me.UltraLabel18.Name = "UltraLabel18"
        Me.UltraLabel18.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel18.TabIndex = 8
        Me.UltraLabel18.Text = "Custom Text:"
        '
        'txtCustomText3
        '
        Me.txtCustomText3.Location = New System.Drawing.Point(182, 7)
        Me.txtCustomText3.Name = "txtCustomText3"
        Me.txtCustomText3.Size = New System.Drawing.Size(99, 21)
        Me.txtCustomText3.TabIndex = 7
        '
        'rtfCustom3
        '
        Me.rtfCustom3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtfCustom3.Location = New System.Drawing.Point(2, 34)
        Me.rtfCustom3.Name = "rtfCustom3"
        Me.rtfCustom3.Size = New System.Drawing.Size(642, 316)
        Me.rtfCustom3.TabIndex = 6
        '
        'pageReplacementFields
        '
        Me.pageReplacementFields.Controls.Add(Me.btnDown)
        Me.pageReplacementFields.Controls.Add(Me.btnUp)
        Me.pageReplacementFields.Controls.Add(Me.btnEditReplacementField)
        Me.pageReplacementFields.Controls.Add(Me.btnDeleteReplacementField)
        Me.pageReplacementFields.Controls.Add(Me.btnAddReplacementField)
        Me.pageReplacementFields.Controls.Add(Me.grdReplacementField)
        Me.pageReplacementFields.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageReplacementFields.Name = "pageReplacementFields"
        Me.pageReplacementFields.Size = New System.Drawing.Size(648, 354)
        '
        'btnDown
        '
        Me.btnDown.Font = New System.Drawing.Font("Wingdings 3", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnDown.Location = New System.Drawing.Point(66, 156)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(22, 48)
        Me.btnDown.TabIndex = 55
        Me.btnDown.Text = "$"
        '
        'btnUp
        '
        Me.btnUp.Font = New System.Drawing.Font("Wingdings 3", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnUp.Location = New System.Drawing.Point(66, 108)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(22, 48)
        Me.btnUp.TabIndex = 54
        Me.btnUp.Text = "#"
        '
        'btnEditReplacementField
        '
        Me.btnEditReplacementField.Location = New System.Drawing.Point(284, 316)
        Me.btnEditReplacementField.Name = "btnEditReplacementField"
        Me.btnEditReplacementField.Size = New System.Drawing.Size(75, 23)
        Me.btnEditReplacementField.TabIndex = 53
        Me.btnEditReplacementField.Text = "Edit"
        '
        'btnDeleteReplacementField
        '
        Me.btnDeleteReplacementField.Location = New System.Drawing.Point(362, 316)
        Me.btnDeleteReplacementField.Name = "btnDeleteReplacementField"
        Me.btnDeleteReplacementField.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteReplacementField.TabIndex = 13
        Me.btnDeleteReplacementField.Text = "Delete"
        '
        'btnAddReplacementField
        '
        Me.btnAddReplacementField.Location = New System.Drawing.Point(206, 316)
        Me.btnAddReplacementField.Name = "btnAddReplacementField"
        Me.btnAddReplacementField.Size = New System.Drawing.Size(75, 23)
        Me.btnAddReplacementField.TabIndex = 12
        Me.btnAddReplacementField.Text = "Add"
        '
        'grdReplacementField
        '
        Me.grdReplacementField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
                    Or System.Windows.Forms.AnchorStyles.Right) _
                    Or System.Windows.Forms.AnchorStyles.Bottom, System.Windows.Forms.AnchorStyles)
        Me.grdReplacementField.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdReplacementField.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdReplacementField.DisplayLayout.GroupByBox.ShowBandLabels = Infragistics.Win.UltraWinGrid.ShowBandLabels.None
        Me.grdReplacementField.DisplayLayout.MaxColScrollRegions = 1
        Me.grdReplacementField.DisplayLayout.MaxRowScrollRegions = 1
        Me.grdReplacementField.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdReplacementField.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdReplacementField.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
        Me.grdReplacementField.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grdReplacementField.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdReplacementField.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.grdReplacementField.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.grdReplacementField.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        Me.grdReplacementField.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.[Select]
        Me.grdReplacementField.DisplayLayout.Override.NullText = ""
        Me.grdReplacementField.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdReplacementField.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Fixed
        Me.grdReplacementField.DisplayLayout.Override.RowSizingArea = Infragistics.Win.UltraWinGrid.RowSizingArea.RowSelectorsOnly
        Me.grdReplacementField.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdReplacementField.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdReplacementField.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdReplacementField.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.grdReplacementField.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.MultiBand
        Me.grdReplacementField.Location = New System.Drawing.Point(99, 10)
        Me.grdReplacementField.Name = "grdReplacementField"
        Me.grdReplacementField.Size = New System.Drawing.Size(451, 292)
        Me.grdReplacementField.TabIndex = 52
        Me.grdReplacementField.Text = "Replacement Fields"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.btnClearPrintSet)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel15)
        Me.UltraTabPageControl1.Controls.Add(Me.cboPrintSet)
        Me.UltraTabPageControl1.Controls.Add(Me.btnOpenLayout)
        Me.UltraTabPageControl1.Controls.Add(Me.btnOpenCert)
        Me.UltraTabPageControl1.Controls.Add(Me.btnOpenCover)
        Me.UltraTabPageControl1.Controls.Add(Me.btnBrowseLayout)
        Me.UltraTabPageControl1.Controls.Add(Me.txtLayout)
        Me.UltraTabPageControl1.Controls.Add(Me.lblLayout)
        Me.UltraTabPageControl1.Controls.Add(Me.btnBrowseCert)
        Me.UltraTabPageControl1.Controls.Add(Me.txtCert)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel2)
        Me.UltraTabPageControl1.Controls.Add(Me.btnBrowseCover)
        Me.UltraTabPageControl1.Controls.Add(Me.txtCover)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel1)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(648, 354)
        '
        'btnClearPrintSet
        '
        Me.btnClearPrintSet.Location = New System.Drawing.Point(373, 78)
        Me.btnClearPrintSet.Name = "btnClearPrintSet"
        Me.btnClearPrintSet.Size = New System.Drawing.Size(93, 28)
        Me.btnClearPrintSet.TabIndex = 175
        Me.btnClearPrintSet.Text = "Clear Print Set"
        '
        'UltraLabel15
        '
        Appearance51.TextHAlignAsString = "Right"
        Appearance51.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = Appearance51
        Me.UltraLabel15.Location = New System.Drawing.Point(202, 51)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(61, 23)
        Me.UltraLabel15.TabIndex = 173
        Me.UltraLabel15.Text = "Print Set:"
        '
        'cboPrintSet
        '
        Me.cboPrintSet.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cboPrintSet.Location = New System.Drawing.Point(269, 51)
        Me.cboPrintSet.Name = "cboPrintSet"
        Me.cboPrintSet.Size = New System.Drawing.Size(197, 21)
        Me.cboPrintSet.TabIndex = 172
        '
        'btnOpenLayout
        '
        Me.btnOpenLayout.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOpenLayout.Location = New System.Drawing.Point(478, 191)
        Me.btnOpenLayout.Name = "btnOpenLayout"
        Me.btnOpenLayout.Size = New System.Drawing.Size(75, 23)
        Me.btnOpenLayout.TabIndex = 14
        Me.btnOpenLayout.Text = "Open"
        '
        'btnOpenCert
        '
        Me.btnOpenCert.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOpenCert.Location = New System.Drawing.Point(478, 159)
        Me.btnOpenCert.Name = "btnOpenCert"
        Me.btnOpenCert.Size = New System.Drawing.Size(75, 23)
        Me.btnOpenCert.TabIndex = 13
        Me.btnOpenCert.Text = "Open"
        '
        'btnOpenCover
        '
        Me.btnOpenCover.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOpenCover.Location = New System.Drawing.Point(478, 127)
        Me.btnOpenCover.Name = "btnOpenCover"
        Me.btnOpenCover.Size = New System.Drawing.Size(75, 23)
        Me.btnOpenCover.TabIndex = 12
        Me.btnOpenCover.Text = "Open"
        '
        'btnBrowseLayout
        '
        Me.btnBrowseLayout.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseLayout.Location = New System.Drawing.Point(564, 191)
        Me.btnBrowseLayout.Name = "btnBrowseLayout"
        Me.btnBrowseLayout.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseLayout.TabIndex = 11
        Me.btnBrowseLayout.Text = "Browse"
        '
        'txtLayout
        '
        Me.txtLayout.Location = New System.Drawing.Point(64, 193)
        Me.txtLayout.Name = "txtLayout"
        Me.txtLayout.Size = New System.Drawing.Size(402, 21)
        Me.txtLayout.TabIndex = 10
        '
        'lblLayout
        '
        Appearance52.TextHAlignAsString = "Right"
        Appearance52.TextVAlignAsString = "Middle"
        Me.lblLayout.Appearance = Appearance52
        Me.lblLayout.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.lblLayout.Location = New System.Drawing.Point(16, 191)
        Me.lblLayout.Name = "lblLayout"
        Me.lblLayout.Size = New System.Drawing.Size(42, 23)
        Me.lblLayout.TabIndex = 10
        Me.lblLayout.Text = "Layout:"
        '
        'btnBrowseCert
        '
        Me.btnBrowseCert.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseCert.Location = New System.Drawing.Point(564, 159)
        Me.btnBrowseCert.Name = "btnBrowseCert"
        Me.btnBrowseCert.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseCert.TabIndex = 9
        Me.btnBrowseCert.Text = "Browse"
        '
        'txtCert
        '
        Me.txtCert.Location = New System.Drawing.Point(64, 161)
        Me.txtCert.Name = "txtCert"
        Me.txtCert.Size = New System.Drawing.Size(402, 21)
        Me.txtCert.TabIndex = 8
        '
        'UltraLabel2
        '
        Appearance53.TextHAlignAsString = "Right"
        Appearance53.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance53
        Me.UltraLabel2.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel2.Location = New System.Drawing.Point(16, 159)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(42, 23)
        Me.UltraLabel2.TabIndex = 7
        Me.UltraLabel2.Text = "Cert:"
        '
        'btnBrowseCover
        '
        Me.btnBrowseCover.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseCover.Location = New System.Drawing.Point(564, 127)
        Me.btnBrowseCover.Name = "btnBrowseCover"
        Me.btnBrowseCover.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseCover.TabIndex = 7
        Me.btnBrowseCover.Text = "Browse"
        '
        'txtCover
        '
        Me.txtCover.Location = New System.Drawing.Point(64, 129)
        Me.txtCover.Name = "txtCover"
        Me.txtCover.Size = New System.Drawing.Size(402, 21)
        Me.txtCover.TabIndex = 6
        '
        'UltraLabel1
        '
        Appearance69.TextHAlignAsString = "Right"
        Appearance69.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance69
        Me.UltraLabel1.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel1.Location = New System.Drawing.Point(16, 127)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(42, 23)
        Me.UltraLabel1.TabIndex = 4
        Me.UltraLabel1.Text = "Cover:"
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.txtList1)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel13)
        Me.UltraTabPageControl5.Controls.Add(Me.txtList9)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel12)
        Me.UltraTabPageControl5.Controls.Add(Me.txtList8)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel11)
        Me.UltraTabPageControl5.Controls.Add(Me.txtList7)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel10)
        Me.UltraTabPageControl5.Controls.Add(Me.txtList6)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel9)
        Me.UltraTabPageControl5.Controls.Add(Me.txtList5)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel8)
        Me.UltraTabPageControl5.Controls.Add(Me.txtList4)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel7)
        Me.UltraTabPageControl5.Controls.Add(Me.txtList3)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel6)
        Me.UltraTabPageControl5.Controls.Add(Me.txtList2)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel5)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(648, 354)
        '
        'txtList1
        '
        Me.txtList1.Location = New System.Drawing.Point(204, 32)
        Me.txtList1.Name = "txtList1"
        Me.txtList1.Size = New System.Drawing.Size(272, 21)
        Me.txtList1.TabIndex = 24
        '
        'UltraLabel13
        '
        Appearance54.TextHAlignAsString = "Right"
        Appearance54.TextVAlignAsString = "Middle"
        Me.UltraLabel13.Appearance = Appearance54
        Me.UltraLabel13.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel13.Location = New System.Drawing.Point(132, 30)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel13.TabIndex = 23
        Me.UltraLabel13.Text = "List Name 1:"
        '
        'txtList9
        '
        Me.txtList9.Location = New System.Drawing.Point(204, 286)
        Me.txtList9.Name = "txtList9"
        Me.txtList9.Size = New System.Drawing.Size(272, 21)
        Me.txtList9.TabIndex = 22
        '
        'UltraLabel12
        '
        Appearance71.TextHAlignAsString = "Right"
        Appearance71.TextVAlignAsString = "Middle"
        Me.UltraLabel12.Appearance = Appearance71
        Me.UltraLabel12.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel12.Location = New System.Drawing.Point(132, 284)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel12.TabIndex = 21
        Me.UltraLabel12.Text = "List Name 9:"
        '
        'txtList8
        '
        Me.txtList8.Location = New System.Drawing.Point(204, 254)
        Me.txtList8.Name = "txtList8"
        Me.txtList8.Size = New System.Drawing.Size(272, 21)
        Me.txtList8.TabIndex = 20
        '
        'UltraLabel11
        '
        Appearance72.TextHAlignAsString = "Right"
        Appearance72.TextVAlignAsString = "Middle"
        Me.UltraLabel11.Appearance = Appearance72
        Me.UltraLabel11.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel11.Location = New System.Drawing.Point(132, 252)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel11.TabIndex = 19
        Me.UltraLabel11.Text = "List Name 8:"
        '
        'txtList7
        '
        Me.txtList7.Location = New System.Drawing.Point(204, 222)
        Me.txtList7.Name = "txtList7"
        Me.txtList7.Size = New System.Drawing.Size(272, 21)
        Me.txtList7.TabIndex = 18
        '
        'UltraLabel10
        '
        Appearance74.TextHAlignAsString = "Right"
        Appearance74.TextVAlignAsString = "Middle"
        Me.UltraLabel10.Appearance = Appearance74
        Me.UltraLabel10.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel10.Location = New System.Drawing.Point(132, 220)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel10.TabIndex = 17
        Me.UltraLabel10.Text = "List Name 7:"
        '
        'txtList6
        '
        Me.txtList6.Location = New System.Drawing.Point(204, 190)
        Me.txtList6.Name = "txtList6"
        Me.txtList6.Size = New System.Drawing.Size(272, 21)
        Me.txtList6.TabIndex = 16
        '
        'UltraLabel9
        '
        Appearance73.TextHAlignAsString = "Right"
        Appearance73.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance73
        Me.UltraLabel9.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel9.Location = New System.Drawing.Point(132, 188)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel9.TabIndex = 15
        Me.UltraLabel9.Text = "List Name 6:"
        '
        'txtList5
        '
        Me.txtList5.Location = New System.Drawing.Point(204, 158)
        Me.txtList5.Name = "txtList5"
        Me.txtList5.Size = New System.Drawing.Size(272, 21)
        Me.txtList5.TabIndex = 14
        '
        'UltraLabel8
        '
        Appearance55.TextHAlignAsString = "Right"
        Appearance55.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance55
        Me.UltraLabel8.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel8.Location = New System.Drawing.Point(132, 156)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel8.TabIndex = 13
        Me.UltraLabel8.Text = "List Name 5:"
        '
        'txtList4
        '
        Me.txtList4.Location = New System.Drawing.Point(204, 126)
        Me.txtList4.Name = "txtList4"
        Me.txtList4.Size = New System.Drawing.Size(272, 21)
        Me.txtList4.TabIndex = 12
        '
        'UltraLabel7
        '
        Appearance56.TextHAlignAsString = "Right"
        Appearance56.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance56
        Me.UltraLabel7.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel7.Location = New System.Drawing.Point(132, 124)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel7.TabIndex = 11
        Me.UltraLabel7.Text = "List Name 4:"
        '
        'txtList3
        '
        Me.txtList3.Location = New System.Drawing.Point(204, 94)
        Me.txtList3.Name = "txtList3"
        Me.txtList3.Size = New System.Drawing.Size(272, 21)
        Me.txtList3.TabIndex = 10
        '
        'UltraLabel6
        '
        Appearance57.TextHAlignAsString = "Right"
        Appearance57.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance57
        Me.UltraLabel6.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel6.Location = New System.Drawing.Point(132, 92)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel6.TabIndex = 9
        Me.UltraLabel6.Text = "List Name 3:"
        '
        'txtList2
        '
        Me.txtList2.Location = New System.Drawing.Point(204, 62)
        Me.txtList2.Name = "txtList2"
        Me.txtList2.Size = New System.Drawing.Size(272, 21)
        Me.txtList2.TabIndex = 8
        '
        'UltraLabel5
        '
        Appearance58.TextHAlignAsString = "Right"
        Appearance58.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance58
        Me.UltraLabel5.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.UltraLabel5.Location = New System.Drawing.Point(132, 60)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel5.TabIndex = 7
        Me.UltraLabel5.Text = "List Name 2:"
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.lstAttachments)
        Me.UltraTabPageControl6.Controls.Add(Me.btnRemoveAttachment)
        Me.UltraTabPageControl6.Controls.Add(Me.btnAddAttachment)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(648, 354)
        '
        'lstAttachments
        '
        Me.lstAttachments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstAttachments.HorizontalScrollbar = True
        Me.lstAttachments.Location = New System.Drawing.Point(22, 24)
        Me.lstAttachments.Name = "lstAttachments"
        Me.lstAttachments.ScrollAlwaysVisible = True
        Me.lstAttachments.Size = New System.Drawing.Size(598, 275)
        Me.lstAttachments.TabIndex = 18
        '
        'btnRemoveAttachment
        '
        Me.btnRemoveAttachment.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnRemoveAttachment.Location = New System.Drawing.Point(324, 314)
        Me.btnRemoveAttachment.Name = "btnRemoveAttachment"
        Me.btnRemoveAttachment.Size = New System.Drawing.Size(75, 23)
        Me.btnRemoveAttachment.TabIndex = 17
        Me.btnRemoveAttachment.Text = "Remove"
        '
        'btnAddAttachment
        '
        Me.btnAddAttachment.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnAddAttachment.Location = New System.Drawing.Point(246, 314)
        Me.btnAddAttachment.Name = "btnAddAttachment"
        Me.btnAddAttachment.Size = New System.Drawing.Size(75, 23)
        Me.btnAddAttachment.TabIndex = 16
        Me.btnAddAttachment.Text = "Add"
        '
        'UltraTabPageControl12
        '
        Me.UltraTabPageControl12.Controls.Add(Me.cboCharacterSpacing)
        Me.UltraTabPageControl12.Controls.Add(Me.UltraLabel4)
        Me.UltraTabPageControl12.Controls.Add(Me.chkUsePresentFont)
        Me.UltraTabPageControl12.Controls.Add(Me.grpPresentFont)
        Me.UltraTabPageControl12.Controls.Add(Me.btnBrowse)
        Me.UltraTabPageControl12.Controls.Add(Me.txtOther)
        Me.UltraTabPageControl12.Controls.Add(Me.UltraLabel14)
        Me.UltraTabPageControl12.Controls.Add(Me.optWordProcessor)
        Me.UltraTabPageControl12.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl12.Name = "UltraTabPageControl12"
        Me.UltraTabPageControl12.Size = New System.Drawing.Size(648, 354)
        '
        'cboCharacterSpacing
        '
        Me.cboCharacterSpacing.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cboCharacterSpacing.Location = New System.Drawing.Point(111, 147)
        Me.cboCharacterSpacing.Name = "cboCharacterSpacing"
        Me.cboCharacterSpacing.Size = New System.Drawing.Size(157, 21)
        Me.cboCharacterSpacing.TabIndex = 160
        '
        'UltraLabel4
        '
        Appearance59.TextHAlignAsString = "Right"
        Appearance59.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance59
        Me.UltraLabel4.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel4.Location = New System.Drawing.Point(3, 142)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(102, 30)
        Me.UltraLabel4.TabIndex = 159
        Me.UltraLabel4.Text = "Character Spacing:"
        '
        'chkUsePresentFont
        '
        Me.chkUsePresentFont.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkUsePresentFont.BackColorInternal = System.Drawing.Color.WhiteSmoke
        Me.chkUsePresentFont.Location = New System.Drawing.Point(293, 3)
        Me.chkUsePresentFont.Name = "chkUsePresentFont"
        Me.chkUsePresentFont.Size = New System.Drawing.Size(120, 20)
        Me.chkUsePresentFont.TabIndex = 156
        Me.chkUsePresentFont.Text = "Use Present Font"
        '
        'grpPresentFont
        '
        Me.grpPresentFont.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpPresentFont.Controls.Add(Me.txtCustomLineSpacingSize)
        Me.grpPresentFont.Controls.Add(Me.chkCustomLineSpacingSize)
        Me.grpPresentFont.Controls.Add(Me.chkAllCaps)
        Me.grpPresentFont.Controls.Add(Me.chkItalic)
        Me.grpPresentFont.Controls.Add(Me.chkUnderline)
        Me.grpPresentFont.Controls.Add(Me.chkBold)
        Me.grpPresentFont.Controls.Add(Me.cboLineSpacing)
        Me.grpPresentFont.Controls.Add(Me.UltraLabel34)
        Me.grpPresentFont.Controls.Add(Me.cboFont)
        Me.grpPresentFont.Controls.Add(Me.udFontSize)
        Me.grpPresentFont.Controls.Add(Me.UltraLabel37)
        Me.grpPresentFont.Controls.Add(Me.UltraLabel3)
        Me.grpPresentFont.Location = New System.Drawing.Point(309, 29)
        Me.grpPresentFont.Name = "grpPresentFont"
        Me.grpPresentFont.Size = New System.Drawing.Size(330, 180)
        Me.grpPresentFont.TabIndex = 157
        Me.grpPresentFont.TabStop = False
        Me.grpPresentFont.Text = "Present Font"
        '
        'txtCustomLineSpacingSize
        '
        Me.txtCustomLineSpacingSize.Enabled = False
        Me.txtCustomLineSpacingSize.Location = New System.Drawing.Point(134, 138)
        Me.txtCustomLineSpacingSize.Name = "txtCustomLineSpacingSize"
        Me.txtCustomLineSpacingSize.Size = New System.Drawing.Size(144, 21)
        Me.txtCustomLineSpacingSize.TabIndex = 123
        Me.txtCustomLineSpacingSize.Text = "0"
        '
        'chkCustomLineSpacingSize
        '
        Me.chkCustomLineSpacingSize.Location = New System.Drawing.Point(38, 136)
        Me.chkCustomLineSpacingSize.Name = "chkCustomLineSpacingSize"
        Me.chkCustomLineSpacingSize.Size = New System.Drawing.Size(86, 28)
        Me.chkCustomLineSpacingSize.TabIndex = 122
        Me.chkCustomLineSpacingSize.Text = "Use Custom Size"
        '
        'chkAllCaps
        '
        Me.chkAllCaps.Location = New System.Drawing.Point(186, 50)
        Me.chkAllCaps.Name = "chkAllCaps"
        Me.chkAllCaps.Size = New System.Drawing.Size(66, 20)
        Me.chkAllCaps.TabIndex = 119
        Me.chkAllCaps.Text = "All Caps"
        '
        'chkItalic
        '
        Me.chkItalic.Location = New System.Drawing.Point(132, 50)
        Me.chkItalic.Name = "chkItalic"
        Me.chkItalic.Size = New System.Drawing.Size(50, 20)
        Me.chkItalic.TabIndex = 118
        Me.chkItalic.Text = "Italics"
        '
        'chkUnderline
        '
        Me.chkUnderline.Location = New System.Drawing.Point(56, 50)
        Me.chkUnderline.Name = "chkUnderline"
        Me.chkUnderline.Size = New System.Drawing.Size(72, 20)
        Me.chkUnderline.TabIndex = 117
        Me.chkUnderline.Text = "Underline"
        '
        'chkBold
        '
        Me.chkBold.Location = New System.Drawing.Point(4, 50)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Size = New System.Drawing.Size(48, 20)
        Me.chkBold.TabIndex = 116
        Me.chkBold.Text = "Bold"
        '
        'cboLineSpacing
        '
        Me.cboLineSpacing.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboLineSpacing.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboLineSpacing.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboLineSpacing.Location = New System.Drawing.Point(98, 104)
        Me.cboLineSpacing.Name = "cboLineSpacing"
        Me.cboLineSpacing.Size = New System.Drawing.Size(144, 22)
        Me.cboLineSpacing.TabIndex = 121
        '
        'UltraLabel34
        '
        Appearance60.TextHAlignAsString = "Right"
        Me.UltraLabel34.Appearance = Appearance60
        Me.UltraLabel34.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel34.Location = New System.Drawing.Point(2, 78)
        Me.UltraLabel34.Name = "UltraLabel34"
        Me.UltraLabel34.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel34.TabIndex = 144
        Me.UltraLabel34.Text = "Size:"
        '
        'cboFont
        '
        Me.cboFont.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cboFont.Location = New System.Drawing.Point(96, 20)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(144, 21)
        Me.cboFont.TabIndex = 115
        '
        'udFontSize
        '
        Me.udFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udFontSize.Location = New System.Drawing.Point(98, 76)
        Me.udFontSize.Name = "udFontSize"
        Me.udFontSize.Size = New System.Drawing.Size(144, 20)
        Me.udFontSize.TabIndex = 120
        '
        'UltraLabel37
        '
        Appearance70.TextHAlignAsString = "Right"
        Me.UltraLabel37.Appearance = Appearance70
        Me.UltraLabel37.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel37.Location = New System.Drawing.Point(2, 24)
        Me.UltraLabel37.Name = "UltraLabel37"
        Me.UltraLabel37.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel37.TabIndex = 142
        Me.UltraLabel37.Text = "Font:"
        '
        'UltraLabel3
        '
        Appearance75.TextHAlignAsString = "Right"
        Me.UltraLabel3.Appearance = Appearance75
        Me.UltraLabel3.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel3.Location = New System.Drawing.Point(2, 106)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel3.TabIndex = 145
        Me.UltraLabel3.Text = "Line Spacing:"
        '
        'btnBrowse
        '
        Me.btnBrowse.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowse.Location = New System.Drawing.Point(212, 110)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(56, 23)
        Me.btnBrowse.TabIndex = 155
        Me.btnBrowse.Text = "Browse"
        '
        'txtOther
        '
        Me.txtOther.Location = New System.Drawing.Point(2, 112)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.Size = New System.Drawing.Size(204, 21)
        Me.txtOther.TabIndex = 154
        '
        'UltraLabel14
        '
        Appearance41.BackColor = System.Drawing.Color.Transparent
        Appearance41.ForeColor = System.Drawing.Color.Maroon
        Appearance41.TextHAlignAsString = "Left"
        Me.UltraLabel14.Appearance = Appearance41
        Me.UltraLabel14.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel14.Location = New System.Drawing.Point(4, 6)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(120, 18)
        Me.UltraLabel14.TabIndex = 152
        Me.UltraLabel14.Text = "Word Processor:"
        '
        'optWordProcessor
        '
        Appearance61.BackColor = System.Drawing.Color.Transparent
        Me.optWordProcessor.Appearance = Appearance61
        Me.optWordProcessor.BackColor = System.Drawing.Color.Transparent
        Me.optWordProcessor.BackColorInternal = System.Drawing.Color.Transparent
        Me.optWordProcessor.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem1.DataValue = "Word"
        ValueListItem1.DisplayText = "MS Word"
        ValueListItem2.DataValue = "WordPerfect"
        ValueListItem2.DisplayText = "Corel WordPerfect 11, 12"
        ValueListItem3.DataValue = "Other"
        Me.optWordProcessor.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.optWordProcessor.ItemSpacingVertical = 9
        Me.optWordProcessor.Location = New System.Drawing.Point(4, 34)
        Me.optWordProcessor.Name = "optWordProcessor"
        Me.optWordProcessor.Size = New System.Drawing.Size(190, 70)
        Me.optWordProcessor.TabIndex = 153
        Me.optWordProcessor.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.chkDotOrg)
        Me.UltraTabPageControl7.Controls.Add(Me.chkBlockBadWords)
        Me.UltraTabPageControl7.Controls.Add(Me.chkAddCommasToNumbers)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(648, 354)
        '
        'chkDotOrg
        '
        Me.chkDotOrg.BackColor = System.Drawing.SystemColors.Control
        Me.chkDotOrg.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkDotOrg.Location = New System.Drawing.Point(80, 98)
        Me.chkDotOrg.Name = "chkDotOrg"
        Me.chkDotOrg.Size = New System.Drawing.Size(478, 20)
        Me.chkDotOrg.TabIndex = 3
        Me.chkDotOrg.Text = "Lowercase .org, .com (Requires Using Exceptions)"
        '
        'chkBlockBadWords
        '
        Me.chkBlockBadWords.BackColor = System.Drawing.SystemColors.Control
        Me.chkBlockBadWords.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkBlockBadWords.Location = New System.Drawing.Point(80, 72)
        Me.chkBlockBadWords.Name = "chkBlockBadWords"
        Me.chkBlockBadWords.Size = New System.Drawing.Size(478, 20)
        Me.chkBlockBadWords.TabIndex = 2
        Me.chkBlockBadWords.Text = "Block Bad Words"
        '
        'chkAddCommasToNumbers
        '
        Me.chkAddCommasToNumbers.BackColor = System.Drawing.SystemColors.Control
        Me.chkAddCommasToNumbers.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkAddCommasToNumbers.Location = New System.Drawing.Point(80, 46)
        Me.chkAddCommasToNumbers.Name = "chkAddCommasToNumbers"
        Me.chkAddCommasToNumbers.Size = New System.Drawing.Size(478, 20)
        Me.chkAddCommasToNumbers.TabIndex = 1
        Me.chkAddCommasToNumbers.Text = "Add Commas To Numbers"
        '
        'UltraTabPageControl13
        '
        Me.UltraTabPageControl13.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl13.Name = "UltraTabPageControl13"
        Me.UltraTabPageControl13.Size = New System.Drawing.Size(648, 354)
        '
        'tabStyle
        '
        Me.tabStyle.BackColorInternal = System.Drawing.SystemColors.Control
        Me.tabStyle.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl1)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl3)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl4)
        Me.tabStyle.Controls.Add(Me.pageReplacementFields)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl2)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl5)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl6)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl7)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl8)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl9)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl10)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl11)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl12)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl14)
        Me.tabStyle.Controls.Add(Me.UltraTabPageControl15)
        Me.tabStyle.Location = New System.Drawing.Point(6, 36)
        Me.tabStyle.Name = "tabStyle"
        Me.tabStyle.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabStyle.Size = New System.Drawing.Size(652, 380)
        Me.tabStyle.TabIndex = 0
        UltraTab4.TabPage = Me.UltraTabPageControl2
        UltraTab4.Text = "General"
        UltraTab6.Key = "Speakers"
        UltraTab6.TabPage = Me.UltraTabPageControl14
        UltraTab6.Text = "Speakers"
        UltraTab5.Key = "Untranslates"
        UltraTab5.TabPage = Me.UltraTabPageControl15
        UltraTab5.Text = "Untranslates"
        UltraTab8.TabPage = Me.UltraTabPageControl3
        UltraTab8.Text = "Speaker Formatting"
        UltraTab9.Key = "Speaker2"
        UltraTab9.TabPage = Me.UltraTabPageControl11
        UltraTab9.Text = "Speaker 2 Configuration"
        UltraTab10.Key = "QAndA"
        UltraTab10.TabPage = Me.UltraTabPageControl4
        UltraTab10.Text = "Q and A Formatting"
        UltraTab11.TabPage = Me.UltraTabPageControl8
        UltraTab11.Text = "Custom Formatting"
        UltraTab12.TabPage = Me.UltraTabPageControl9
        UltraTab12.Text = "Custom 2"
        UltraTab7.TabPage = Me.UltraTabPageControl10
        UltraTab7.Text = "Custom 3"
        UltraTab1.Key = "ReplacementFields"
        UltraTab1.TabPage = Me.pageReplacementFields
        UltraTab1.Text = "Replacement Fields"
        UltraTab2.Key = "Includes"
        UltraTab2.TabPage = Me.UltraTabPageControl1
        UltraTab2.Text = "Layout and Includes"
        UltraTab3.Key = "Indexes"
        UltraTab3.TabPage = Me.UltraTabPageControl5
        UltraTab3.Text = "Indexes"
        UltraTab14.Key = "Attachments"
        UltraTab14.TabPage = Me.UltraTabPageControl6
        UltraTab14.Text = "Attachments"
        UltraTab13.Key = "Present"
        UltraTab13.TabPage = Me.UltraTabPageControl12
        UltraTab13.Text = "Present"
        UltraTab15.TabPage = Me.UltraTabPageControl7
        UltraTab15.Text = "Additional Formatting"
        Me.tabStyle.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab4, UltraTab6, UltraTab5, UltraTab8, UltraTab9, UltraTab10, UltraTab11, UltraTab12, UltraTab7, UltraTab1, UltraTab2, UltraTab3, UltraTab14, UltraTab13, UltraTab15})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(648, 354)
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(130, 10)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(402, 21)
        Me.txtTitle.TabIndex = 0
        Me.txtTitle.Text = "Untitled"
        '
        'lblTitle
        '
        Appearance99.TextHAlignAsString = "Right"
        Appearance99.TextVAlignAsString = "Middle"
        Me.lblTitle.Appearance = Appearance99
        Me.lblTitle.Location = New System.Drawing.Point(6, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(116, 23)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Title:"
        '
        'btnApply
        '
        Me.btnApply.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnApply.Location = New System.Drawing.Point(370, 422)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 16
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btnCancel.Location = New System.Drawing.Point(292, 422)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(214, 422)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 453)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(666, 23)
        Me.Status.TabIndex = 17
        '
        'chkForceASCIIEncoding
        '
        Me.chkForceASCIIEncoding.BackColor = System.Drawing.SystemColors.Control
        Me.chkForceASCIIEncoding.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkForceASCIIEncoding.Location = New System.Drawing.Point(223, 332)
        Me.chkForceASCIIEncoding.Name = "chkForceASCIIEncoding"
        Me.chkForceASCIIEncoding.Size = New System.Drawing.Size(224, 20)
        Me.chkForceASCIIEncoding.TabIndex = 183
        Me.chkForceASCIIEncoding.Text = "Force ASCII Encoding over Internet"
        '
        'StyleEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(666, 476)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabStyle)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StyleEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Style Editor"
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.cboDisplaySet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAverageCharctersPerSend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSendIntervalSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeakerConfigName2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeakerConfigName1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl14.ResumeLayout(False)
        Me.UltraTabPageControl15.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl11.ResumeLayout(False)
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.UltraTabPageControl8.PerformLayout()
        CType(Me.txtCustomText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl9.ResumeLayout(False)
        Me.UltraTabPageControl9.PerformLayout()
        CType(Me.txtCustomText2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl10.ResumeLayout(False)
        Me.UltraTabPageControl10.PerformLayout()
        CType(Me.txtCustomText3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageReplacementFields.ResumeLayout(False)
        CType(Me.grdReplacementField, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.cboPrintSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLayout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCover, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        CType(Me.txtList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtList9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtList8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtList7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtList6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtList5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtList4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtList3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtList2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl12.ResumeLayout(False)
        Me.UltraTabPageControl12.PerformLayout()
        CType(Me.cboCharacterSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPresentFont.ResumeLayout(False)
        Me.grpPresentFont.PerformLayout()
        CType(Me.txtCustomLineSpacingSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboLineSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOther, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optWordProcessor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl7.ResumeLayout(False)
        CType(Me.tabStyle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabStyle.ResumeLayout(False)
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
