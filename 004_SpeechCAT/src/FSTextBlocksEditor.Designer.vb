<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSTextBlocksEditor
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem16 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem17 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem18 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSTextBlocksEditor))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.txtName = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chkNumberTillEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkLastPageFromEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtLastPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.txtFirstPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.cboBorderRight = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.cboBorderBottom = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.cboBorderLeft = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.cboBorderTop = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.txtLeft = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.txtTop = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel
        Me.txtText = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chkItalic = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkUnderline = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkBold = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.cboFont = New Infragistics.Win.UltraWinEditors.UltraFontNameEditor
        Me.UltraLabel37 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel
        Me.cboTextAlign = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.txtHeight = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel
        Me.txtWidth = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel
        Me.txtFontSize = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel
        Me.cboVerticalAlign = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.menustrip = New System.Windows.Forms.MenuStrip
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLastPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirstPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboBorderRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboBorderBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboBorderLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboBorderTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboTextAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboVerticalAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 394)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(529, 23)
        Me.Status.TabIndex = 0
        Me.Status.Text = "UltraStatusBar1"
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Location = New System.Drawing.Point(191, 369)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 25)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(267, 369)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 25)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Cancel"
        '
        'UltraLabel1
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 31)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(54, 23)
        Me.UltraLabel1.TabIndex = 4
        Me.UltraLabel1.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(72, 33)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(216, 21)
        Me.txtName.TabIndex = 1
        '
        'chkNumberTillEnd
        '
        Me.chkNumberTillEnd.Location = New System.Drawing.Point(72, 142)
        Me.chkNumberTillEnd.Name = "chkNumberTillEnd"
        Me.chkNumberTillEnd.Size = New System.Drawing.Size(209, 20)
        Me.chkNumberTillEnd.TabIndex = 5
        Me.chkNumberTillEnd.Text = "Use Till End Of Document"
        '
        'chkLastPageFromEnd
        '
        Me.chkLastPageFromEnd.Location = New System.Drawing.Point(72, 116)
        Me.chkLastPageFromEnd.Name = "chkLastPageFromEnd"
        Me.chkLastPageFromEnd.Size = New System.Drawing.Size(238, 20)
        Me.chkLastPageFromEnd.TabIndex = 4
        Me.chkLastPageFromEnd.Text = "Count Last Page From End Of Document"
        '
        'txtLastPage
        '
        Me.txtLastPage.Location = New System.Drawing.Point(72, 88)
        Me.txtLastPage.Name = "txtLastPage"
        Me.txtLastPage.Size = New System.Drawing.Size(216, 21)
        Me.txtLastPage.TabIndex = 3
        '
        'UltraLabel3
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance2
        Me.UltraLabel3.Location = New System.Drawing.Point(0, 86)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel3.TabIndex = 14
        Me.UltraLabel3.Text = "Last Page:"
        '
        'txtFirstPage
        '
        Me.txtFirstPage.Location = New System.Drawing.Point(72, 60)
        Me.txtFirstPage.Name = "txtFirstPage"
        Me.txtFirstPage.Size = New System.Drawing.Size(216, 21)
        Me.txtFirstPage.TabIndex = 2
        '
        'UltraLabel2
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance3
        Me.UltraLabel2.Location = New System.Drawing.Point(0, 58)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel2.TabIndex = 12
        Me.UltraLabel2.Text = "First Page:"
        '
        'cboBorderRight
        '
        Me.cboBorderRight.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem1.DataValue = CType("None", Object)
        ValueListItem2.DataValue = CType("Single Line", Object)
        ValueListItem3.DataValue = CType("Double Line", Object)
        Me.cboBorderRight.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.cboBorderRight.Location = New System.Drawing.Point(72, 327)
        Me.cboBorderRight.Name = "cboBorderRight"
        Me.cboBorderRight.Nullable = False
        Me.cboBorderRight.Size = New System.Drawing.Size(152, 21)
        Me.cboBorderRight.TabIndex = 20
        '
        'cboBorderBottom
        '
        Me.cboBorderBottom.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem4.DataValue = CType("None", Object)
        ValueListItem5.DataValue = CType("Single Line", Object)
        ValueListItem6.DataValue = CType("Double Line", Object)
        Me.cboBorderBottom.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem4, ValueListItem5, ValueListItem6})
        Me.cboBorderBottom.Location = New System.Drawing.Point(72, 300)
        Me.cboBorderBottom.Name = "cboBorderBottom"
        Me.cboBorderBottom.Nullable = False
        Me.cboBorderBottom.Size = New System.Drawing.Size(152, 21)
        Me.cboBorderBottom.TabIndex = 19
        '
        'cboBorderLeft
        '
        Me.cboBorderLeft.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem7.DataValue = CType("None", Object)
        ValueListItem8.DataValue = CType("Single Line", Object)
        ValueListItem9.DataValue = CType("Double Line", Object)
        Me.cboBorderLeft.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem7, ValueListItem8, ValueListItem9})
        Me.cboBorderLeft.Location = New System.Drawing.Point(72, 273)
        Me.cboBorderLeft.Name = "cboBorderLeft"
        Me.cboBorderLeft.Nullable = False
        Me.cboBorderLeft.Size = New System.Drawing.Size(152, 21)
        Me.cboBorderLeft.TabIndex = 18
        '
        'UltraLabel6
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance4
        Me.UltraLabel6.Location = New System.Drawing.Point(0, 327)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel6.TabIndex = 35
        Me.UltraLabel6.Text = "Right:"
        '
        'UltraLabel7
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance5
        Me.UltraLabel7.Location = New System.Drawing.Point(0, 300)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel7.TabIndex = 34
        Me.UltraLabel7.Text = "Bottom:"
        '
        'UltraLabel5
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance6
        Me.UltraLabel5.Location = New System.Drawing.Point(0, 273)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel5.TabIndex = 33
        Me.UltraLabel5.Text = "Left:"
        '
        'UltraLabel4
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance7
        Me.UltraLabel4.Location = New System.Drawing.Point(0, 244)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel4.TabIndex = 32
        Me.UltraLabel4.Text = "Top:"
        '
        'cboBorderTop
        '
        Me.cboBorderTop.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem10.DataValue = CType("None", Object)
        ValueListItem11.DataValue = CType("Single Line", Object)
        ValueListItem12.DataValue = CType("Double Line", Object)
        Me.cboBorderTop.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem10, ValueListItem11, ValueListItem12})
        Me.cboBorderTop.Location = New System.Drawing.Point(72, 246)
        Me.cboBorderTop.Name = "cboBorderTop"
        Me.cboBorderTop.Nullable = False
        Me.cboBorderTop.Size = New System.Drawing.Size(152, 21)
        Me.cboBorderTop.TabIndex = 17
        '
        'UltraLabel8
        '
        Me.UltraLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel8.Location = New System.Drawing.Point(12, 227)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(56, 19)
        Me.UltraLabel8.TabIndex = 39
        Me.UltraLabel8.Text = "Borders:"
        '
        'txtLeft
        '
        Me.txtLeft.Location = New System.Drawing.Point(72, 195)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(152, 21)
        Me.txtLeft.TabIndex = 14
        '
        'UltraLabel9
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance8
        Me.UltraLabel9.Location = New System.Drawing.Point(0, 193)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel9.TabIndex = 42
        Me.UltraLabel9.Text = "Left:"
        '
        'txtTop
        '
        Me.txtTop.Location = New System.Drawing.Point(72, 168)
        Me.txtTop.Name = "txtTop"
        Me.txtTop.Size = New System.Drawing.Size(152, 21)
        Me.txtTop.TabIndex = 13
        '
        'UltraLabel10
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel10.Appearance = Appearance9
        Me.UltraLabel10.Location = New System.Drawing.Point(0, 166)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel10.TabIndex = 40
        Me.UltraLabel10.Text = "Top:"
        '
        'UltraLabel11
        '
        Me.UltraLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel11.Location = New System.Drawing.Point(225, 227)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(56, 19)
        Me.UltraLabel11.TabIndex = 44
        Me.UltraLabel11.Text = "Text:"
        '
        'txtText
        '
        Me.txtText.AlwaysInEditMode = True
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtText.Location = New System.Drawing.Point(255, 246)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(252, 114)
        Me.txtText.TabIndex = 21
        '
        'chkItalic
        '
        Me.chkItalic.Location = New System.Drawing.Point(455, 142)
        Me.chkItalic.Name = "chkItalic"
        Me.chkItalic.Size = New System.Drawing.Size(53, 20)
        Me.chkItalic.TabIndex = 12
        Me.chkItalic.Text = "Italics"
        '
        'chkUnderline
        '
        Me.chkUnderline.Location = New System.Drawing.Point(379, 142)
        Me.chkUnderline.Name = "chkUnderline"
        Me.chkUnderline.Size = New System.Drawing.Size(75, 20)
        Me.chkUnderline.TabIndex = 11
        Me.chkUnderline.Text = "Underline"
        '
        'chkBold
        '
        Me.chkBold.Location = New System.Drawing.Point(327, 142)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Size = New System.Drawing.Size(51, 20)
        Me.chkBold.TabIndex = 10
        Me.chkBold.Text = "Bold"
        '
        'cboFont
        '
        Me.cboFont.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cboFont.LimitToList = True
        Me.cboFont.Location = New System.Drawing.Point(405, 87)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Nullable = False
        Me.cboFont.Size = New System.Drawing.Size(104, 21)
        Me.cboFont.TabIndex = 8
        '
        'UltraLabel37
        '
        Appearance10.TextHAlignAsString = "Right"
        Me.UltraLabel37.Appearance = Appearance10
        Me.UltraLabel37.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel37.Location = New System.Drawing.Point(351, 91)
        Me.UltraLabel37.Name = "UltraLabel37"
        Me.UltraLabel37.Size = New System.Drawing.Size(48, 18)
        Me.UltraLabel37.TabIndex = 109
        Me.UltraLabel37.Text = "Font:"
        '
        'UltraLabel12
        '
        Appearance11.TextHAlignAsString = "Right"
        Appearance11.TextVAlignAsString = "Middle"
        Me.UltraLabel12.Appearance = Appearance11
        Me.UltraLabel12.Location = New System.Drawing.Point(305, 33)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(94, 23)
        Me.UltraLabel12.TabIndex = 111
        Me.UltraLabel12.Text = "Horizontal Align:"
        '
        'cboTextAlign
        '
        Me.cboTextAlign.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem13.DataValue = CType("Left", Object)
        ValueListItem14.DataValue = CType("Center", Object)
        ValueListItem15.DataValue = CType("Right", Object)
        Me.cboTextAlign.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem13, ValueListItem14, ValueListItem15})
        Me.cboTextAlign.LimitToList = True
        Me.cboTextAlign.Location = New System.Drawing.Point(405, 33)
        Me.cboTextAlign.Name = "cboTextAlign"
        Me.cboTextAlign.Nullable = False
        Me.cboTextAlign.Size = New System.Drawing.Size(104, 21)
        Me.cboTextAlign.TabIndex = 6
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(327, 195)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(152, 21)
        Me.txtHeight.TabIndex = 16
        '
        'UltraLabel13
        '
        Appearance12.TextHAlignAsString = "Right"
        Appearance12.TextVAlignAsString = "Middle"
        Me.UltraLabel13.Appearance = Appearance12
        Me.UltraLabel13.Location = New System.Drawing.Point(255, 193)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel13.TabIndex = 115
        Me.UltraLabel13.Text = "Height:"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(327, 168)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(152, 21)
        Me.txtWidth.TabIndex = 15
        '
        'UltraLabel14
        '
        Appearance13.TextHAlignAsString = "Right"
        Appearance13.TextVAlignAsString = "Middle"
        Me.UltraLabel14.Appearance = Appearance13
        Me.UltraLabel14.Location = New System.Drawing.Point(255, 166)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel14.TabIndex = 114
        Me.UltraLabel14.Text = "Width:"
        '
        'txtFontSize
        '
        Me.txtFontSize.Location = New System.Drawing.Point(405, 114)
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.Size = New System.Drawing.Size(103, 21)
        Me.txtFontSize.TabIndex = 9
        '
        'UltraLabel15
        '
        Appearance14.TextHAlignAsString = "Right"
        Appearance14.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = Appearance14
        Me.UltraLabel15.Location = New System.Drawing.Point(333, 112)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel15.TabIndex = 117
        Me.UltraLabel15.Text = "Font Size:"
        '
        'UltraLabel16
        '
        Appearance15.TextHAlignAsString = "Right"
        Appearance15.TextVAlignAsString = "Middle"
        Me.UltraLabel16.Appearance = Appearance15
        Me.UltraLabel16.Location = New System.Drawing.Point(305, 60)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(94, 23)
        Me.UltraLabel16.TabIndex = 119
        Me.UltraLabel16.Text = "Vertical Align:"
        '
        'cboVerticalAlign
        '
        Me.cboVerticalAlign.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem16.DataValue = CType("Top", Object)
        ValueListItem17.DataValue = CType("Center", Object)
        ValueListItem18.DataValue = CType("Bottom", Object)
        Me.cboVerticalAlign.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem16, ValueListItem17, ValueListItem18})
        Me.cboVerticalAlign.LimitToList = True
        Me.cboVerticalAlign.Location = New System.Drawing.Point(405, 60)
        Me.cboVerticalAlign.Name = "cboVerticalAlign"
        Me.cboVerticalAlign.Nullable = False
        Me.cboVerticalAlign.Size = New System.Drawing.Size(104, 21)
        Me.cboVerticalAlign.TabIndex = 7
        '
        'menustrip
        '
        Me.menustrip.Location = New System.Drawing.Point(0, 0)
        Me.menustrip.Name = "menustrip"
        Me.menustrip.Size = New System.Drawing.Size(529, 24)
        Me.menustrip.TabIndex = 120
        Me.menustrip.Text = "MenuStrip1"
        '
        'FSTextBlocksEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 417)
        Me.Controls.Add(Me.UltraLabel16)
        Me.Controls.Add(Me.cboVerticalAlign)
        Me.Controls.Add(Me.txtFontSize)
        Me.Controls.Add(Me.UltraLabel15)
        Me.Controls.Add(Me.txtHeight)
        Me.Controls.Add(Me.UltraLabel13)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.UltraLabel14)
        Me.Controls.Add(Me.UltraLabel12)
        Me.Controls.Add(Me.cboTextAlign)
        Me.Controls.Add(Me.chkItalic)
        Me.Controls.Add(Me.chkUnderline)
        Me.Controls.Add(Me.chkBold)
        Me.Controls.Add(Me.cboFont)
        Me.Controls.Add(Me.UltraLabel37)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.UltraLabel11)
        Me.Controls.Add(Me.txtLeft)
        Me.Controls.Add(Me.UltraLabel9)
        Me.Controls.Add(Me.txtTop)
        Me.Controls.Add(Me.UltraLabel10)
        Me.Controls.Add(Me.UltraLabel8)
        Me.Controls.Add(Me.cboBorderRight)
        Me.Controls.Add(Me.cboBorderBottom)
        Me.Controls.Add(Me.cboBorderLeft)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.cboBorderTop)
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
        Me.Controls.Add(Me.menustrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FSTextBlocksEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Text Block Section"
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLastPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFirstPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboBorderRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboBorderBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboBorderLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboBorderTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTextAlign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboVerticalAlign, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents cboBorderRight As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cboBorderBottom As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cboBorderLeft As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboBorderTop As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLeft As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTop As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtText As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkItalic As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkUnderline As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkBold As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents cboFont As Infragistics.Win.UltraWinEditors.UltraFontNameEditor
    Friend WithEvents UltraLabel37 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboTextAlign As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents txtHeight As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel13 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtWidth As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel14 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFontSize As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel15 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel16 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboVerticalAlign As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents menustrip As System.Windows.Forms.MenuStrip
End Class
