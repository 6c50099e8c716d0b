<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSBordersEditor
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
        Dim StatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSBordersEditor))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.txtName = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.cboTop = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.chkNumberTillEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkCountLastFromEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtLastPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.txtFirstPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.cboLeft = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.cboBottom = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.cboRight = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.txtHeight = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel
        Me.txtWidth = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel
        Me.txtLeft = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.txtTop = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLastPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirstPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 291)
        Me.Status.Name = "Status"
        StatusPanel1.Key = "Msg"
        StatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {StatusPanel1})
        Me.Status.Size = New System.Drawing.Size(497, 23)
        Me.Status.TabIndex = 0
        Me.Status.Text = "UltraStatusBar1"
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Location = New System.Drawing.Point(175, 266)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 25)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(251, 266)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 25)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'UltraLabel1
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 12)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(54, 23)
        Me.UltraLabel1.TabIndex = 4
        Me.UltraLabel1.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(72, 14)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(386, 21)
        Me.txtName.TabIndex = 1
        '
        'UltraLabel4
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance2
        Me.UltraLabel4.Location = New System.Drawing.Point(0, 148)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel4.TabIndex = 21
        Me.UltraLabel4.Text = "Top:"
        '
        'cboTop
        '
        Me.cboTop.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem1.DataValue = "None"
        ValueListItem2.DataValue = "Single Line"
        ValueListItem3.DataValue = "Double Line"
        Me.cboTop.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.cboTop.Location = New System.Drawing.Point(72, 150)
        Me.cboTop.Name = "cboTop"
        Me.cboTop.Nullable = False
        Me.cboTop.Size = New System.Drawing.Size(156, 21)
        Me.cboTop.TabIndex = 6
        '
        'chkNumberTillEnd
        '
        Me.chkNumberTillEnd.Location = New System.Drawing.Point(72, 123)
        Me.chkNumberTillEnd.Name = "chkNumberTillEnd"
        Me.chkNumberTillEnd.Size = New System.Drawing.Size(270, 20)
        Me.chkNumberTillEnd.TabIndex = 5
        Me.chkNumberTillEnd.Text = "Use Till End Of Document"
        '
        'chkCountLastFromEnd
        '
        Me.chkCountLastFromEnd.Location = New System.Drawing.Point(72, 97)
        Me.chkCountLastFromEnd.Name = "chkCountLastFromEnd"
        Me.chkCountLastFromEnd.Size = New System.Drawing.Size(270, 20)
        Me.chkCountLastFromEnd.TabIndex = 4
        Me.chkCountLastFromEnd.Text = "Count Last Page From End Of Document"
        '
        'txtLastPage
        '
        Me.txtLastPage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastPage.Location = New System.Drawing.Point(72, 69)
        Me.txtLastPage.Name = "txtLastPage"
        Me.txtLastPage.Size = New System.Drawing.Size(202, 21)
        Me.txtLastPage.TabIndex = 3
        '
        'UltraLabel3
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance3
        Me.UltraLabel3.Location = New System.Drawing.Point(0, 67)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel3.TabIndex = 16
        Me.UltraLabel3.Text = "Last Page:"
        '
        'txtFirstPage
        '
        Me.txtFirstPage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstPage.Location = New System.Drawing.Point(72, 41)
        Me.txtFirstPage.Name = "txtFirstPage"
        Me.txtFirstPage.Size = New System.Drawing.Size(202, 21)
        Me.txtFirstPage.TabIndex = 2
        '
        'UltraLabel2
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance4
        Me.UltraLabel2.Location = New System.Drawing.Point(0, 39)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel2.TabIndex = 14
        Me.UltraLabel2.Text = "First Page:"
        '
        'UltraLabel5
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance5
        Me.UltraLabel5.Location = New System.Drawing.Point(0, 175)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel5.TabIndex = 23
        Me.UltraLabel5.Text = "Left:"
        '
        'UltraLabel6
        '
        Appearance13.TextHAlignAsString = "Right"
        Appearance13.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance13
        Me.UltraLabel6.Location = New System.Drawing.Point(0, 229)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel6.TabIndex = 27
        Me.UltraLabel6.Text = "Right:"
        '
        'UltraLabel7
        '
        Appearance14.TextHAlignAsString = "Right"
        Appearance14.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance14
        Me.UltraLabel7.Location = New System.Drawing.Point(0, 202)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel7.TabIndex = 25
        Me.UltraLabel7.Text = "Bottom:"
        '
        'cboLeft
        '
        Me.cboLeft.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem4.DataValue = "None"
        ValueListItem5.DataValue = "Single Line"
        ValueListItem6.DataValue = "Double Line"
        Me.cboLeft.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem4, ValueListItem5, ValueListItem6})
        Me.cboLeft.Location = New System.Drawing.Point(72, 177)
        Me.cboLeft.Name = "cboLeft"
        Me.cboLeft.Nullable = False
        Me.cboLeft.Size = New System.Drawing.Size(156, 21)
        Me.cboLeft.TabIndex = 7
        '
        'cboBottom
        '
        Me.cboBottom.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem7.DataValue = "None"
        ValueListItem8.DataValue = "Single Line"
        ValueListItem9.DataValue = "Double Line"
        Me.cboBottom.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem7, ValueListItem8, ValueListItem9})
        Me.cboBottom.Location = New System.Drawing.Point(72, 204)
        Me.cboBottom.Name = "cboBottom"
        Me.cboBottom.Nullable = False
        Me.cboBottom.Size = New System.Drawing.Size(156, 21)
        Me.cboBottom.TabIndex = 8
        '
        'cboRight
        '
        Me.cboRight.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem10.DataValue = "None"
        ValueListItem11.DataValue = "Single Line"
        ValueListItem12.DataValue = "Double Line"
        Me.cboRight.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem10, ValueListItem11, ValueListItem12})
        Me.cboRight.Location = New System.Drawing.Point(72, 231)
        Me.cboRight.Name = "cboRight"
        Me.cboRight.Nullable = False
        Me.cboRight.Size = New System.Drawing.Size(156, 21)
        Me.cboRight.TabIndex = 9
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(300, 231)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(146, 21)
        Me.txtHeight.TabIndex = 119
        '
        'UltraLabel13
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel13.Appearance = Appearance6
        Me.UltraLabel13.Location = New System.Drawing.Point(234, 229)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(60, 23)
        Me.UltraLabel13.TabIndex = 123
        Me.UltraLabel13.Text = "Height:"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(300, 204)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(146, 21)
        Me.txtWidth.TabIndex = 118
        '
        'UltraLabel14
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.UltraLabel14.Appearance = Appearance7
        Me.UltraLabel14.Location = New System.Drawing.Point(234, 202)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(60, 23)
        Me.UltraLabel14.TabIndex = 122
        Me.UltraLabel14.Text = "Width:"
        '
        'txtLeft
        '
        Me.txtLeft.Location = New System.Drawing.Point(300, 175)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(146, 21)
        Me.txtLeft.TabIndex = 117
        '
        'UltraLabel9
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance8
        Me.UltraLabel9.Location = New System.Drawing.Point(250, 173)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(44, 23)
        Me.UltraLabel9.TabIndex = 121
        Me.UltraLabel9.Text = "Left:"
        '
        'txtTop
        '
        Me.txtTop.Location = New System.Drawing.Point(300, 148)
        Me.txtTop.Name = "txtTop"
        Me.txtTop.Size = New System.Drawing.Size(146, 21)
        Me.txtTop.TabIndex = 116
        '
        'UltraLabel10
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel10.Appearance = Appearance9
        Me.UltraLabel10.Location = New System.Drawing.Point(250, 146)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(44, 23)
        Me.UltraLabel10.TabIndex = 120
        Me.UltraLabel10.Text = "Top:"
        '
        'FSBordersEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(497, 314)
        Me.Controls.Add(Me.txtHeight)
        Me.Controls.Add(Me.UltraLabel13)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.UltraLabel14)
        Me.Controls.Add(Me.txtLeft)
        Me.Controls.Add(Me.UltraLabel9)
        Me.Controls.Add(Me.txtTop)
        Me.Controls.Add(Me.UltraLabel10)
        Me.Controls.Add(Me.cboRight)
        Me.Controls.Add(Me.cboBottom)
        Me.Controls.Add(Me.cboLeft)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.cboTop)
        Me.Controls.Add(Me.chkNumberTillEnd)
        Me.Controls.Add(Me.chkCountLastFromEnd)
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
        Me.Name = "FSBordersEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Border Section"
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLastPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFirstPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboTop As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chkNumberTillEnd As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkCountLastFromEnd As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtLastPage As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFirstPage As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboLeft As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cboBottom As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cboRight As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents txtHeight As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel13 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtWidth As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel14 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLeft As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTop As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
End Class
