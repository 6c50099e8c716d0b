Partial Class SoundSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SoundSetup))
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
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Toolbar")
        Dim SaveAsCurrent As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Load From Configuration")
        Dim Export As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save As New Configuration")
        Dim Save As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save As Existing Configuration")
        Dim Deletecurrent As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Configuration")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save As Existing Configuration")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim SaveAsCurrent1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save As New Configuration")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Save1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Load From Configuration")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Configuration")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lblChannelCount = New Infragistics.Win.Misc.UltraLabel()
        Me.panelChannel1 = New System.Windows.Forms.Panel()
        Me.cboFormat2 = New System.Windows.Forms.ComboBox()
        Me.Meter2 = New Meter.MeterCtrl()
        Me.UltraLabel27 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboName2 = New System.Windows.Forms.ComboBox()
        Me.chkPlay1 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboWaveIn2 = New System.Windows.Forms.ComboBox()
        Me.lblStereo1 = New System.Windows.Forms.Label()
        Me.lblDeviceNotFound1 = New System.Windows.Forms.Label()
        Me.lblChannel1 = New System.Windows.Forms.Label()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbGain1 = New System.Windows.Forms.TrackBar()
        Me.lblVolume1 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbVolume1 = New System.Windows.Forms.TrackBar()
        Me.UltraLabel18 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.panelChannel2 = New System.Windows.Forms.Panel()
        Me.cboFormat3 = New System.Windows.Forms.ComboBox()
        Me.Meter3 = New Meter.MeterCtrl()
        Me.UltraLabel31 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboName3 = New System.Windows.Forms.ComboBox()
        Me.chkPlay2 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboWaveIn3 = New System.Windows.Forms.ComboBox()
        Me.lblStereo2 = New System.Windows.Forms.Label()
        Me.lblDeviceNotFound2 = New System.Windows.Forms.Label()
        Me.lblChannel2 = New System.Windows.Forms.Label()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbGain2 = New System.Windows.Forms.TrackBar()
        Me.lblVolume2 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbVolume2 = New System.Windows.Forms.TrackBar()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.panelChannel3 = New System.Windows.Forms.Panel()
        Me.cboFormat4 = New System.Windows.Forms.ComboBox()
        Me.Meter4 = New Meter.MeterCtrl()
        Me.UltraLabel32 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboName4 = New System.Windows.Forms.ComboBox()
        Me.chkPlay3 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboWaveIn4 = New System.Windows.Forms.ComboBox()
        Me.lblStereo3 = New System.Windows.Forms.Label()
        Me.lblDeviceNotFound3 = New System.Windows.Forms.Label()
        Me.lblChannel3 = New System.Windows.Forms.Label()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbGain3 = New System.Windows.Forms.TrackBar()
        Me.lblVolume3 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbVolume3 = New System.Windows.Forms.TrackBar()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel()
        Me.panelChannel4 = New System.Windows.Forms.Panel()
        Me.cboFormat5 = New System.Windows.Forms.ComboBox()
        Me.Meter5 = New Meter.MeterCtrl()
        Me.UltraLabel33 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboName5 = New System.Windows.Forms.ComboBox()
        Me.chkPlay4 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboWaveIn5 = New System.Windows.Forms.ComboBox()
        Me.lblStereo4 = New System.Windows.Forms.Label()
        Me.lblDeviceNotFound4 = New System.Windows.Forms.Label()
        Me.lblChannel4 = New System.Windows.Forms.Label()
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbGain4 = New System.Windows.Forms.TrackBar()
        Me.lblVolume4 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbVolume4 = New System.Windows.Forms.TrackBar()
        Me.UltraLabel17 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkRecord = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkRewind = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkFastForward = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.PanelRecord = New System.Windows.Forms.Panel()
        Me.lblRecording = New System.Windows.Forms.Label()
        Me.lblPlaying = New System.Windows.Forms.Label()
        Me.lblRecordCounter = New System.Windows.Forms.Label()
        Me.lblPlaybackCounter = New System.Windows.Forms.Label()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.panelChannel0 = New System.Windows.Forms.Panel()
        Me.Meter1 = New Meter.MeterCtrl()
        Me.UltraLabel30 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboName1 = New System.Windows.Forms.ComboBox()
        Me.cboWaveIn1 = New System.Windows.Forms.ComboBox()
        Me.UltraLabel21 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel29 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel28 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkPlay0 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboFormat1 = New System.Windows.Forms.ComboBox()
        Me.lblStereo0 = New System.Windows.Forms.Label()
        Me.lblDeviceNotFound0 = New System.Windows.Forms.Label()
        Me.lblChannel0 = New System.Windows.Forms.Label()
        Me.tbGain0 = New System.Windows.Forms.TrackBar()
        Me.lblVolume0 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbVolume0 = New System.Windows.Forms.TrackBar()
        Me.UltraLabel23 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel24 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel26 = New Infragistics.Win.Misc.UltraLabel()
        Me.numChannelCount = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.btnUp = New Infragistics.Win.Misc.UltraButton()
        Me.btnDown = New Infragistics.Win.Misc.UltraButton()
        Me.timerPlayback = New System.Windows.Forms.Timer(Me.components)
        Me.UltraLabel34 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblConfiguration = New Infragistics.Win.Misc.UltraLabel()
        Me.panelChannel5 = New System.Windows.Forms.Panel()
        Me.cboFormat6 = New System.Windows.Forms.ComboBox()
        Me.Meter6 = New Meter.MeterCtrl()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboName6 = New System.Windows.Forms.ComboBox()
        Me.chkPlay5 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboWaveIn6 = New System.Windows.Forms.ComboBox()
        Me.lblStereo5 = New System.Windows.Forms.Label()
        Me.lblDeviceNotFound5 = New System.Windows.Forms.Label()
        Me.lblChannel5 = New System.Windows.Forms.Label()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbGain5 = New System.Windows.Forms.TrackBar()
        Me.lblVolume5 = New Infragistics.Win.Misc.UltraLabel()
        Me.tbVolume5 = New System.Windows.Forms.TrackBar()
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel22 = New Infragistics.Win.Misc.UltraLabel()
        Me.panelButtons = New System.Windows.Forms.Panel()
        Me.btnApply = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me._ShowFiles_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._ShowFiles_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._ShowFiles_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._ShowFiles_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.panelChannel1.SuspendLayout()
        CType(Me.tbGain1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelChannel2.SuspendLayout()
        CType(Me.tbGain2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelChannel3.SuspendLayout()
        CType(Me.tbGain3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelChannel4.SuspendLayout()
        CType(Me.tbGain4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRecord.SuspendLayout()
        Me.panelChannel0.SuspendLayout()
        CType(Me.tbGain0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numChannelCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelChannel5.SuspendLayout()
        CType(Me.tbGain5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelButtons.SuspendLayout()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblChannelCount
        '
        Me.lblChannelCount.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblChannelCount.Location = New System.Drawing.Point(10, 52)
        Me.lblChannelCount.Name = "lblChannelCount"
        Me.lblChannelCount.Size = New System.Drawing.Size(156, 28)
        Me.lblChannelCount.TabIndex = 54
        Me.lblChannelCount.Text = "Number Of Channels:  (Includes Voice Track)"
        '
        'panelChannel1
        '
        Me.panelChannel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.panelChannel1.Controls.Add(Me.cboFormat2)
        Me.panelChannel1.Controls.Add(Me.Meter2)
        Me.panelChannel1.Controls.Add(Me.UltraLabel27)
        Me.panelChannel1.Controls.Add(Me.cboName2)
        Me.panelChannel1.Controls.Add(Me.chkPlay1)
        Me.panelChannel1.Controls.Add(Me.cboWaveIn2)
        Me.panelChannel1.Controls.Add(Me.lblStereo1)
        Me.panelChannel1.Controls.Add(Me.lblDeviceNotFound1)
        Me.panelChannel1.Controls.Add(Me.lblChannel1)
        Me.panelChannel1.Controls.Add(Me.UltraLabel4)
        Me.panelChannel1.Controls.Add(Me.tbGain1)
        Me.panelChannel1.Controls.Add(Me.lblVolume1)
        Me.panelChannel1.Controls.Add(Me.tbVolume1)
        Me.panelChannel1.Controls.Add(Me.UltraLabel18)
        Me.panelChannel1.Controls.Add(Me.UltraLabel5)
        Me.panelChannel1.Location = New System.Drawing.Point(0, 164)
        Me.panelChannel1.Name = "panelChannel1"
        Me.panelChannel1.Size = New System.Drawing.Size(835, 74)
        Me.panelChannel1.TabIndex = 59
        '
        'cboFormat2
        '
        Me.cboFormat2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat2.Items.AddRange(New Object() {"11.025 kHz, mono, 16-bit", "11.025 kHz, stereo, 16-bit"})
        Me.cboFormat2.Location = New System.Drawing.Point(568, 19)
        Me.cboFormat2.Name = "cboFormat2"
        Me.cboFormat2.Size = New System.Drawing.Size(232, 21)
        Me.cboFormat2.TabIndex = 14
        Me.cboFormat2.Tag = "0"
        '
        'Meter2
        '
        Me.Meter2.Location = New System.Drawing.Point(600, 47)
        Me.Meter2.Name = "Meter2"
        Me.Meter2.Size = New System.Drawing.Size(201, 19)
        Me.Meter2.TabIndex = 104
        Me.Meter2.Vertical = False
        '
        'UltraLabel27
        '
        Me.UltraLabel27.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel27.Location = New System.Drawing.Point(22, 22)
        Me.UltraLabel27.Name = "UltraLabel27"
        Me.UltraLabel27.Size = New System.Drawing.Size(38, 18)
        Me.UltraLabel27.TabIndex = 100
        Me.UltraLabel27.Text = "Name:"
        '
        'cboName2
        '
        Me.cboName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName2.Items.AddRange(New Object() {"Voice Track", "Voice Backup Track", "Room Mic 1", "Room Mic 2", "Room Mic 3", "Room Mic 4", "Room Mic 5", "Room Mic 6"})
        Me.cboName2.Location = New System.Drawing.Point(64, 20)
        Me.cboName2.Name = "cboName2"
        Me.cboName2.Size = New System.Drawing.Size(132, 21)
        Me.cboName2.TabIndex = 12
        Me.cboName2.Tag = "1"
        '
        'chkPlay1
        '
        Appearance1.ImageBackground = CType(resources.GetObject("Appearance1.ImageBackground"), System.Drawing.Image)
        Me.chkPlay1.Appearance = Appearance1
        Appearance2.ImageBackground = CType(resources.GetObject("Appearance2.ImageBackground"), System.Drawing.Image)
        Me.chkPlay1.CheckedAppearance = Appearance2
        Appearance3.ImageBackground = CType(resources.GetObject("Appearance3.ImageBackground"), System.Drawing.Image)
        Me.chkPlay1.HotTrackingAppearance = Appearance3
        Me.chkPlay1.Location = New System.Drawing.Point(28, 46)
        Me.chkPlay1.Name = "chkPlay1"
        Me.chkPlay1.Size = New System.Drawing.Size(30, 20)
        Me.chkPlay1.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkPlay1.TabIndex = 15
        Me.chkPlay1.Tag = "1"
        '
        'cboWaveIn2
        '
        Me.cboWaveIn2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWaveIn2.Location = New System.Drawing.Point(258, 20)
        Me.cboWaveIn2.Name = "cboWaveIn2"
        Me.cboWaveIn2.Size = New System.Drawing.Size(251, 21)
        Me.cboWaveIn2.TabIndex = 13
        Me.cboWaveIn2.Tag = "1"
        '
        'lblStereo1
        '
        Me.lblStereo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStereo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStereo1.Location = New System.Drawing.Point(456, 0)
        Me.lblStereo1.Name = "lblStereo1"
        Me.lblStereo1.Size = New System.Drawing.Size(100, 18)
        Me.lblStereo1.TabIndex = 80
        Me.lblStereo1.Text = "Stereo Left"
        Me.lblStereo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStereo1.Visible = False
        '
        'lblDeviceNotFound1
        '
        Me.lblDeviceNotFound1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceNotFound1.ForeColor = System.Drawing.Color.Red
        Me.lblDeviceNotFound1.Location = New System.Drawing.Point(2, 0)
        Me.lblDeviceNotFound1.Name = "lblDeviceNotFound1"
        Me.lblDeviceNotFound1.Size = New System.Drawing.Size(344, 20)
        Me.lblDeviceNotFound1.TabIndex = 79
        Me.lblDeviceNotFound1.Text = "Device Not Found"
        Me.lblDeviceNotFound1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDeviceNotFound1.Visible = False
        '
        'lblChannel1
        '
        Me.lblChannel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel1.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblChannel1.Location = New System.Drawing.Point(348, 0)
        Me.lblChannel1.Name = "lblChannel1"
        Me.lblChannel1.Size = New System.Drawing.Size(100, 18)
        Me.lblChannel1.TabIndex = 78
        Me.lblChannel1.Text = "Channel 1"
        Me.lblChannel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UltraLabel4
        '
        Me.UltraLabel4.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel4.Location = New System.Drawing.Point(337, 52)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(40, 18)
        Me.UltraLabel4.TabIndex = 75
        Me.UltraLabel4.Text = "Gain:"
        '
        'tbGain1
        '
        Me.tbGain1.LargeChange = 1
        Me.tbGain1.Location = New System.Drawing.Point(377, 46)
        Me.tbGain1.Maximum = 7
        Me.tbGain1.Name = "tbGain1"
        Me.tbGain1.Size = New System.Drawing.Size(180, 45)
        Me.tbGain1.TabIndex = 17
        Me.tbGain1.Tag = "1"
        Me.tbGain1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblVolume1
        '
        Me.lblVolume1.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblVolume1.Location = New System.Drawing.Point(99, 52)
        Me.lblVolume1.Name = "lblVolume1"
        Me.lblVolume1.Size = New System.Drawing.Size(46, 18)
        Me.lblVolume1.TabIndex = 73
        Me.lblVolume1.Text = "Volume:"
        '
        'tbVolume1
        '
        Me.tbVolume1.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.tbVolume1.LargeChange = 2
        Me.tbVolume1.Location = New System.Drawing.Point(145, 46)
        Me.tbVolume1.Maximum = 100
        Me.tbVolume1.Name = "tbVolume1"
        Me.tbVolume1.Size = New System.Drawing.Size(180, 45)
        Me.tbVolume1.TabIndex = 16
        Me.tbVolume1.Tag = "1"
        Me.tbVolume1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'UltraLabel18
        '
        Me.UltraLabel18.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel18.Location = New System.Drawing.Point(204, 22)
        Me.UltraLabel18.Name = "UltraLabel18"
        Me.UltraLabel18.Size = New System.Drawing.Size(50, 18)
        Me.UltraLabel18.TabIndex = 65
        Me.UltraLabel18.Text = "Wave In:"
        '
        'UltraLabel5
        '
        Me.UltraLabel5.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel5.Location = New System.Drawing.Point(520, 22)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(44, 18)
        Me.UltraLabel5.TabIndex = 69
        Me.UltraLabel5.Text = "Format:"
        '
        'panelChannel2
        '
        Me.panelChannel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.panelChannel2.Controls.Add(Me.cboFormat3)
        Me.panelChannel2.Controls.Add(Me.Meter3)
        Me.panelChannel2.Controls.Add(Me.UltraLabel31)
        Me.panelChannel2.Controls.Add(Me.cboName3)
        Me.panelChannel2.Controls.Add(Me.chkPlay2)
        Me.panelChannel2.Controls.Add(Me.cboWaveIn3)
        Me.panelChannel2.Controls.Add(Me.lblStereo2)
        Me.panelChannel2.Controls.Add(Me.lblDeviceNotFound2)
        Me.panelChannel2.Controls.Add(Me.lblChannel2)
        Me.panelChannel2.Controls.Add(Me.UltraLabel1)
        Me.panelChannel2.Controls.Add(Me.tbGain2)
        Me.panelChannel2.Controls.Add(Me.lblVolume2)
        Me.panelChannel2.Controls.Add(Me.tbVolume2)
        Me.panelChannel2.Controls.Add(Me.UltraLabel7)
        Me.panelChannel2.Controls.Add(Me.UltraLabel8)
        Me.panelChannel2.Location = New System.Drawing.Point(0, 240)
        Me.panelChannel2.Name = "panelChannel2"
        Me.panelChannel2.Size = New System.Drawing.Size(835, 74)
        Me.panelChannel2.TabIndex = 60
        '
        'cboFormat3
        '
        Me.cboFormat3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat3.Items.AddRange(New Object() {"11.025 kHz, mono, 16-bit", "11.025 kHz, stereo, 16-bit"})
        Me.cboFormat3.Location = New System.Drawing.Point(567, 19)
        Me.cboFormat3.Name = "cboFormat3"
        Me.cboFormat3.Size = New System.Drawing.Size(232, 21)
        Me.cboFormat3.TabIndex = 20
        Me.cboFormat3.Tag = "0"
        '
        'Meter3
        '
        Me.Meter3.Location = New System.Drawing.Point(598, 48)
        Me.Meter3.Name = "Meter3"
        Me.Meter3.Size = New System.Drawing.Size(201, 19)
        Me.Meter3.TabIndex = 104
        Me.Meter3.Vertical = False
        '
        'UltraLabel31
        '
        Me.UltraLabel31.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel31.Location = New System.Drawing.Point(22, 22)
        Me.UltraLabel31.Name = "UltraLabel31"
        Me.UltraLabel31.Size = New System.Drawing.Size(38, 18)
        Me.UltraLabel31.TabIndex = 102
        Me.UltraLabel31.Text = "Name:"
        '
        'cboName3
        '
        Me.cboName3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName3.Items.AddRange(New Object() {"Voice Track", "Voice Backup Track", "Room Mic 1", "Room Mic 2", "Room Mic 3", "Room Mic 4", "Room Mic 5", "Room Mic 6"})
        Me.cboName3.Location = New System.Drawing.Point(64, 20)
        Me.cboName3.Name = "cboName3"
        Me.cboName3.Size = New System.Drawing.Size(132, 21)
        Me.cboName3.TabIndex = 18
        Me.cboName3.Tag = "2"
        '
        'chkPlay2
        '
        Appearance4.ImageBackground = CType(resources.GetObject("Appearance4.ImageBackground"), System.Drawing.Image)
        Me.chkPlay2.Appearance = Appearance4
        Appearance5.ImageBackground = CType(resources.GetObject("Appearance5.ImageBackground"), System.Drawing.Image)
        Me.chkPlay2.CheckedAppearance = Appearance5
        Appearance6.ImageBackground = CType(resources.GetObject("Appearance6.ImageBackground"), System.Drawing.Image)
        Me.chkPlay2.HotTrackingAppearance = Appearance6
        Me.chkPlay2.Location = New System.Drawing.Point(28, 46)
        Me.chkPlay2.Name = "chkPlay2"
        Me.chkPlay2.Size = New System.Drawing.Size(30, 20)
        Me.chkPlay2.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkPlay2.TabIndex = 21
        Me.chkPlay2.Tag = "2"
        '
        'cboWaveIn3
        '
        Me.cboWaveIn3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWaveIn3.Location = New System.Drawing.Point(258, 20)
        Me.cboWaveIn3.Name = "cboWaveIn3"
        Me.cboWaveIn3.Size = New System.Drawing.Size(251, 21)
        Me.cboWaveIn3.TabIndex = 19
        Me.cboWaveIn3.Tag = "2"
        '
        'lblStereo2
        '
        Me.lblStereo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStereo2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStereo2.Location = New System.Drawing.Point(456, 0)
        Me.lblStereo2.Name = "lblStereo2"
        Me.lblStereo2.Size = New System.Drawing.Size(100, 18)
        Me.lblStereo2.TabIndex = 81
        Me.lblStereo2.Text = "Stereo Left"
        Me.lblStereo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStereo2.Visible = False
        '
        'lblDeviceNotFound2
        '
        Me.lblDeviceNotFound2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceNotFound2.ForeColor = System.Drawing.Color.Red
        Me.lblDeviceNotFound2.Location = New System.Drawing.Point(2, 0)
        Me.lblDeviceNotFound2.Name = "lblDeviceNotFound2"
        Me.lblDeviceNotFound2.Size = New System.Drawing.Size(344, 20)
        Me.lblDeviceNotFound2.TabIndex = 80
        Me.lblDeviceNotFound2.Text = "Device Not Found"
        Me.lblDeviceNotFound2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDeviceNotFound2.Visible = False
        '
        'lblChannel2
        '
        Me.lblChannel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel2.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblChannel2.Location = New System.Drawing.Point(348, 0)
        Me.lblChannel2.Name = "lblChannel2"
        Me.lblChannel2.Size = New System.Drawing.Size(100, 18)
        Me.lblChannel2.TabIndex = 78
        Me.lblChannel2.Text = "Channel 2"
        Me.lblChannel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UltraLabel1
        '
        Me.UltraLabel1.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel1.Location = New System.Drawing.Point(337, 52)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(40, 18)
        Me.UltraLabel1.TabIndex = 75
        Me.UltraLabel1.Text = "Gain:"
        '
        'tbGain2
        '
        Me.tbGain2.LargeChange = 1
        Me.tbGain2.Location = New System.Drawing.Point(377, 46)
        Me.tbGain2.Maximum = 7
        Me.tbGain2.Name = "tbGain2"
        Me.tbGain2.Size = New System.Drawing.Size(180, 45)
        Me.tbGain2.TabIndex = 23
        Me.tbGain2.Tag = "2"
        Me.tbGain2.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblVolume2
        '
        Me.lblVolume2.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblVolume2.Location = New System.Drawing.Point(99, 52)
        Me.lblVolume2.Name = "lblVolume2"
        Me.lblVolume2.Size = New System.Drawing.Size(46, 18)
        Me.lblVolume2.TabIndex = 73
        Me.lblVolume2.Text = "Volume:"
        '
        'tbVolume2
        '
        Me.tbVolume2.LargeChange = 2
        Me.tbVolume2.Location = New System.Drawing.Point(145, 46)
        Me.tbVolume2.Maximum = 100
        Me.tbVolume2.Name = "tbVolume2"
        Me.tbVolume2.Size = New System.Drawing.Size(180, 45)
        Me.tbVolume2.TabIndex = 22
        Me.tbVolume2.Tag = "2"
        Me.tbVolume2.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'UltraLabel7
        '
        Me.UltraLabel7.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel7.Location = New System.Drawing.Point(204, 22)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(50, 18)
        Me.UltraLabel7.TabIndex = 65
        Me.UltraLabel7.Text = "Wave In:"
        '
        'UltraLabel8
        '
        Me.UltraLabel8.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel8.Location = New System.Drawing.Point(521, 22)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(44, 18)
        Me.UltraLabel8.TabIndex = 69
        Me.UltraLabel8.Text = "Format:"
        '
        'panelChannel3
        '
        Me.panelChannel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.panelChannel3.Controls.Add(Me.cboFormat4)
        Me.panelChannel3.Controls.Add(Me.Meter4)
        Me.panelChannel3.Controls.Add(Me.UltraLabel32)
        Me.panelChannel3.Controls.Add(Me.cboName4)
        Me.panelChannel3.Controls.Add(Me.chkPlay3)
        Me.panelChannel3.Controls.Add(Me.cboWaveIn4)
        Me.panelChannel3.Controls.Add(Me.lblStereo3)
        Me.panelChannel3.Controls.Add(Me.lblDeviceNotFound3)
        Me.panelChannel3.Controls.Add(Me.lblChannel3)
        Me.panelChannel3.Controls.Add(Me.UltraLabel10)
        Me.panelChannel3.Controls.Add(Me.tbGain3)
        Me.panelChannel3.Controls.Add(Me.lblVolume3)
        Me.panelChannel3.Controls.Add(Me.tbVolume3)
        Me.panelChannel3.Controls.Add(Me.UltraLabel12)
        Me.panelChannel3.Controls.Add(Me.UltraLabel13)
        Me.panelChannel3.Location = New System.Drawing.Point(0, 316)
        Me.panelChannel3.Name = "panelChannel3"
        Me.panelChannel3.Size = New System.Drawing.Size(835, 74)
        Me.panelChannel3.TabIndex = 61
        '
        'cboFormat4
        '
        Me.cboFormat4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat4.Items.AddRange(New Object() {"11.025 kHz, mono, 16-bit", "11.025 kHz, stereo, 16-bit"})
        Me.cboFormat4.Location = New System.Drawing.Point(568, 20)
        Me.cboFormat4.Name = "cboFormat4"
        Me.cboFormat4.Size = New System.Drawing.Size(232, 21)
        Me.cboFormat4.TabIndex = 26
        Me.cboFormat4.Tag = "0"
        '
        'Meter4
        '
        Me.Meter4.Location = New System.Drawing.Point(598, 46)
        Me.Meter4.Name = "Meter4"
        Me.Meter4.Size = New System.Drawing.Size(201, 19)
        Me.Meter4.TabIndex = 105
        Me.Meter4.Vertical = False
        '
        'UltraLabel32
        '
        Me.UltraLabel32.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel32.Location = New System.Drawing.Point(22, 22)
        Me.UltraLabel32.Name = "UltraLabel32"
        Me.UltraLabel32.Size = New System.Drawing.Size(38, 18)
        Me.UltraLabel32.TabIndex = 104
        Me.UltraLabel32.Text = "Name:"
        '
        'cboName4
        '
        Me.cboName4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName4.Items.AddRange(New Object() {"Voice Track", "Voice Backup Track", "Room Mic 1", "Room Mic 2", "Room Mic 3", "Room Mic 4", "Room Mic 5", "Room Mic 6"})
        Me.cboName4.Location = New System.Drawing.Point(64, 20)
        Me.cboName4.Name = "cboName4"
        Me.cboName4.Size = New System.Drawing.Size(132, 21)
        Me.cboName4.TabIndex = 24
        Me.cboName4.Tag = "3"
        '
        'chkPlay3
        '
        Appearance7.ImageBackground = CType(resources.GetObject("Appearance7.ImageBackground"), System.Drawing.Image)
        Me.chkPlay3.Appearance = Appearance7
        Appearance8.ImageBackground = CType(resources.GetObject("Appearance8.ImageBackground"), System.Drawing.Image)
        Me.chkPlay3.CheckedAppearance = Appearance8
        Appearance9.ImageBackground = CType(resources.GetObject("Appearance9.ImageBackground"), System.Drawing.Image)
        Me.chkPlay3.HotTrackingAppearance = Appearance9
        Me.chkPlay3.Location = New System.Drawing.Point(28, 46)
        Me.chkPlay3.Name = "chkPlay3"
        Me.chkPlay3.Size = New System.Drawing.Size(30, 20)
        Me.chkPlay3.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkPlay3.TabIndex = 27
        Me.chkPlay3.Tag = "3"
        '
        'cboWaveIn4
        '
        Me.cboWaveIn4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWaveIn4.Location = New System.Drawing.Point(258, 20)
        Me.cboWaveIn4.Name = "cboWaveIn4"
        Me.cboWaveIn4.Size = New System.Drawing.Size(251, 21)
        Me.cboWaveIn4.TabIndex = 25
        Me.cboWaveIn4.Tag = "3"
        '
        'lblStereo3
        '
        Me.lblStereo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStereo3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStereo3.Location = New System.Drawing.Point(456, 0)
        Me.lblStereo3.Name = "lblStereo3"
        Me.lblStereo3.Size = New System.Drawing.Size(100, 18)
        Me.lblStereo3.TabIndex = 82
        Me.lblStereo3.Text = "Stereo Left"
        Me.lblStereo3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStereo3.Visible = False
        '
        'lblDeviceNotFound3
        '
        Me.lblDeviceNotFound3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceNotFound3.ForeColor = System.Drawing.Color.Red
        Me.lblDeviceNotFound3.Location = New System.Drawing.Point(2, 0)
        Me.lblDeviceNotFound3.Name = "lblDeviceNotFound3"
        Me.lblDeviceNotFound3.Size = New System.Drawing.Size(344, 20)
        Me.lblDeviceNotFound3.TabIndex = 81
        Me.lblDeviceNotFound3.Text = "Device Not Found"
        Me.lblDeviceNotFound3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDeviceNotFound3.Visible = False
        '
        'lblChannel3
        '
        Me.lblChannel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel3.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblChannel3.Location = New System.Drawing.Point(348, 0)
        Me.lblChannel3.Name = "lblChannel3"
        Me.lblChannel3.Size = New System.Drawing.Size(100, 18)
        Me.lblChannel3.TabIndex = 78
        Me.lblChannel3.Text = "Channel 3"
        Me.lblChannel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UltraLabel10
        '
        Me.UltraLabel10.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel10.Location = New System.Drawing.Point(337, 52)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(40, 18)
        Me.UltraLabel10.TabIndex = 75
        Me.UltraLabel10.Text = "Gain:"
        '
        'tbGain3
        '
        Me.tbGain3.LargeChange = 1
        Me.tbGain3.Location = New System.Drawing.Point(377, 46)
        Me.tbGain3.Maximum = 7
        Me.tbGain3.Name = "tbGain3"
        Me.tbGain3.Size = New System.Drawing.Size(180, 45)
        Me.tbGain3.TabIndex = 28
        Me.tbGain3.Tag = "3"
        Me.tbGain3.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblVolume3
        '
        Me.lblVolume3.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblVolume3.Location = New System.Drawing.Point(99, 52)
        Me.lblVolume3.Name = "lblVolume3"
        Me.lblVolume3.Size = New System.Drawing.Size(46, 18)
        Me.lblVolume3.TabIndex = 73
        Me.lblVolume3.Text = "Volume:"
        '
        'tbVolume3
        '
        Me.tbVolume3.LargeChange = 2
        Me.tbVolume3.Location = New System.Drawing.Point(145, 46)
        Me.tbVolume3.Maximum = 100
        Me.tbVolume3.Name = "tbVolume3"
        Me.tbVolume3.Size = New System.Drawing.Size(180, 45)
        Me.tbVolume3.TabIndex = 28
        Me.tbVolume3.Tag = "3"
        Me.tbVolume3.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'UltraLabel12
        '
        Me.UltraLabel12.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel12.Location = New System.Drawing.Point(204, 22)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(50, 18)
        Me.UltraLabel12.TabIndex = 65
        Me.UltraLabel12.Text = "Wave In:"
        '
        'UltraLabel13
        '
        Me.UltraLabel13.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel13.Location = New System.Drawing.Point(521, 22)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(44, 18)
        Me.UltraLabel13.TabIndex = 69
        Me.UltraLabel13.Text = "Format:"
        '
        'panelChannel4
        '
        Me.panelChannel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.panelChannel4.Controls.Add(Me.cboFormat5)
        Me.panelChannel4.Controls.Add(Me.Meter5)
        Me.panelChannel4.Controls.Add(Me.UltraLabel33)
        Me.panelChannel4.Controls.Add(Me.cboName5)
        Me.panelChannel4.Controls.Add(Me.chkPlay4)
        Me.panelChannel4.Controls.Add(Me.cboWaveIn5)
        Me.panelChannel4.Controls.Add(Me.lblStereo4)
        Me.panelChannel4.Controls.Add(Me.lblDeviceNotFound4)
        Me.panelChannel4.Controls.Add(Me.lblChannel4)
        Me.panelChannel4.Controls.Add(Me.UltraLabel15)
        Me.panelChannel4.Controls.Add(Me.tbGain4)
        Me.panelChannel4.Controls.Add(Me.lblVolume4)
        Me.panelChannel4.Controls.Add(Me.tbVolume4)
        Me.panelChannel4.Controls.Add(Me.UltraLabel17)
        Me.panelChannel4.Controls.Add(Me.UltraLabel19)
        Me.panelChannel4.Location = New System.Drawing.Point(0, 392)
        Me.panelChannel4.Name = "panelChannel4"
        Me.panelChannel4.Size = New System.Drawing.Size(835, 74)
        Me.panelChannel4.TabIndex = 62
        '
        'cboFormat5
        '
        Me.cboFormat5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat5.Items.AddRange(New Object() {"11.025 kHz, mono, 16-bit", "11.025 kHz, stereo, 16-bit"})
        Me.cboFormat5.Location = New System.Drawing.Point(568, 19)
        Me.cboFormat5.Name = "cboFormat5"
        Me.cboFormat5.Size = New System.Drawing.Size(232, 21)
        Me.cboFormat5.TabIndex = 32
        Me.cboFormat5.Tag = "0"
        '
        'Meter5
        '
        Me.Meter5.Location = New System.Drawing.Point(598, 46)
        Me.Meter5.Name = "Meter5"
        Me.Meter5.Size = New System.Drawing.Size(201, 19)
        Me.Meter5.TabIndex = 105
        Me.Meter5.Vertical = False
        '
        'UltraLabel33
        '
        Me.UltraLabel33.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel33.Location = New System.Drawing.Point(24, 22)
        Me.UltraLabel33.Name = "UltraLabel33"
        Me.UltraLabel33.Size = New System.Drawing.Size(38, 18)
        Me.UltraLabel33.TabIndex = 104
        Me.UltraLabel33.Text = "Name:"
        '
        'cboName5
        '
        Me.cboName5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName5.Items.AddRange(New Object() {"Voice Track", "Voice Backup Track", "Room Mic 1", "Room Mic 2", "Room Mic 3", "Room Mic 4", "Room Mic 5", "Room Mic 6"})
        Me.cboName5.Location = New System.Drawing.Point(66, 20)
        Me.cboName5.Name = "cboName5"
        Me.cboName5.Size = New System.Drawing.Size(132, 21)
        Me.cboName5.TabIndex = 30
        Me.cboName5.Tag = "4"
        '
        'chkPlay4
        '
        Appearance10.ImageBackground = CType(resources.GetObject("Appearance10.ImageBackground"), System.Drawing.Image)
        Me.chkPlay4.Appearance = Appearance10
        Appearance11.ImageBackground = CType(resources.GetObject("Appearance11.ImageBackground"), System.Drawing.Image)
        Me.chkPlay4.CheckedAppearance = Appearance11
        Appearance12.ImageBackground = CType(resources.GetObject("Appearance12.ImageBackground"), System.Drawing.Image)
        Me.chkPlay4.HotTrackingAppearance = Appearance12
        Me.chkPlay4.Location = New System.Drawing.Point(28, 46)
        Me.chkPlay4.Name = "chkPlay4"
        Me.chkPlay4.Size = New System.Drawing.Size(30, 20)
        Me.chkPlay4.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkPlay4.TabIndex = 84
        Me.chkPlay4.Tag = "4"
        '
        'cboWaveIn5
        '
        Me.cboWaveIn5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWaveIn5.Location = New System.Drawing.Point(256, 20)
        Me.cboWaveIn5.Name = "cboWaveIn5"
        Me.cboWaveIn5.Size = New System.Drawing.Size(251, 21)
        Me.cboWaveIn5.TabIndex = 31
        Me.cboWaveIn5.Tag = "4"
        '
        'lblStereo4
        '
        Me.lblStereo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStereo4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStereo4.Location = New System.Drawing.Point(456, 0)
        Me.lblStereo4.Name = "lblStereo4"
        Me.lblStereo4.Size = New System.Drawing.Size(100, 18)
        Me.lblStereo4.TabIndex = 83
        Me.lblStereo4.Text = "Stereo Left"
        Me.lblStereo4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStereo4.Visible = False
        '
        'lblDeviceNotFound4
        '
        Me.lblDeviceNotFound4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceNotFound4.ForeColor = System.Drawing.Color.Red
        Me.lblDeviceNotFound4.Location = New System.Drawing.Point(2, 0)
        Me.lblDeviceNotFound4.Name = "lblDeviceNotFound4"
        Me.lblDeviceNotFound4.Size = New System.Drawing.Size(344, 20)
        Me.lblDeviceNotFound4.TabIndex = 82
        Me.lblDeviceNotFound4.Text = "Device Not Found"
        Me.lblDeviceNotFound4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDeviceNotFound4.Visible = False
        '
        'lblChannel4
        '
        Me.lblChannel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel4.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblChannel4.Location = New System.Drawing.Point(348, 0)
        Me.lblChannel4.Name = "lblChannel4"
        Me.lblChannel4.Size = New System.Drawing.Size(100, 18)
        Me.lblChannel4.TabIndex = 78
        Me.lblChannel4.Text = "Channel 4"
        Me.lblChannel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UltraLabel15
        '
        Me.UltraLabel15.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel15.Location = New System.Drawing.Point(337, 52)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(40, 18)
        Me.UltraLabel15.TabIndex = 75
        Me.UltraLabel15.Text = "Gain:"
        '
        'tbGain4
        '
        Me.tbGain4.LargeChange = 1
        Me.tbGain4.Location = New System.Drawing.Point(377, 46)
        Me.tbGain4.Maximum = 7
        Me.tbGain4.Name = "tbGain4"
        Me.tbGain4.Size = New System.Drawing.Size(180, 45)
        Me.tbGain4.TabIndex = 35
        Me.tbGain4.Tag = "4"
        Me.tbGain4.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblVolume4
        '
        Me.lblVolume4.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblVolume4.Location = New System.Drawing.Point(99, 52)
        Me.lblVolume4.Name = "lblVolume4"
        Me.lblVolume4.Size = New System.Drawing.Size(46, 18)
        Me.lblVolume4.TabIndex = 73
        Me.lblVolume4.Text = "Volume:"
        '
        'tbVolume4
        '
        Me.tbVolume4.LargeChange = 2
        Me.tbVolume4.Location = New System.Drawing.Point(145, 46)
        Me.tbVolume4.Maximum = 100
        Me.tbVolume4.Name = "tbVolume4"
        Me.tbVolume4.Size = New System.Drawing.Size(180, 45)
        Me.tbVolume4.TabIndex = 34
        Me.tbVolume4.Tag = "4"
        Me.tbVolume4.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'UltraLabel17
        '
        Me.UltraLabel17.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel17.Location = New System.Drawing.Point(206, 22)
        Me.UltraLabel17.Name = "UltraLabel17"
        Me.UltraLabel17.Size = New System.Drawing.Size(50, 18)
        Me.UltraLabel17.TabIndex = 65
        Me.UltraLabel17.Text = "Wave In:"
        '
        'UltraLabel19
        '
        Me.UltraLabel19.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel19.Location = New System.Drawing.Point(522, 22)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(44, 18)
        Me.UltraLabel19.TabIndex = 69
        Me.UltraLabel19.Text = "Format:"
        '
        'chkRecord
        '
        Appearance13.ImageBackground = CType(resources.GetObject("Appearance13.ImageBackground"), System.Drawing.Image)
        Me.chkRecord.Appearance = Appearance13
        Appearance14.ImageBackground = CType(resources.GetObject("Appearance14.ImageBackground"), System.Drawing.Image)
        Me.chkRecord.CheckedAppearance = Appearance14
        Appearance15.ImageBackground = CType(resources.GetObject("Appearance15.ImageBackground"), System.Drawing.Image)
        Me.chkRecord.HotTrackingAppearance = Appearance15
        Me.chkRecord.Location = New System.Drawing.Point(476, 46)
        Me.chkRecord.Name = "chkRecord"
        Me.chkRecord.Size = New System.Drawing.Size(40, 40)
        Me.chkRecord.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkRecord.TabIndex = 3
        '
        'chkRewind
        '
        Appearance16.ImageBackground = CType(resources.GetObject("Appearance16.ImageBackground"), System.Drawing.Image)
        Me.chkRewind.Appearance = Appearance16
        Appearance17.ImageBackground = CType(resources.GetObject("Appearance17.ImageBackground"), System.Drawing.Image)
        Me.chkRewind.CheckedAppearance = Appearance17
        Appearance18.ImageBackground = CType(resources.GetObject("Appearance18.ImageBackground"), System.Drawing.Image)
        Me.chkRewind.HotTrackingAppearance = Appearance18
        Me.chkRewind.Location = New System.Drawing.Point(522, 46)
        Me.chkRewind.Name = "chkRewind"
        Me.chkRewind.Size = New System.Drawing.Size(40, 40)
        Me.chkRewind.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkRewind.TabIndex = 4
        '
        'chkFastForward
        '
        Appearance19.ImageBackground = CType(resources.GetObject("Appearance19.ImageBackground"), System.Drawing.Image)
        Me.chkFastForward.Appearance = Appearance19
        Appearance20.ImageBackground = CType(resources.GetObject("Appearance20.ImageBackground"), System.Drawing.Image)
        Me.chkFastForward.CheckedAppearance = Appearance20
        Appearance21.ImageBackground = CType(resources.GetObject("Appearance21.ImageBackground"), System.Drawing.Image)
        Me.chkFastForward.HotTrackingAppearance = Appearance21
        Me.chkFastForward.Location = New System.Drawing.Point(568, 46)
        Me.chkFastForward.Name = "chkFastForward"
        Me.chkFastForward.Size = New System.Drawing.Size(40, 40)
        Me.chkFastForward.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkFastForward.TabIndex = 5
        '
        'PanelRecord
        '
        Me.PanelRecord.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelRecord.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRecord.Controls.Add(Me.lblRecording)
        Me.PanelRecord.Controls.Add(Me.lblPlaying)
        Me.PanelRecord.Controls.Add(Me.lblRecordCounter)
        Me.PanelRecord.Controls.Add(Me.lblPlaybackCounter)
        Me.PanelRecord.Location = New System.Drawing.Point(612, 46)
        Me.PanelRecord.Name = "PanelRecord"
        Me.PanelRecord.Size = New System.Drawing.Size(158, 42)
        Me.PanelRecord.TabIndex = 91
        '
        'lblRecording
        '
        Me.lblRecording.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecording.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRecording.Location = New System.Drawing.Point(3, 0)
        Me.lblRecording.Name = "lblRecording"
        Me.lblRecording.Size = New System.Drawing.Size(74, 20)
        Me.lblRecording.TabIndex = 94
        Me.lblRecording.Text = "Recording"
        Me.lblRecording.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRecording.Visible = False
        '
        'lblPlaying
        '
        Me.lblPlaying.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlaying.ForeColor = System.Drawing.Color.Navy
        Me.lblPlaying.Location = New System.Drawing.Point(87, 0)
        Me.lblPlaying.Name = "lblPlaying"
        Me.lblPlaying.Size = New System.Drawing.Size(66, 20)
        Me.lblPlaying.TabIndex = 92
        Me.lblPlaying.Text = "Playing"
        Me.lblPlaying.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPlaying.Visible = False
        '
        'lblRecordCounter
        '
        Me.lblRecordCounter.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordCounter.ForeColor = System.Drawing.Color.Black
        Me.lblRecordCounter.Location = New System.Drawing.Point(3, 22)
        Me.lblRecordCounter.Name = "lblRecordCounter"
        Me.lblRecordCounter.Size = New System.Drawing.Size(74, 16)
        Me.lblRecordCounter.TabIndex = 93
        Me.lblRecordCounter.Text = "00:00:00"
        Me.lblRecordCounter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPlaybackCounter
        '
        Me.lblPlaybackCounter.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlaybackCounter.ForeColor = System.Drawing.Color.Navy
        Me.lblPlaybackCounter.Location = New System.Drawing.Point(87, 22)
        Me.lblPlaybackCounter.Name = "lblPlaybackCounter"
        Me.lblPlaybackCounter.Size = New System.Drawing.Size(75, 16)
        Me.lblPlaybackCounter.TabIndex = 91
        Me.lblPlaybackCounter.Text = "00:00:00"
        Me.lblPlaybackCounter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 611)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(835, 23)
        Me.Status.TabIndex = 92
        '
        'panelChannel0
        '
        Me.panelChannel0.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.panelChannel0.Controls.Add(Me.Meter1)
        Me.panelChannel0.Controls.Add(Me.UltraLabel30)
        Me.panelChannel0.Controls.Add(Me.cboName1)
        Me.panelChannel0.Controls.Add(Me.cboWaveIn1)
        Me.panelChannel0.Controls.Add(Me.UltraLabel21)
        Me.panelChannel0.Controls.Add(Me.UltraLabel29)
        Me.panelChannel0.Controls.Add(Me.UltraLabel28)
        Me.panelChannel0.Controls.Add(Me.chkPlay0)
        Me.panelChannel0.Controls.Add(Me.cboFormat1)
        Me.panelChannel0.Controls.Add(Me.lblStereo0)
        Me.panelChannel0.Controls.Add(Me.lblDeviceNotFound0)
        Me.panelChannel0.Controls.Add(Me.lblChannel0)
        Me.panelChannel0.Controls.Add(Me.tbGain0)
        Me.panelChannel0.Controls.Add(Me.lblVolume0)
        Me.panelChannel0.Controls.Add(Me.tbVolume0)
        Me.panelChannel0.Controls.Add(Me.UltraLabel23)
        Me.panelChannel0.Controls.Add(Me.UltraLabel24)
        Me.panelChannel0.Controls.Add(Me.UltraLabel26)
        Me.panelChannel0.Location = New System.Drawing.Point(0, 88)
        Me.panelChannel0.Name = "panelChannel0"
        Me.panelChannel0.Size = New System.Drawing.Size(835, 74)
        Me.panelChannel0.TabIndex = 94
        '
        'Meter1
        '
        Me.Meter1.Location = New System.Drawing.Point(600, 49)
        Me.Meter1.Name = "Meter1"
        Me.Meter1.Size = New System.Drawing.Size(201, 19)
        Me.Meter1.TabIndex = 103
        Me.Meter1.Vertical = False
        '
        'UltraLabel30
        '
        Me.UltraLabel30.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel30.Location = New System.Drawing.Point(22, 22)
        Me.UltraLabel30.Name = "UltraLabel30"
        Me.UltraLabel30.Size = New System.Drawing.Size(38, 18)
        Me.UltraLabel30.TabIndex = 102
        Me.UltraLabel30.Text = "Name:"
        '
        'cboName1
        '
        Me.cboName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName1.Items.AddRange(New Object() {"Voice Track", "Voice Backup Track", "Room Mic 1", "Room Mic 2", "Room Mic 3", "Room Mic 4", "Room Mic 5", "Room Mic 6"})
        Me.cboName1.Location = New System.Drawing.Point(64, 20)
        Me.cboName1.Name = "cboName1"
        Me.cboName1.Size = New System.Drawing.Size(132, 21)
        Me.cboName1.TabIndex = 6
        Me.cboName1.Tag = "0"
        '
        'cboWaveIn1
        '
        Me.cboWaveIn1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWaveIn1.Location = New System.Drawing.Point(258, 20)
        Me.cboWaveIn1.Name = "cboWaveIn1"
        Me.cboWaveIn1.Size = New System.Drawing.Size(251, 21)
        Me.cboWaveIn1.TabIndex = 7
        Me.cboWaveIn1.Tag = "0"
        '
        'UltraLabel21
        '
        Me.UltraLabel21.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel21.Location = New System.Drawing.Point(337, 52)
        Me.UltraLabel21.Name = "UltraLabel21"
        Me.UltraLabel21.Size = New System.Drawing.Size(40, 18)
        Me.UltraLabel21.TabIndex = 75
        Me.UltraLabel21.Text = "Gain:"
        '
        'UltraLabel29
        '
        Appearance22.ForeColor = System.Drawing.Color.Blue
        Appearance22.TextHAlignAsString = "Center"
        Me.UltraLabel29.Appearance = Appearance22
        Me.UltraLabel29.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel29.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel29.Location = New System.Drawing.Point(528, 38)
        Me.UltraLabel29.Name = "UltraLabel29"
        Me.UltraLabel29.Size = New System.Drawing.Size(26, 14)
        Me.UltraLabel29.TabIndex = 96
        Me.UltraLabel29.Text = "Max"
        '
        'UltraLabel28
        '
        Appearance23.ForeColor = System.Drawing.Color.Blue
        Appearance23.TextHAlignAsString = "Center"
        Me.UltraLabel28.Appearance = Appearance23
        Me.UltraLabel28.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel28.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel28.Location = New System.Drawing.Point(290, 38)
        Me.UltraLabel28.Name = "UltraLabel28"
        Me.UltraLabel28.Size = New System.Drawing.Size(34, 14)
        Me.UltraLabel28.TabIndex = 95
        Me.UltraLabel28.Text = "Max"
        '
        'chkPlay0
        '
        Appearance24.ImageBackground = CType(resources.GetObject("Appearance24.ImageBackground"), System.Drawing.Image)
        Me.chkPlay0.Appearance = Appearance24
        Appearance25.ImageBackground = CType(resources.GetObject("Appearance25.ImageBackground"), System.Drawing.Image)
        Me.chkPlay0.CheckedAppearance = Appearance25
        Appearance26.ImageBackground = CType(resources.GetObject("Appearance26.ImageBackground"), System.Drawing.Image)
        Me.chkPlay0.HotTrackingAppearance = Appearance26
        Me.chkPlay0.Location = New System.Drawing.Point(28, 46)
        Me.chkPlay0.Name = "chkPlay0"
        Me.chkPlay0.Size = New System.Drawing.Size(32, 20)
        Me.chkPlay0.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkPlay0.TabIndex = 9
        Me.chkPlay0.Tag = "0"
        '
        'cboFormat1
        '
        Me.cboFormat1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat1.Items.AddRange(New Object() {"11.025 kHz, mono, 16-bit", "11.025 kHz, stereo, 16-bit"})
        Me.cboFormat1.Location = New System.Drawing.Point(567, 20)
        Me.cboFormat1.Name = "cboFormat1"
        Me.cboFormat1.Size = New System.Drawing.Size(232, 21)
        Me.cboFormat1.TabIndex = 8
        Me.cboFormat1.Tag = "0"
        '
        'lblStereo0
        '
        Me.lblStereo0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStereo0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStereo0.Location = New System.Drawing.Point(456, 0)
        Me.lblStereo0.Name = "lblStereo0"
        Me.lblStereo0.Size = New System.Drawing.Size(100, 18)
        Me.lblStereo0.TabIndex = 81
        Me.lblStereo0.Tag = "0"
        Me.lblStereo0.Text = "Stereo Left"
        Me.lblStereo0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStereo0.Visible = False
        '
        'lblDeviceNotFound0
        '
        Me.lblDeviceNotFound0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceNotFound0.ForeColor = System.Drawing.Color.Red
        Me.lblDeviceNotFound0.Location = New System.Drawing.Point(2, 0)
        Me.lblDeviceNotFound0.Name = "lblDeviceNotFound0"
        Me.lblDeviceNotFound0.Size = New System.Drawing.Size(342, 22)
        Me.lblDeviceNotFound0.TabIndex = 80
        Me.lblDeviceNotFound0.Tag = "0"
        Me.lblDeviceNotFound0.Text = "Device Not Found"
        Me.lblDeviceNotFound0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDeviceNotFound0.Visible = False
        '
        'lblChannel0
        '
        Me.lblChannel0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel0.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblChannel0.Location = New System.Drawing.Point(348, 0)
        Me.lblChannel0.Name = "lblChannel0"
        Me.lblChannel0.Size = New System.Drawing.Size(100, 18)
        Me.lblChannel0.TabIndex = 78
        Me.lblChannel0.Tag = "0"
        Me.lblChannel0.Text = "Voice Track"
        Me.lblChannel0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbGain0
        '
        Me.tbGain0.LargeChange = 1
        Me.tbGain0.Location = New System.Drawing.Point(377, 46)
        Me.tbGain0.Maximum = 7
        Me.tbGain0.Name = "tbGain0"
        Me.tbGain0.Size = New System.Drawing.Size(180, 45)
        Me.tbGain0.TabIndex = 11
        Me.tbGain0.Tag = "0"
        Me.tbGain0.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblVolume0
        '
        Me.lblVolume0.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblVolume0.Location = New System.Drawing.Point(99, 52)
        Me.lblVolume0.Name = "lblVolume0"
        Me.lblVolume0.Size = New System.Drawing.Size(46, 18)
        Me.lblVolume0.TabIndex = 73
        Me.lblVolume0.Text = "Volume:"
        '
        'tbVolume0
        '
        Me.tbVolume0.LargeChange = 2
        Me.tbVolume0.Location = New System.Drawing.Point(145, 46)
        Me.tbVolume0.Maximum = 100
        Me.tbVolume0.Name = "tbVolume0"
        Me.tbVolume0.Size = New System.Drawing.Size(180, 45)
        Me.tbVolume0.TabIndex = 10
        Me.tbVolume0.Tag = "0"
        Me.tbVolume0.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'UltraLabel23
        '
        Me.UltraLabel23.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel23.Location = New System.Drawing.Point(204, 22)
        Me.UltraLabel23.Name = "UltraLabel23"
        Me.UltraLabel23.Size = New System.Drawing.Size(50, 18)
        Me.UltraLabel23.TabIndex = 65
        Me.UltraLabel23.Text = "Wave In:"
        '
        'UltraLabel24
        '
        Me.UltraLabel24.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel24.Location = New System.Drawing.Point(519, 22)
        Me.UltraLabel24.Name = "UltraLabel24"
        Me.UltraLabel24.Size = New System.Drawing.Size(44, 18)
        Me.UltraLabel24.TabIndex = 69
        Me.UltraLabel24.Text = "Format:"
        '
        'UltraLabel26
        '
        Appearance27.ForeColor = System.Drawing.Color.Blue
        Appearance27.TextHAlignAsString = "Center"
        Me.UltraLabel26.Appearance = Appearance27
        Me.UltraLabel26.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel26.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel26.Location = New System.Drawing.Point(778, 38)
        Me.UltraLabel26.Name = "UltraLabel26"
        Me.UltraLabel26.Size = New System.Drawing.Size(28, 14)
        Me.UltraLabel26.TabIndex = 85
        Me.UltraLabel26.Text = "Max"
        '
        'numChannelCount
        '
        Me.numChannelCount.Location = New System.Drawing.Point(126, 54)
        Me.numChannelCount.MinValue = 0
        Me.numChannelCount.Name = "numChannelCount"
        Me.numChannelCount.Size = New System.Drawing.Size(100, 21)
        Me.numChannelCount.TabIndex = 0
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(230, 52)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(22, 23)
        Me.btnUp.TabIndex = 1
        Me.btnUp.Text = "+"
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(256, 52)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(22, 23)
        Me.btnDown.TabIndex = 2
        Me.btnDown.Text = "-"
        '
        'timerPlayback
        '
        Me.timerPlayback.Interval = 1000
        '
        'UltraLabel34
        '
        Me.UltraLabel34.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel34.Location = New System.Drawing.Point(292, 52)
        Me.UltraLabel34.Name = "UltraLabel34"
        Me.UltraLabel34.Size = New System.Drawing.Size(78, 28)
        Me.UltraLabel34.TabIndex = 116
        Me.UltraLabel34.Text = "Current Configuration:"
        '
        'lblConfiguration
        '
        Appearance28.ForeColor = System.Drawing.Color.Blue
        Appearance28.TextVAlignAsString = "Middle"
        Me.lblConfiguration.Appearance = Appearance28
        Me.lblConfiguration.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblConfiguration.Location = New System.Drawing.Point(360, 52)
        Me.lblConfiguration.Name = "lblConfiguration"
        Me.lblConfiguration.Size = New System.Drawing.Size(112, 28)
        Me.lblConfiguration.TabIndex = 117
        Me.lblConfiguration.Text = "Custom Settings"
        '
        'panelChannel5
        '
        Me.panelChannel5.BackColor = System.Drawing.Color.Gainsboro
        Me.panelChannel5.Controls.Add(Me.cboFormat6)
        Me.panelChannel5.Controls.Add(Me.Meter6)
        Me.panelChannel5.Controls.Add(Me.UltraLabel2)
        Me.panelChannel5.Controls.Add(Me.cboName6)
        Me.panelChannel5.Controls.Add(Me.chkPlay5)
        Me.panelChannel5.Controls.Add(Me.cboWaveIn6)
        Me.panelChannel5.Controls.Add(Me.lblStereo5)
        Me.panelChannel5.Controls.Add(Me.lblDeviceNotFound5)
        Me.panelChannel5.Controls.Add(Me.lblChannel5)
        Me.panelChannel5.Controls.Add(Me.UltraLabel3)
        Me.panelChannel5.Controls.Add(Me.tbGain5)
        Me.panelChannel5.Controls.Add(Me.lblVolume5)
        Me.panelChannel5.Controls.Add(Me.tbVolume5)
        Me.panelChannel5.Controls.Add(Me.UltraLabel16)
        Me.panelChannel5.Controls.Add(Me.UltraLabel22)
        Me.panelChannel5.Location = New System.Drawing.Point(0, 468)
        Me.panelChannel5.Name = "panelChannel5"
        Me.panelChannel5.Size = New System.Drawing.Size(835, 74)
        Me.panelChannel5.TabIndex = 122
        '
        'cboFormat6
        '
        Me.cboFormat6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat6.Items.AddRange(New Object() {"11.025 kHz, mono, 16-bit", "11.025 kHz, stereo, 16-bit"})
        Me.cboFormat6.Location = New System.Drawing.Point(569, 19)
        Me.cboFormat6.Name = "cboFormat6"
        Me.cboFormat6.Size = New System.Drawing.Size(232, 21)
        Me.cboFormat6.TabIndex = 35
        Me.cboFormat6.Tag = "0"
        '
        'Meter6
        '
        Me.Meter6.Location = New System.Drawing.Point(598, 46)
        Me.Meter6.Name = "Meter6"
        Me.Meter6.Size = New System.Drawing.Size(201, 19)
        Me.Meter6.TabIndex = 105
        Me.Meter6.Vertical = False
        '
        'UltraLabel2
        '
        Me.UltraLabel2.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel2.Location = New System.Drawing.Point(24, 22)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(38, 18)
        Me.UltraLabel2.TabIndex = 104
        Me.UltraLabel2.Text = "Name:"
        '
        'cboName6
        '
        Me.cboName6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName6.Items.AddRange(New Object() {"Voice Track", "Voice Backup Track", "Room Mic 1", "Room Mic 2", "Room Mic 3", "Room Mic 4", "Room Mic 5", "Room Mic 6"})
        Me.cboName6.Location = New System.Drawing.Point(66, 20)
        Me.cboName6.Name = "cboName6"
        Me.cboName6.Size = New System.Drawing.Size(132, 21)
        Me.cboName6.TabIndex = 33
        Me.cboName6.Tag = "4"
        '
        'chkPlay5
        '
        Appearance29.ImageBackground = CType(resources.GetObject("Appearance29.ImageBackground"), System.Drawing.Image)
        Me.chkPlay5.Appearance = Appearance29
        Appearance30.ImageBackground = CType(resources.GetObject("Appearance30.ImageBackground"), System.Drawing.Image)
        Me.chkPlay5.CheckedAppearance = Appearance30
        Appearance31.ImageBackground = CType(resources.GetObject("Appearance31.ImageBackground"), System.Drawing.Image)
        Me.chkPlay5.HotTrackingAppearance = Appearance31
        Me.chkPlay5.Location = New System.Drawing.Point(28, 46)
        Me.chkPlay5.Name = "chkPlay5"
        Me.chkPlay5.Size = New System.Drawing.Size(30, 20)
        Me.chkPlay5.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkPlay5.TabIndex = 36
        Me.chkPlay5.Tag = "5"
        '
        'cboWaveIn6
        '
        Me.cboWaveIn6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWaveIn6.Location = New System.Drawing.Point(258, 20)
        Me.cboWaveIn6.Name = "cboWaveIn6"
        Me.cboWaveIn6.Size = New System.Drawing.Size(251, 21)
        Me.cboWaveIn6.TabIndex = 34
        Me.cboWaveIn6.Tag = "5"
        '
        'lblStereo5
        '
        Me.lblStereo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStereo5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStereo5.Location = New System.Drawing.Point(456, 0)
        Me.lblStereo5.Name = "lblStereo5"
        Me.lblStereo5.Size = New System.Drawing.Size(100, 18)
        Me.lblStereo5.TabIndex = 83
        Me.lblStereo5.Text = "Stereo Left"
        Me.lblStereo5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStereo5.Visible = False
        '
        'lblDeviceNotFound5
        '
        Me.lblDeviceNotFound5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceNotFound5.ForeColor = System.Drawing.Color.Red
        Me.lblDeviceNotFound5.Location = New System.Drawing.Point(2, 0)
        Me.lblDeviceNotFound5.Name = "lblDeviceNotFound5"
        Me.lblDeviceNotFound5.Size = New System.Drawing.Size(344, 20)
        Me.lblDeviceNotFound5.TabIndex = 82
        Me.lblDeviceNotFound5.Text = "Device Not Found"
        Me.lblDeviceNotFound5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDeviceNotFound5.Visible = False
        '
        'lblChannel5
        '
        Me.lblChannel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel5.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblChannel5.Location = New System.Drawing.Point(348, 0)
        Me.lblChannel5.Name = "lblChannel5"
        Me.lblChannel5.Size = New System.Drawing.Size(100, 18)
        Me.lblChannel5.TabIndex = 78
        Me.lblChannel5.Text = "Channel 5"
        Me.lblChannel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UltraLabel3
        '
        Me.UltraLabel3.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel3.Location = New System.Drawing.Point(337, 52)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(40, 18)
        Me.UltraLabel3.TabIndex = 75
        Me.UltraLabel3.Text = "Gain:"
        '
        'tbGain5
        '
        Me.tbGain5.LargeChange = 1
        Me.tbGain5.Location = New System.Drawing.Point(377, 46)
        Me.tbGain5.Maximum = 7
        Me.tbGain5.Name = "tbGain5"
        Me.tbGain5.Size = New System.Drawing.Size(180, 45)
        Me.tbGain5.TabIndex = 38
        Me.tbGain5.Tag = "5"
        Me.tbGain5.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblVolume5
        '
        Me.lblVolume5.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblVolume5.Location = New System.Drawing.Point(99, 52)
        Me.lblVolume5.Name = "lblVolume5"
        Me.lblVolume5.Size = New System.Drawing.Size(46, 18)
        Me.lblVolume5.TabIndex = 73
        Me.lblVolume5.Text = "Volume:"
        '
        'tbVolume5
        '
        Me.tbVolume5.LargeChange = 2
        Me.tbVolume5.Location = New System.Drawing.Point(145, 46)
        Me.tbVolume5.Maximum = 100
        Me.tbVolume5.Name = "tbVolume5"
        Me.tbVolume5.Size = New System.Drawing.Size(180, 45)
        Me.tbVolume5.TabIndex = 37
        Me.tbVolume5.Tag = "5"
        Me.tbVolume5.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'UltraLabel16
        '
        Me.UltraLabel16.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel16.Location = New System.Drawing.Point(206, 22)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(50, 18)
        Me.UltraLabel16.TabIndex = 65
        Me.UltraLabel16.Text = "Wave In:"
        '
        'UltraLabel22
        '
        Me.UltraLabel22.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel22.Location = New System.Drawing.Point(521, 22)
        Me.UltraLabel22.Name = "UltraLabel22"
        Me.UltraLabel22.Size = New System.Drawing.Size(44, 18)
        Me.UltraLabel22.TabIndex = 69
        Me.UltraLabel22.Text = "Format:"
        '
        'panelButtons
        '
        Me.panelButtons.Controls.Add(Me.btnApply)
        Me.panelButtons.Controls.Add(Me.btnCancel)
        Me.panelButtons.Controls.Add(Me.btnOK)
        Me.panelButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelButtons.Location = New System.Drawing.Point(0, 543)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(835, 68)
        Me.panelButtons.TabIndex = 123
        '
        'btnApply
        '
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(438, 22)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 41
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(360, 22)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 40
        Me.btnCancel.Text = "Close"
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(282, 22)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 39
        Me.btnOK.Text = "OK"
        '
        '_ShowFiles_Toolbars_Dock_Area_Right
        '
        Me._ShowFiles_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ShowFiles_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ShowFiles_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._ShowFiles_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ShowFiles_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(835, 42)
        Me._ShowFiles_Toolbars_Dock_Area_Right.Name = "_ShowFiles_Toolbars_Dock_Area_Right"
        Me._ShowFiles_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 569)
        Me._ShowFiles_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager.ShowQuickCustomizeButton = False
        Me.UltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SaveAsCurrent, Export, Save, Deletecurrent})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        UltraToolbar1.Text = "Toolbar"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.UltraToolbarsManager.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Appearance32.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool1.SharedPropsInternal.AppearancesLarge.Appearance = Appearance32
        Appearance33.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        ButtonTool1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        ButtonTool1.SharedPropsInternal.Caption = "Save As Existing Configuration"
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        SaveAsCurrent1.SharedPropsInternal.AppearancesLarge.Appearance = Appearance34
        Appearance35.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        SaveAsCurrent1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        SaveAsCurrent1.SharedPropsInternal.Caption = "Save As New Configuration"
        Appearance36.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        Save1.SharedPropsInternal.AppearancesLarge.Appearance = Appearance36
        Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        Save1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        Save1.SharedPropsInternal.Caption = "Load From Configuration"
        Appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        ButtonTool2.SharedPropsInternal.AppearancesLarge.Appearance = Appearance38
        Appearance39.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        ButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        ButtonTool2.SharedPropsInternal.Caption = "Delete Configuration"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, SaveAsCurrent1, Save1, ButtonTool2})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        '_ShowFiles_Toolbars_Dock_Area_Left
        '
        Me._ShowFiles_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ShowFiles_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ShowFiles_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._ShowFiles_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ShowFiles_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 42)
        Me._ShowFiles_Toolbars_Dock_Area_Left.Name = "_ShowFiles_Toolbars_Dock_Area_Left"
        Me._ShowFiles_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 569)
        Me._ShowFiles_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_ShowFiles_Toolbars_Dock_Area_Top
        '
        Me._ShowFiles_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ShowFiles_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ShowFiles_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._ShowFiles_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ShowFiles_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._ShowFiles_Toolbars_Dock_Area_Top.Name = "_ShowFiles_Toolbars_Dock_Area_Top"
        Me._ShowFiles_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(835, 42)
        Me._ShowFiles_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_ShowFiles_Toolbars_Dock_Area_Bottom
        '
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 611)
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.Name = "_ShowFiles_Toolbars_Dock_Area_Bottom"
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(835, 0)
        Me._ShowFiles_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'SoundSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(835, 634)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.panelChannel5)
        Me.Controls.Add(Me.lblConfiguration)
        Me.Controls.Add(Me.UltraLabel34)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.numChannelCount)
        Me.Controls.Add(Me.panelChannel0)
        Me.Controls.Add(Me.PanelRecord)
        Me.Controls.Add(Me.chkFastForward)
        Me.Controls.Add(Me.chkRewind)
        Me.Controls.Add(Me.chkRecord)
        Me.Controls.Add(Me.panelChannel4)
        Me.Controls.Add(Me.panelChannel3)
        Me.Controls.Add(Me.panelChannel2)
        Me.Controls.Add(Me.panelChannel1)
        Me.Controls.Add(Me.lblChannelCount)
        Me.Controls.Add(Me._ShowFiles_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._ShowFiles_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._ShowFiles_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._ShowFiles_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SoundSetup"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sound Setup"
        Me.panelChannel1.ResumeLayout(False)
        Me.panelChannel1.PerformLayout()
        CType(Me.tbGain1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelChannel2.ResumeLayout(False)
        Me.panelChannel2.PerformLayout()
        CType(Me.tbGain2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelChannel3.ResumeLayout(False)
        Me.panelChannel3.PerformLayout()
        CType(Me.tbGain3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelChannel4.ResumeLayout(False)
        Me.panelChannel4.PerformLayout()
        CType(Me.tbGain4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRecord.ResumeLayout(False)
        Me.panelChannel0.ResumeLayout(False)
        Me.panelChannel0.PerformLayout()
        CType(Me.tbGain0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numChannelCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelChannel5.ResumeLayout(False)
        Me.panelChannel5.PerformLayout()
        CType(Me.tbGain5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelButtons.ResumeLayout(False)
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
