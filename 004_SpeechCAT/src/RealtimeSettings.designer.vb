<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RealtimeSettings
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

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RealtimeSettings))
        Me.cboConnectionMethod = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.lblConnectionMethod = New Infragistics.Win.Misc.UltraLabel()
        Me.lblViewer = New Infragistics.Win.Misc.UltraLabel()
        Me.cboViewer = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.lblReceiversIPAddress = New Infragistics.Win.Misc.UltraLabel()
        Me.txtReceiversIPAddress = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtIPPort = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblPort = New Infragistics.Win.Misc.UltraLabel()
        Me.lblInternetSettings = New Infragistics.Win.Misc.UltraLabel()
        Me.lblSerialSettings = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCommPort = New Infragistics.Win.Misc.UltraLabel()
        Me.cboCommPort = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cboLineSpeed = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.lblLineSpeed = New Infragistics.Win.Misc.UltraLabel()
        Me.cboDataBit = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.lblDataBit = New Infragistics.Win.Misc.UltraLabel()
        Me.cboParity = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.lblParity = New Infragistics.Win.Misc.UltraLabel()
        Me.cboHandshaking = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.lblHandshaking = New Infragistics.Win.Misc.UltraLabel()
        Me.cboStopBit = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.lblStopBit = New Infragistics.Win.Misc.UltraLabel()
        Me.btnApply = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.lblCaptionEncoderSettings = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCharactersPerLine = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblCharactersPerLine = New Infragistics.Win.Misc.UltraLabel()
        Me.cboDataService = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.lblDataService = New Infragistics.Win.Misc.UltraLabel()
        Me.lblRollupRows = New Infragistics.Win.Misc.UltraLabel()
        Me.lblDisplayRow = New Infragistics.Win.Misc.UltraLabel()
        Me.udRollupRows = New System.Windows.Forms.NumericUpDown()
        Me.udDisplayRow = New System.Windows.Forms.NumericUpDown()
        Me.chkUserPass = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtUserName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblUserName = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPassword = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblPassword = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtFile = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblFileName = New Infragistics.Win.Misc.UltraLabel()
        Me.btnBrowseFile = New Infragistics.Win.Misc.UltraButton()
        Me.lblMyIPAddress = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPhoneNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblPhoneNumber = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.PresetDropDownList = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ubPing = New Infragistics.Win.Misc.UltraButton()
        Me.btnPortPint = New Infragistics.Win.Misc.UltraButton()
        Me.btnPresetInfo = New System.Windows.Forms.Button()
        CType(Me.cboConnectionMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiversIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIPPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCommPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboLineSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDataBit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboParity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboHandshaking, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboStopBit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCharactersPerLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDataService, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRollupRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udDisplayRow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPhoneNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PresetDropDownList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboConnectionMethod
        '
        Me.cboConnectionMethod.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboConnectionMethod.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboConnectionMethod.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboConnectionMethod.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboConnectionMethod.Location = New System.Drawing.Point(176, 4)
        Me.cboConnectionMethod.Name = "cboConnectionMethod"
        Me.cboConnectionMethod.Size = New System.Drawing.Size(218, 22)
        Me.cboConnectionMethod.TabIndex = 1
        '
        'lblConnectionMethod
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblConnectionMethod.Appearance = Appearance1
        Me.lblConnectionMethod.Location = New System.Drawing.Point(14, 2)
        Me.lblConnectionMethod.Name = "lblConnectionMethod"
        Me.lblConnectionMethod.Size = New System.Drawing.Size(158, 23)
        Me.lblConnectionMethod.TabIndex = 19
        Me.lblConnectionMethod.Text = "Connection Method:"
        '
        'lblViewer
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblViewer.Appearance = Appearance2
        Me.lblViewer.Location = New System.Drawing.Point(105, 30)
        Me.lblViewer.Name = "lblViewer"
        Me.lblViewer.Size = New System.Drawing.Size(67, 23)
        Me.lblViewer.TabIndex = 23
        Me.lblViewer.Text = "Viewer:"
        '
        'cboViewer
        '
        Me.cboViewer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboViewer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboViewer.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboViewer.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboViewer.Location = New System.Drawing.Point(176, 32)
        Me.cboViewer.Name = "cboViewer"
        Me.cboViewer.Size = New System.Drawing.Size(218, 22)
        Me.cboViewer.TabIndex = 2
        '
        'lblReceiversIPAddress
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblReceiversIPAddress.Appearance = Appearance3
        Me.lblReceiversIPAddress.Location = New System.Drawing.Point(14, 269)
        Me.lblReceiversIPAddress.Name = "lblReceiversIPAddress"
        Me.lblReceiversIPAddress.Size = New System.Drawing.Size(158, 10)
        Me.lblReceiversIPAddress.TabIndex = 24
        Me.lblReceiversIPAddress.Text = "Receiver's IP Address/URL:"
        '
        'txtReceiversIPAddress
        '
        Me.txtReceiversIPAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReceiversIPAddress.Location = New System.Drawing.Point(176, 264)
        Me.txtReceiversIPAddress.Name = "txtReceiversIPAddress"
        Me.txtReceiversIPAddress.Size = New System.Drawing.Size(180, 21)
        Me.txtReceiversIPAddress.TabIndex = 5
        '
        'txtIPPort
        '
        Me.txtIPPort.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtIPPort.Location = New System.Drawing.Point(398, 264)
        Me.txtIPPort.Name = "txtIPPort"
        Me.txtIPPort.Size = New System.Drawing.Size(68, 21)
        Me.txtIPPort.TabIndex = 6
        '
        'lblPort
        '
        Me.lblPort.Anchor = System.Windows.Forms.AnchorStyles.Top
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblPort.Appearance = Appearance4
        Me.lblPort.Location = New System.Drawing.Point(360, 262)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(34, 23)
        Me.lblPort.TabIndex = 26
        Me.lblPort.Text = "Port:"
        '
        'lblInternetSettings
        '
        Appearance5.ForeColor = System.Drawing.Color.Maroon
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.lblInternetSettings.Appearance = Appearance5
        Me.lblInternetSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInternetSettings.Location = New System.Drawing.Point(14, 241)
        Me.lblInternetSettings.Name = "lblInternetSettings"
        Me.lblInternetSettings.Size = New System.Drawing.Size(158, 10)
        Me.lblInternetSettings.TabIndex = 28
        Me.lblInternetSettings.Text = "Internet Settings:"
        '
        'lblSerialSettings
        '
        Appearance6.ForeColor = System.Drawing.Color.Maroon
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.lblSerialSettings.Appearance = Appearance6
        Me.lblSerialSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerialSettings.Location = New System.Drawing.Point(14, 297)
        Me.lblSerialSettings.Name = "lblSerialSettings"
        Me.lblSerialSettings.Size = New System.Drawing.Size(158, 10)
        Me.lblSerialSettings.TabIndex = 33
        Me.lblSerialSettings.Text = "Serial Settings:"
        '
        'lblCommPort
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.lblCommPort.Appearance = Appearance7
        Me.lblCommPort.Location = New System.Drawing.Point(14, 312)
        Me.lblCommPort.Name = "lblCommPort"
        Me.lblCommPort.Size = New System.Drawing.Size(158, 23)
        Me.lblCommPort.TabIndex = 29
        Me.lblCommPort.Text = "Comm Port:"
        '
        'cboCommPort
        '
        Me.cboCommPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCommPort.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboCommPort.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboCommPort.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboCommPort.Location = New System.Drawing.Point(176, 314)
        Me.cboCommPort.Name = "cboCommPort"
        Me.cboCommPort.Size = New System.Drawing.Size(292, 22)
        Me.cboCommPort.TabIndex = 7
        '
        'cboLineSpeed
        '
        Me.cboLineSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLineSpeed.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboLineSpeed.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboLineSpeed.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboLineSpeed.Location = New System.Drawing.Point(176, 342)
        Me.cboLineSpeed.Name = "cboLineSpeed"
        Me.cboLineSpeed.Size = New System.Drawing.Size(292, 22)
        Me.cboLineSpeed.TabIndex = 8
        '
        'lblLineSpeed
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.lblLineSpeed.Appearance = Appearance8
        Me.lblLineSpeed.Location = New System.Drawing.Point(14, 340)
        Me.lblLineSpeed.Name = "lblLineSpeed"
        Me.lblLineSpeed.Size = New System.Drawing.Size(158, 23)
        Me.lblLineSpeed.TabIndex = 35
        Me.lblLineSpeed.Text = "Line Speed:"
        '
        'cboDataBit
        '
        Me.cboDataBit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDataBit.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboDataBit.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboDataBit.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboDataBit.Location = New System.Drawing.Point(176, 398)
        Me.cboDataBit.Name = "cboDataBit"
        Me.cboDataBit.Size = New System.Drawing.Size(292, 22)
        Me.cboDataBit.TabIndex = 10
        '
        'lblDataBit
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.lblDataBit.Appearance = Appearance9
        Me.lblDataBit.Location = New System.Drawing.Point(14, 396)
        Me.lblDataBit.Name = "lblDataBit"
        Me.lblDataBit.Size = New System.Drawing.Size(158, 23)
        Me.lblDataBit.TabIndex = 39
        Me.lblDataBit.Text = "Data Bit:"
        '
        'cboParity
        '
        Me.cboParity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboParity.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboParity.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboParity.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboParity.Location = New System.Drawing.Point(176, 370)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(292, 22)
        Me.cboParity.TabIndex = 9
        '
        'lblParity
        '
        Appearance10.TextHAlignAsString = "Right"
        Appearance10.TextVAlignAsString = "Middle"
        Me.lblParity.Appearance = Appearance10
        Me.lblParity.Location = New System.Drawing.Point(14, 368)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(158, 23)
        Me.lblParity.TabIndex = 37
        Me.lblParity.Text = "Parity:"
        '
        'cboHandshaking
        '
        Me.cboHandshaking.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboHandshaking.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboHandshaking.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboHandshaking.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboHandshaking.Location = New System.Drawing.Point(176, 454)
        Me.cboHandshaking.Name = "cboHandshaking"
        Me.cboHandshaking.Size = New System.Drawing.Size(292, 22)
        Me.cboHandshaking.TabIndex = 12
        '
        'lblHandshaking
        '
        Appearance11.TextHAlignAsString = "Right"
        Appearance11.TextVAlignAsString = "Middle"
        Me.lblHandshaking.Appearance = Appearance11
        Me.lblHandshaking.Location = New System.Drawing.Point(14, 452)
        Me.lblHandshaking.Name = "lblHandshaking"
        Me.lblHandshaking.Size = New System.Drawing.Size(158, 23)
        Me.lblHandshaking.TabIndex = 43
        Me.lblHandshaking.Text = "Handshaking:"
        '
        'cboStopBit
        '
        Me.cboStopBit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStopBit.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboStopBit.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboStopBit.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboStopBit.Location = New System.Drawing.Point(176, 426)
        Me.cboStopBit.Name = "cboStopBit"
        Me.cboStopBit.Size = New System.Drawing.Size(292, 22)
        Me.cboStopBit.TabIndex = 11
        '
        'lblStopBit
        '
        Appearance12.TextHAlignAsString = "Right"
        Appearance12.TextVAlignAsString = "Middle"
        Me.lblStopBit.Appearance = Appearance12
        Me.lblStopBit.Location = New System.Drawing.Point(14, 424)
        Me.lblStopBit.Name = "lblStopBit"
        Me.lblStopBit.Size = New System.Drawing.Size(158, 23)
        Me.lblStopBit.TabIndex = 41
        Me.lblStopBit.Text = "Stop Bit:"
        '
        'btnApply
        '
        Me.btnApply.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnApply.Location = New System.Drawing.Point(202, 620)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 19
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(124, 620)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(46, 620)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        '
        'lblCaptionEncoderSettings
        '
        Appearance13.ForeColor = System.Drawing.Color.Maroon
        Appearance13.TextHAlignAsString = "Right"
        Appearance13.TextVAlignAsString = "Middle"
        Me.lblCaptionEncoderSettings.Appearance = Appearance13
        Me.lblCaptionEncoderSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaptionEncoderSettings.Location = New System.Drawing.Point(14, 513)
        Me.lblCaptionEncoderSettings.Name = "lblCaptionEncoderSettings"
        Me.lblCaptionEncoderSettings.Size = New System.Drawing.Size(158, 23)
        Me.lblCaptionEncoderSettings.TabIndex = 48
        Me.lblCaptionEncoderSettings.Text = "Caption Encoder Settings:"
        '
        'txtCharactersPerLine
        '
        Me.txtCharactersPerLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCharactersPerLine.Location = New System.Drawing.Point(176, 543)
        Me.txtCharactersPerLine.Name = "txtCharactersPerLine"
        Me.txtCharactersPerLine.Size = New System.Drawing.Size(124, 21)
        Me.txtCharactersPerLine.TabIndex = 13
        '
        'lblCharactersPerLine
        '
        Appearance14.TextHAlignAsString = "Right"
        Appearance14.TextVAlignAsString = "Middle"
        Me.lblCharactersPerLine.Appearance = Appearance14
        Me.lblCharactersPerLine.Location = New System.Drawing.Point(14, 541)
        Me.lblCharactersPerLine.Name = "lblCharactersPerLine"
        Me.lblCharactersPerLine.Size = New System.Drawing.Size(158, 23)
        Me.lblCharactersPerLine.TabIndex = 49
        Me.lblCharactersPerLine.Text = "Characters Per Line:"
        '
        'cboDataService
        '
        Me.cboDataService.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDataService.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboDataService.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboDataService.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboDataService.Location = New System.Drawing.Point(176, 571)
        Me.cboDataService.Name = "cboDataService"
        Me.cboDataService.Size = New System.Drawing.Size(124, 22)
        Me.cboDataService.TabIndex = 15
        '
        'lblDataService
        '
        Appearance15.TextHAlignAsString = "Right"
        Appearance15.TextVAlignAsString = "Middle"
        Me.lblDataService.Appearance = Appearance15
        Me.lblDataService.Location = New System.Drawing.Point(14, 569)
        Me.lblDataService.Name = "lblDataService"
        Me.lblDataService.Size = New System.Drawing.Size(158, 23)
        Me.lblDataService.TabIndex = 51
        Me.lblDataService.Text = "Data Service:"
        '
        'lblRollupRows
        '
        Appearance16.TextHAlignAsString = "Right"
        Appearance16.TextVAlignAsString = "Middle"
        Me.lblRollupRows.Appearance = Appearance16
        Me.lblRollupRows.Location = New System.Drawing.Point(310, 541)
        Me.lblRollupRows.Name = "lblRollupRows"
        Me.lblRollupRows.Size = New System.Drawing.Size(74, 23)
        Me.lblRollupRows.TabIndex = 53
        Me.lblRollupRows.Text = "Rollup Rows:"
        '
        'lblDisplayRow
        '
        Appearance17.TextHAlignAsString = "Right"
        Appearance17.TextVAlignAsString = "Middle"
        Me.lblDisplayRow.Appearance = Appearance17
        Me.lblDisplayRow.Location = New System.Drawing.Point(310, 569)
        Me.lblDisplayRow.Name = "lblDisplayRow"
        Me.lblDisplayRow.Size = New System.Drawing.Size(74, 23)
        Me.lblDisplayRow.TabIndex = 55
        Me.lblDisplayRow.Text = "Display Row:"
        '
        'udRollupRows
        '
        Me.udRollupRows.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udRollupRows.Location = New System.Drawing.Point(388, 545)
        Me.udRollupRows.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.udRollupRows.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.udRollupRows.Name = "udRollupRows"
        Me.udRollupRows.Size = New System.Drawing.Size(82, 20)
        Me.udRollupRows.TabIndex = 14
        Me.udRollupRows.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'udDisplayRow
        '
        Me.udDisplayRow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udDisplayRow.Location = New System.Drawing.Point(388, 573)
        Me.udDisplayRow.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.udDisplayRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udDisplayRow.Name = "udDisplayRow"
        Me.udDisplayRow.Size = New System.Drawing.Size(82, 20)
        Me.udDisplayRow.TabIndex = 16
        Me.udDisplayRow.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'chkUserPass
        '
        Appearance18.FontData.BoldAsString = "True"
        Appearance18.ForeColor = System.Drawing.Color.Maroon
        Me.chkUserPass.Appearance = Appearance18
        Me.chkUserPass.Location = New System.Drawing.Point(18, 150)
        Me.chkUserPass.Name = "chkUserPass"
        Me.chkUserPass.Size = New System.Drawing.Size(158, 20)
        Me.chkUserPass.TabIndex = 59
        Me.chkUserPass.Text = "User Name / Password"
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.Location = New System.Drawing.Point(180, 176)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(288, 21)
        Me.txtUserName.TabIndex = 3
        '
        'lblUserName
        '
        Appearance19.TextHAlignAsString = "Right"
        Appearance19.TextVAlignAsString = "Middle"
        Me.lblUserName.Appearance = Appearance19
        Me.lblUserName.Location = New System.Drawing.Point(18, 174)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(158, 23)
        Me.lblUserName.TabIndex = 60
        Me.lblUserName.Text = "User Name:"
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.Location = New System.Drawing.Point(180, 204)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(288, 21)
        Me.txtPassword.TabIndex = 4
        '
        'lblPassword
        '
        Appearance20.TextHAlignAsString = "Right"
        Appearance20.TextVAlignAsString = "Middle"
        Me.lblPassword.Appearance = Appearance20
        Me.lblPassword.Location = New System.Drawing.Point(18, 202)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(158, 23)
        Me.lblPassword.TabIndex = 62
        Me.lblPassword.Text = "Password:"
        '
        'UltraLabel1
        '
        Appearance21.ForeColor = System.Drawing.Color.Maroon
        Appearance21.TextHAlignAsString = "Right"
        Appearance21.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance21
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(18, 94)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(158, 23)
        Me.UltraLabel1.TabIndex = 63
        Me.UltraLabel1.Text = "File Settings:"
        '
        'txtFile
        '
        Me.txtFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFile.Location = New System.Drawing.Point(180, 124)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(204, 21)
        Me.txtFile.TabIndex = 64
        '
        'lblFileName
        '
        Appearance22.TextHAlignAsString = "Right"
        Appearance22.TextVAlignAsString = "Middle"
        Me.lblFileName.Appearance = Appearance22
        Me.lblFileName.Location = New System.Drawing.Point(18, 122)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(158, 23)
        Me.lblFileName.TabIndex = 65
        Me.lblFileName.Text = "File Name:"
        '
        'btnBrowseFile
        '
        Me.btnBrowseFile.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseFile.Location = New System.Drawing.Point(388, 124)
        Me.btnBrowseFile.Name = "btnBrowseFile"
        Me.btnBrowseFile.Size = New System.Drawing.Size(76, 23)
        Me.btnBrowseFile.TabIndex = 66
        Me.btnBrowseFile.Text = "Browse"
        '
        'lblMyIPAddress
        '
        Appearance23.ForeColor = System.Drawing.Color.RoyalBlue
        Appearance23.TextHAlignAsString = "Center"
        Appearance23.TextVAlignAsString = "Middle"
        Me.lblMyIPAddress.Appearance = Appearance23
        Me.lblMyIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMyIPAddress.Location = New System.Drawing.Point(308, 236)
        Me.lblMyIPAddress.Name = "lblMyIPAddress"
        Me.lblMyIPAddress.Size = New System.Drawing.Size(158, 23)
        Me.lblMyIPAddress.TabIndex = 67
        Me.lblMyIPAddress.Text = "My IP Address: 0.0.0.0"
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhoneNumber.Location = New System.Drawing.Point(176, 482)
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(288, 21)
        Me.txtPhoneNumber.TabIndex = 68
        '
        'lblPhoneNumber
        '
        Appearance24.TextHAlignAsString = "Right"
        Appearance24.TextVAlignAsString = "Middle"
        Me.lblPhoneNumber.Appearance = Appearance24
        Me.lblPhoneNumber.Location = New System.Drawing.Point(14, 480)
        Me.lblPhoneNumber.Name = "lblPhoneNumber"
        Me.lblPhoneNumber.Size = New System.Drawing.Size(158, 23)
        Me.lblPhoneNumber.TabIndex = 69
        Me.lblPhoneNumber.Text = "Phone Number:"
        '
        'UltraLabel2
        '
        Appearance25.TextHAlignAsString = "Right"
        Appearance25.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance25
        Me.UltraLabel2.Location = New System.Drawing.Point(105, 58)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(67, 23)
        Me.UltraLabel2.TabIndex = 74
        Me.UltraLabel2.Text = "Presets:"
        '
        'PresetDropDownList
        '
        Me.PresetDropDownList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PresetDropDownList.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.PresetDropDownList.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.PresetDropDownList.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.PresetDropDownList.Location = New System.Drawing.Point(176, 60)
        Me.PresetDropDownList.Name = "PresetDropDownList"
        Me.PresetDropDownList.Size = New System.Drawing.Size(218, 22)
        Me.PresetDropDownList.TabIndex = 73
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(13, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(86, 51)
        Me.Button1.TabIndex = 75
        Me.Button1.Text = "Manage Custom Presets"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ubPing
        '
        Me.ubPing.Location = New System.Drawing.Point(283, 620)
        Me.ubPing.Name = "ubPing"
        Me.ubPing.Size = New System.Drawing.Size(75, 23)
        Me.ubPing.TabIndex = 76
        Me.ubPing.Text = "Ping Test"
        '
        'btnPortPint
        '
        Me.btnPortPint.Location = New System.Drawing.Point(364, 620)
        Me.btnPortPint.Name = "btnPortPint"
        Me.btnPortPint.Size = New System.Drawing.Size(75, 23)
        Me.btnPortPint.TabIndex = 77
        Me.btnPortPint.Text = "Port Test"
        '
        'btnPresetInfo
        '
        Me.btnPresetInfo.Location = New System.Drawing.Point(398, 4)
        Me.btnPresetInfo.Name = "btnPresetInfo"
        Me.btnPresetInfo.Size = New System.Drawing.Size(64, 77)
        Me.btnPresetInfo.TabIndex = 80
        Me.btnPresetInfo.Text = "Get Preset Info"
        Me.btnPresetInfo.UseVisualStyleBackColor = True
        '
        'RealtimeSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(474, 666)
        Me.Controls.Add(Me.btnPresetInfo)
        Me.Controls.Add(Me.btnPortPint)
        Me.Controls.Add(Me.ubPing)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.PresetDropDownList)
        Me.Controls.Add(Me.txtPhoneNumber)
        Me.Controls.Add(Me.lblPhoneNumber)
        Me.Controls.Add(Me.lblMyIPAddress)
        Me.Controls.Add(Me.btnBrowseFile)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.chkUserPass)
        Me.Controls.Add(Me.udDisplayRow)
        Me.Controls.Add(Me.udRollupRows)
        Me.Controls.Add(Me.lblDisplayRow)
        Me.Controls.Add(Me.lblRollupRows)
        Me.Controls.Add(Me.cboDataService)
        Me.Controls.Add(Me.lblDataService)
        Me.Controls.Add(Me.txtCharactersPerLine)
        Me.Controls.Add(Me.lblCharactersPerLine)
        Me.Controls.Add(Me.lblCaptionEncoderSettings)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cboHandshaking)
        Me.Controls.Add(Me.lblHandshaking)
        Me.Controls.Add(Me.cboStopBit)
        Me.Controls.Add(Me.lblStopBit)
        Me.Controls.Add(Me.cboDataBit)
        Me.Controls.Add(Me.lblDataBit)
        Me.Controls.Add(Me.cboParity)
        Me.Controls.Add(Me.lblParity)
        Me.Controls.Add(Me.cboLineSpeed)
        Me.Controls.Add(Me.lblLineSpeed)
        Me.Controls.Add(Me.cboCommPort)
        Me.Controls.Add(Me.lblSerialSettings)
        Me.Controls.Add(Me.lblCommPort)
        Me.Controls.Add(Me.lblInternetSettings)
        Me.Controls.Add(Me.txtIPPort)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.txtReceiversIPAddress)
        Me.Controls.Add(Me.lblReceiversIPAddress)
        Me.Controls.Add(Me.lblViewer)
        Me.Controls.Add(Me.cboViewer)
        Me.Controls.Add(Me.lblConnectionMethod)
        Me.Controls.Add(Me.cboConnectionMethod)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "RealtimeSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Feed Settings"
        CType(Me.cboConnectionMethod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboViewer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiversIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIPPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCommPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboLineSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDataBit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboParity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboHandshaking, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboStopBit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCharactersPerLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDataService, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRollupRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udDisplayRow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPhoneNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PresetDropDownList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents cboConnectionMethod As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cboViewer As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cboCommPort As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cboLineSpeed As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cboDataBit As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cboParity As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cboHandshaking As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cboStopBit As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblConnectionMethod As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblViewer As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblInternetSettings As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblSerialSettings As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblCommPort As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblLineSpeed As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblDataBit As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblParity As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblHandshaking As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblStopBit As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblReceiversIPAddress As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtReceiversIPAddress As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtIPPort As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblPort As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblCaptionEncoderSettings As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCharactersPerLine As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblCharactersPerLine As Infragistics.Win.Misc.UltraLabel
    Private WithEvents cboDataService As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblDataService As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblRollupRows As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblDisplayRow As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents udRollupRows As System.Windows.Forms.NumericUpDown
    Friend WithEvents udDisplayRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUserPass As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtUserName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtPassword As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblUserName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblPassword As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFile As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnBrowseFile As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblFileName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblMyIPAddress As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPhoneNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblPhoneNumber As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Private WithEvents PresetDropDownList As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ubPing As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnPortPint As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnPresetInfo As System.Windows.Forms.Button
End Class
