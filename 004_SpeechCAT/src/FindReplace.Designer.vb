Partial Class FindReplace
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnFindNext As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnReplace As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnReplaceAll As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkMatchCase As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMatchWholeWord As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lblReplaceWith As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grpReplacementText As System.Windows.Forms.GroupBox
    Friend WithEvents chkReplaceUnderlined As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkReplaceBolded As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSearchUp As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMatchUnderline As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMatchItalics As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMatchBold As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkReplaceItalicized As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents cboFindWhat As System.Windows.Forms.ComboBox
    Friend WithEvents cboReplaceWith As System.Windows.Forms.ComboBox
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FindReplace))
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.lblReplaceWith = New Infragistics.Win.Misc.UltraLabel
        Me.btnFindNext = New Infragistics.Win.Misc.UltraButton
        Me.btnReplace = New Infragistics.Win.Misc.UltraButton
        Me.btnReplaceAll = New Infragistics.Win.Misc.UltraButton
        Me.btnClose = New Infragistics.Win.Misc.UltraButton
        Me.grpReplacementText = New System.Windows.Forms.GroupBox
        Me.chkReplaceUnderlined = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkReplaceItalicized = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkReplaceBolded = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMatchCase = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMatchWholeWord = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkSearchUp = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMatchUnderline = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMatchItalics = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMatchBold = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.cboFindWhat = New System.Windows.Forms.ComboBox
        Me.cboReplaceWith = New System.Windows.Forms.ComboBox
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpReplacementText.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraLabel1
        '
        Appearance1.TextHAlignAsString = "Right"
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.Location = New System.Drawing.Point(8, 18)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(78, 16)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "Find What:"
        '
        'lblReplaceWith
        '
        Appearance2.TextHAlignAsString = "Right"
        Me.lblReplaceWith.Appearance = Appearance2
        Me.lblReplaceWith.Location = New System.Drawing.Point(8, 44)
        Me.lblReplaceWith.Name = "lblReplaceWith"
        Me.lblReplaceWith.Size = New System.Drawing.Size(78, 16)
        Me.lblReplaceWith.TabIndex = 1
        Me.lblReplaceWith.Text = "Replace With:"
        '
        'btnFindNext
        '
        Me.btnFindNext.Location = New System.Drawing.Point(416, 12)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(75, 23)
        Me.btnFindNext.TabIndex = 2
        Me.btnFindNext.Text = "&Find Next"
        '
        'btnReplace
        '
        Me.btnReplace.Location = New System.Drawing.Point(416, 40)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(75, 23)
        Me.btnReplace.TabIndex = 5
        Me.btnReplace.Text = "&Replace"
        '
        'btnReplaceAll
        '
        Me.btnReplaceAll.Location = New System.Drawing.Point(416, 68)
        Me.btnReplaceAll.Name = "btnReplaceAll"
        Me.btnReplaceAll.Size = New System.Drawing.Size(75, 23)
        Me.btnReplaceAll.TabIndex = 4
        Me.btnReplaceAll.Text = "Rep&lace All"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(416, 96)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Cl&ose"
        '
        'grpReplacementText
        '
        Me.grpReplacementText.Controls.Add(Me.chkReplaceUnderlined)
        Me.grpReplacementText.Controls.Add(Me.chkReplaceItalicized)
        Me.grpReplacementText.Controls.Add(Me.chkReplaceBolded)
        Me.grpReplacementText.Location = New System.Drawing.Point(274, 64)
        Me.grpReplacementText.Name = "grpReplacementText"
        Me.grpReplacementText.Size = New System.Drawing.Size(136, 96)
        Me.grpReplacementText.TabIndex = 9
        Me.grpReplacementText.TabStop = False
        Me.grpReplacementText.Text = "Replacement Text:"
        '
        'chkReplaceUnderlined
        '
        Me.chkReplaceUnderlined.Location = New System.Drawing.Point(10, 70)
        Me.chkReplaceUnderlined.Name = "chkReplaceUnderlined"
        Me.chkReplaceUnderlined.Size = New System.Drawing.Size(121, 20)
        Me.chkReplaceUnderlined.TabIndex = 14
        Me.chkReplaceUnderlined.Text = "Replace underlined"
        '
        'chkReplaceItalicized
        '
        Me.chkReplaceItalicized.Location = New System.Drawing.Point(10, 44)
        Me.chkReplaceItalicized.Name = "chkReplaceItalicized"
        Me.chkReplaceItalicized.Size = New System.Drawing.Size(121, 20)
        Me.chkReplaceItalicized.TabIndex = 13
        Me.chkReplaceItalicized.Text = "Replace italicized"
        '
        'chkReplaceBolded
        '
        Me.chkReplaceBolded.Location = New System.Drawing.Point(10, 18)
        Me.chkReplaceBolded.Name = "chkReplaceBolded"
        Me.chkReplaceBolded.Size = New System.Drawing.Size(121, 20)
        Me.chkReplaceBolded.TabIndex = 12
        Me.chkReplaceBolded.Text = "Replace bolded"
        '
        'chkMatchCase
        '
        Me.chkMatchCase.Location = New System.Drawing.Point(8, 82)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.Size = New System.Drawing.Size(120, 20)
        Me.chkMatchCase.TabIndex = 6
        Me.chkMatchCase.Text = "Match case"
        '
        'chkMatchWholeWord
        '
        Me.chkMatchWholeWord.Location = New System.Drawing.Point(8, 108)
        Me.chkMatchWholeWord.Name = "chkMatchWholeWord"
        Me.chkMatchWholeWord.Size = New System.Drawing.Size(120, 20)
        Me.chkMatchWholeWord.TabIndex = 7
        Me.chkMatchWholeWord.Text = "Match whole word"
        '
        'chkSearchUp
        '
        Me.chkSearchUp.Location = New System.Drawing.Point(8, 134)
        Me.chkSearchUp.Name = "chkSearchUp"
        Me.chkSearchUp.Size = New System.Drawing.Size(120, 20)
        Me.chkSearchUp.TabIndex = 8
        Me.chkSearchUp.Text = "Search up"
        '
        'chkMatchUnderline
        '
        Me.chkMatchUnderline.Location = New System.Drawing.Point(140, 134)
        Me.chkMatchUnderline.Name = "chkMatchUnderline"
        Me.chkMatchUnderline.Size = New System.Drawing.Size(104, 20)
        Me.chkMatchUnderline.TabIndex = 11
        Me.chkMatchUnderline.Text = "Match underline"
        '
        'chkMatchItalics
        '
        Me.chkMatchItalics.Location = New System.Drawing.Point(140, 108)
        Me.chkMatchItalics.Name = "chkMatchItalics"
        Me.chkMatchItalics.Size = New System.Drawing.Size(104, 20)
        Me.chkMatchItalics.TabIndex = 10
        Me.chkMatchItalics.Text = "Match italics"
        '
        'chkMatchBold
        '
        Me.chkMatchBold.Location = New System.Drawing.Point(140, 82)
        Me.chkMatchBold.Name = "chkMatchBold"
        Me.chkMatchBold.Size = New System.Drawing.Size(104, 20)
        Me.chkMatchBold.TabIndex = 9
        Me.chkMatchBold.Text = "Match bold"
        '
        'cboFindWhat
        '
        Me.cboFindWhat.Location = New System.Drawing.Point(94, 14)
        Me.cboFindWhat.Name = "cboFindWhat"
        Me.cboFindWhat.Size = New System.Drawing.Size(294, 21)
        Me.cboFindWhat.TabIndex = 1
        '
        'cboReplaceWith
        '
        Me.cboReplaceWith.Location = New System.Drawing.Point(94, 40)
        Me.cboReplaceWith.Name = "cboReplaceWith"
        Me.cboReplaceWith.Size = New System.Drawing.Size(294, 21)
        Me.cboReplaceWith.TabIndex = 3
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 197)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(496, 88)
        Me.Status.TabIndex = 13
        Me.Status.Text = "4"
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(8, 166)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(303, 23)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Use <nl> for New Line (Hard Return) and <t> for tab."
        '
        'FindReplace
        '
        Me.AcceptButton = Me.btnFindNext
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(496, 285)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.cboReplaceWith)
        Me.Controls.Add(Me.cboFindWhat)
        Me.Controls.Add(Me.chkMatchUnderline)
        Me.Controls.Add(Me.chkMatchItalics)
        Me.Controls.Add(Me.chkMatchBold)
        Me.Controls.Add(Me.chkSearchUp)
        Me.Controls.Add(Me.chkMatchWholeWord)
        Me.Controls.Add(Me.chkMatchCase)
        Me.Controls.Add(Me.grpReplacementText)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReplaceAll)
        Me.Controls.Add(Me.btnReplace)
        Me.Controls.Add(Me.btnFindNext)
        Me.Controls.Add(Me.lblReplaceWith)
        Me.Controls.Add(Me.UltraLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FindReplace"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Replace"
        Me.grpReplacementText.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
