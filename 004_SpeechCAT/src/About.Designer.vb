<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About 
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pictureBox As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SerialLabel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents MACLabel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ProductCodeLabel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblVersion As Infragistics.Win.Misc.UltraLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pictureBox = New System.Windows.Forms.PictureBox()
        Me.lblVersion = New Infragistics.Win.Misc.UltraLabel()
        Me.SerialLabel = New Infragistics.Win.Misc.UltraLabel()
        Me.MACLabel = New Infragistics.Win.Misc.UltraLabel()
        Me.ProductCodeLabel = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.pictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictureBox
        '
        Me.pictureBox.BackColor = System.Drawing.Color.White
        Me.pictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pictureBox.Image = CType(resources.GetObject("pictureBox.Image"), System.Drawing.Image)
        Me.pictureBox.Location = New System.Drawing.Point(0, 0)
        Me.pictureBox.Name = "pictureBox"
        Me.pictureBox.Size = New System.Drawing.Size(494, 665)
        Me.pictureBox.TabIndex = 0
        Me.pictureBox.TabStop = False
        '
        'lblVersion
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblVersion.Appearance = Appearance1
        Me.lblVersion.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(26, 385)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(436, 36)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "0.0.0 Build 0"
        '
        'SerialLabel
        '
        Appearance2.BackColor = System.Drawing.Color.White
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.SerialLabel.Appearance = Appearance2
        Me.SerialLabel.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialLabel.Location = New System.Drawing.Point(26, 427)
        Me.SerialLabel.Name = "SerialLabel"
        Me.SerialLabel.Size = New System.Drawing.Size(436, 82)
        Me.SerialLabel.TabIndex = 2
        '
        'MACLabel
        '
        Appearance3.BackColor = System.Drawing.Color.White
        Appearance3.TextHAlignAsString = "Center"
        Appearance3.TextVAlignAsString = "Middle"
        Me.MACLabel.Appearance = Appearance3
        Me.MACLabel.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MACLabel.Location = New System.Drawing.Point(26, 515)
        Me.MACLabel.Name = "MACLabel"
        Me.MACLabel.Size = New System.Drawing.Size(436, 36)
        Me.MACLabel.TabIndex = 3
        '
        'ProductCodeLabel
        '
        Appearance4.BackColor = System.Drawing.Color.White
        Appearance4.TextHAlignAsString = "Center"
        Appearance4.TextVAlignAsString = "Middle"
        Me.ProductCodeLabel.Appearance = Appearance4
        Me.ProductCodeLabel.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductCodeLabel.Location = New System.Drawing.Point(26, 566)
        Me.ProductCodeLabel.Name = "ProductCodeLabel"
        Me.ProductCodeLabel.Size = New System.Drawing.Size(436, 36)
        Me.ProductCodeLabel.TabIndex = 4
        '
        'About
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(494, 665)
        Me.Controls.Add(Me.ProductCodeLabel)
        Me.Controls.Add(Me.MACLabel)
        Me.Controls.Add(Me.SerialLabel)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.pictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "About"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About SpeechCAT PRO"
        CType(Me.pictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
