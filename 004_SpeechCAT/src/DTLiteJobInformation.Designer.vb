<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DTLiteJobInformation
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DTLiteJobInformation))
        Me.btnRecord = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.txtNote = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtTitle = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblTitle = New Infragistics.Win.Misc.UltraLabel
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.pnlSpeakers = New System.Windows.Forms.Panel
        Me.txtSpeaker5 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtSpeaker4 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtSpeaker3 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtSpeaker2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtSpeaker1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtSpeaker10 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.txtSpeaker9 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.txtSpeaker8 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        Me.txtSpeaker7 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel
        Me.txtSpeaker6 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.chkShowSpeakers = New System.Windows.Forms.CheckBox
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSpeakers.SuspendLayout()
        CType(Me.txtSpeaker5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeaker4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeaker3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeaker2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeaker1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeaker10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeaker9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeaker8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeaker7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpeaker6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRecord
        '
        Me.btnRecord.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRecord.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnRecord.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnRecord.Location = New System.Drawing.Point(533, 21)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(94, 23)
        Me.btnRecord.TabIndex = 5
        Me.btnRecord.Text = "&Record"
        Me.btnRecord.Visible = False
        '
        'UltraLabel1
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 51)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel1.TabIndex = 35
        Me.UltraLabel1.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(94, 53)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(433, 21)
        Me.txtNote.TabIndex = 2
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(94, 21)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(433, 21)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = "Untitled"
        '
        'lblTitle
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblTitle.Appearance = Appearance2
        Me.lblTitle.Location = New System.Drawing.Point(10, 19)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(78, 23)
        Me.lblTitle.TabIndex = 33
        Me.lblTitle.Text = "Job Title:"
        '
        'btnCancel
        '
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(328, 237)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 40
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(250, 237)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 39
        Me.btnOK.Text = "&OK"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 270)
        Me.Status.Name = "Status"
        UltraStatusPanel2.Key = "Msg"
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel2})
        Me.Status.Size = New System.Drawing.Size(649, 23)
        Me.Status.TabIndex = 45
        Me.Status.Text = "UltraStatusBar1"
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'pnlSpeakers
        '
        Me.pnlSpeakers.Controls.Add(Me.txtSpeaker5)
        Me.pnlSpeakers.Controls.Add(Me.txtSpeaker4)
        Me.pnlSpeakers.Controls.Add(Me.txtSpeaker3)
        Me.pnlSpeakers.Controls.Add(Me.txtSpeaker2)
        Me.pnlSpeakers.Controls.Add(Me.txtSpeaker1)
        Me.pnlSpeakers.Controls.Add(Me.txtSpeaker10)
        Me.pnlSpeakers.Controls.Add(Me.UltraLabel8)
        Me.pnlSpeakers.Controls.Add(Me.txtSpeaker9)
        Me.pnlSpeakers.Controls.Add(Me.UltraLabel9)
        Me.pnlSpeakers.Controls.Add(Me.txtSpeaker8)
        Me.pnlSpeakers.Controls.Add(Me.UltraLabel10)
        Me.pnlSpeakers.Controls.Add(Me.txtSpeaker7)
        Me.pnlSpeakers.Controls.Add(Me.UltraLabel11)
        Me.pnlSpeakers.Controls.Add(Me.txtSpeaker6)
        Me.pnlSpeakers.Controls.Add(Me.UltraLabel6)
        Me.pnlSpeakers.Controls.Add(Me.UltraLabel5)
        Me.pnlSpeakers.Controls.Add(Me.UltraLabel4)
        Me.pnlSpeakers.Controls.Add(Me.UltraLabel3)
        Me.pnlSpeakers.Controls.Add(Me.UltraLabel2)
        Me.pnlSpeakers.Controls.Add(Me.UltraLabel7)
        Me.pnlSpeakers.Location = New System.Drawing.Point(12, 80)
        Me.pnlSpeakers.Name = "pnlSpeakers"
        Me.pnlSpeakers.Size = New System.Drawing.Size(615, 143)
        Me.pnlSpeakers.TabIndex = 46
        '
        'txtSpeaker5
        '
        Me.txtSpeaker5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeaker5.Location = New System.Drawing.Point(82, 111)
        Me.txtSpeaker5.Name = "txtSpeaker5"
        Me.txtSpeaker5.Size = New System.Drawing.Size(194, 21)
        Me.txtSpeaker5.TabIndex = 44
        '
        'txtSpeaker4
        '
        Me.txtSpeaker4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeaker4.Location = New System.Drawing.Point(82, 84)
        Me.txtSpeaker4.Name = "txtSpeaker4"
        Me.txtSpeaker4.Size = New System.Drawing.Size(194, 21)
        Me.txtSpeaker4.TabIndex = 42
        '
        'txtSpeaker3
        '
        Me.txtSpeaker3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeaker3.Location = New System.Drawing.Point(82, 57)
        Me.txtSpeaker3.Name = "txtSpeaker3"
        Me.txtSpeaker3.Size = New System.Drawing.Size(194, 21)
        Me.txtSpeaker3.TabIndex = 40
        '
        'txtSpeaker2
        '
        Me.txtSpeaker2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeaker2.Location = New System.Drawing.Point(82, 30)
        Me.txtSpeaker2.Name = "txtSpeaker2"
        Me.txtSpeaker2.Size = New System.Drawing.Size(194, 21)
        Me.txtSpeaker2.TabIndex = 38
        '
        'txtSpeaker1
        '
        Me.txtSpeaker1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeaker1.Location = New System.Drawing.Point(82, 3)
        Me.txtSpeaker1.Name = "txtSpeaker1"
        Me.txtSpeaker1.Size = New System.Drawing.Size(194, 21)
        Me.txtSpeaker1.TabIndex = 36
        '
        'txtSpeaker10
        '
        Me.txtSpeaker10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeaker10.Location = New System.Drawing.Point(343, 111)
        Me.txtSpeaker10.Name = "txtSpeaker10"
        Me.txtSpeaker10.Size = New System.Drawing.Size(172, 21)
        Me.txtSpeaker10.TabIndex = 54
        '
        'UltraLabel8
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance3
        Me.UltraLabel8.Location = New System.Drawing.Point(261, 82)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel8.TabIndex = 53
        Me.UltraLabel8.Text = "Speaker 9:"
        '
        'txtSpeaker9
        '
        Me.txtSpeaker9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeaker9.Location = New System.Drawing.Point(343, 84)
        Me.txtSpeaker9.Name = "txtSpeaker9"
        Me.txtSpeaker9.Size = New System.Drawing.Size(172, 21)
        Me.txtSpeaker9.TabIndex = 52
        '
        'UltraLabel9
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance4
        Me.UltraLabel9.Location = New System.Drawing.Point(261, 55)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel9.TabIndex = 51
        Me.UltraLabel9.Text = "Speaker 8:"
        '
        'txtSpeaker8
        '
        Me.txtSpeaker8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeaker8.Location = New System.Drawing.Point(343, 57)
        Me.txtSpeaker8.Name = "txtSpeaker8"
        Me.txtSpeaker8.Size = New System.Drawing.Size(172, 21)
        Me.txtSpeaker8.TabIndex = 50
        '
        'UltraLabel10
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel10.Appearance = Appearance5
        Me.UltraLabel10.Location = New System.Drawing.Point(261, 28)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel10.TabIndex = 49
        Me.UltraLabel10.Text = "Speaker 7:"
        '
        'txtSpeaker7
        '
        Me.txtSpeaker7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeaker7.Location = New System.Drawing.Point(343, 30)
        Me.txtSpeaker7.Name = "txtSpeaker7"
        Me.txtSpeaker7.Size = New System.Drawing.Size(172, 21)
        Me.txtSpeaker7.TabIndex = 48
        '
        'UltraLabel11
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel11.Appearance = Appearance6
        Me.UltraLabel11.Location = New System.Drawing.Point(261, 1)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel11.TabIndex = 47
        Me.UltraLabel11.Text = "Speaker 6:"
        '
        'txtSpeaker6
        '
        Me.txtSpeaker6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeaker6.Location = New System.Drawing.Point(343, 3)
        Me.txtSpeaker6.Name = "txtSpeaker6"
        Me.txtSpeaker6.Size = New System.Drawing.Size(172, 21)
        Me.txtSpeaker6.TabIndex = 46
        '
        'UltraLabel6
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance7
        Me.UltraLabel6.Location = New System.Drawing.Point(0, 109)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel6.TabIndex = 45
        Me.UltraLabel6.Text = "Speaker 5:"
        '
        'UltraLabel5
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance8
        Me.UltraLabel5.Location = New System.Drawing.Point(0, 82)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel5.TabIndex = 43
        Me.UltraLabel5.Text = "Speaker 4:"
        '
        'UltraLabel4
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance9
        Me.UltraLabel4.Location = New System.Drawing.Point(0, 55)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel4.TabIndex = 41
        Me.UltraLabel4.Text = "Speaker 3:"
        '
        'UltraLabel3
        '
        Appearance10.TextHAlignAsString = "Right"
        Appearance10.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance10
        Me.UltraLabel3.Location = New System.Drawing.Point(0, 28)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel3.TabIndex = 39
        Me.UltraLabel3.Text = "Speaker 2:"
        '
        'UltraLabel2
        '
        Appearance11.TextHAlignAsString = "Right"
        Appearance11.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance11
        Me.UltraLabel2.Location = New System.Drawing.Point(0, 1)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel2.TabIndex = 37
        Me.UltraLabel2.Text = "Speaker 1:"
        '
        'UltraLabel7
        '
        Appearance12.TextHAlignAsString = "Center"
        Appearance12.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance12
        Me.UltraLabel7.Location = New System.Drawing.Point(274, 109)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel7.TabIndex = 55
        Me.UltraLabel7.Text = "Speaker 10:"
        '
        'chkShowSpeakers
        '
        Me.chkShowSpeakers.AutoSize = True
        Me.chkShowSpeakers.Checked = True
        Me.chkShowSpeakers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowSpeakers.Location = New System.Drawing.Point(535, 54)
        Me.chkShowSpeakers.Name = "chkShowSpeakers"
        Me.chkShowSpeakers.Size = New System.Drawing.Size(101, 17)
        Me.chkShowSpeakers.TabIndex = 47
        Me.chkShowSpeakers.Text = "Show Speakers"
        Me.chkShowSpeakers.UseVisualStyleBackColor = True
        '
        'DTLiteJobInformation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(649, 293)
        Me.Controls.Add(Me.chkShowSpeakers)
        Me.Controls.Add(Me.pnlSpeakers)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnRecord)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DTLiteJobInformation"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Job Information"
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSpeakers.ResumeLayout(False)
        Me.pnlSpeakers.PerformLayout()
        CType(Me.txtSpeaker5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeaker4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeaker3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeaker2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeaker1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeaker10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeaker9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeaker8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeaker7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpeaker6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRecord As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtNote As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtTitle As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblTitle As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pnlSpeakers As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSpeaker1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtSpeaker5 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtSpeaker4 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtSpeaker3 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtSpeaker2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSpeaker10 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSpeaker9 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSpeaker8 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSpeaker7 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSpeaker6 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkShowSpeakers As System.Windows.Forms.CheckBox
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
