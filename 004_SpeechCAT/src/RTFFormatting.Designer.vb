<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RTFFormatting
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RTFFormatting))
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.rtfSpeaker = New SpeechCAT.RTFCodeEditor()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.rtfQA = New SpeechCAT.RTFCodeEditor()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraLabel17 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCustomText = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.rtfCustom = New SpeechCAT.RTFCodeEditor()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.rtfCustom2 = New SpeechCAT.RTFCodeEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCustomText2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.rtfCustom3 = New SpeechCAT.RTFCodeEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCustomText3 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.rtfStyle = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.btnApply = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.txtCustomText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.txtCustomText2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.txtCustomText3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtfStyle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.rtfStyle.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.rtfSpeaker)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(648, 430)
        '
        'rtfSpeaker
        '
        Me.rtfSpeaker.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtfSpeaker.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.rtfSpeaker.Location = New System.Drawing.Point(0, 30)
        Me.rtfSpeaker.Name = "rtfSpeaker"
        Me.rtfSpeaker.Size = New System.Drawing.Size(648, 400)
        Me.rtfSpeaker.TabIndex = 1
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.rtfQA)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(648, 430)
        '
        'rtfQA
        '
        Me.rtfQA.BackColor = System.Drawing.Color.White
        Me.rtfQA.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.rtfQA.Location = New System.Drawing.Point(0, 30)
        Me.rtfQA.Name = "rtfQA"
        Me.rtfQA.Size = New System.Drawing.Size(648, 400)
        Me.rtfQA.TabIndex = 2
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.UltraLabel17)
        Me.UltraTabPageControl1.Controls.Add(Me.txtCustomText)
        Me.UltraTabPageControl1.Controls.Add(Me.rtfCustom)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(648, 430)
        '
        'UltraLabel17
        '
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel17.Appearance = Appearance1
        Me.UltraLabel17.Location = New System.Drawing.Point(9, 3)
        Me.UltraLabel17.Name = "UltraLabel17"
        Me.UltraLabel17.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel17.TabIndex = 10
        Me.UltraLabel17.Text = "Custom Text:"
        '
        'txtCustomText
        '
        Me.txtCustomText.Location = New System.Drawing.Point(177, 3)
        Me.txtCustomText.Name = "txtCustomText"
        Me.txtCustomText.Size = New System.Drawing.Size(99, 21)
        Me.txtCustomText.TabIndex = 9
        '
        'rtfCustom
        '
        Me.rtfCustom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfCustom.Location = New System.Drawing.Point(0, 30)
        Me.rtfCustom.Name = "rtfCustom"
        Me.rtfCustom.Size = New System.Drawing.Size(648, 400)
        Me.rtfCustom.TabIndex = 0
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.rtfCustom2)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraLabel1)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCustomText2)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(648, 430)
        '
        'rtfCustom2
        '
        Me.rtfCustom2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfCustom2.Location = New System.Drawing.Point(0, 30)
        Me.rtfCustom2.Name = "rtfCustom2"
        Me.rtfCustom2.Size = New System.Drawing.Size(648, 400)
        Me.rtfCustom2.TabIndex = 11
        '
        'UltraLabel1
        '
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance2
        Me.UltraLabel1.Location = New System.Drawing.Point(9, 3)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel1.TabIndex = 10
        Me.UltraLabel1.Text = "Custom Text:"
        '
        'txtCustomText2
        '
        Me.txtCustomText2.Location = New System.Drawing.Point(177, 3)
        Me.txtCustomText2.Name = "txtCustomText2"
        Me.txtCustomText2.Size = New System.Drawing.Size(99, 21)
        Me.txtCustomText2.TabIndex = 9
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.rtfCustom3)
        Me.UltraTabPageControl5.Controls.Add(Me.UltraLabel2)
        Me.UltraTabPageControl5.Controls.Add(Me.txtCustomText3)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(648, 430)
        '
        'rtfCustom3
        '
        Me.rtfCustom3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfCustom3.Location = New System.Drawing.Point(0, 30)
        Me.rtfCustom3.Name = "rtfCustom3"
        Me.rtfCustom3.Size = New System.Drawing.Size(648, 400)
        Me.rtfCustom3.TabIndex = 11
        '
        'UltraLabel2
        '
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance3
        Me.UltraLabel2.Location = New System.Drawing.Point(9, 3)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel2.TabIndex = 10
        Me.UltraLabel2.Text = "Custom Text:"
        '
        'txtCustomText3
        '
        Me.txtCustomText3.Location = New System.Drawing.Point(177, 3)
        Me.txtCustomText3.Name = "txtCustomText3"
        Me.txtCustomText3.Size = New System.Drawing.Size(99, 21)
        Me.txtCustomText3.TabIndex = 9
        '
        'rtfStyle
        '
        Me.rtfStyle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtfStyle.Appearance = Appearance4
        Me.rtfStyle.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.rtfStyle.Controls.Add(Me.UltraTabPageControl3)
        Me.rtfStyle.Controls.Add(Me.UltraTabPageControl4)
        Me.rtfStyle.Controls.Add(Me.UltraTabPageControl1)
        Me.rtfStyle.Controls.Add(Me.UltraTabPageControl2)
        Me.rtfStyle.Controls.Add(Me.UltraTabPageControl5)
        Me.rtfStyle.Location = New System.Drawing.Point(2, 2)
        Me.rtfStyle.Name = "rtfStyle"
        Me.rtfStyle.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.rtfStyle.Size = New System.Drawing.Size(652, 456)
        Me.rtfStyle.TabIndex = 1
        UltraTab1.TabPage = Me.UltraTabPageControl3
        UltraTab1.Text = "Speaker Formatting"
        UltraTab2.TabPage = Me.UltraTabPageControl4
        UltraTab2.Text = "Q And A Formatting"
        UltraTab3.TabPage = Me.UltraTabPageControl1
        UltraTab3.Text = "Custom Formatting"
        UltraTab4.TabPage = Me.UltraTabPageControl2
        UltraTab4.Text = "Custom 2"
        UltraTab5.TabPage = Me.UltraTabPageControl5
        UltraTab5.Text = "Custom 3"
        Me.rtfStyle.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(648, 430)
        '
        'btnApply
        '
        Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnApply.ButtonStyle = CType(1, Infragistics.Win.UIElementButtonStyle)
        Me.btnApply.Location = New System.Drawing.Point(368, 468)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 19
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = CType(1, Infragistics.Win.UIElementButtonStyle)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(290, 468)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.ButtonStyle = CType(1, Infragistics.Win.UIElementButtonStyle)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(212, 468)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        '
        'RTFFormatting
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(656, 506)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rtfStyle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RTFFormatting"
        Me.Text = "Formatting, Style: "
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.txtCustomText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.txtCustomText2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        CType(Me.txtCustomText3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtfStyle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.rtfStyle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtfStyle As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents rtfSpeaker As SpeechCAT.RTFCodeEditor
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents rtfQA As SpeechCAT.RTFCodeEditor
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents rtfCustom As SpeechCAT.RTFCodeEditor
    Friend WithEvents UltraLabel17 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCustomText As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents rtfCustom2 As SpeechCAT.RTFCodeEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCustomText2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCustomText3 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents rtfCustom3 As SpeechCAT.RTFCodeEditor
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
End Class
