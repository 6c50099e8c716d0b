<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Gains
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Gains))
    Me.tbFive = New System.Windows.Forms.TrackBar
    Me.tbFour = New System.Windows.Forms.TrackBar
    Me.tbThree = New System.Windows.Forms.TrackBar
    Me.tbTwo = New System.Windows.Forms.TrackBar
    Me.tbOne = New System.Windows.Forms.TrackBar
    Me.tbVR = New System.Windows.Forms.TrackBar
    Me.tbSix = New System.Windows.Forms.TrackBar
    Me.Label1 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label5 = New System.Windows.Forms.Label
    Me.Label6 = New System.Windows.Forms.Label
    Me.Label7 = New System.Windows.Forms.Label
    Me.lblChannel = New System.Windows.Forms.Label
    Me.lblDevice = New System.Windows.Forms.Label
    CType(Me.tbFive, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tbFour, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tbThree, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tbTwo, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tbOne, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tbVR, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tbSix, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'tbFive
    '
    Me.tbFive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.tbFive.BackColor = System.Drawing.SystemColors.Control
    Me.tbFive.Enabled = False
    Me.tbFive.LargeChange = 1
    Me.tbFive.Location = New System.Drawing.Point(225, 74)
    Me.tbFive.Maximum = 7
    Me.tbFive.Name = "tbFive"
    Me.tbFive.Orientation = System.Windows.Forms.Orientation.Vertical
    Me.tbFive.Size = New System.Drawing.Size(45, 158)
    Me.tbFive.TabIndex = 5
    Me.tbFive.Tag = "5"
    Me.tbFive.TickFrequency = 0
    Me.tbFive.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'tbFour
    '
    Me.tbFour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.tbFour.BackColor = System.Drawing.SystemColors.Control
    Me.tbFour.Enabled = False
    Me.tbFour.LargeChange = 1
    Me.tbFour.Location = New System.Drawing.Point(180, 74)
    Me.tbFour.Maximum = 7
    Me.tbFour.Name = "tbFour"
    Me.tbFour.Orientation = System.Windows.Forms.Orientation.Vertical
    Me.tbFour.Size = New System.Drawing.Size(45, 158)
    Me.tbFour.TabIndex = 4
    Me.tbFour.Tag = "4"
    Me.tbFour.TickFrequency = 0
    Me.tbFour.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'tbThree
    '
    Me.tbThree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.tbThree.BackColor = System.Drawing.SystemColors.Control
    Me.tbThree.Enabled = False
    Me.tbThree.LargeChange = 1
    Me.tbThree.Location = New System.Drawing.Point(135, 74)
    Me.tbThree.Maximum = 7
    Me.tbThree.Name = "tbThree"
    Me.tbThree.Orientation = System.Windows.Forms.Orientation.Vertical
    Me.tbThree.Size = New System.Drawing.Size(45, 158)
    Me.tbThree.TabIndex = 3
    Me.tbThree.Tag = "3"
    Me.tbThree.TickFrequency = 0
    Me.tbThree.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'tbTwo
    '
    Me.tbTwo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.tbTwo.BackColor = System.Drawing.SystemColors.Control
    Me.tbTwo.Enabled = False
    Me.tbTwo.LargeChange = 1
    Me.tbTwo.Location = New System.Drawing.Point(90, 74)
    Me.tbTwo.Maximum = 7
    Me.tbTwo.Name = "tbTwo"
    Me.tbTwo.Orientation = System.Windows.Forms.Orientation.Vertical
    Me.tbTwo.Size = New System.Drawing.Size(45, 158)
    Me.tbTwo.TabIndex = 2
    Me.tbTwo.Tag = "2"
    Me.tbTwo.TickFrequency = 0
    Me.tbTwo.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'tbOne
    '
    Me.tbOne.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.tbOne.BackColor = System.Drawing.SystemColors.Control
    Me.tbOne.Enabled = False
    Me.tbOne.LargeChange = 1
    Me.tbOne.Location = New System.Drawing.Point(45, 74)
    Me.tbOne.Maximum = 7
    Me.tbOne.Name = "tbOne"
    Me.tbOne.Orientation = System.Windows.Forms.Orientation.Vertical
    Me.tbOne.Size = New System.Drawing.Size(45, 158)
    Me.tbOne.TabIndex = 1
    Me.tbOne.Tag = "1"
    Me.tbOne.TickFrequency = 0
    Me.tbOne.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'tbVR
    '
    Me.tbVR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.tbVR.BackColor = System.Drawing.SystemColors.Control
    Me.tbVR.Enabled = False
    Me.tbVR.LargeChange = 1
    Me.tbVR.Location = New System.Drawing.Point(0, 74)
    Me.tbVR.Maximum = 7
    Me.tbVR.Name = "tbVR"
    Me.tbVR.Orientation = System.Windows.Forms.Orientation.Vertical
    Me.tbVR.Size = New System.Drawing.Size(45, 158)
    Me.tbVR.TabIndex = 0
    Me.tbVR.Tag = "0"
    Me.tbVR.TickFrequency = 0
    Me.tbVR.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'tbSix
    '
    Me.tbSix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.tbSix.BackColor = System.Drawing.SystemColors.Control
    Me.tbSix.Enabled = False
    Me.tbSix.LargeChange = 1
    Me.tbSix.Location = New System.Drawing.Point(270, 74)
    Me.tbSix.Maximum = 7
    Me.tbSix.Name = "tbSix"
    Me.tbSix.Orientation = System.Windows.Forms.Orientation.Vertical
    Me.tbSix.Size = New System.Drawing.Size(45, 158)
    Me.tbSix.TabIndex = 6
    Me.tbSix.Tag = "6"
    Me.tbSix.TickFrequency = 0
    Me.tbSix.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(1, 232)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(22, 13)
    Me.Label1.TabIndex = 7
    Me.Label1.Text = "VR"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(42, 232)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(31, 13)
    Me.Label2.TabIndex = 8
    Me.Label2.Text = "CH 1"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(87, 232)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(31, 13)
    Me.Label3.TabIndex = 9
    Me.Label3.Text = "CH 2"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(132, 232)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(31, 13)
    Me.Label4.TabIndex = 10
    Me.Label4.Text = "CH 3"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(177, 232)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(31, 13)
    Me.Label5.TabIndex = 11
    Me.Label5.Text = "CH 4"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(227, 232)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(31, 13)
    Me.Label6.TabIndex = 12
    Me.Label6.Text = "CH 5"
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(270, 232)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(31, 13)
    Me.Label7.TabIndex = 13
    Me.Label7.Text = "CH 6"
    '
    'lblChannel
    '
    Me.lblChannel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblChannel.Location = New System.Drawing.Point(2, 2)
    Me.lblChannel.Name = "lblChannel"
    Me.lblChannel.Size = New System.Drawing.Size(299, 37)
    Me.lblChannel.TabIndex = 14
    Me.lblChannel.Text = "No Channel Selected."
    Me.lblChannel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblDevice
    '
    Me.lblDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDevice.Location = New System.Drawing.Point(2, 30)
    Me.lblDevice.Name = "lblDevice"
    Me.lblDevice.Size = New System.Drawing.Size(299, 37)
    Me.lblDevice.TabIndex = 15
    Me.lblDevice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Gains
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(308, 260)
    Me.Controls.Add(Me.lblDevice)
    Me.Controls.Add(Me.lblChannel)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.tbSix)
    Me.Controls.Add(Me.tbFive)
    Me.Controls.Add(Me.tbFour)
    Me.Controls.Add(Me.tbThree)
    Me.Controls.Add(Me.tbTwo)
    Me.Controls.Add(Me.tbOne)
    Me.Controls.Add(Me.tbVR)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "Gains"
    Me.Text = "Gain Control"
    CType(Me.tbFive, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tbFour, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tbThree, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tbTwo, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tbOne, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tbVR, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tbSix, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
    Friend WithEvents tbFive As System.Windows.Forms.TrackBar
    Friend WithEvents tbFour As System.Windows.Forms.TrackBar
    Friend WithEvents tbThree As System.Windows.Forms.TrackBar
    Friend WithEvents tbTwo As System.Windows.Forms.TrackBar
    Friend WithEvents tbOne As System.Windows.Forms.TrackBar
    Friend WithEvents tbVR As System.Windows.Forms.TrackBar
    Friend WithEvents tbSix As System.Windows.Forms.TrackBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents lblDevice As System.Windows.Forms.Label
End Class
