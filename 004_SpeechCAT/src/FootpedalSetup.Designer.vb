<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FootpedalSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOk As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblWaveFile As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnClear0 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel29 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel26 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel24 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraButton1 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraButton2 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Private WithEvents cboType As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents pnlPedal1 As System.Windows.Forms.Panel
    Private WithEvents cboDown1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblDown1 As Infragistics.Win.Misc.UltraLabel
    Private WithEvents cboUp1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblUp1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblPedal1 As System.Windows.Forms.Label
    Friend WithEvents pnlPedal2 As System.Windows.Forms.Panel
    Friend WithEvents lblPedal2 As System.Windows.Forms.Label
    Private WithEvents cboDown2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblDown2 As Infragistics.Win.Misc.UltraLabel
    Private WithEvents cboUp2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblUp2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents pnlPedal3 As System.Windows.Forms.Panel
    Friend WithEvents lblPedal3 As System.Windows.Forms.Label
    Private WithEvents cboDown3 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblDown3 As Infragistics.Win.Misc.UltraLabel
    Private WithEvents cboUp3 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblUp3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Private WithEvents cboCommPort As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblLightDown1 As System.Windows.Forms.Label
    Friend WithEvents lblLightDown2 As System.Windows.Forms.Label
    Friend WithEvents lblLightDown3 As System.Windows.Forms.Label
    Friend WithEvents lblLightUp1 As System.Windows.Forms.Label
    Friend WithEvents lblLightUp2 As System.Windows.Forms.Label
    Friend WithEvents lblLightUp3 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FootpedalSetup))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOk = New Infragistics.Win.Misc.UltraButton
        Me.cboType = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblWaveFile = New Infragistics.Win.Misc.UltraLabel
        Me.pnlPedal1 = New System.Windows.Forms.Panel
        Me.lblLightUp1 = New System.Windows.Forms.Label
        Me.lblLightDown1 = New System.Windows.Forms.Label
        Me.lblPedal1 = New System.Windows.Forms.Label
        Me.cboDown1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblDown1 = New Infragistics.Win.Misc.UltraLabel
        Me.cboUp1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblUp1 = New Infragistics.Win.Misc.UltraLabel
        Me.btnClear0 = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel29 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel26 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel24 = New Infragistics.Win.Misc.UltraLabel
        Me.pnlPedal2 = New System.Windows.Forms.Panel
        Me.lblLightUp2 = New System.Windows.Forms.Label
        Me.lblLightDown2 = New System.Windows.Forms.Label
        Me.lblPedal2 = New System.Windows.Forms.Label
        Me.cboDown2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblDown2 = New Infragistics.Win.Misc.UltraLabel
        Me.cboUp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblUp2 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraButton1 = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.pnlPedal3 = New System.Windows.Forms.Panel
        Me.lblLightUp3 = New System.Windows.Forms.Label
        Me.lblLightDown3 = New System.Windows.Forms.Label
        Me.lblPedal3 = New System.Windows.Forms.Label
        Me.cboDown3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblDown3 = New Infragistics.Win.Misc.UltraLabel
        Me.cboUp3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblUp3 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraButton2 = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel
        Me.btnApply = New Infragistics.Win.Misc.UltraButton
        Me.cboCommPort = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        CType(Me.cboType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPedal1.SuspendLayout()
        CType(Me.cboDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboUp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPedal2.SuspendLayout()
        CType(Me.cboDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboUp2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPedal3.SuspendLayout()
        CType(Me.cboDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboUp3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCommPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 390)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.Padding = New System.Drawing.Size(1, 1)
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel1.WrapText = Infragistics.Win.DefaultableBoolean.[True]
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(370, 34)
        Me.Status.TabIndex = 26
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(150, 358)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(72, 358)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 29
        Me.btnOk.Text = "OK"
        '
        'cboType
        '
        Me.cboType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboType.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboType.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboType.Location = New System.Drawing.Point(70, 10)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(268, 22)
        Me.cboType.TabIndex = 31
        '
        'lblWaveFile
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblWaveFile.Appearance = Appearance1
        Me.lblWaveFile.Location = New System.Drawing.Point(8, 10)
        Me.lblWaveFile.Name = "lblWaveFile"
        Me.lblWaveFile.Size = New System.Drawing.Size(58, 23)
        Me.lblWaveFile.TabIndex = 32
        Me.lblWaveFile.Text = "Type:"
        '
        'pnlPedal1
        '
        Me.pnlPedal1.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.pnlPedal1.Controls.Add(Me.lblLightUp1)
        Me.pnlPedal1.Controls.Add(Me.lblLightDown1)
        Me.pnlPedal1.Controls.Add(Me.lblPedal1)
        Me.pnlPedal1.Controls.Add(Me.cboDown1)
        Me.pnlPedal1.Controls.Add(Me.lblDown1)
        Me.pnlPedal1.Controls.Add(Me.cboUp1)
        Me.pnlPedal1.Controls.Add(Me.lblUp1)
        Me.pnlPedal1.Controls.Add(Me.btnClear0)
        Me.pnlPedal1.Controls.Add(Me.UltraLabel29)
        Me.pnlPedal1.Controls.Add(Me.UltraLabel26)
        Me.pnlPedal1.Controls.Add(Me.UltraLabel24)
        Me.pnlPedal1.Location = New System.Drawing.Point(0, 72)
        Me.pnlPedal1.Name = "pnlPedal1"
        Me.pnlPedal1.Size = New System.Drawing.Size(372, 92)
        Me.pnlPedal1.TabIndex = 95
        '
        'lblLightUp1
        '
        Me.lblLightUp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLightUp1.ForeColor = System.Drawing.Color.DimGray
        Me.lblLightUp1.Location = New System.Drawing.Point(240, 0)
        Me.lblLightUp1.Name = "lblLightUp1"
        Me.lblLightUp1.Size = New System.Drawing.Size(60, 20)
        Me.lblLightUp1.TabIndex = 104
        Me.lblLightUp1.Text = "UP"
        Me.lblLightUp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLightDown1
        '
        Me.lblLightDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLightDown1.ForeColor = System.Drawing.Color.Red
        Me.lblLightDown1.Location = New System.Drawing.Point(302, 0)
        Me.lblLightDown1.Name = "lblLightDown1"
        Me.lblLightDown1.Size = New System.Drawing.Size(60, 20)
        Me.lblLightDown1.TabIndex = 103
        Me.lblLightDown1.Text = "DOWN"
        Me.lblLightDown1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLightDown1.Visible = False
        '
        'lblPedal1
        '
        Me.lblPedal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPedal1.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblPedal1.Location = New System.Drawing.Point(136, 2)
        Me.lblPedal1.Name = "lblPedal1"
        Me.lblPedal1.Size = New System.Drawing.Size(100, 18)
        Me.lblPedal1.TabIndex = 102
        Me.lblPedal1.Text = "Pedal 1"
        Me.lblPedal1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboDown1
        '
        Me.cboDown1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboDown1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboDown1.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboDown1.Location = New System.Drawing.Point(72, 58)
        Me.cboDown1.Name = "cboDown1"
        Me.cboDown1.Size = New System.Drawing.Size(268, 22)
        Me.cboDown1.TabIndex = 100
        '
        'lblDown1
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblDown1.Appearance = Appearance2
        Me.lblDown1.Location = New System.Drawing.Point(10, 58)
        Me.lblDown1.Name = "lblDown1"
        Me.lblDown1.Size = New System.Drawing.Size(58, 23)
        Me.lblDown1.TabIndex = 101
        Me.lblDown1.Text = "Down:"
        '
        'cboUp1
        '
        Me.cboUp1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboUp1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboUp1.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboUp1.Location = New System.Drawing.Point(72, 28)
        Me.cboUp1.Name = "cboUp1"
        Me.cboUp1.Size = New System.Drawing.Size(268, 22)
        Me.cboUp1.TabIndex = 98
        '
        'lblUp1
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblUp1.Appearance = Appearance3
        Me.lblUp1.Location = New System.Drawing.Point(10, 28)
        Me.lblUp1.Name = "lblUp1"
        Me.lblUp1.Size = New System.Drawing.Size(58, 23)
        Me.lblUp1.TabIndex = 99
        Me.lblUp1.Text = "Up:"
        '
        'btnClear0
        '
        Me.btnClear0.Location = New System.Drawing.Point(736, 20)
        Me.btnClear0.Name = "btnClear0"
        Me.btnClear0.Size = New System.Drawing.Size(46, 22)
        Me.btnClear0.TabIndex = 4
        Me.btnClear0.Tag = "0"
        Me.btnClear0.Text = "Clear"
        '
        'UltraLabel29
        '
        Appearance4.ForeColor = System.Drawing.Color.Blue
        Appearance4.TextHAlignAsString = "Center"
        Me.UltraLabel29.Appearance = Appearance4
        Me.UltraLabel29.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel29.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel29.Location = New System.Drawing.Point(520, 36)
        Me.UltraLabel29.Name = "UltraLabel29"
        Me.UltraLabel29.Size = New System.Drawing.Size(34, 14)
        Me.UltraLabel29.TabIndex = 96
        Me.UltraLabel29.Text = "Max"
        '
        'UltraLabel26
        '
        Appearance5.ForeColor = System.Drawing.Color.Blue
        Appearance5.TextHAlignAsString = "Center"
        Me.UltraLabel26.Appearance = Appearance5
        Me.UltraLabel26.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel26.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel26.Location = New System.Drawing.Point(778, 36)
        Me.UltraLabel26.Name = "UltraLabel26"
        Me.UltraLabel26.Size = New System.Drawing.Size(28, 14)
        Me.UltraLabel26.TabIndex = 85
        Me.UltraLabel26.Text = "Max"
        '
        'UltraLabel24
        '
        Me.UltraLabel24.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel24.Location = New System.Drawing.Point(510, 22)
        Me.UltraLabel24.Name = "UltraLabel24"
        Me.UltraLabel24.Size = New System.Drawing.Size(44, 18)
        Me.UltraLabel24.TabIndex = 69
        Me.UltraLabel24.Text = "Format:"
        '
        'pnlPedal2
        '
        Me.pnlPedal2.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.pnlPedal2.Controls.Add(Me.lblLightUp2)
        Me.pnlPedal2.Controls.Add(Me.lblLightDown2)
        Me.pnlPedal2.Controls.Add(Me.lblPedal2)
        Me.pnlPedal2.Controls.Add(Me.cboDown2)
        Me.pnlPedal2.Controls.Add(Me.lblDown2)
        Me.pnlPedal2.Controls.Add(Me.cboUp2)
        Me.pnlPedal2.Controls.Add(Me.lblUp2)
        Me.pnlPedal2.Controls.Add(Me.UltraButton1)
        Me.pnlPedal2.Controls.Add(Me.UltraLabel5)
        Me.pnlPedal2.Controls.Add(Me.UltraLabel6)
        Me.pnlPedal2.Controls.Add(Me.UltraLabel7)
        Me.pnlPedal2.Location = New System.Drawing.Point(-1, 164)
        Me.pnlPedal2.Name = "pnlPedal2"
        Me.pnlPedal2.Size = New System.Drawing.Size(372, 92)
        Me.pnlPedal2.TabIndex = 96
        '
        'lblLightUp2
        '
        Me.lblLightUp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLightUp2.ForeColor = System.Drawing.Color.DimGray
        Me.lblLightUp2.Location = New System.Drawing.Point(238, 0)
        Me.lblLightUp2.Name = "lblLightUp2"
        Me.lblLightUp2.Size = New System.Drawing.Size(60, 20)
        Me.lblLightUp2.TabIndex = 105
        Me.lblLightUp2.Text = "UP"
        Me.lblLightUp2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLightDown2
        '
        Me.lblLightDown2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLightDown2.ForeColor = System.Drawing.Color.Red
        Me.lblLightDown2.Location = New System.Drawing.Point(300, 0)
        Me.lblLightDown2.Name = "lblLightDown2"
        Me.lblLightDown2.Size = New System.Drawing.Size(60, 20)
        Me.lblLightDown2.TabIndex = 103
        Me.lblLightDown2.Text = "DOWN"
        Me.lblLightDown2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLightDown2.Visible = False
        '
        'lblPedal2
        '
        Me.lblPedal2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPedal2.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblPedal2.Location = New System.Drawing.Point(136, 2)
        Me.lblPedal2.Name = "lblPedal2"
        Me.lblPedal2.Size = New System.Drawing.Size(100, 18)
        Me.lblPedal2.TabIndex = 102
        Me.lblPedal2.Text = "Pedal 2"
        Me.lblPedal2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboDown2
        '
        Me.cboDown2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboDown2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboDown2.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboDown2.Location = New System.Drawing.Point(72, 58)
        Me.cboDown2.Name = "cboDown2"
        Me.cboDown2.Size = New System.Drawing.Size(268, 22)
        Me.cboDown2.TabIndex = 100
        '
        'lblDown2
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.lblDown2.Appearance = Appearance6
        Me.lblDown2.Location = New System.Drawing.Point(10, 58)
        Me.lblDown2.Name = "lblDown2"
        Me.lblDown2.Size = New System.Drawing.Size(58, 23)
        Me.lblDown2.TabIndex = 101
        Me.lblDown2.Text = "Down:"
        '
        'cboUp2
        '
        Me.cboUp2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboUp2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboUp2.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboUp2.Location = New System.Drawing.Point(72, 28)
        Me.cboUp2.Name = "cboUp2"
        Me.cboUp2.Size = New System.Drawing.Size(268, 22)
        Me.cboUp2.TabIndex = 98
        '
        'lblUp2
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.lblUp2.Appearance = Appearance7
        Me.lblUp2.Location = New System.Drawing.Point(10, 28)
        Me.lblUp2.Name = "lblUp2"
        Me.lblUp2.Size = New System.Drawing.Size(58, 23)
        Me.lblUp2.TabIndex = 99
        Me.lblUp2.Text = "Up:"
        '
        'UltraButton1
        '
        Me.UltraButton1.Location = New System.Drawing.Point(736, 20)
        Me.UltraButton1.Name = "UltraButton1"
        Me.UltraButton1.Size = New System.Drawing.Size(46, 22)
        Me.UltraButton1.TabIndex = 4
        Me.UltraButton1.Tag = "0"
        Me.UltraButton1.Text = "Clear"
        '
        'UltraLabel5
        '
        Appearance8.ForeColor = System.Drawing.Color.Blue
        Appearance8.TextHAlignAsString = "Center"
        Me.UltraLabel5.Appearance = Appearance8
        Me.UltraLabel5.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel5.Location = New System.Drawing.Point(520, 36)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(34, 14)
        Me.UltraLabel5.TabIndex = 96
        Me.UltraLabel5.Text = "Max"
        '
        'UltraLabel6
        '
        Appearance9.ForeColor = System.Drawing.Color.Blue
        Appearance9.TextHAlignAsString = "Center"
        Me.UltraLabel6.Appearance = Appearance9
        Me.UltraLabel6.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel6.Location = New System.Drawing.Point(778, 36)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(28, 14)
        Me.UltraLabel6.TabIndex = 85
        Me.UltraLabel6.Text = "Max"
        '
        'UltraLabel7
        '
        Me.UltraLabel7.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel7.Location = New System.Drawing.Point(510, 22)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(44, 18)
        Me.UltraLabel7.TabIndex = 69
        Me.UltraLabel7.Text = "Format:"
        '
        'pnlPedal3
        '
        Me.pnlPedal3.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.pnlPedal3.Controls.Add(Me.lblLightUp3)
        Me.pnlPedal3.Controls.Add(Me.lblLightDown3)
        Me.pnlPedal3.Controls.Add(Me.lblPedal3)
        Me.pnlPedal3.Controls.Add(Me.cboDown3)
        Me.pnlPedal3.Controls.Add(Me.lblDown3)
        Me.pnlPedal3.Controls.Add(Me.cboUp3)
        Me.pnlPedal3.Controls.Add(Me.lblUp3)
        Me.pnlPedal3.Controls.Add(Me.UltraButton2)
        Me.pnlPedal3.Controls.Add(Me.UltraLabel10)
        Me.pnlPedal3.Controls.Add(Me.UltraLabel11)
        Me.pnlPedal3.Controls.Add(Me.UltraLabel12)
        Me.pnlPedal3.Location = New System.Drawing.Point(-1, 256)
        Me.pnlPedal3.Name = "pnlPedal3"
        Me.pnlPedal3.Size = New System.Drawing.Size(372, 92)
        Me.pnlPedal3.TabIndex = 97
        '
        'lblLightUp3
        '
        Me.lblLightUp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLightUp3.ForeColor = System.Drawing.Color.DimGray
        Me.lblLightUp3.Location = New System.Drawing.Point(238, 0)
        Me.lblLightUp3.Name = "lblLightUp3"
        Me.lblLightUp3.Size = New System.Drawing.Size(60, 20)
        Me.lblLightUp3.TabIndex = 105
        Me.lblLightUp3.Text = "UP"
        Me.lblLightUp3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLightDown3
        '
        Me.lblLightDown3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLightDown3.ForeColor = System.Drawing.Color.Red
        Me.lblLightDown3.Location = New System.Drawing.Point(300, 0)
        Me.lblLightDown3.Name = "lblLightDown3"
        Me.lblLightDown3.Size = New System.Drawing.Size(60, 20)
        Me.lblLightDown3.TabIndex = 103
        Me.lblLightDown3.Text = "DOWN"
        Me.lblLightDown3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLightDown3.Visible = False
        '
        'lblPedal3
        '
        Me.lblPedal3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPedal3.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblPedal3.Location = New System.Drawing.Point(136, 2)
        Me.lblPedal3.Name = "lblPedal3"
        Me.lblPedal3.Size = New System.Drawing.Size(100, 18)
        Me.lblPedal3.TabIndex = 102
        Me.lblPedal3.Text = "Pedal 3"
        Me.lblPedal3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboDown3
        '
        Me.cboDown3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboDown3.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboDown3.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboDown3.Location = New System.Drawing.Point(72, 58)
        Me.cboDown3.Name = "cboDown3"
        Me.cboDown3.Size = New System.Drawing.Size(268, 22)
        Me.cboDown3.TabIndex = 100
        '
        'lblDown3
        '
        Appearance10.TextHAlignAsString = "Right"
        Appearance10.TextVAlignAsString = "Middle"
        Me.lblDown3.Appearance = Appearance10
        Me.lblDown3.Location = New System.Drawing.Point(10, 58)
        Me.lblDown3.Name = "lblDown3"
        Me.lblDown3.Size = New System.Drawing.Size(58, 23)
        Me.lblDown3.TabIndex = 101
        Me.lblDown3.Text = "Down:"
        '
        'cboUp3
        '
        Me.cboUp3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboUp3.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboUp3.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboUp3.Location = New System.Drawing.Point(72, 28)
        Me.cboUp3.Name = "cboUp3"
        Me.cboUp3.Size = New System.Drawing.Size(268, 22)
        Me.cboUp3.TabIndex = 98
        '
        'lblUp3
        '
        Appearance11.TextHAlignAsString = "Right"
        Appearance11.TextVAlignAsString = "Middle"
        Me.lblUp3.Appearance = Appearance11
        Me.lblUp3.Location = New System.Drawing.Point(10, 28)
        Me.lblUp3.Name = "lblUp3"
        Me.lblUp3.Size = New System.Drawing.Size(58, 23)
        Me.lblUp3.TabIndex = 99
        Me.lblUp3.Text = "Up:"
        '
        'UltraButton2
        '
        Me.UltraButton2.Location = New System.Drawing.Point(736, 20)
        Me.UltraButton2.Name = "UltraButton2"
        Me.UltraButton2.Size = New System.Drawing.Size(46, 22)
        Me.UltraButton2.TabIndex = 4
        Me.UltraButton2.Tag = "0"
        Me.UltraButton2.Text = "Clear"
        '
        'UltraLabel10
        '
        Appearance12.ForeColor = System.Drawing.Color.Blue
        Appearance12.TextHAlignAsString = "Center"
        Me.UltraLabel10.Appearance = Appearance12
        Me.UltraLabel10.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel10.Location = New System.Drawing.Point(520, 36)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(34, 14)
        Me.UltraLabel10.TabIndex = 96
        Me.UltraLabel10.Text = "Max"
        '
        'UltraLabel11
        '
        Appearance13.ForeColor = System.Drawing.Color.Blue
        Appearance13.TextHAlignAsString = "Center"
        Me.UltraLabel11.Appearance = Appearance13
        Me.UltraLabel11.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel11.Location = New System.Drawing.Point(778, 36)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(28, 14)
        Me.UltraLabel11.TabIndex = 85
        Me.UltraLabel11.Text = "Max"
        '
        'UltraLabel12
        '
        Me.UltraLabel12.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel12.Location = New System.Drawing.Point(510, 22)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(44, 18)
        Me.UltraLabel12.TabIndex = 69
        Me.UltraLabel12.Text = "Format:"
        '
        'btnApply
        '
        Me.btnApply.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnApply.Location = New System.Drawing.Point(228, 358)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 98
        Me.btnApply.Text = "Apply"
        '
        'cboCommPort
        '
        Me.cboCommPort.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboCommPort.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboCommPort.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboCommPort.Location = New System.Drawing.Point(70, 40)
        Me.cboCommPort.Name = "cboCommPort"
        Me.cboCommPort.Size = New System.Drawing.Size(268, 22)
        Me.cboCommPort.TabIndex = 99
        '
        'UltraLabel1
        '
        Appearance14.TextHAlignAsString = "Right"
        Appearance14.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance14
        Me.UltraLabel1.Location = New System.Drawing.Point(8, 40)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(58, 23)
        Me.UltraLabel1.TabIndex = 100
        Me.UltraLabel1.Text = "Comm Port:"
        '
        'FootpedalSetup
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(370, 424)
        Me.ControlBox = False
        Me.Controls.Add(Me.cboCommPort)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.pnlPedal3)
        Me.Controls.Add(Me.pnlPedal2)
        Me.Controls.Add(Me.pnlPedal1)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.lblWaveFile)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FootpedalSetup"
        Me.Text = "Foot Pedal Setup"
        CType(Me.cboType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPedal1.ResumeLayout(False)
        Me.pnlPedal1.PerformLayout()
        CType(Me.cboDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboUp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPedal2.ResumeLayout(False)
        Me.pnlPedal2.PerformLayout()
        CType(Me.cboDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboUp2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPedal3.ResumeLayout(False)
        Me.pnlPedal3.PerformLayout()
        CType(Me.cboDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboUp3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCommPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
