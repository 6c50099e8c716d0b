<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutCM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents picLink As System.Windows.Forms.PictureBox
    Friend WithEvents picClick As System.Windows.Forms.PictureBox
    Friend WithEvents picOver As System.Windows.Forms.PictureBox
    Friend WithEvents picLinkSave As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AboutCM))
        Me.lblVersion = New System.Windows.Forms.Label
        Me.picLink = New System.Windows.Forms.PictureBox
        Me.picClick = New System.Windows.Forms.PictureBox
        Me.picOver = New System.Windows.Forms.PictureBox
        Me.picLinkSave = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(200, 272)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(264, 23)
        Me.lblVersion.TabIndex = 0
        Me.lblVersion.Text = "Version 0.0.0 Build 0"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picLink
        '
        Me.picLink.BackColor = System.Drawing.Color.Transparent
        Me.picLink.Image = CType(resources.GetObject("picLink.Image"), System.Drawing.Image)
        Me.picLink.Location = New System.Drawing.Point(272, 360)
        Me.picLink.Name = "picLink"
        Me.picLink.Size = New System.Drawing.Size(208, 32)
        Me.picLink.TabIndex = 1
        Me.picLink.TabStop = False
        '
        'picClick
        '
        Me.picClick.BackColor = System.Drawing.Color.Transparent
        Me.picClick.Image = CType(resources.GetObject("picClick.Image"), System.Drawing.Image)
        Me.picClick.Location = New System.Drawing.Point(24, 16)
        Me.picClick.Name = "picClick"
        Me.picClick.Size = New System.Drawing.Size(208, 40)
        Me.picClick.TabIndex = 2
        Me.picClick.TabStop = False
        Me.picClick.Visible = False
        '
        'picOver
        '
        Me.picOver.BackColor = System.Drawing.Color.Transparent
        Me.picOver.Image = CType(resources.GetObject("picOver.Image"), System.Drawing.Image)
        Me.picOver.Location = New System.Drawing.Point(240, 16)
        Me.picOver.Name = "picOver"
        Me.picOver.Size = New System.Drawing.Size(208, 40)
        Me.picOver.TabIndex = 3
        Me.picOver.TabStop = False
        Me.picOver.Visible = False
        '
        'picLinkSave
        '
        Me.picLinkSave.BackColor = System.Drawing.Color.Transparent
        Me.picLinkSave.Image = CType(resources.GetObject("picLinkSave.Image"), System.Drawing.Image)
        Me.picLinkSave.Location = New System.Drawing.Point(224, 136)
        Me.picLinkSave.Name = "picLinkSave"
        Me.picLinkSave.Size = New System.Drawing.Size(208, 32)
        Me.picLinkSave.TabIndex = 4
        Me.picLinkSave.TabStop = False
        Me.picLinkSave.Visible = False
        '
        'AboutCM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(616, 398)
        Me.Controls.Add(Me.picLinkSave)
        Me.Controls.Add(Me.picOver)
        Me.Controls.Add(Me.picClick)
        Me.Controls.Add(Me.picLink)
        Me.Controls.Add(Me.lblVersion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "AboutCM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AboutCM"
        Me.ResumeLayout(False)

    End Sub
End Class
