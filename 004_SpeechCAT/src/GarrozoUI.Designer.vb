Partial Class GarrozoUI
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GarrozoUI))
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnlPlayTime = New System.Windows.Forms.Panel()
        Me.lblPlaybackCounter = New System.Windows.Forms.Label()
        Me.lblPlaying = New System.Windows.Forms.Label()
        Me.pnlDiskTime = New System.Windows.Forms.Panel()
        Me.lblDiskTime = New System.Windows.Forms.Label()
        Me.lblDTL = New System.Windows.Forms.Label()
        Me.pnlChannelButtons = New System.Windows.Forms.Panel()
        Me.chkFive = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSix = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkVR = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkOne = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkTwo = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkThree = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkFour = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.pnlRecordTime = New System.Windows.Forms.Panel()
        Me.lblRecording = New System.Windows.Forms.Label()
        Me.lblRecordCounter = New System.Windows.Forms.Label()
        Me.pnlChannels = New System.Windows.Forms.Panel()
        Me.pnlChannelSix = New System.Windows.Forms.Panel()
        Me.Meter6 = New Meter.MeterCtrl()
        Me.tbSix = New System.Windows.Forms.TrackBar()
        Me.pnlChannelFive = New System.Windows.Forms.Panel()
        Me.Meter5 = New Meter.MeterCtrl()
        Me.tbFive = New System.Windows.Forms.TrackBar()
        Me.pnlChannelFour = New System.Windows.Forms.Panel()
        Me.Meter4 = New Meter.MeterCtrl()
        Me.tbFour = New System.Windows.Forms.TrackBar()
        Me.pnlChannelThree = New System.Windows.Forms.Panel()
        Me.Meter3 = New Meter.MeterCtrl()
        Me.tbThree = New System.Windows.Forms.TrackBar()
        Me.pnlChannelTwo = New System.Windows.Forms.Panel()
        Me.Meter2 = New Meter.MeterCtrl()
        Me.tbTwo = New System.Windows.Forms.TrackBar()
        Me.pnlChannelOne = New System.Windows.Forms.Panel()
        Me.Meter1 = New Meter.MeterCtrl()
        Me.tbOne = New System.Windows.Forms.TrackBar()
        Me.pnlChannelVR = New System.Windows.Forms.Panel()
        Me.MeterVR = New Meter.MeterCtrl()
        Me.tbVR = New System.Windows.Forms.TrackBar()
        Me.pnlMics = New System.Windows.Forms.Panel()
        Me.chkSreMic = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkGarrozoMic = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkChain = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.VLC = New AxAXVLC.AxVLCPlugin2()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblChannel = New System.Windows.Forms.Label()
        Me.lblPlaybackDevice = New System.Windows.Forms.Label()
        Me.timerPlayback = New System.Windows.Forms.Timer(Me.components)
        Me.lblRunSoundSetup = New Infragistics.Win.Misc.UltraLabel()
        Me.pnlPlayTime.SuspendLayout()
        Me.pnlDiskTime.SuspendLayout()
        Me.pnlChannelButtons.SuspendLayout()
        Me.pnlRecordTime.SuspendLayout()
        Me.pnlChannels.SuspendLayout()
        Me.pnlChannelSix.SuspendLayout()
        CType(Me.tbSix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChannelFive.SuspendLayout()
        CType(Me.tbFive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChannelFour.SuspendLayout()
        CType(Me.tbFour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChannelThree.SuspendLayout()
        CType(Me.tbThree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChannelTwo.SuspendLayout()
        CType(Me.tbTwo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChannelOne.SuspendLayout()
        CType(Me.tbOne, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChannelVR.SuspendLayout()
        CType(Me.tbVR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMics.SuspendLayout()
        CType(Me.VLC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlPlayTime
        '
        Me.pnlPlayTime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlPlayTime.Controls.Add(Me.lblPlaybackCounter)
        Me.pnlPlayTime.Controls.Add(Me.lblPlaying)
        Me.pnlPlayTime.Location = New System.Drawing.Point(87, -5)
        Me.pnlPlayTime.Name = "pnlPlayTime"
        Me.pnlPlayTime.Size = New System.Drawing.Size(66, 40)
        Me.pnlPlayTime.TabIndex = 38
        '
        'lblPlaybackCounter
        '
        Me.lblPlaybackCounter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPlaybackCounter.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlaybackCounter.ForeColor = System.Drawing.Color.Navy
        Me.lblPlaybackCounter.Location = New System.Drawing.Point(0, 22)
        Me.lblPlaybackCounter.Name = "lblPlaybackCounter"
        Me.lblPlaybackCounter.Size = New System.Drawing.Size(74, 16)
        Me.lblPlaybackCounter.TabIndex = 18
        Me.lblPlaybackCounter.Text = "00:00:00"
        Me.lblPlaybackCounter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPlaying
        '
        Me.lblPlaying.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblPlaying.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlaying.ForeColor = System.Drawing.Color.Navy
        Me.lblPlaying.Location = New System.Drawing.Point(0, 2)
        Me.lblPlaying.Name = "lblPlaying"
        Me.lblPlaying.Size = New System.Drawing.Size(66, 20)
        Me.lblPlaying.TabIndex = 19
        Me.lblPlaying.Text = "Playing"
        Me.lblPlaying.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPlaying.Visible = False
        '
        'pnlDiskTime
        '
        Me.pnlDiskTime.Controls.Add(Me.lblDiskTime)
        Me.pnlDiskTime.Controls.Add(Me.lblDTL)
        Me.pnlDiskTime.Location = New System.Drawing.Point(167, -5)
        Me.pnlDiskTime.Name = "pnlDiskTime"
        Me.pnlDiskTime.Size = New System.Drawing.Size(72, 42)
        Me.pnlDiskTime.TabIndex = 40
        '
        'lblDiskTime
        '
        Me.lblDiskTime.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiskTime.ForeColor = System.Drawing.Color.Black
        Me.lblDiskTime.Location = New System.Drawing.Point(2, 22)
        Me.lblDiskTime.Name = "lblDiskTime"
        Me.lblDiskTime.Size = New System.Drawing.Size(68, 16)
        Me.lblDiskTime.TabIndex = 8
        Me.lblDiskTime.Text = "Unknown"
        Me.lblDiskTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDTL
        '
        Me.lblDTL.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDTL.ForeColor = System.Drawing.Color.Black
        Me.lblDTL.Location = New System.Drawing.Point(2, 2)
        Me.lblDTL.Name = "lblDTL"
        Me.lblDTL.Size = New System.Drawing.Size(68, 20)
        Me.lblDTL.TabIndex = 7
        Me.lblDTL.Text = "Disk Time:"
        Me.lblDTL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlChannelButtons
        '
        Me.pnlChannelButtons.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlChannelButtons.Controls.Add(Me.chkFive)
        Me.pnlChannelButtons.Controls.Add(Me.chkSix)
        Me.pnlChannelButtons.Controls.Add(Me.chkVR)
        Me.pnlChannelButtons.Controls.Add(Me.chkOne)
        Me.pnlChannelButtons.Controls.Add(Me.chkTwo)
        Me.pnlChannelButtons.Controls.Add(Me.chkThree)
        Me.pnlChannelButtons.Controls.Add(Me.chkFour)
        Me.pnlChannelButtons.ForeColor = System.Drawing.Color.Navy
        Me.pnlChannelButtons.Location = New System.Drawing.Point(1, 79)
        Me.pnlChannelButtons.Name = "pnlChannelButtons"
        Me.pnlChannelButtons.Size = New System.Drawing.Size(335, 32)
        Me.pnlChannelButtons.TabIndex = 37
        '
        'chkFive
        '
        Me.chkFive.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkFive.BackColor = System.Drawing.SystemColors.Control
        Me.chkFive.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkFive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFive.Location = New System.Drawing.Point(240, 1)
        Me.chkFive.Name = "chkFive"
        Me.chkFive.Size = New System.Drawing.Size(46, 30)
        Me.chkFive.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkFive.TabIndex = 30
        Me.chkFive.Tag = "5"
        Me.chkFive.Text = "5"
        '
        'chkSix
        '
        Me.chkSix.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSix.BackColor = System.Drawing.SystemColors.Control
        Me.chkSix.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkSix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSix.Location = New System.Drawing.Point(288, 1)
        Me.chkSix.Name = "chkSix"
        Me.chkSix.Size = New System.Drawing.Size(46, 30)
        Me.chkSix.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkSix.TabIndex = 28
        Me.chkSix.Tag = "6"
        Me.chkSix.Text = "6"
        '
        'chkVR
        '
        Me.chkVR.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkVR.BackColor = System.Drawing.SystemColors.Control
        Me.chkVR.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkVR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVR.Location = New System.Drawing.Point(0, 1)
        Me.chkVR.Name = "chkVR"
        Me.chkVR.Size = New System.Drawing.Size(46, 30)
        Me.chkVR.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkVR.TabIndex = 27
        Me.chkVR.Tag = "0"
        Me.chkVR.Text = "VR"
        '
        'chkOne
        '
        Me.chkOne.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkOne.BackColor = System.Drawing.SystemColors.Control
        Me.chkOne.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkOne.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOne.Location = New System.Drawing.Point(48, 1)
        Me.chkOne.Name = "chkOne"
        Me.chkOne.Size = New System.Drawing.Size(46, 30)
        Me.chkOne.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkOne.TabIndex = 26
        Me.chkOne.Tag = "1"
        Me.chkOne.Text = "1"
        '
        'chkTwo
        '
        Me.chkTwo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkTwo.BackColor = System.Drawing.SystemColors.Control
        Me.chkTwo.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkTwo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTwo.Location = New System.Drawing.Point(96, 1)
        Me.chkTwo.Name = "chkTwo"
        Me.chkTwo.Size = New System.Drawing.Size(46, 30)
        Me.chkTwo.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkTwo.TabIndex = 25
        Me.chkTwo.Tag = "2"
        Me.chkTwo.Text = "2"
        '
        'chkThree
        '
        Me.chkThree.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkThree.BackColor = System.Drawing.SystemColors.Control
        Me.chkThree.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkThree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkThree.Location = New System.Drawing.Point(144, 1)
        Me.chkThree.Name = "chkThree"
        Me.chkThree.Size = New System.Drawing.Size(46, 30)
        Me.chkThree.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkThree.TabIndex = 24
        Me.chkThree.Tag = "3"
        Me.chkThree.Text = "3"
        '
        'chkFour
        '
        Me.chkFour.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkFour.BackColor = System.Drawing.SystemColors.Control
        Me.chkFour.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkFour.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFour.Location = New System.Drawing.Point(192, 1)
        Me.chkFour.Name = "chkFour"
        Me.chkFour.Size = New System.Drawing.Size(46, 30)
        Me.chkFour.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkFour.TabIndex = 23
        Me.chkFour.Tag = "4"
        Me.chkFour.Text = "4"
        '
        'pnlRecordTime
        '
        Me.pnlRecordTime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlRecordTime.Controls.Add(Me.lblRecording)
        Me.pnlRecordTime.Controls.Add(Me.lblRecordCounter)
        Me.pnlRecordTime.Location = New System.Drawing.Point(-1, -5)
        Me.pnlRecordTime.Name = "pnlRecordTime"
        Me.pnlRecordTime.Size = New System.Drawing.Size(88, 42)
        Me.pnlRecordTime.TabIndex = 39
        '
        'lblRecording
        '
        Me.lblRecording.AutoSize = True
        Me.lblRecording.BackColor = System.Drawing.Color.Transparent
        Me.lblRecording.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecording.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRecording.Location = New System.Drawing.Point(0, 2)
        Me.lblRecording.Name = "lblRecording"
        Me.lblRecording.Size = New System.Drawing.Size(89, 19)
        Me.lblRecording.TabIndex = 21
        Me.lblRecording.Text = "Recording"
        Me.lblRecording.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRecording.Visible = False
        '
        'lblRecordCounter
        '
        Me.lblRecordCounter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRecordCounter.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordCounter.ForeColor = System.Drawing.Color.Black
        Me.lblRecordCounter.Location = New System.Drawing.Point(2, 22)
        Me.lblRecordCounter.Name = "lblRecordCounter"
        Me.lblRecordCounter.Size = New System.Drawing.Size(74, 16)
        Me.lblRecordCounter.TabIndex = 20
        Me.lblRecordCounter.Text = "00:00:00"
        Me.lblRecordCounter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlChannels
        '
        Me.pnlChannels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlChannels.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlChannels.Controls.Add(Me.pnlChannelSix)
        Me.pnlChannels.Controls.Add(Me.pnlChannelFive)
        Me.pnlChannels.Controls.Add(Me.pnlChannelFour)
        Me.pnlChannels.Controls.Add(Me.pnlChannelThree)
        Me.pnlChannels.Controls.Add(Me.pnlChannelTwo)
        Me.pnlChannels.Controls.Add(Me.pnlChannelOne)
        Me.pnlChannels.Controls.Add(Me.pnlChannelVR)
        Me.pnlChannels.Location = New System.Drawing.Point(0, 129)
        Me.pnlChannels.Name = "pnlChannels"
        Me.pnlChannels.Size = New System.Drawing.Size(333, 249)
        Me.pnlChannels.TabIndex = 36
        '
        'pnlChannelSix
        '
        Me.pnlChannelSix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlChannelSix.Controls.Add(Me.Meter6)
        Me.pnlChannelSix.Controls.Add(Me.tbSix)
        Me.pnlChannelSix.Location = New System.Drawing.Point(290, 1)
        Me.pnlChannelSix.Name = "pnlChannelSix"
        Me.pnlChannelSix.Size = New System.Drawing.Size(44, 249)
        Me.pnlChannelSix.TabIndex = 24
        '
        'Meter6
        '
        Me.Meter6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Meter6.Location = New System.Drawing.Point(22, 3)
        Me.Meter6.Name = "Meter6"
        Me.Meter6.Size = New System.Drawing.Size(22, 241)
        Me.Meter6.TabIndex = 11
        Me.Meter6.Vertical = True
        '
        'tbSix
        '
        Me.tbSix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbSix.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbSix.Enabled = False
        Me.tbSix.Location = New System.Drawing.Point(0, -1)
        Me.tbSix.Maximum = 100
        Me.tbSix.Name = "tbSix"
        Me.tbSix.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbSix.Size = New System.Drawing.Size(45, 253)
        Me.tbSix.TabIndex = 8
        Me.tbSix.Tag = "6"
        Me.tbSix.TickFrequency = 0
        Me.tbSix.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'pnlChannelFive
        '
        Me.pnlChannelFive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlChannelFive.Controls.Add(Me.Meter5)
        Me.pnlChannelFive.Controls.Add(Me.tbFive)
        Me.pnlChannelFive.Location = New System.Drawing.Point(242, 1)
        Me.pnlChannelFive.Name = "pnlChannelFive"
        Me.pnlChannelFive.Size = New System.Drawing.Size(44, 249)
        Me.pnlChannelFive.TabIndex = 23
        '
        'Meter5
        '
        Me.Meter5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Meter5.Location = New System.Drawing.Point(23, 3)
        Me.Meter5.Name = "Meter5"
        Me.Meter5.Size = New System.Drawing.Size(22, 241)
        Me.Meter5.TabIndex = 11
        Me.Meter5.Vertical = True
        '
        'tbFive
        '
        Me.tbFive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbFive.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbFive.Enabled = False
        Me.tbFive.Location = New System.Drawing.Point(0, -1)
        Me.tbFive.Maximum = 100
        Me.tbFive.Name = "tbFive"
        Me.tbFive.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbFive.Size = New System.Drawing.Size(45, 253)
        Me.tbFive.TabIndex = 8
        Me.tbFive.Tag = "5"
        Me.tbFive.TickFrequency = 0
        Me.tbFive.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'pnlChannelFour
        '
        Me.pnlChannelFour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlChannelFour.Controls.Add(Me.Meter4)
        Me.pnlChannelFour.Controls.Add(Me.tbFour)
        Me.pnlChannelFour.Location = New System.Drawing.Point(194, 2)
        Me.pnlChannelFour.Name = "pnlChannelFour"
        Me.pnlChannelFour.Size = New System.Drawing.Size(44, 249)
        Me.pnlChannelFour.TabIndex = 22
        '
        'Meter4
        '
        Me.Meter4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Meter4.Location = New System.Drawing.Point(23, 2)
        Me.Meter4.Name = "Meter4"
        Me.Meter4.Size = New System.Drawing.Size(22, 241)
        Me.Meter4.TabIndex = 11
        Me.Meter4.Vertical = True
        '
        'tbFour
        '
        Me.tbFour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbFour.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbFour.Enabled = False
        Me.tbFour.Location = New System.Drawing.Point(0, -2)
        Me.tbFour.Maximum = 100
        Me.tbFour.Name = "tbFour"
        Me.tbFour.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbFour.Size = New System.Drawing.Size(45, 253)
        Me.tbFour.TabIndex = 8
        Me.tbFour.Tag = "4"
        Me.tbFour.TickFrequency = 0
        Me.tbFour.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'pnlChannelThree
        '
        Me.pnlChannelThree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlChannelThree.Controls.Add(Me.Meter3)
        Me.pnlChannelThree.Controls.Add(Me.tbThree)
        Me.pnlChannelThree.Location = New System.Drawing.Point(146, 2)
        Me.pnlChannelThree.Name = "pnlChannelThree"
        Me.pnlChannelThree.Size = New System.Drawing.Size(44, 249)
        Me.pnlChannelThree.TabIndex = 21
        '
        'Meter3
        '
        Me.Meter3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Meter3.Location = New System.Drawing.Point(23, 2)
        Me.Meter3.Name = "Meter3"
        Me.Meter3.Size = New System.Drawing.Size(22, 241)
        Me.Meter3.TabIndex = 11
        Me.Meter3.Vertical = True
        '
        'tbThree
        '
        Me.tbThree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbThree.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbThree.Enabled = False
        Me.tbThree.Location = New System.Drawing.Point(0, -2)
        Me.tbThree.Maximum = 100
        Me.tbThree.Name = "tbThree"
        Me.tbThree.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbThree.Size = New System.Drawing.Size(45, 253)
        Me.tbThree.TabIndex = 8
        Me.tbThree.Tag = "3"
        Me.tbThree.TickFrequency = 0
        Me.tbThree.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'pnlChannelTwo
        '
        Me.pnlChannelTwo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlChannelTwo.Controls.Add(Me.Meter2)
        Me.pnlChannelTwo.Controls.Add(Me.tbTwo)
        Me.pnlChannelTwo.Location = New System.Drawing.Point(96, 2)
        Me.pnlChannelTwo.Name = "pnlChannelTwo"
        Me.pnlChannelTwo.Size = New System.Drawing.Size(44, 249)
        Me.pnlChannelTwo.TabIndex = 20
        '
        'Meter2
        '
        Me.Meter2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Meter2.Location = New System.Drawing.Point(22, 2)
        Me.Meter2.Name = "Meter2"
        Me.Meter2.Size = New System.Drawing.Size(22, 241)
        Me.Meter2.TabIndex = 11
        Me.Meter2.Vertical = True
        '
        'tbTwo
        '
        Me.tbTwo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbTwo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbTwo.Enabled = False
        Me.tbTwo.Location = New System.Drawing.Point(0, -2)
        Me.tbTwo.Maximum = 100
        Me.tbTwo.Name = "tbTwo"
        Me.tbTwo.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbTwo.Size = New System.Drawing.Size(45, 253)
        Me.tbTwo.TabIndex = 8
        Me.tbTwo.Tag = "2"
        Me.tbTwo.TickFrequency = 0
        Me.tbTwo.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'pnlChannelOne
        '
        Me.pnlChannelOne.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlChannelOne.Controls.Add(Me.Meter1)
        Me.pnlChannelOne.Controls.Add(Me.tbOne)
        Me.pnlChannelOne.Location = New System.Drawing.Point(50, 2)
        Me.pnlChannelOne.Name = "pnlChannelOne"
        Me.pnlChannelOne.Size = New System.Drawing.Size(44, 249)
        Me.pnlChannelOne.TabIndex = 19
        '
        'Meter1
        '
        Me.Meter1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Meter1.Location = New System.Drawing.Point(22, 2)
        Me.Meter1.Name = "Meter1"
        Me.Meter1.Size = New System.Drawing.Size(22, 241)
        Me.Meter1.TabIndex = 11
        Me.Meter1.Vertical = True
        '
        'tbOne
        '
        Me.tbOne.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbOne.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbOne.Enabled = False
        Me.tbOne.Location = New System.Drawing.Point(0, -2)
        Me.tbOne.Maximum = 100
        Me.tbOne.Name = "tbOne"
        Me.tbOne.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbOne.Size = New System.Drawing.Size(45, 253)
        Me.tbOne.TabIndex = 8
        Me.tbOne.Tag = "1"
        Me.tbOne.TickFrequency = 0
        Me.tbOne.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'pnlChannelVR
        '
        Me.pnlChannelVR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlChannelVR.Controls.Add(Me.MeterVR)
        Me.pnlChannelVR.Controls.Add(Me.tbVR)
        Me.pnlChannelVR.Location = New System.Drawing.Point(2, 2)
        Me.pnlChannelVR.Name = "pnlChannelVR"
        Me.pnlChannelVR.Size = New System.Drawing.Size(44, 249)
        Me.pnlChannelVR.TabIndex = 18
        '
        'MeterVR
        '
        Me.MeterVR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MeterVR.Location = New System.Drawing.Point(22, 3)
        Me.MeterVR.Name = "MeterVR"
        Me.MeterVR.Size = New System.Drawing.Size(22, 239)
        Me.MeterVR.TabIndex = 9
        Me.MeterVR.Vertical = True
        '
        'tbVR
        '
        Me.tbVR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbVR.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbVR.Enabled = False
        Me.tbVR.Location = New System.Drawing.Point(1, -2)
        Me.tbVR.Maximum = 100
        Me.tbVR.Name = "tbVR"
        Me.tbVR.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbVR.Size = New System.Drawing.Size(45, 253)
        Me.tbVR.TabIndex = 8
        Me.tbVR.Tag = "0"
        Me.tbVR.TickFrequency = 0
        Me.tbVR.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'pnlMics
        '
        Me.pnlMics.Controls.Add(Me.chkSreMic)
        Me.pnlMics.Controls.Add(Me.chkGarrozoMic)
        Me.pnlMics.Controls.Add(Me.chkChain)
        Me.pnlMics.Location = New System.Drawing.Point(45, 42)
        Me.pnlMics.Name = "pnlMics"
        Me.pnlMics.Size = New System.Drawing.Size(156, 35)
        Me.pnlMics.TabIndex = 41
        '
        'chkSreMic
        '
        Me.chkSreMic.Anchor = System.Windows.Forms.AnchorStyles.Left
        Appearance11.ImageBackground = CType(resources.GetObject("Appearance11.ImageBackground"), System.Drawing.Image)
        Me.chkSreMic.Appearance = Appearance11
        Me.chkSreMic.BackColor = System.Drawing.SystemColors.Control
        Me.chkSreMic.BackColorInternal = System.Drawing.SystemColors.Control
        Appearance12.ImageBackground = CType(resources.GetObject("Appearance12.ImageBackground"), System.Drawing.Image)
        Me.chkSreMic.CheckedAppearance = Appearance12
        Me.chkSreMic.ForeColor = System.Drawing.SystemColors.ControlText
        Appearance13.ImageBackground = CType(resources.GetObject("Appearance13.ImageBackground"), System.Drawing.Image)
        Me.chkSreMic.HotTrackingAppearance = Appearance13
        Me.chkSreMic.Location = New System.Drawing.Point(0, 0)
        Me.chkSreMic.Name = "chkSreMic"
        Me.chkSreMic.Size = New System.Drawing.Size(60, 32)
        Me.chkSreMic.Style = Infragistics.Win.EditCheckStyle.Custom
        Me.chkSreMic.TabIndex = 24
        Me.chkSreMic.Tag = "4"
        Me.ToolTip.SetToolTip(Me.chkSreMic, "SRE Mic")
        '
        'chkGarrozoMic
        '
        Me.chkGarrozoMic.Anchor = System.Windows.Forms.AnchorStyles.Left
        Appearance14.ImageBackground = CType(resources.GetObject("Appearance14.ImageBackground"), System.Drawing.Image)
        Me.chkGarrozoMic.Appearance = Appearance14
        Me.chkGarrozoMic.BackColor = System.Drawing.SystemColors.Control
        Me.chkGarrozoMic.BackColorInternal = System.Drawing.SystemColors.Control
        Appearance15.ImageBackground = CType(resources.GetObject("Appearance15.ImageBackground"), System.Drawing.Image)
        Me.chkGarrozoMic.CheckedAppearance = Appearance15
        Me.chkGarrozoMic.ForeColor = System.Drawing.SystemColors.ControlText
        Appearance16.ImageBackground = CType(resources.GetObject("Appearance16.ImageBackground"), System.Drawing.Image)
        Me.chkGarrozoMic.HotTrackingAppearance = Appearance16
        Me.chkGarrozoMic.Location = New System.Drawing.Point(94, 0)
        Me.chkGarrozoMic.Name = "chkGarrozoMic"
        Me.chkGarrozoMic.Size = New System.Drawing.Size(60, 32)
        Me.chkGarrozoMic.Style = Infragistics.Win.EditCheckStyle.Custom
        Me.chkGarrozoMic.TabIndex = 26
        Me.chkGarrozoMic.Tag = "4"
        Me.ToolTip.SetToolTip(Me.chkGarrozoMic, "Garrozo Mic")
        '
        'chkChain
        '
        Me.chkChain.Anchor = System.Windows.Forms.AnchorStyles.Left
        Appearance17.ImageBackground = CType(resources.GetObject("Appearance17.ImageBackground"), System.Drawing.Image)
        Me.chkChain.Appearance = Appearance17
        Me.chkChain.BackColor = System.Drawing.Color.Transparent
        Me.chkChain.BackColorInternal = System.Drawing.Color.Transparent
        Appearance18.ImageBackground = CType(resources.GetObject("Appearance18.ImageBackground"), System.Drawing.Image)
        Me.chkChain.CheckedAppearance = Appearance18
        Me.chkChain.ForeColor = System.Drawing.SystemColors.ControlText
        Appearance19.ImageBackground = CType(resources.GetObject("Appearance19.ImageBackground"), System.Drawing.Image)
        Me.chkChain.HotTrackingAppearance = Appearance19
        Me.chkChain.Location = New System.Drawing.Point(60, 4)
        Me.chkChain.Name = "chkChain"
        Me.chkChain.Size = New System.Drawing.Size(34, 26)
        Me.chkChain.Style = Infragistics.Win.EditCheckStyle.Custom
        Me.chkChain.TabIndex = 25
        Me.chkChain.Tag = "4"
        Me.ToolTip.SetToolTip(Me.chkChain, "Mic Chain")
        '
        'VLC
        '
        Me.VLC.Enabled = True
        Me.VLC.Location = New System.Drawing.Point(87, 3)
        Me.VLC.Name = "VLC"
        Me.VLC.OcxState = CType(resources.GetObject("VLC.OcxState"), System.Windows.Forms.AxHost.State)
        Me.VLC.Size = New System.Drawing.Size(232, 147)
        Me.VLC.TabIndex = 49
        Me.VLC.Visible = False
        '
        'lbl0
        '
        Me.lbl0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl0.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.lbl0.ForeColor = System.Drawing.Color.SlateBlue
        Me.lbl0.Location = New System.Drawing.Point(-3, 381)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(40, 9)
        Me.lbl0.TabIndex = 43
        Me.lbl0.Text = "Min"
        Me.lbl0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChannel
        '
        Me.lblChannel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChannel.BackColor = System.Drawing.Color.Transparent
        Me.lblChannel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel.ForeColor = System.Drawing.Color.Black
        Me.lblChannel.Location = New System.Drawing.Point(3, 114)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(333, 12)
        Me.lblChannel.TabIndex = 45
        Me.lblChannel.Text = "None."
        Me.lblChannel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPlaybackDevice
        '
        Me.lblPlaybackDevice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPlaybackDevice.BackColor = System.Drawing.Color.Transparent
        Me.lblPlaybackDevice.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlaybackDevice.ForeColor = System.Drawing.Color.Navy
        Me.lblPlaybackDevice.Location = New System.Drawing.Point(3, 393)
        Me.lblPlaybackDevice.Name = "lblPlaybackDevice"
        Me.lblPlaybackDevice.Size = New System.Drawing.Size(333, 25)
        Me.lblPlaybackDevice.TabIndex = 46
        Me.lblPlaybackDevice.Text = "Playback: Default Wave Out Device"
        Me.lblPlaybackDevice.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPlaybackDevice.Visible = False
        '
        'timerPlayback
        '
        Me.timerPlayback.Interval = 1000
        '
        'lblRunSoundSetup
        '
        Appearance20.TextHAlignAsString = "Center"
        Appearance20.TextVAlignAsString = "Middle"
        Me.lblRunSoundSetup.Appearance = Appearance20
        Me.lblRunSoundSetup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRunSoundSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRunSoundSetup.Location = New System.Drawing.Point(0, 0)
        Me.lblRunSoundSetup.Name = "lblRunSoundSetup"
        Me.lblRunSoundSetup.Size = New System.Drawing.Size(336, 420)
        Me.lblRunSoundSetup.TabIndex = 48
        Me.lblRunSoundSetup.Text = "Please Run Sound Setup!"
        Me.lblRunSoundSetup.Visible = False
        '
        'GarrozoUI
        '
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.VLC)
        Me.Controls.Add(Me.lblChannel)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.pnlDiskTime)
        Me.Controls.Add(Me.pnlRecordTime)
        Me.Controls.Add(Me.pnlChannels)
        Me.Controls.Add(Me.pnlMics)
        Me.Controls.Add(Me.lblPlaybackDevice)
        Me.Controls.Add(Me.pnlChannelButtons)
        Me.Controls.Add(Me.pnlPlayTime)
        Me.Controls.Add(Me.lblRunSoundSetup)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "GarrozoUI"
        Me.Size = New System.Drawing.Size(336, 420)
        Me.pnlPlayTime.ResumeLayout(False)
        Me.pnlDiskTime.ResumeLayout(False)
        Me.pnlChannelButtons.ResumeLayout(False)
        Me.pnlRecordTime.ResumeLayout(False)
        Me.pnlRecordTime.PerformLayout()
        Me.pnlChannels.ResumeLayout(False)
        Me.pnlChannelSix.ResumeLayout(False)
        Me.pnlChannelSix.PerformLayout()
        CType(Me.tbSix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChannelFive.ResumeLayout(False)
        Me.pnlChannelFive.PerformLayout()
        CType(Me.tbFive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChannelFour.ResumeLayout(False)
        Me.pnlChannelFour.PerformLayout()
        CType(Me.tbFour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChannelThree.ResumeLayout(False)
        Me.pnlChannelThree.PerformLayout()
        CType(Me.tbThree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChannelTwo.ResumeLayout(False)
        Me.pnlChannelTwo.PerformLayout()
        CType(Me.tbTwo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChannelOne.ResumeLayout(False)
        Me.pnlChannelOne.PerformLayout()
        CType(Me.tbOne, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChannelVR.ResumeLayout(False)
        Me.pnlChannelVR.PerformLayout()
        CType(Me.tbVR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMics.ResumeLayout(False)
        CType(Me.VLC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlPlayTime As System.Windows.Forms.Panel
    Friend WithEvents lblPlaying As System.Windows.Forms.Label
    Friend WithEvents lblPlaybackCounter As System.Windows.Forms.Label
    Friend WithEvents pnlDiskTime As System.Windows.Forms.Panel
    Friend WithEvents lblDiskTime As System.Windows.Forms.Label
    Friend WithEvents lblDTL As System.Windows.Forms.Label
    Friend WithEvents pnlChannelButtons As System.Windows.Forms.Panel
    Friend WithEvents chkVR As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkOne As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkTwo As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkThree As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkFour As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents pnlRecordTime As System.Windows.Forms.Panel
    Friend WithEvents lblRecording As System.Windows.Forms.Label
    Friend WithEvents lblRecordCounter As System.Windows.Forms.Label
    Friend WithEvents pnlChannels As System.Windows.Forms.Panel
    Friend WithEvents pnlChannelFour As System.Windows.Forms.Panel
    Friend WithEvents tbFour As System.Windows.Forms.TrackBar
    Friend WithEvents pnlChannelThree As System.Windows.Forms.Panel
    Friend WithEvents tbThree As System.Windows.Forms.TrackBar
    Friend WithEvents pnlChannelTwo As System.Windows.Forms.Panel
    Friend WithEvents tbTwo As System.Windows.Forms.TrackBar
    Friend WithEvents pnlChannelOne As System.Windows.Forms.Panel
    Friend WithEvents tbOne As System.Windows.Forms.TrackBar
    Friend WithEvents pnlChannelVR As System.Windows.Forms.Panel
    Friend WithEvents tbVR As System.Windows.Forms.TrackBar
    Friend WithEvents pnlMics As System.Windows.Forms.Panel
    Friend WithEvents chkGarrozoMic As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkChain As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSreMic As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents lblPlaybackDevice As System.Windows.Forms.Label
    Friend WithEvents pnlChannelFive As System.Windows.Forms.Panel
    Friend WithEvents tbFive As System.Windows.Forms.TrackBar
    Friend WithEvents pnlChannelSix As System.Windows.Forms.Panel
    Friend WithEvents tbSix As System.Windows.Forms.TrackBar
    Friend WithEvents chkSix As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkFive As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents MeterVR As Meter.MeterCtrl
    Friend WithEvents Meter6 As Meter.MeterCtrl
    Friend WithEvents Meter5 As Meter.MeterCtrl
    Friend WithEvents Meter4 As Meter.MeterCtrl
    Friend WithEvents Meter3 As Meter.MeterCtrl
    Friend WithEvents Meter2 As Meter.MeterCtrl
    Friend WithEvents Meter1 As Meter.MeterCtrl
    Friend WithEvents timerPlayback As System.Windows.Forms.Timer
    Friend WithEvents lblRunSoundSetup As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents VLC As AxAXVLC.AxVLCPlugin2
End Class
