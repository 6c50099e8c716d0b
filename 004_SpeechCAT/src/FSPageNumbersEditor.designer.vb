<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSPageNumbersEditor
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
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSPageNumbersEditor))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtFirstPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLastPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkLastPageFromEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkNumberTillEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cboNumbers = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTop = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLeft = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPageNumberFormat = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtStartNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtFontSize = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel()
        Me.cboFont = New Infragistics.Win.UltraWinEditors.UltraFontNameEditor()
        Me.UltraLabel37 = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirstPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLastPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageNumberFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStartNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFont, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 384)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(468, 23)
        Me.Status.TabIndex = 0
        Me.Status.Text = "UltraStatusBar1"
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Location = New System.Drawing.Point(157, 353)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 25)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(233, 353)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 25)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'UltraLabel1
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.Location = New System.Drawing.Point(25, 12)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(54, 23)
        Me.UltraLabel1.TabIndex = 4
        Me.UltraLabel1.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(85, 14)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(357, 21)
        Me.txtName.TabIndex = 1
        '
        'txtFirstPage
        '
        Me.txtFirstPage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstPage.Location = New System.Drawing.Point(85, 42)
        Me.txtFirstPage.Name = "txtFirstPage"
        Me.txtFirstPage.Size = New System.Drawing.Size(148, 21)
        Me.txtFirstPage.TabIndex = 2
        '
        'UltraLabel2
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance2
        Me.UltraLabel2.Location = New System.Drawing.Point(13, 40)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel2.TabIndex = 6
        Me.UltraLabel2.Text = "First Page:"
        '
        'txtLastPage
        '
        Me.txtLastPage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastPage.Location = New System.Drawing.Point(85, 70)
        Me.txtLastPage.Name = "txtLastPage"
        Me.txtLastPage.Size = New System.Drawing.Size(148, 21)
        Me.txtLastPage.TabIndex = 3
        '
        'UltraLabel3
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance3
        Me.UltraLabel3.Location = New System.Drawing.Point(13, 68)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel3.TabIndex = 8
        Me.UltraLabel3.Text = "Last Page:"
        '
        'chkLastPageFromEnd
        '
        Me.chkLastPageFromEnd.Location = New System.Drawing.Point(85, 98)
        Me.chkLastPageFromEnd.Name = "chkLastPageFromEnd"
        Me.chkLastPageFromEnd.Size = New System.Drawing.Size(270, 20)
        Me.chkLastPageFromEnd.TabIndex = 4
        Me.chkLastPageFromEnd.Text = "Count Last Page From End Of Document"
        '
        'chkNumberTillEnd
        '
        Me.chkNumberTillEnd.Location = New System.Drawing.Point(85, 124)
        Me.chkNumberTillEnd.Name = "chkNumberTillEnd"
        Me.chkNumberTillEnd.Size = New System.Drawing.Size(270, 20)
        Me.chkNumberTillEnd.TabIndex = 5
        Me.chkNumberTillEnd.Text = "Use Till End Of Document"
        '
        'cboNumbers
        '
        Me.cboNumbers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNumbers.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem8.DataValue = "Regular Numbers"
        ValueListItem9.DataValue = "Lowercase Romans"
        ValueListItem10.DataValue = "Uppercase Romans"
        Me.cboNumbers.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem8, ValueListItem9, ValueListItem10})
        Me.cboNumbers.Location = New System.Drawing.Point(85, 151)
        Me.cboNumbers.Name = "cboNumbers"
        Me.cboNumbers.Nullable = False
        Me.cboNumbers.Size = New System.Drawing.Size(148, 21)
        Me.cboNumbers.TabIndex = 6
        '
        'UltraLabel4
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance4
        Me.UltraLabel4.Location = New System.Drawing.Point(6, 149)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(73, 23)
        Me.UltraLabel4.TabIndex = 13
        Me.UltraLabel4.Text = "Appearance:"
        '
        'txtTop
        '
        Me.txtTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTop.Location = New System.Drawing.Point(85, 178)
        Me.txtTop.Name = "txtTop"
        Me.txtTop.Size = New System.Drawing.Size(148, 21)
        Me.txtTop.TabIndex = 7
        '
        'UltraLabel5
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance5
        Me.UltraLabel5.Location = New System.Drawing.Point(13, 176)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel5.TabIndex = 14
        Me.UltraLabel5.Text = "Top:"
        '
        'txtLeft
        '
        Me.txtLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLeft.Location = New System.Drawing.Point(85, 205)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(148, 21)
        Me.txtLeft.TabIndex = 8
        '
        'UltraLabel6
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance6
        Me.UltraLabel6.Location = New System.Drawing.Point(13, 203)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel6.TabIndex = 16
        Me.UltraLabel6.Text = "Left:"
        '
        'txtPageNumberFormat
        '
        Me.txtPageNumberFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPageNumberFormat.Location = New System.Drawing.Point(85, 232)
        Me.txtPageNumberFormat.Name = "txtPageNumberFormat"
        Me.txtPageNumberFormat.Size = New System.Drawing.Size(357, 21)
        Me.txtPageNumberFormat.TabIndex = 9
        '
        'UltraLabel7
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance7
        Me.UltraLabel7.Location = New System.Drawing.Point(25, 230)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(54, 23)
        Me.UltraLabel7.TabIndex = 18
        Me.UltraLabel7.Text = "Format:"
        '
        'txtStartNumber
        '
        Me.txtStartNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStartNumber.Location = New System.Drawing.Point(85, 259)
        Me.txtStartNumber.Name = "txtStartNumber"
        Me.txtStartNumber.Size = New System.Drawing.Size(148, 21)
        Me.txtStartNumber.TabIndex = 10
        '
        'UltraLabel8
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance8
        Me.UltraLabel8.Location = New System.Drawing.Point(0, 257)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(79, 23)
        Me.UltraLabel8.TabIndex = 20
        Me.UltraLabel8.Text = "Start Number:"
        '
        'txtFontSize
        '
        Me.txtFontSize.Location = New System.Drawing.Point(85, 313)
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.Size = New System.Drawing.Size(148, 21)
        Me.txtFontSize.TabIndex = 12
        '
        'UltraLabel15
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = Appearance9
        Me.UltraLabel15.Location = New System.Drawing.Point(13, 311)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel15.TabIndex = 121
        Me.UltraLabel15.Text = "Font Size:"
        '
        'cboFont
        '
        Me.cboFont.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cboFont.LimitToList = True
        Me.cboFont.Location = New System.Drawing.Point(85, 286)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Nullable = False
        Me.cboFont.Size = New System.Drawing.Size(148, 21)
        Me.cboFont.TabIndex = 11
        '
        'UltraLabel37
        '
        Appearance10.TextHAlignAsString = "Right"
        Me.UltraLabel37.Appearance = Appearance10
        Me.UltraLabel37.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel37.Location = New System.Drawing.Point(31, 290)
        Me.UltraLabel37.Name = "UltraLabel37"
        Me.UltraLabel37.Size = New System.Drawing.Size(48, 18)
        Me.UltraLabel37.TabIndex = 120
        Me.UltraLabel37.Text = "Font:"
        '
        'FSPageNumbersEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 407)
        Me.Controls.Add(Me.txtFontSize)
        Me.Controls.Add(Me.UltraLabel15)
        Me.Controls.Add(Me.cboFont)
        Me.Controls.Add(Me.UltraLabel37)
        Me.Controls.Add(Me.txtStartNumber)
        Me.Controls.Add(Me.UltraLabel8)
        Me.Controls.Add(Me.txtPageNumberFormat)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.txtLeft)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.txtTop)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.cboNumbers)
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
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FSPageNumbersEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Page Numbers Section"
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFirstPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLastPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageNumberFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStartNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFont, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtFirstPage As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLastPage As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkLastPageFromEnd As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkNumberTillEnd As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents cboNumbers As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTop As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLeft As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPageNumberFormat As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtStartNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFontSize As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel15 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboFont As Infragistics.Win.UltraWinEditors.UltraFontNameEditor
    Friend WithEvents UltraLabel37 As Infragistics.Win.Misc.UltraLabel
End Class
