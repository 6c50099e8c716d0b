Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinStatusBar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OnlyCaseEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ucCaseEditor As SpeechCAT.CaseEditor
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ucSpeakers As SpeechCAT.Speakers
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents ucUntrans As SpeechCAT.SpeakerUntrans
    Friend WithEvents btnCaptions As Infragistics.Win.Misc.UltraButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OnlyCaseEditor))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ucCaseEditor = New SpeechCAT.CaseEditor
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnCaptions = New Infragistics.Win.Misc.UltraButton
        Me.btnApply = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.ucUntrans = New SpeechCAT.SpeakerUntrans
        Me.ucSpeakers = New SpeechCAT.Speakers
        Me.Panel1.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 443)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(798, 23)
        Me.Status.TabIndex = 32
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ucCaseEditor)
        Me.Panel1.Controls.Add(Me.pnlButtons)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(462, 443)
        Me.Panel1.TabIndex = 33
        '
        'ucCaseEditor
        '
        Me.ucCaseEditor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucCaseEditor.Location = New System.Drawing.Point(6, 1)
        Me.ucCaseEditor.Name = "ucCaseEditor"
        Me.ucCaseEditor.Size = New System.Drawing.Size(450, 397)
        Me.ucCaseEditor.TabIndex = 13
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlButtons.Controls.Add(Me.btnCaptions)
        Me.pnlButtons.Controls.Add(Me.btnApply)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Location = New System.Drawing.Point(107, 401)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(316, 30)
        Me.pnlButtons.TabIndex = 12
        '
        'btnCaptions
        '
        Me.btnCaptions.Location = New System.Drawing.Point(238, 4)
        Me.btnCaptions.Name = "btnCaptions"
        Me.btnCaptions.Size = New System.Drawing.Size(75, 23)
        Me.btnCaptions.TabIndex = 11
        Me.btnCaptions.Text = "Captions"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(160, 4)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 10
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btnCancel.Location = New System.Drawing.Point(82, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(4, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.Splitter1.Location = New System.Drawing.Point(462, 0)
        Me.Splitter1.MinSize = 434
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 443)
        Me.Splitter1.TabIndex = 34
        Me.Splitter1.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(465, 210)
        Me.Splitter2.MinSize = 434
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(333, 3)
        Me.Splitter2.TabIndex = 36
        Me.Splitter2.TabStop = False
        '
        'ucUntrans
        '
        Me.ucUntrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucUntrans.Location = New System.Drawing.Point(465, 213)
        Me.ucUntrans.Name = "ucUntrans"
        Me.ucUntrans.Size = New System.Drawing.Size(333, 230)
        Me.ucUntrans.TabIndex = 91
        '
        'ucSpeakers
        '
        Me.ucSpeakers.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucSpeakers.Location = New System.Drawing.Point(465, 0)
        Me.ucSpeakers.Name = "ucSpeakers"
        Me.ucSpeakers.Size = New System.Drawing.Size(333, 210)
        Me.ucSpeakers.TabIndex = 35
        Me.ucSpeakers.UseSpeakerConfig = False
        '
        'OnlyCaseEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(798, 466)
        Me.Controls.Add(Me.ucUntrans)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.ucSpeakers)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "OnlyCaseEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Case Editor"
        Me.Panel1.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
