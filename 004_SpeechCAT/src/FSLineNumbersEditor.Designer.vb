<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSLineNumbersEditor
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
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSLineNumbersEditor))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkNumberTillEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkLastPageFromEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtLastPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtFirstPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLeft = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkDoubleSpaceLineNumbers = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.rdoLineNumbers = New System.Windows.Forms.RadioButton()
        Me.rdoTimeStamps = New System.Windows.Forms.RadioButton()
        Me.rdoBoth = New System.Windows.Forms.RadioButton()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTimeStampOffset = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLastPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirstPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTimeStampOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 227)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.[Spring]
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(478, 23)
        Me.Status.TabIndex = 0
        Me.Status.Text = "UltraStatusBar1"
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Location = New System.Drawing.Point(166, 202)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 25)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(242, 202)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 25)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'UltraLabel1
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance5
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 12)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(54, 23)
        Me.UltraLabel1.TabIndex = 4
        Me.UltraLabel1.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Top), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(72, 14)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(386, 21)
        Me.txtName.TabIndex = 1
        '
        'chkNumberTillEnd
        '
        Me.chkNumberTillEnd.Location = New System.Drawing.Point(72, 123)
        Me.chkNumberTillEnd.Name = "chkNumberTillEnd"
        Me.chkNumberTillEnd.Size = New System.Drawing.Size(270, 20)
        Me.chkNumberTillEnd.TabIndex = 5
        Me.chkNumberTillEnd.Text = "Use Till End Of Document"
        '
        'chkLastPageFromEnd
        '
        Me.chkLastPageFromEnd.Location = New System.Drawing.Point(72, 97)
        Me.chkLastPageFromEnd.Name = "chkLastPageFromEnd"
        Me.chkLastPageFromEnd.Size = New System.Drawing.Size(270, 20)
        Me.chkLastPageFromEnd.TabIndex = 4
        Me.chkLastPageFromEnd.Text = "Count Last Page From End Of Document"
        '
        'txtLastPage
        '
        Me.txtLastPage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Top), System.Windows.Forms.AnchorStyles)
        Me.txtLastPage.Location = New System.Drawing.Point(72, 69)
        Me.txtLastPage.Name = "txtLastPage"
        Me.txtLastPage.Size = New System.Drawing.Size(185, 21)
        Me.txtLastPage.TabIndex = 3
        '
        'UltraLabel3
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance1
        Me.UltraLabel3.Location = New System.Drawing.Point(0, 67)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel3.TabIndex = 14
        Me.UltraLabel3.Text = "Last Page:"
        '
        'txtFirstPage
        '
        Me.txtFirstPage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Top), System.Windows.Forms.AnchorStyles)
        Me.txtFirstPage.Location = New System.Drawing.Point(72, 41)
        Me.txtFirstPage.Name = "txtFirstPage"
        Me.txtFirstPage.Size = New System.Drawing.Size(185, 21)
        Me.txtFirstPage.TabIndex = 2
        '
        'UltraLabel2
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance7
        Me.UltraLabel2.Location = New System.Drawing.Point(0, 39)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel2.TabIndex = 12
        Me.UltraLabel2.Text = "First Page:"
        '
        'txtLeft
        '
        Me.txtLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Top), System.Windows.Forms.AnchorStyles)
        Me.txtLeft.Location = New System.Drawing.Point(72, 149)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(185, 21)
        Me.txtLeft.TabIndex = 122
        '
        'UltraLabel9
        '
        Appearance11.TextHAlignAsString = "Right"
        Appearance11.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance11
        Me.UltraLabel9.Location = New System.Drawing.Point(22, 147)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(44, 23)
        Me.UltraLabel9.TabIndex = 123
        Me.UltraLabel9.Text = "Left:"
        '
        'chkDoubleSpaceLineNumbers
        '
        Me.chkDoubleSpaceLineNumbers.Location = New System.Drawing.Point(72, 176)
        Me.chkDoubleSpaceLineNumbers.Name = "chkDoubleSpaceLineNumbers"
        Me.chkDoubleSpaceLineNumbers.Size = New System.Drawing.Size(270, 20)
        Me.chkDoubleSpaceLineNumbers.TabIndex = 124
        Me.chkDoubleSpaceLineNumbers.Text = "Fake Line Number (For Single Spaced Text)"
        '
        'rdoLineNumbers
        '
        Me.rdoLineNumbers.AutoSize = True
        Me.rdoLineNumbers.Location = New System.Drawing.Point(316, 43)
        Me.rdoLineNumbers.Name = "rdoLineNumbers"
        Me.rdoLineNumbers.Size = New System.Drawing.Size(90, 17)
        Me.rdoLineNumbers.TabIndex = 125
        Me.rdoLineNumbers.TabStop = True
        Me.rdoLineNumbers.Text = "Line Numbers"
        Me.rdoLineNumbers.UseVisualStyleBackColor = True
        '
        'rdoTimeStamps
        '
        Me.rdoTimeStamps.AutoSize = True
        Me.rdoTimeStamps.Location = New System.Drawing.Point(316, 71)
        Me.rdoTimeStamps.Name = "rdoTimeStamps"
        Me.rdoTimeStamps.Size = New System.Drawing.Size(86, 17)
        Me.rdoTimeStamps.TabIndex = 126
        Me.rdoTimeStamps.TabStop = True
        Me.rdoTimeStamps.Text = "Time Stamps"
        Me.rdoTimeStamps.UseVisualStyleBackColor = True
        '
        'rdoBoth
        '
        Me.rdoBoth.AutoSize = True
        Me.rdoBoth.Location = New System.Drawing.Point(316, 98)
        Me.rdoBoth.Name = "rdoBoth"
        Me.rdoBoth.Size = New System.Drawing.Size(47, 17)
        Me.rdoBoth.TabIndex = 127
        Me.rdoBoth.TabStop = True
        Me.rdoBoth.Text = "Both"
        Me.rdoBoth.UseVisualStyleBackColor = True
        '
        'UltraLabel4
        '
        Appearance27.TextHAlignAsString = "Right"
        Appearance27.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance27
        Me.UltraLabel4.Location = New System.Drawing.Point(274, 147)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(106, 23)
        Me.UltraLabel4.TabIndex = 128
        Me.UltraLabel4.Text = "Time Stamp Offset:"
        '
        'txtTimeStampOffset
        '
        Me.txtTimeStampOffset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Top), System.Windows.Forms.AnchorStyles)
        Me.txtTimeStampOffset.Location = New System.Drawing.Point(386, 149)
        Me.txtTimeStampOffset.Name = "txtTimeStampOffset"
        Me.txtTimeStampOffset.Size = New System.Drawing.Size(72, 21)
        Me.txtTimeStampOffset.TabIndex = 129
        '
        'FSLineNumbersEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 250)
        Me.Controls.Add(Me.txtTimeStampOffset)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.rdoBoth)
        Me.Controls.Add(Me.rdoTimeStamps)
        Me.Controls.Add(Me.rdoLineNumbers)
        Me.Controls.Add(Me.chkDoubleSpaceLineNumbers)
        Me.Controls.Add(Me.txtLeft)
        Me.Controls.Add(Me.UltraLabel9)
        Me.Controls.Add(Me.chkNumberTillEnd)
        Me.Controls.Add(Me.chkLastPageFromEnd)
        Me.Controls.Add(Me.txtLastPage)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.txtFirstPage)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FSLineNumbersEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Line Numbers Section"
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLastPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFirstPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTimeStampOffset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkNumberTillEnd As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLastPageFromEnd As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtLastPage As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFirstPage As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLeft As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkDoubleSpaceLineNumbers As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents rdoLineNumbers As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTimeStamps As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBoth As System.Windows.Forms.RadioButton
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTimeStampOffset As Infragistics.Win.UltraWinEditors.UltraTextEditor
End Class
