Partial Class MediaController
    Inherits System.Windows.Forms.UserControl

#Region " Dispose "

    '--------------------------------------------------------------------------
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Component Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents wmp1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents wmp2 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents wmp3 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents wmp4 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents wmp5 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents wmp6 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents wmp7 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents wmp8 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents wmp9 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents tbPlaybackSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents chk4 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkVT As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk1 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk2 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk3 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents timerUpdateTimes As System.Windows.Forms.Timer
    Friend WithEvents tbPosition As System.Windows.Forms.TrackBar
    Friend WithEvents lblPlaybackSpeed As System.Windows.Forms.Label
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents chk9 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk5 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk6 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk7 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk8 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents tbStep As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume As System.Windows.Forms.TrackBar
    Friend WithEvents lblVolume As System.Windows.Forms.Label
    Friend WithEvents UltraLabel28 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkMulti5 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMulti6 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMulti7 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMulti8 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMulti9 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMulti1 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMulti2 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMulti3 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMulti4 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents linkVolumes As System.Windows.Forms.LinkLabel
    Friend WithEvents lblStep As System.Windows.Forms.Label

    '--------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MediaController))
        Me.chk4 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.lblPlaybackSpeed = New System.Windows.Forms.Label
        Me.tbPlaybackSpeed = New System.Windows.Forms.TrackBar
        Me.chkVT = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk1 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk2 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk3 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.lblTime = New System.Windows.Forms.Label
        Me.tbPosition = New System.Windows.Forms.TrackBar
        Me.lblPosition = New System.Windows.Forms.Label
        Me.timerUpdateTimes = New System.Windows.Forms.Timer(Me.components)
        Me.chk9 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk5 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk6 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk7 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk8 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblChannel = New System.Windows.Forms.Label
        Me.tbStep = New System.Windows.Forms.TrackBar
        Me.lblStep = New System.Windows.Forms.Label
        Me.tbVolume = New System.Windows.Forms.TrackBar
        Me.lblVolume = New System.Windows.Forms.Label
        Me.UltraLabel28 = New Infragistics.Win.Misc.UltraLabel
        Me.chkMulti5 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMulti6 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMulti7 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMulti8 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMulti9 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMulti1 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMulti2 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMulti3 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMulti4 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.linkVolumes = New System.Windows.Forms.LinkLabel
        Me.wmp1 = New AxWMPLib.AxWindowsMediaPlayer
        Me.wmp2 = New AxWMPLib.AxWindowsMediaPlayer
        Me.wmp3 = New AxWMPLib.AxWindowsMediaPlayer
        Me.wmp4 = New AxWMPLib.AxWindowsMediaPlayer
        Me.wmp5 = New AxWMPLib.AxWindowsMediaPlayer
        Me.wmp6 = New AxWMPLib.AxWindowsMediaPlayer
        Me.wmp7 = New AxWMPLib.AxWindowsMediaPlayer
        Me.wmp8 = New AxWMPLib.AxWindowsMediaPlayer
        Me.wmp9 = New AxWMPLib.AxWindowsMediaPlayer
        CType(Me.tbPlaybackSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chk4
        '
        appearance12.TextHAlignAsString = "Center"
        appearance12.TextVAlignAsString = "Middle"
        Me.chk4.Appearance = appearance12
        Me.chk4.BackColor = System.Drawing.SystemColors.Control
        Me.chk4.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chk4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk4.Location = New System.Drawing.Point(194, 0)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(46, 30)
        Me.chk4.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chk4.TabIndex = 44
        Me.chk4.Tag = "4"
        Me.chk4.Text = "4"
        '
        'lblPlaybackSpeed
        '
        Me.lblPlaybackSpeed.ForeColor = System.Drawing.Color.Black
        Me.lblPlaybackSpeed.Location = New System.Drawing.Point(2, 134)
        Me.lblPlaybackSpeed.Name = "lblPlaybackSpeed"
        Me.lblPlaybackSpeed.Size = New System.Drawing.Size(50, 36)
        Me.lblPlaybackSpeed.TabIndex = 43
        Me.lblPlaybackSpeed.Text = "Playback Speed:"
        Me.lblPlaybackSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbPlaybackSpeed
        '
        Me.tbPlaybackSpeed.Location = New System.Drawing.Point(50, 140)
        Me.tbPlaybackSpeed.Maximum = 200
        Me.tbPlaybackSpeed.Minimum = 5
        Me.tbPlaybackSpeed.Name = "tbPlaybackSpeed"
        Me.tbPlaybackSpeed.Size = New System.Drawing.Size(190, 45)
        Me.tbPlaybackSpeed.TabIndex = 42
        Me.tbPlaybackSpeed.TickFrequency = 50
        Me.tbPlaybackSpeed.Value = 100
        '
        'chkVT
        '
        Appearance5.TextHAlignAsString = "Center"
        Appearance5.TextVAlignAsString = "Middle"
        Me.chkVT.Appearance = Appearance5
        Me.chkVT.BackColor = System.Drawing.SystemColors.Control
        Me.chkVT.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkVT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVT.Location = New System.Drawing.Point(2, 0)
        Me.chkVT.Name = "chkVT"
        Me.chkVT.Size = New System.Drawing.Size(46, 30)
        Me.chkVT.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chkVT.TabIndex = 40
        Me.chkVT.Tag = "0"
        Me.chkVT.Text = "VT"
        '
        'chk1
        '
        Appearance11.TextHAlignAsString = "Center"
        Appearance11.TextVAlignAsString = "Middle"
        Me.chk1.Appearance = Appearance11
        Me.chk1.BackColor = System.Drawing.SystemColors.Control
        Me.chk1.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chk1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk1.Location = New System.Drawing.Point(50, 0)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(46, 30)
        Me.chk1.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chk1.TabIndex = 39
        Me.chk1.Tag = "1"
        Me.chk1.Text = "1"
        '
        'chk2
        '
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chk2.Appearance = Appearance1
        Me.chk2.BackColor = System.Drawing.SystemColors.Control
        Me.chk2.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chk2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk2.Location = New System.Drawing.Point(98, 0)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(46, 30)
        Me.chk2.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chk2.TabIndex = 38
        Me.chk2.Tag = "2"
        Me.chk2.Text = "2"
        '
        'chk3
        '
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chk3.Appearance = Appearance2
        Me.chk3.BackColor = System.Drawing.SystemColors.Control
        Me.chk3.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chk3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk3.Location = New System.Drawing.Point(146, 0)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(46, 30)
        Me.chk3.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chk3.TabIndex = 37
        Me.chk3.Tag = "3"
        Me.chk3.Text = "3"
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Location = New System.Drawing.Point(2, 92)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(238, 23)
        Me.lblTime.TabIndex = 36
        Me.lblTime.Text = "00:00:00 / 00:00:00"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbPosition
        '
        Me.tbPosition.Location = New System.Drawing.Point(50, 172)
        Me.tbPosition.Maximum = 100
        Me.tbPosition.Name = "tbPosition"
        Me.tbPosition.Size = New System.Drawing.Size(190, 45)
        Me.tbPosition.TabIndex = 46
        Me.tbPosition.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblPosition
        '
        Me.lblPosition.ForeColor = System.Drawing.Color.Black
        Me.lblPosition.Location = New System.Drawing.Point(2, 172)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(50, 20)
        Me.lblPosition.TabIndex = 47
        Me.lblPosition.Text = "Position:"
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'timerUpdateTimes
        '
        Me.timerUpdateTimes.Interval = 1000
        '
        'chk9
        '
        Appearance6.TextHAlignAsString = "Center"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chk9.Appearance = Appearance6
        Me.chk9.BackColor = System.Drawing.SystemColors.Control
        Me.chk9.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chk9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk9.Location = New System.Drawing.Point(194, 44)
        Me.chk9.Name = "chk9"
        Me.chk9.Size = New System.Drawing.Size(46, 30)
        Me.chk9.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chk9.TabIndex = 53
        Me.chk9.Tag = "9"
        Me.chk9.Text = "9"
        '
        'chk5
        '
        Appearance7.TextHAlignAsString = "Center"
        Appearance7.TextVAlignAsString = "Middle"
        Me.chk5.Appearance = Appearance7
        Me.chk5.BackColor = System.Drawing.SystemColors.Control
        Me.chk5.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chk5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk5.Location = New System.Drawing.Point(2, 44)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(46, 30)
        Me.chk5.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chk5.TabIndex = 52
        Me.chk5.Tag = "5"
        Me.chk5.Text = "5"
        '
        'chk6
        '
        Appearance8.TextHAlignAsString = "Center"
        Appearance8.TextVAlignAsString = "Middle"
        Me.chk6.Appearance = Appearance8
        Me.chk6.BackColor = System.Drawing.SystemColors.Control
        Me.chk6.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chk6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk6.Location = New System.Drawing.Point(50, 44)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(46, 30)
        Me.chk6.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chk6.TabIndex = 51
        Me.chk6.Tag = "6"
        Me.chk6.Text = "6"
        '
        'chk7
        '
        Appearance3.TextHAlignAsString = "Center"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chk7.Appearance = Appearance3
        Me.chk7.BackColor = System.Drawing.SystemColors.Control
        Me.chk7.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chk7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk7.Location = New System.Drawing.Point(98, 44)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(46, 30)
        Me.chk7.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chk7.TabIndex = 50
        Me.chk7.Tag = "7"
        Me.chk7.Text = "7"
        '
        'chk8
        '
        Appearance4.TextHAlignAsString = "Center"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chk8.Appearance = Appearance4
        Me.chk8.BackColor = System.Drawing.SystemColors.Control
        Me.chk8.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chk8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk8.Location = New System.Drawing.Point(146, 44)
        Me.chk8.Name = "chk8"
        Me.chk8.Size = New System.Drawing.Size(46, 30)
        Me.chk8.Style = Infragistics.Win.EditCheckStyle.Button
        Me.chk8.TabIndex = 49
        Me.chk8.Tag = "8"
        Me.chk8.Text = "8"
        '
        'ToolTip
        '
        '
        'lblChannel
        '
        Me.lblChannel.BackColor = System.Drawing.Color.Transparent
        Me.lblChannel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannel.ForeColor = System.Drawing.Color.Black
        Me.lblChannel.Location = New System.Drawing.Point(2, 116)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(238, 23)
        Me.lblChannel.TabIndex = 54
        Me.lblChannel.Text = "None."
        Me.lblChannel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbStep
        '
        Me.tbStep.LargeChange = 1
        Me.tbStep.Location = New System.Drawing.Point(50, 200)
        Me.tbStep.Minimum = 1
        Me.tbStep.Name = "tbStep"
        Me.tbStep.Size = New System.Drawing.Size(190, 45)
        Me.tbStep.TabIndex = 55
        Me.tbStep.TickFrequency = 20
        Me.tbStep.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbStep.Value = 4
        '
        'lblStep
        '
        Me.lblStep.ForeColor = System.Drawing.Color.Black
        Me.lblStep.Location = New System.Drawing.Point(2, 194)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(50, 36)
        Me.lblStep.TabIndex = 56
        Me.lblStep.Text = "Step:"
        Me.lblStep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbVolume
        '
        Me.tbVolume.LargeChange = 100
        Me.tbVolume.Location = New System.Drawing.Point(50, 230)
        Me.tbVolume.Maximum = 100
        Me.tbVolume.Name = "tbVolume"
        Me.tbVolume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbVolume.Size = New System.Drawing.Size(190, 45)
        Me.tbVolume.TabIndex = 57
        Me.tbVolume.TickFrequency = 20
        Me.tbVolume.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblVolume
        '
        Me.lblVolume.ForeColor = System.Drawing.Color.Black
        Me.lblVolume.Location = New System.Drawing.Point(2, 224)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(50, 36)
        Me.lblVolume.TabIndex = 58
        Me.lblVolume.Text = "Volume (CH 1):"
        Me.lblVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UltraLabel28
        '
        Appearance9.ForeColor = System.Drawing.Color.Blue
        Appearance9.TextHAlignAsString = "Center"
        Me.UltraLabel28.Appearance = Appearance9
        Me.UltraLabel28.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel28.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel28.Location = New System.Drawing.Point(206, 132)
        Me.UltraLabel28.Name = "UltraLabel28"
        Me.UltraLabel28.Size = New System.Drawing.Size(34, 14)
        Me.UltraLabel28.TabIndex = 96
        Me.UltraLabel28.Text = "Max"
        '
        'chkMulti5
        '
        Me.chkMulti5.Enabled = False
        Me.chkMulti5.Location = New System.Drawing.Point(18, 74)
        Me.chkMulti5.Name = "chkMulti5"
        Me.chkMulti5.Size = New System.Drawing.Size(14, 20)
        Me.chkMulti5.TabIndex = 97
        Me.chkMulti5.Tag = "4"
        '
        'chkMulti6
        '
        Me.chkMulti6.Enabled = False
        Me.chkMulti6.Location = New System.Drawing.Point(68, 74)
        Me.chkMulti6.Name = "chkMulti6"
        Me.chkMulti6.Size = New System.Drawing.Size(14, 20)
        Me.chkMulti6.TabIndex = 98
        Me.chkMulti6.Tag = "5"
        '
        'chkMulti7
        '
        Me.chkMulti7.Enabled = False
        Me.chkMulti7.Location = New System.Drawing.Point(114, 74)
        Me.chkMulti7.Name = "chkMulti7"
        Me.chkMulti7.Size = New System.Drawing.Size(14, 20)
        Me.chkMulti7.TabIndex = 99
        Me.chkMulti7.Tag = "6"
        '
        'chkMulti8
        '
        Me.chkMulti8.Enabled = False
        Me.chkMulti8.Location = New System.Drawing.Point(162, 74)
        Me.chkMulti8.Name = "chkMulti8"
        Me.chkMulti8.Size = New System.Drawing.Size(14, 20)
        Me.chkMulti8.TabIndex = 100
        Me.chkMulti8.Tag = "7"
        '
        'chkMulti9
        '
        Me.chkMulti9.Enabled = False
        Me.chkMulti9.Location = New System.Drawing.Point(210, 74)
        Me.chkMulti9.Name = "chkMulti9"
        Me.chkMulti9.Size = New System.Drawing.Size(14, 20)
        Me.chkMulti9.TabIndex = 101
        Me.chkMulti9.Tag = "8"
        '
        'chkMulti1
        '
        Me.chkMulti1.Enabled = False
        Me.chkMulti1.Location = New System.Drawing.Point(68, 28)
        Me.chkMulti1.Name = "chkMulti1"
        Me.chkMulti1.Size = New System.Drawing.Size(14, 20)
        Me.chkMulti1.TabIndex = 102
        Me.chkMulti1.Tag = "0"
        '
        'chkMulti2
        '
        Me.chkMulti2.Enabled = False
        Me.chkMulti2.Location = New System.Drawing.Point(114, 28)
        Me.chkMulti2.Name = "chkMulti2"
        Me.chkMulti2.Size = New System.Drawing.Size(14, 20)
        Me.chkMulti2.TabIndex = 103
        Me.chkMulti2.Tag = "1"
        '
        'chkMulti3
        '
        Me.chkMulti3.Enabled = False
        Me.chkMulti3.Location = New System.Drawing.Point(164, 28)
        Me.chkMulti3.Name = "chkMulti3"
        Me.chkMulti3.Size = New System.Drawing.Size(14, 20)
        Me.chkMulti3.TabIndex = 104
        Me.chkMulti3.Tag = "2"
        '
        'chkMulti4
        '
        Me.chkMulti4.Enabled = False
        Me.chkMulti4.Location = New System.Drawing.Point(210, 28)
        Me.chkMulti4.Name = "chkMulti4"
        Me.chkMulti4.Size = New System.Drawing.Size(14, 20)
        Me.chkMulti4.TabIndex = 105
        Me.chkMulti4.Tag = "3"
        '
        'linkVolumes
        '
        Me.linkVolumes.Location = New System.Drawing.Point(88, 254)
        Me.linkVolumes.Name = "linkVolumes"
        Me.linkVolumes.Size = New System.Drawing.Size(66, 16)
        Me.linkVolumes.TabIndex = 114
        Me.linkVolumes.TabStop = True
        Me.linkVolumes.Text = "All Volumes"
        Me.linkVolumes.Visible = False
        '
        'wmp1
        '
        Me.wmp1.Enabled = True
        Me.wmp1.Location = New System.Drawing.Point(162, 207)
        Me.wmp1.Name = "wmp1"
        Me.wmp1.OcxState = CType(resources.GetObject("wmp1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp1.Size = New System.Drawing.Size(75, 23)
        Me.wmp1.TabIndex = 115
        Me.wmp1.Visible = False
        '
        'wmp2
        '
        Me.wmp2.Enabled = True
        Me.wmp2.Location = New System.Drawing.Point(162, 207)
        Me.wmp2.Name = "wmp2"
        Me.wmp2.OcxState = CType(resources.GetObject("wmp2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp2.Size = New System.Drawing.Size(75, 23)
        Me.wmp2.TabIndex = 116
        Me.wmp2.Visible = False
        '
        'wmp3
        '
        Me.wmp3.Enabled = True
        Me.wmp3.Location = New System.Drawing.Point(162, 207)
        Me.wmp3.Name = "wmp3"
        Me.wmp3.OcxState = CType(resources.GetObject("wmp3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp3.Size = New System.Drawing.Size(75, 23)
        Me.wmp3.TabIndex = 117
        Me.wmp3.Visible = False
        '
        'wmp4
        '
        Me.wmp4.Enabled = True
        Me.wmp4.Location = New System.Drawing.Point(164, 207)
        Me.wmp4.Name = "wmp4"
        Me.wmp4.OcxState = CType(resources.GetObject("wmp4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp4.Size = New System.Drawing.Size(75, 23)
        Me.wmp4.TabIndex = 118
        Me.wmp4.Visible = False
        '
        'wmp5
        '
        Me.wmp5.Enabled = True
        Me.wmp5.Location = New System.Drawing.Point(162, 207)
        Me.wmp5.Name = "wmp5"
        Me.wmp5.OcxState = CType(resources.GetObject("wmp5.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp5.Size = New System.Drawing.Size(75, 23)
        Me.wmp5.TabIndex = 119
        Me.wmp5.Visible = False
        '
        'wmp6
        '
        Me.wmp6.Enabled = True
        Me.wmp6.Location = New System.Drawing.Point(162, 207)
        Me.wmp6.Name = "wmp6"
        Me.wmp6.OcxState = CType(resources.GetObject("wmp6.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp6.Size = New System.Drawing.Size(75, 23)
        Me.wmp6.TabIndex = 120
        Me.wmp6.Visible = False
        '
        'wmp7
        '
        Me.wmp7.Enabled = True
        Me.wmp7.Location = New System.Drawing.Point(162, 207)
        Me.wmp7.Name = "wmp7"
        Me.wmp7.OcxState = CType(resources.GetObject("wmp7.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp7.Size = New System.Drawing.Size(75, 23)
        Me.wmp7.TabIndex = 121
        Me.wmp7.Visible = False
        '
        'wmp8
        '
        Me.wmp8.Enabled = True
        Me.wmp8.Location = New System.Drawing.Point(162, 207)
        Me.wmp8.Name = "wmp8"
        Me.wmp8.OcxState = CType(resources.GetObject("wmp8.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp8.Size = New System.Drawing.Size(75, 23)
        Me.wmp8.TabIndex = 122
        Me.wmp8.Visible = False
        '
        'wmp9
        '
        Me.wmp9.Enabled = True
        Me.wmp9.Location = New System.Drawing.Point(162, 207)
        Me.wmp9.Name = "wmp9"
        Me.wmp9.OcxState = CType(resources.GetObject("wmp9.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp9.Size = New System.Drawing.Size(75, 23)
        Me.wmp9.TabIndex = 123
        Me.wmp9.Visible = False
        '
        'MediaController
        '
        Me.Controls.Add(Me.wmp9)
        Me.Controls.Add(Me.wmp8)
        Me.Controls.Add(Me.wmp7)
        Me.Controls.Add(Me.wmp6)
        Me.Controls.Add(Me.wmp5)
        Me.Controls.Add(Me.wmp4)
        Me.Controls.Add(Me.wmp3)
        Me.Controls.Add(Me.wmp2)
        Me.Controls.Add(Me.wmp1)
        Me.Controls.Add(Me.linkVolumes)
        Me.Controls.Add(Me.chk9)
        Me.Controls.Add(Me.chk8)
        Me.Controls.Add(Me.chk7)
        Me.Controls.Add(Me.chk6)
        Me.Controls.Add(Me.chk5)
        Me.Controls.Add(Me.chk4)
        Me.Controls.Add(Me.chk3)
        Me.Controls.Add(Me.chk2)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.chkMulti4)
        Me.Controls.Add(Me.chkMulti3)
        Me.Controls.Add(Me.chkMulti2)
        Me.Controls.Add(Me.chkVT)
        Me.Controls.Add(Me.chkMulti1)
        Me.Controls.Add(Me.chkMulti9)
        Me.Controls.Add(Me.chkMulti8)
        Me.Controls.Add(Me.chkMulti7)
        Me.Controls.Add(Me.chkMulti6)
        Me.Controls.Add(Me.chkMulti5)
        Me.Controls.Add(Me.tbVolume)
        Me.Controls.Add(Me.lblVolume)
        Me.Controls.Add(Me.tbStep)
        Me.Controls.Add(Me.lblStep)
        Me.Controls.Add(Me.lblPosition)
        Me.Controls.Add(Me.lblPlaybackSpeed)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.tbPosition)
        Me.Controls.Add(Me.UltraLabel28)
        Me.Controls.Add(Me.tbPlaybackSpeed)
        Me.Controls.Add(Me.lblChannel)
        Me.Name = "MediaController"
        Me.Size = New System.Drawing.Size(242, 268)
        CType(Me.tbPlaybackSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
