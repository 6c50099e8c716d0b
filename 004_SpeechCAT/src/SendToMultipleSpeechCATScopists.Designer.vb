<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SendToMultipleSpeechCATScopists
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SendToMultipleSpeechCATScopists))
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
        Dim StatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.txtReceiversIPPort1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblReceiversIPPort = New Infragistics.Win.Misc.UltraLabel()
        Me.txtReceiversIPAddress1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblReceiversIPAddress = New Infragistics.Win.Misc.UltraLabel()
        Me.chkConnect1 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtReceiversIPPort2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtReceiversIPAddress2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtReceiversIPPort3 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtReceiversIPAddress3 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtReceiversIPPort5 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtReceiversIPAddress5 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtReceiversIPPort4 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtReceiversIPAddress4 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnClose = New Infragistics.Win.Misc.UltraButton()
        Me.chkConnect2 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkConnect3 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkConnect4 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkConnect5 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.Ping1 = New System.Windows.Forms.Button()
        Me.Ping2 = New System.Windows.Forms.Button()
        Me.Ping3 = New System.Windows.Forms.Button()
        Me.Ping4 = New System.Windows.Forms.Button()
        Me.Ping5 = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CC1 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.CC5 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.CC4 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.CC3 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.CC2 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        CType(Me.txtReceiversIPPort1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiversIPAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiversIPPort2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiversIPAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiversIPPort3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiversIPAddress3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiversIPPort5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiversIPAddress5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiversIPPort4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiversIPAddress4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtReceiversIPPort1
        '
        Me.txtReceiversIPPort1.Location = New System.Drawing.Point(334, 6)
        Me.txtReceiversIPPort1.Name = "txtReceiversIPPort1"
        Me.txtReceiversIPPort1.Size = New System.Drawing.Size(64, 21)
        Me.txtReceiversIPPort1.TabIndex = 35
        Me.txtReceiversIPPort1.Tag = "1"
        '
        'lblReceiversIPPort
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblReceiversIPPort.Appearance = Appearance1
        Me.lblReceiversIPPort.Location = New System.Drawing.Point(298, 6)
        Me.lblReceiversIPPort.Name = "lblReceiversIPPort"
        Me.lblReceiversIPPort.Size = New System.Drawing.Size(30, 23)
        Me.lblReceiversIPPort.TabIndex = 34
        Me.lblReceiversIPPort.Text = "Port:"
        '
        'txtReceiversIPAddress1
        '
        Me.txtReceiversIPAddress1.Location = New System.Drawing.Point(136, 6)
        Me.txtReceiversIPAddress1.Name = "txtReceiversIPAddress1"
        Me.txtReceiversIPAddress1.Size = New System.Drawing.Size(156, 21)
        Me.txtReceiversIPAddress1.TabIndex = 33
        Me.txtReceiversIPAddress1.Tag = "1"
        '
        'lblReceiversIPAddress
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblReceiversIPAddress.Appearance = Appearance2
        Me.lblReceiversIPAddress.Location = New System.Drawing.Point(2, 6)
        Me.lblReceiversIPAddress.Name = "lblReceiversIPAddress"
        Me.lblReceiversIPAddress.Size = New System.Drawing.Size(130, 23)
        Me.lblReceiversIPAddress.TabIndex = 32
        Me.lblReceiversIPAddress.Text = "Receiver's IP Address 1:"
        '
        'chkConnect1
        '
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        Me.chkConnect1.Appearance = Appearance3
        Me.chkConnect1.Location = New System.Drawing.Point(404, 2)
        Me.chkConnect1.Name = "chkConnect1"
        Me.chkConnect1.Size = New System.Drawing.Size(80, 28)
        Me.chkConnect1.Style = Infragistics.Win.EditCheckStyle.Switch
        Me.chkConnect1.TabIndex = 36
        Me.chkConnect1.Tag = "1"
        Me.chkConnect1.Text = "Connect"
        '
        'txtReceiversIPPort2
        '
        Me.txtReceiversIPPort2.Location = New System.Drawing.Point(334, 36)
        Me.txtReceiversIPPort2.Name = "txtReceiversIPPort2"
        Me.txtReceiversIPPort2.Size = New System.Drawing.Size(64, 21)
        Me.txtReceiversIPPort2.TabIndex = 40
        Me.txtReceiversIPPort2.Tag = "2"
        '
        'UltraLabel1
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance4
        Me.UltraLabel1.Location = New System.Drawing.Point(298, 36)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(30, 23)
        Me.UltraLabel1.TabIndex = 39
        Me.UltraLabel1.Text = "Port:"
        '
        'txtReceiversIPAddress2
        '
        Me.txtReceiversIPAddress2.Location = New System.Drawing.Point(136, 36)
        Me.txtReceiversIPAddress2.Name = "txtReceiversIPAddress2"
        Me.txtReceiversIPAddress2.Size = New System.Drawing.Size(156, 21)
        Me.txtReceiversIPAddress2.TabIndex = 38
        Me.txtReceiversIPAddress2.Tag = "2"
        '
        'UltraLabel2
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance5
        Me.UltraLabel2.Location = New System.Drawing.Point(2, 36)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(130, 23)
        Me.UltraLabel2.TabIndex = 37
        Me.UltraLabel2.Text = "Receiver's IP Address 2:"
        '
        'txtReceiversIPPort3
        '
        Me.txtReceiversIPPort3.Location = New System.Drawing.Point(334, 66)
        Me.txtReceiversIPPort3.Name = "txtReceiversIPPort3"
        Me.txtReceiversIPPort3.Size = New System.Drawing.Size(64, 21)
        Me.txtReceiversIPPort3.TabIndex = 45
        Me.txtReceiversIPPort3.Tag = "3"
        '
        'UltraLabel3
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance6
        Me.UltraLabel3.Location = New System.Drawing.Point(298, 66)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(30, 23)
        Me.UltraLabel3.TabIndex = 44
        Me.UltraLabel3.Text = "Port:"
        '
        'txtReceiversIPAddress3
        '
        Me.txtReceiversIPAddress3.Location = New System.Drawing.Point(136, 66)
        Me.txtReceiversIPAddress3.Name = "txtReceiversIPAddress3"
        Me.txtReceiversIPAddress3.Size = New System.Drawing.Size(156, 21)
        Me.txtReceiversIPAddress3.TabIndex = 43
        Me.txtReceiversIPAddress3.Tag = "3"
        '
        'UltraLabel4
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance7
        Me.UltraLabel4.Location = New System.Drawing.Point(2, 66)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(130, 23)
        Me.UltraLabel4.TabIndex = 42
        Me.UltraLabel4.Text = "Receiver's IP Address 3:"
        '
        'txtReceiversIPPort5
        '
        Me.txtReceiversIPPort5.Location = New System.Drawing.Point(334, 126)
        Me.txtReceiversIPPort5.Name = "txtReceiversIPPort5"
        Me.txtReceiversIPPort5.Size = New System.Drawing.Size(64, 21)
        Me.txtReceiversIPPort5.TabIndex = 55
        Me.txtReceiversIPPort5.Tag = "5"
        '
        'UltraLabel5
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance8
        Me.UltraLabel5.Location = New System.Drawing.Point(298, 126)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(30, 23)
        Me.UltraLabel5.TabIndex = 54
        Me.UltraLabel5.Text = "Port:"
        '
        'txtReceiversIPAddress5
        '
        Me.txtReceiversIPAddress5.Location = New System.Drawing.Point(136, 126)
        Me.txtReceiversIPAddress5.Name = "txtReceiversIPAddress5"
        Me.txtReceiversIPAddress5.Size = New System.Drawing.Size(156, 21)
        Me.txtReceiversIPAddress5.TabIndex = 53
        Me.txtReceiversIPAddress5.Tag = "5"
        '
        'UltraLabel6
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance9
        Me.UltraLabel6.Location = New System.Drawing.Point(2, 126)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(130, 23)
        Me.UltraLabel6.TabIndex = 52
        Me.UltraLabel6.Text = "Receiver's IP Address 5:"
        '
        'txtReceiversIPPort4
        '
        Me.txtReceiversIPPort4.Location = New System.Drawing.Point(334, 96)
        Me.txtReceiversIPPort4.Name = "txtReceiversIPPort4"
        Me.txtReceiversIPPort4.Size = New System.Drawing.Size(64, 21)
        Me.txtReceiversIPPort4.TabIndex = 50
        Me.txtReceiversIPPort4.Tag = "4"
        '
        'UltraLabel7
        '
        Appearance10.TextHAlignAsString = "Right"
        Appearance10.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance10
        Me.UltraLabel7.Location = New System.Drawing.Point(298, 96)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(30, 23)
        Me.UltraLabel7.TabIndex = 49
        Me.UltraLabel7.Text = "Port:"
        '
        'txtReceiversIPAddress4
        '
        Me.txtReceiversIPAddress4.Location = New System.Drawing.Point(136, 96)
        Me.txtReceiversIPAddress4.Name = "txtReceiversIPAddress4"
        Me.txtReceiversIPAddress4.Size = New System.Drawing.Size(156, 21)
        Me.txtReceiversIPAddress4.TabIndex = 48
        Me.txtReceiversIPAddress4.Tag = "4"
        '
        'UltraLabel8
        '
        Appearance11.TextHAlignAsString = "Right"
        Appearance11.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance11
        Me.UltraLabel8.Location = New System.Drawing.Point(2, 96)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(130, 23)
        Me.UltraLabel8.TabIndex = 47
        Me.UltraLabel8.Text = "Receiver's IP Address 4:"
        '
        'btnClose
        '
        Me.btnClose.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnClose.Location = New System.Drawing.Point(254, 155)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(74, 23)
        Me.btnClose.TabIndex = 57
        Me.btnClose.Text = "Close"
        '
        'chkConnect2
        '
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        Me.chkConnect2.Appearance = Appearance12
        Me.chkConnect2.Location = New System.Drawing.Point(404, 32)
        Me.chkConnect2.Name = "chkConnect2"
        Me.chkConnect2.Size = New System.Drawing.Size(80, 28)
        Me.chkConnect2.Style = Infragistics.Win.EditCheckStyle.Switch
        Me.chkConnect2.TabIndex = 58
        Me.chkConnect2.Tag = "2"
        Me.chkConnect2.Text = "Connect"
        '
        'chkConnect3
        '
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        Me.chkConnect3.Appearance = Appearance13
        Me.chkConnect3.Location = New System.Drawing.Point(404, 62)
        Me.chkConnect3.Name = "chkConnect3"
        Me.chkConnect3.Size = New System.Drawing.Size(80, 28)
        Me.chkConnect3.Style = Infragistics.Win.EditCheckStyle.Switch
        Me.chkConnect3.TabIndex = 59
        Me.chkConnect3.Tag = "3"
        Me.chkConnect3.Text = "Connect"
        '
        'chkConnect4
        '
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        Me.chkConnect4.Appearance = Appearance14
        Me.chkConnect4.Location = New System.Drawing.Point(404, 92)
        Me.chkConnect4.Name = "chkConnect4"
        Me.chkConnect4.Size = New System.Drawing.Size(80, 28)
        Me.chkConnect4.Style = Infragistics.Win.EditCheckStyle.Switch
        Me.chkConnect4.TabIndex = 60
        Me.chkConnect4.Tag = "4"
        Me.chkConnect4.Text = "Connect"
        '
        'chkConnect5
        '
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        Me.chkConnect5.Appearance = Appearance15
        Me.chkConnect5.Location = New System.Drawing.Point(404, 122)
        Me.chkConnect5.Name = "chkConnect5"
        Me.chkConnect5.Size = New System.Drawing.Size(80, 28)
        Me.chkConnect5.Style = Infragistics.Win.EditCheckStyle.Switch
        Me.chkConnect5.TabIndex = 61
        Me.chkConnect5.Tag = "5"
        Me.chkConnect5.Text = "Connect"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 217)
        Me.Status.Name = "Status"
        StatusPanel1.Key = "Msg"
        StatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {StatusPanel1})
        Me.Status.Size = New System.Drawing.Size(662, 60)
        Me.Status.TabIndex = 62
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Ping1
        '
        Me.Ping1.Location = New System.Drawing.Point(491, 2)
        Me.Ping1.Name = "Ping1"
        Me.Ping1.Size = New System.Drawing.Size(80, 28)
        Me.Ping1.TabIndex = 63
        Me.Ping1.Tag = "1"
        Me.Ping1.Text = "Ping"
        Me.Ping1.UseVisualStyleBackColor = True
        '
        'Ping2
        '
        Me.Ping2.Location = New System.Drawing.Point(491, 31)
        Me.Ping2.Name = "Ping2"
        Me.Ping2.Size = New System.Drawing.Size(80, 28)
        Me.Ping2.TabIndex = 64
        Me.Ping2.Tag = "2"
        Me.Ping2.Text = "Ping"
        Me.Ping2.UseVisualStyleBackColor = True
        '
        'Ping3
        '
        Me.Ping3.Location = New System.Drawing.Point(491, 62)
        Me.Ping3.Name = "Ping3"
        Me.Ping3.Size = New System.Drawing.Size(80, 28)
        Me.Ping3.TabIndex = 65
        Me.Ping3.Tag = "3"
        Me.Ping3.Text = "Ping"
        Me.Ping3.UseVisualStyleBackColor = True
        '
        'Ping4
        '
        Me.Ping4.Location = New System.Drawing.Point(491, 92)
        Me.Ping4.Name = "Ping4"
        Me.Ping4.Size = New System.Drawing.Size(80, 28)
        Me.Ping4.TabIndex = 66
        Me.Ping4.Tag = "4"
        Me.Ping4.Text = "Ping"
        Me.Ping4.UseVisualStyleBackColor = True
        '
        'Ping5
        '
        Me.Ping5.Location = New System.Drawing.Point(491, 121)
        Me.Ping5.Name = "Ping5"
        Me.Ping5.Size = New System.Drawing.Size(80, 28)
        Me.Ping5.TabIndex = 67
        Me.Ping5.Tag = "5"
        Me.Ping5.Text = "Ping"
        Me.Ping5.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "iconfinder_ic_closed_caption_48px_352271.ico")
        '
        'CC1
        '
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        Appearance16.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance16.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.CC1.Appearance = Appearance16
        Me.CC1.Enabled = False
        Me.CC1.Location = New System.Drawing.Point(577, 3)
        Me.CC1.Name = "CC1"
        Me.CC1.Size = New System.Drawing.Size(80, 28)
        Me.CC1.Style = Infragistics.Win.EditCheckStyle.Switch
        Me.CC1.TabIndex = 68
        Me.CC1.Tag = "1"
        '
        'CC5
        '
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        Appearance17.ImageHAlign = Infragistics.Win.HAlign.Center
        Me.CC5.Appearance = Appearance17
        Me.CC5.Enabled = False
        Me.CC5.Location = New System.Drawing.Point(577, 123)
        Me.CC5.Name = "CC5"
        Me.CC5.Size = New System.Drawing.Size(80, 28)
        Me.CC5.Style = Infragistics.Win.EditCheckStyle.Switch
        Me.CC5.TabIndex = 69
        Me.CC5.Tag = "5"
        '
        'CC4
        '
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        Appearance18.ImageHAlign = Infragistics.Win.HAlign.Center
        Me.CC4.Appearance = Appearance18
        Me.CC4.Enabled = False
        Me.CC4.Location = New System.Drawing.Point(577, 93)
        Me.CC4.Name = "CC4"
        Me.CC4.Size = New System.Drawing.Size(80, 28)
        Me.CC4.Style = Infragistics.Win.EditCheckStyle.Switch
        Me.CC4.TabIndex = 70
        Me.CC4.Tag = "4"
        '
        'CC3
        '
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        Appearance19.ImageHAlign = Infragistics.Win.HAlign.Center
        Me.CC3.Appearance = Appearance19
        Me.CC3.Enabled = False
        Me.CC3.Location = New System.Drawing.Point(577, 63)
        Me.CC3.Name = "CC3"
        Me.CC3.Size = New System.Drawing.Size(80, 28)
        Me.CC3.Style = Infragistics.Win.EditCheckStyle.Switch
        Me.CC3.TabIndex = 71
        Me.CC3.Tag = "3"
        '
        'CC2
        '
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        Appearance20.ImageHAlign = Infragistics.Win.HAlign.Center
        Me.CC2.Appearance = Appearance20
        Me.CC2.Enabled = False
        Me.CC2.Location = New System.Drawing.Point(577, 33)
        Me.CC2.Name = "CC2"
        Me.CC2.Size = New System.Drawing.Size(80, 28)
        Me.CC2.Style = Infragistics.Win.EditCheckStyle.Switch
        Me.CC2.TabIndex = 72
        Me.CC2.Tag = "2"
        '
        'SendToMultipleSpeechCATScopists
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(662, 277)
        Me.ControlBox = False
        Me.Controls.Add(Me.CC2)
        Me.Controls.Add(Me.CC3)
        Me.Controls.Add(Me.CC4)
        Me.Controls.Add(Me.CC5)
        Me.Controls.Add(Me.CC1)
        Me.Controls.Add(Me.Ping5)
        Me.Controls.Add(Me.Ping4)
        Me.Controls.Add(Me.Ping3)
        Me.Controls.Add(Me.Ping2)
        Me.Controls.Add(Me.Ping1)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.chkConnect5)
        Me.Controls.Add(Me.chkConnect4)
        Me.Controls.Add(Me.chkConnect3)
        Me.Controls.Add(Me.chkConnect2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtReceiversIPPort5)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.txtReceiversIPAddress5)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.txtReceiversIPPort4)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.txtReceiversIPAddress4)
        Me.Controls.Add(Me.UltraLabel8)
        Me.Controls.Add(Me.txtReceiversIPPort3)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.txtReceiversIPAddress3)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.txtReceiversIPPort2)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.txtReceiversIPAddress2)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.chkConnect1)
        Me.Controls.Add(Me.txtReceiversIPPort1)
        Me.Controls.Add(Me.lblReceiversIPPort)
        Me.Controls.Add(Me.txtReceiversIPAddress1)
        Me.Controls.Add(Me.lblReceiversIPAddress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SendToMultipleSpeechCATScopists"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send To Multiple SpeechCAT Scopists"
        CType(Me.txtReceiversIPPort1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiversIPAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiversIPPort2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiversIPAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiversIPPort3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiversIPAddress3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiversIPPort5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiversIPAddress5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiversIPPort4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiversIPAddress4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblReceiversIPPort As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblReceiversIPAddress As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtReceiversIPPort1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtReceiversIPAddress1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkConnect1 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtReceiversIPPort2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtReceiversIPAddress2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtReceiversIPPort3 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtReceiversIPAddress3 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtReceiversIPPort5 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtReceiversIPAddress5 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtReceiversIPPort4 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtReceiversIPAddress4 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkConnect2 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkConnect3 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkConnect4 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkConnect5 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents Ping1 As System.Windows.Forms.Button
    Friend WithEvents Ping2 As System.Windows.Forms.Button
    Friend WithEvents Ping3 As System.Windows.Forms.Button
    Friend WithEvents Ping4 As System.Windows.Forms.Button
    Friend WithEvents Ping5 As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CC1 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents CC5 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents CC4 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents CC3 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents CC2 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
