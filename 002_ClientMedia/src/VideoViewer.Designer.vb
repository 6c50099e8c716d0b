<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VideoViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlVideoControls As System.Windows.Forms.Panel
    Friend WithEvents tbVolume As System.Windows.Forms.TrackBar
    Friend WithEvents lblPlaybackSpeed As System.Windows.Forms.Label
    Friend WithEvents tbPosition As System.Windows.Forms.TrackBar
    Friend WithEvents tbPlaybackSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents lblVolume As System.Windows.Forms.Label
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents tbStep As System.Windows.Forms.TrackBar
    Friend WithEvents pnlVideo As System.Windows.Forms.Panel
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents timerUpdateTimes As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(VideoViewer))
        Me.pnlVideoControls = New System.Windows.Forms.Panel
        Me.lblTime = New System.Windows.Forms.Label
        Me.tbVolume = New System.Windows.Forms.TrackBar
        Me.tbStep = New System.Windows.Forms.TrackBar
        Me.lblVolume = New System.Windows.Forms.Label
        Me.lblStep = New System.Windows.Forms.Label
        Me.lblPosition = New System.Windows.Forms.Label
        Me.lblPlaybackSpeed = New System.Windows.Forms.Label
        Me.tbPosition = New System.Windows.Forms.TrackBar
        Me.tbPlaybackSpeed = New System.Windows.Forms.TrackBar
        Me.pnlVideo = New System.Windows.Forms.Panel
        Me.timerUpdateTimes = New System.Windows.Forms.Timer(Me.components)
        Me.pnlVideoControls.SuspendLayout()
        CType(Me.tbVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbPlaybackSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVideo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlVideoControls
        '
        Me.pnlVideoControls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVideoControls.Controls.Add(Me.lblTime)
        Me.pnlVideoControls.Controls.Add(Me.tbVolume)
        Me.pnlVideoControls.Controls.Add(Me.tbStep)
        Me.pnlVideoControls.Controls.Add(Me.lblVolume)
        Me.pnlVideoControls.Controls.Add(Me.lblStep)
        Me.pnlVideoControls.Controls.Add(Me.lblPosition)
        Me.pnlVideoControls.Controls.Add(Me.lblPlaybackSpeed)
        Me.pnlVideoControls.Controls.Add(Me.tbPosition)
        Me.pnlVideoControls.Controls.Add(Me.tbPlaybackSpeed)
        Me.pnlVideoControls.Location = New System.Drawing.Point(-2, 258)
        Me.pnlVideoControls.Name = "pnlVideoControls"
        Me.pnlVideoControls.Size = New System.Drawing.Size(346, 190)
        Me.pnlVideoControls.TabIndex = 1
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Location = New System.Drawing.Point(6, 2)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(238, 23)
        Me.lblTime.TabIndex = 66
        Me.lblTime.Text = "00:00:00 / 00:00:00"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbVolume
        '
        Me.tbVolume.LargeChange = 100
        Me.tbVolume.Location = New System.Drawing.Point(54, 136)
        Me.tbVolume.Maximum = 0
        Me.tbVolume.Minimum = -10000
        Me.tbVolume.Name = "tbVolume"
        Me.tbVolume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbVolume.Size = New System.Drawing.Size(190, 45)
        Me.tbVolume.TabIndex = 61
        Me.tbVolume.TickFrequency = 20
        Me.tbVolume.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbStep
        '
        Me.tbStep.LargeChange = 1
        Me.tbStep.Location = New System.Drawing.Point(54, 98)
        Me.tbStep.Minimum = 1
        Me.tbStep.Name = "tbStep"
        Me.tbStep.Size = New System.Drawing.Size(190, 45)
        Me.tbStep.TabIndex = 65
        Me.tbStep.TickFrequency = 20
        Me.tbStep.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbStep.Value = 4
        '
        'lblVolume
        '
        Me.lblVolume.ForeColor = System.Drawing.Color.Black
        Me.lblVolume.Location = New System.Drawing.Point(6, 130)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(50, 36)
        Me.lblVolume.TabIndex = 64
        Me.lblVolume.Text = "Volume:"
        Me.lblVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStep
        '
        Me.lblStep.ForeColor = System.Drawing.Color.Black
        Me.lblStep.Location = New System.Drawing.Point(6, 92)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(50, 36)
        Me.lblStep.TabIndex = 63
        Me.lblStep.Text = "Step:"
        Me.lblStep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPosition
        '
        Me.lblPosition.ForeColor = System.Drawing.Color.Black
        Me.lblPosition.Location = New System.Drawing.Point(6, 64)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(50, 20)
        Me.lblPosition.TabIndex = 62
        Me.lblPosition.Text = "Position:"
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPlaybackSpeed
        '
        Me.lblPlaybackSpeed.ForeColor = System.Drawing.Color.Black
        Me.lblPlaybackSpeed.Location = New System.Drawing.Point(6, 26)
        Me.lblPlaybackSpeed.Name = "lblPlaybackSpeed"
        Me.lblPlaybackSpeed.Size = New System.Drawing.Size(50, 36)
        Me.lblPlaybackSpeed.TabIndex = 59
        Me.lblPlaybackSpeed.Text = "Playback Speed:"
        Me.lblPlaybackSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbPosition
        '
        Me.tbPosition.Location = New System.Drawing.Point(54, 64)
        Me.tbPosition.Maximum = 100
        Me.tbPosition.Name = "tbPosition"
        Me.tbPosition.Size = New System.Drawing.Size(190, 45)
        Me.tbPosition.TabIndex = 60
        Me.tbPosition.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbPlaybackSpeed
        '
        Me.tbPlaybackSpeed.Location = New System.Drawing.Point(54, 32)
        Me.tbPlaybackSpeed.Maximum = 200
        Me.tbPlaybackSpeed.Minimum = 5
        Me.tbPlaybackSpeed.Name = "tbPlaybackSpeed"
        Me.tbPlaybackSpeed.Size = New System.Drawing.Size(190, 45)
        Me.tbPlaybackSpeed.TabIndex = 58
        Me.tbPlaybackSpeed.TickFrequency = 20
        Me.tbPlaybackSpeed.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbPlaybackSpeed.Value = 100
        '
        'pnlVideo
        '
        Me.pnlVideo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVideo.Location = New System.Drawing.Point(4, 4)
        Me.pnlVideo.Name = "pnlVideo"
        Me.pnlVideo.Size = New System.Drawing.Size(334, 252)
        Me.pnlVideo.TabIndex = 2
        '
        'timerUpdateTimes
        '
        Me.timerUpdateTimes.Interval = 600
        '
        'VideoViewer
        '
        Me.Controls.Add(Me.pnlVideo)
        Me.Controls.Add(Me.pnlVideoControls)
        Me.Name = "VideoViewer"
        Me.Size = New System.Drawing.Size(344, 448)
        Me.pnlVideoControls.ResumeLayout(False)
        CType(Me.tbVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbPlaybackSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVideo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
