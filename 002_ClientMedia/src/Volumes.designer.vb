<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Volumes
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

    Friend WithEvents tbVolume1 As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume2 As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume3 As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume4 As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume5 As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume6 As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume7 As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume8 As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume9 As System.Windows.Forms.TrackBar
    Friend WithEvents UltraLabel28 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblChannelName As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.tbVolume1 = New System.Windows.Forms.TrackBar()
        Me.tbVolume2 = New System.Windows.Forms.TrackBar()
        Me.tbVolume3 = New System.Windows.Forms.TrackBar()
        Me.tbVolume4 = New System.Windows.Forms.TrackBar()
        Me.tbVolume5 = New System.Windows.Forms.TrackBar()
        Me.tbVolume6 = New System.Windows.Forms.TrackBar()
        Me.tbVolume7 = New System.Windows.Forms.TrackBar()
        Me.tbVolume8 = New System.Windows.Forms.TrackBar()
        Me.tbVolume9 = New System.Windows.Forms.TrackBar()
        Me.lblChannelName = New System.Windows.Forms.Label()
        Me.UltraLabel28 = New Infragistics.Win.Misc.UltraLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.tbVolume1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbVolume9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbVolume1
        '
        Me.tbVolume1.Enabled = False
        Me.tbVolume1.LargeChange = 100
        Me.tbVolume1.Location = New System.Drawing.Point(10, 22)
        Me.tbVolume1.Maximum = 100
        Me.tbVolume1.Minimum = 0
        Me.tbVolume1.Name = "tbVolume1"
        Me.tbVolume1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbVolume1.Size = New System.Drawing.Size(45, 190)
        Me.tbVolume1.TabIndex = 47
        Me.tbVolume1.Tag = "0"
        Me.tbVolume1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbVolume2
        '
        Me.tbVolume2.Enabled = False
        Me.tbVolume2.LargeChange = 100
        Me.tbVolume2.Location = New System.Drawing.Point(40, 22)
        Me.tbVolume2.Maximum = 100
        Me.tbVolume2.Minimum = 0
        Me.tbVolume2.Name = "tbVolume2"
        Me.tbVolume2.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbVolume2.Size = New System.Drawing.Size(45, 190)
        Me.tbVolume2.TabIndex = 48
        Me.tbVolume2.Tag = "1"
        Me.tbVolume2.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbVolume3
        '
        Me.tbVolume3.Enabled = False
        Me.tbVolume3.LargeChange = 100
        Me.tbVolume3.Location = New System.Drawing.Point(70, 22)
        Me.tbVolume3.Maximum = 100
        Me.tbVolume3.Minimum = 0
        Me.tbVolume3.Name = "tbVolume3"
        Me.tbVolume3.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbVolume3.Size = New System.Drawing.Size(45, 190)
        Me.tbVolume3.TabIndex = 49
        Me.tbVolume3.Tag = "2"
        Me.tbVolume3.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbVolume4
        '
        Me.tbVolume4.Enabled = False
        Me.tbVolume4.LargeChange = 100
        Me.tbVolume4.Location = New System.Drawing.Point(100, 22)
        Me.tbVolume4.Maximum = 100
        Me.tbVolume4.Minimum = 0
        Me.tbVolume4.Name = "tbVolume4"
        Me.tbVolume4.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbVolume4.Size = New System.Drawing.Size(45, 190)
        Me.tbVolume4.TabIndex = 50
        Me.tbVolume4.Tag = "3"
        Me.tbVolume4.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbVolume5
        '
        Me.tbVolume5.Enabled = False
        Me.tbVolume5.LargeChange = 100
        Me.tbVolume5.Location = New System.Drawing.Point(130, 22)
        Me.tbVolume5.Maximum = 100
        Me.tbVolume5.Minimum = 0
        Me.tbVolume5.Name = "tbVolume5"
        Me.tbVolume5.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbVolume5.Size = New System.Drawing.Size(45, 190)
        Me.tbVolume5.TabIndex = 51
        Me.tbVolume5.Tag = "4"
        Me.tbVolume5.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbVolume6
        '
        Me.tbVolume6.Enabled = False
        Me.tbVolume6.LargeChange = 100
        Me.tbVolume6.Location = New System.Drawing.Point(162, 22)
        Me.tbVolume6.Maximum = 100
        Me.tbVolume6.Minimum = 0
        Me.tbVolume6.Name = "tbVolume6"
        Me.tbVolume6.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbVolume6.Size = New System.Drawing.Size(45, 190)
        Me.tbVolume6.TabIndex = 52
        Me.tbVolume6.Tag = "5"
        Me.tbVolume6.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbVolume7
        '
        Me.tbVolume7.Enabled = False
        Me.tbVolume7.LargeChange = 100
        Me.tbVolume7.Location = New System.Drawing.Point(194, 22)
        Me.tbVolume7.Maximum = 100
        Me.tbVolume7.Minimum = 0
        Me.tbVolume7.Name = "tbVolume7"
        Me.tbVolume7.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbVolume7.Size = New System.Drawing.Size(45, 190)
        Me.tbVolume7.TabIndex = 53
        Me.tbVolume7.Tag = "6"
        Me.tbVolume7.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbVolume8
        '
        Me.tbVolume8.Enabled = False
        Me.tbVolume8.LargeChange = 100
        Me.tbVolume8.Location = New System.Drawing.Point(226, 22)
        Me.tbVolume8.Maximum = 100
        Me.tbVolume8.Minimum = 0
        Me.tbVolume8.Name = "tbVolume8"
        Me.tbVolume8.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbVolume8.Size = New System.Drawing.Size(45, 190)
        Me.tbVolume8.TabIndex = 54
        Me.tbVolume8.Tag = "7"
        Me.tbVolume8.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbVolume9
        '
        Me.tbVolume9.Enabled = False
        Me.tbVolume9.LargeChange = 100
        Me.tbVolume9.Location = New System.Drawing.Point(258, 22)
        Me.tbVolume9.Maximum = 100
        Me.tbVolume9.Minimum = 0
        Me.tbVolume9.Name = "tbVolume9"
        Me.tbVolume9.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbVolume9.Size = New System.Drawing.Size(45, 190)
        Me.tbVolume9.TabIndex = 55
        Me.tbVolume9.Tag = "8"
        Me.tbVolume9.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblChannelName
        '
        Me.lblChannelName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChannelName.Location = New System.Drawing.Point(37, 230)
        Me.lblChannelName.Name = "lblChannelName"
        Me.lblChannelName.Size = New System.Drawing.Size(238, 23)
        Me.lblChannelName.TabIndex = 56
        Me.lblChannelName.Text = "None Selected"
        Me.lblChannelName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblChannelName.Visible = False
        '
        'UltraLabel28
        '
        Appearance.ForeColor = System.Drawing.Color.Blue
        Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        Me.UltraLabel28.Appearance = Appearance
        Me.UltraLabel28.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel28.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel28.Location = New System.Drawing.Point(4, 10)
        Me.UltraLabel28.Name = "UltraLabel28"
        Me.UltraLabel28.Size = New System.Drawing.Size(34, 14)
        Me.UltraLabel28.TabIndex = 97
        Me.UltraLabel28.Text = "Max"
        '
        'Volumes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(312, 266)
        Me.Controls.Add(Me.UltraLabel28)
        Me.Controls.Add(Me.lblChannelName)
        Me.Controls.Add(Me.tbVolume9)
        Me.Controls.Add(Me.tbVolume8)
        Me.Controls.Add(Me.tbVolume7)
        Me.Controls.Add(Me.tbVolume6)
        Me.Controls.Add(Me.tbVolume5)
        Me.Controls.Add(Me.tbVolume4)
        Me.Controls.Add(Me.tbVolume3)
        Me.Controls.Add(Me.tbVolume2)
        Me.Controls.Add(Me.tbVolume1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Volumes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Channel Volumes"
        CType(Me.tbVolume1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbVolume9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
