Imports Infragistics.Win.Misc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintSetEditor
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintSetEditor))
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.udPageSizeWidth = New System.Windows.Forms.NumericUpDown
        Me.udPageSizeHeight = New System.Windows.Forms.NumericUpDown
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.udBottomMarginInches = New System.Windows.Forms.NumericUpDown
        Me.udTopMarginInches = New System.Windows.Forms.NumericUpDown
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.udRightMarginInches = New System.Windows.Forms.NumericUpDown
        Me.udLeftMarginInches = New System.Windows.Forms.NumericUpDown
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.fsmPageNumbers = New SpeechCAT.FormatSectionsManager
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.fsmLineNumbers = New SpeechCAT.FormatSectionsManager
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.fsmBorders = New SpeechCAT.FormatSectionsManager
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.fsmTextBlocks = New SpeechCAT.FormatSectionsManager
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.fsmImages = New SpeechCAT.FormatSectionsManager
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.tab = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.lblName = New Infragistics.Win.Misc.UltraLabel
        Me.txtName = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.cboStyle = New System.Windows.Forms.ComboBox
        Me.btnEditStyle = New System.Windows.Forms.Button
        Me.cboDisplaySet = New System.Windows.Forms.ComboBox
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.btnEditDisplaySet = New System.Windows.Forms.Button
        Me.btnSetDisplaySetFromStyle = New System.Windows.Forms.Button
        Me.UltraTabPageControl6.SuspendLayout()
        CType(Me.udPageSizeWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udPageSizeHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udBottomMarginInches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udTopMarginInches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRightMarginInches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLeftMarginInches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.tab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab.SuspendLayout()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.UltraLabel9)
        Me.UltraTabPageControl6.Controls.Add(Me.UltraLabel7)
        Me.UltraTabPageControl6.Controls.Add(Me.UltraLabel3)
        Me.UltraTabPageControl6.Controls.Add(Me.udPageSizeWidth)
        Me.UltraTabPageControl6.Controls.Add(Me.udPageSizeHeight)
        Me.UltraTabPageControl6.Controls.Add(Me.UltraLabel8)
        Me.UltraTabPageControl6.Controls.Add(Me.udBottomMarginInches)
        Me.UltraTabPageControl6.Controls.Add(Me.udTopMarginInches)
        Me.UltraTabPageControl6.Controls.Add(Me.UltraLabel6)
        Me.UltraTabPageControl6.Controls.Add(Me.udRightMarginInches)
        Me.UltraTabPageControl6.Controls.Add(Me.udLeftMarginInches)
        Me.UltraTabPageControl6.Controls.Add(Me.UltraLabel19)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(545, 365)
        '
        'UltraLabel9
        '
        Appearance1.TextHAlignAsString = "Right"
        Me.UltraLabel9.Appearance = Appearance1
        Me.UltraLabel9.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel9.Location = New System.Drawing.Point(253, 89)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(41, 18)
        Me.UltraLabel9.TabIndex = 165
        Me.UltraLabel9.Text = "Width:"
        '
        'UltraLabel7
        '
        Appearance2.TextHAlignAsString = "Right"
        Me.UltraLabel7.Appearance = Appearance2
        Me.UltraLabel7.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel7.Location = New System.Drawing.Point(253, 29)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(41, 18)
        Me.UltraLabel7.TabIndex = 164
        Me.UltraLabel7.Text = "Bottom:"
        '
        'UltraLabel3
        '
        Appearance3.TextHAlignAsString = "Right"
        Me.UltraLabel3.Appearance = Appearance3
        Me.UltraLabel3.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel3.Location = New System.Drawing.Point(253, 59)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(41, 18)
        Me.UltraLabel3.TabIndex = 163
        Me.UltraLabel3.Text = "Right:"
        '
        'udPageSizeWidth
        '
        Me.udPageSizeWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udPageSizeWidth.DecimalPlaces = 2
        Me.udPageSizeWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udPageSizeWidth.Location = New System.Drawing.Point(300, 87)
        Me.udPageSizeWidth.Name = "udPageSizeWidth"
        Me.udPageSizeWidth.Size = New System.Drawing.Size(53, 20)
        Me.udPageSizeWidth.TabIndex = 162
        Me.udPageSizeWidth.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'udPageSizeHeight
        '
        Me.udPageSizeHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udPageSizeHeight.DecimalPlaces = 2
        Me.udPageSizeHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udPageSizeHeight.Location = New System.Drawing.Point(201, 87)
        Me.udPageSizeHeight.Name = "udPageSizeHeight"
        Me.udPageSizeHeight.Size = New System.Drawing.Size(53, 20)
        Me.udPageSizeHeight.TabIndex = 160
        Me.udPageSizeHeight.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'UltraLabel8
        '
        Appearance4.TextHAlignAsString = "Right"
        Me.UltraLabel8.Appearance = Appearance4
        Me.UltraLabel8.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel8.Location = New System.Drawing.Point(34, 89)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(157, 18)
        Me.UltraLabel8.TabIndex = 161
        Me.UltraLabel8.Text = "Page Size Inches, Height:"
        '
        'udBottomMarginInches
        '
        Me.udBottomMarginInches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udBottomMarginInches.DecimalPlaces = 2
        Me.udBottomMarginInches.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udBottomMarginInches.Location = New System.Drawing.Point(300, 27)
        Me.udBottomMarginInches.Name = "udBottomMarginInches"
        Me.udBottomMarginInches.Size = New System.Drawing.Size(53, 20)
        Me.udBottomMarginInches.TabIndex = 159
        Me.udBottomMarginInches.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'udTopMarginInches
        '
        Me.udTopMarginInches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udTopMarginInches.DecimalPlaces = 2
        Me.udTopMarginInches.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udTopMarginInches.Location = New System.Drawing.Point(201, 27)
        Me.udTopMarginInches.Name = "udTopMarginInches"
        Me.udTopMarginInches.Size = New System.Drawing.Size(53, 20)
        Me.udTopMarginInches.TabIndex = 157
        Me.udTopMarginInches.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'UltraLabel6
        '
        Appearance5.TextHAlignAsString = "Right"
        Me.UltraLabel6.Appearance = Appearance5
        Me.UltraLabel6.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel6.Location = New System.Drawing.Point(34, 29)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(157, 18)
        Me.UltraLabel6.TabIndex = 158
        Me.UltraLabel6.Text = "Margins In Inches, Top:"
        '
        'udRightMarginInches
        '
        Me.udRightMarginInches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udRightMarginInches.DecimalPlaces = 2
        Me.udRightMarginInches.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udRightMarginInches.Location = New System.Drawing.Point(300, 57)
        Me.udRightMarginInches.Name = "udRightMarginInches"
        Me.udRightMarginInches.Size = New System.Drawing.Size(53, 20)
        Me.udRightMarginInches.TabIndex = 156
        Me.udRightMarginInches.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'udLeftMarginInches
        '
        Me.udLeftMarginInches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udLeftMarginInches.DecimalPlaces = 2
        Me.udLeftMarginInches.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udLeftMarginInches.Location = New System.Drawing.Point(201, 57)
        Me.udLeftMarginInches.Name = "udLeftMarginInches"
        Me.udLeftMarginInches.Size = New System.Drawing.Size(53, 20)
        Me.udLeftMarginInches.TabIndex = 154
        Me.udLeftMarginInches.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'UltraLabel19
        '
        Appearance6.TextHAlignAsString = "Right"
        Me.UltraLabel19.Appearance = Appearance6
        Me.UltraLabel19.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel19.Location = New System.Drawing.Point(34, 59)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(157, 18)
        Me.UltraLabel19.TabIndex = 155
        Me.UltraLabel19.Text = "Margins In Inches, Left:"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.fsmPageNumbers)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(532, 365)
        '
        'fsmPageNumbers
        '
        Me.fsmPageNumbers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fsmPageNumbers.Location = New System.Drawing.Point(0, 0)
        Me.fsmPageNumbers.Name = "fsmPageNumbers"
        Me.fsmPageNumbers.Size = New System.Drawing.Size(532, 365)
        Me.fsmPageNumbers.Style = Nothing
        Me.fsmPageNumbers.TabIndex = 0
        Me.fsmPageNumbers.Type = SpeechCAT.PrintSet.FormatType.PageNumbers
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.fsmLineNumbers)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(532, 365)
        '
        'fsmLineNumbers
        '
        Me.fsmLineNumbers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fsmLineNumbers.Location = New System.Drawing.Point(0, 0)
        Me.fsmLineNumbers.Name = "fsmLineNumbers"
        Me.fsmLineNumbers.Size = New System.Drawing.Size(532, 365)
        Me.fsmLineNumbers.Style = Nothing
        Me.fsmLineNumbers.TabIndex = 1
        Me.fsmLineNumbers.Type = SpeechCAT.PrintSet.FormatType.PageNumbers
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.fsmBorders)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(532, 365)
        '
        'fsmBorders
        '
        Me.fsmBorders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fsmBorders.Location = New System.Drawing.Point(0, 0)
        Me.fsmBorders.Name = "fsmBorders"
        Me.fsmBorders.Size = New System.Drawing.Size(532, 365)
        Me.fsmBorders.Style = Nothing
        Me.fsmBorders.TabIndex = 1
        Me.fsmBorders.Type = SpeechCAT.PrintSet.FormatType.PageNumbers
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.fsmTextBlocks)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(532, 365)
        '
        'fsmTextBlocks
        '
        Me.fsmTextBlocks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fsmTextBlocks.Location = New System.Drawing.Point(0, 0)
        Me.fsmTextBlocks.Name = "fsmTextBlocks"
        Me.fsmTextBlocks.Size = New System.Drawing.Size(532, 365)
        Me.fsmTextBlocks.Style = Nothing
        Me.fsmTextBlocks.TabIndex = 1
        Me.fsmTextBlocks.Type = SpeechCAT.PrintSet.FormatType.PageNumbers
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.fsmImages)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(532, 365)
        '
        'fsmImages
        '
        Me.fsmImages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fsmImages.Location = New System.Drawing.Point(0, 0)
        Me.fsmImages.Name = "fsmImages"
        Me.fsmImages.Size = New System.Drawing.Size(532, 365)
        Me.fsmImages.Style = Nothing
        Me.fsmImages.TabIndex = 1
        Me.fsmImages.Type = SpeechCAT.PrintSet.FormatType.PageNumbers
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 491)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(549, 23)
        Me.Status.TabIndex = 0
        Me.Status.Text = "UltraStatusBar1"
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'tab
        '
        Me.tab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tab.Controls.Add(Me.UltraTabPageControl6)
        Me.tab.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tab.Controls.Add(Me.UltraTabPageControl1)
        Me.tab.Controls.Add(Me.UltraTabPageControl2)
        Me.tab.Controls.Add(Me.UltraTabPageControl3)
        Me.tab.Controls.Add(Me.UltraTabPageControl4)
        Me.tab.Controls.Add(Me.UltraTabPageControl5)
        Me.tab.Location = New System.Drawing.Point(0, 69)
        Me.tab.Name = "tab"
        Me.tab.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tab.Size = New System.Drawing.Size(549, 391)
        Me.tab.TabIndex = 1
        UltraTab1.TabPage = Me.UltraTabPageControl6
        UltraTab1.Text = "General"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Page Numbers"
        UltraTab3.TabPage = Me.UltraTabPageControl1
        UltraTab3.Text = "Line Numbers"
        UltraTab4.TabPage = Me.UltraTabPageControl3
        UltraTab4.Text = "Borders"
        UltraTab5.TabPage = Me.UltraTabPageControl4
        UltraTab5.Text = "Text Blocks"
        UltraTab6.TabPage = Me.UltraTabPageControl5
        UltraTab6.Text = "Images"
        Me.tab.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(545, 365)
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Location = New System.Drawing.Point(201, 466)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(277, 466)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'lblName
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.lblName.Appearance = Appearance7
        Me.lblName.Location = New System.Drawing.Point(14, 11)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(60, 23)
        Me.lblName.TabIndex = 4
        Me.lblName.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(80, 11)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(447, 21)
        Me.txtName.TabIndex = 1
        '
        'UltraLabel1
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance8
        Me.UltraLabel1.Location = New System.Drawing.Point(14, 40)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(60, 23)
        Me.UltraLabel1.TabIndex = 6
        Me.UltraLabel1.Text = "Style:"
        '
        'cboStyle
        '
        Me.cboStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyle.FormattingEnabled = True
        Me.cboStyle.Location = New System.Drawing.Point(80, 40)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(447, 21)
        Me.cboStyle.TabIndex = 7
        '
        'btnEditStyle
        '
        Me.btnEditStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditStyle.Location = New System.Drawing.Point(373, 40)
        Me.btnEditStyle.Name = "btnEditStyle"
        Me.btnEditStyle.Size = New System.Drawing.Size(63, 22)
        Me.btnEditStyle.TabIndex = 8
        Me.btnEditStyle.Text = "Edit"
        Me.btnEditStyle.UseVisualStyleBackColor = True
        Me.btnEditStyle.Visible = False
        '
        'cboDisplaySet
        '
        Me.cboDisplaySet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDisplaySet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisplaySet.FormattingEnabled = True
        Me.cboDisplaySet.Location = New System.Drawing.Point(80, 69)
        Me.cboDisplaySet.Name = "cboDisplaySet"
        Me.cboDisplaySet.Size = New System.Drawing.Size(287, 21)
        Me.cboDisplaySet.TabIndex = 10
        Me.cboDisplaySet.Visible = False
        '
        'UltraLabel2
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance9
        Me.UltraLabel2.Location = New System.Drawing.Point(2, 69)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(72, 23)
        Me.UltraLabel2.TabIndex = 9
        Me.UltraLabel2.Text = "Display Set"
        Me.UltraLabel2.Visible = False
        '
        'btnEditDisplaySet
        '
        Me.btnEditDisplaySet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditDisplaySet.Location = New System.Drawing.Point(373, 67)
        Me.btnEditDisplaySet.Name = "btnEditDisplaySet"
        Me.btnEditDisplaySet.Size = New System.Drawing.Size(63, 22)
        Me.btnEditDisplaySet.TabIndex = 11
        Me.btnEditDisplaySet.Text = "Edit"
        Me.btnEditDisplaySet.UseVisualStyleBackColor = True
        Me.btnEditDisplaySet.Visible = False
        '
        'btnSetDisplaySetFromStyle
        '
        Me.btnSetDisplaySetFromStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetDisplaySetFromStyle.Location = New System.Drawing.Point(442, 67)
        Me.btnSetDisplaySetFromStyle.Name = "btnSetDisplaySetFromStyle"
        Me.btnSetDisplaySetFromStyle.Size = New System.Drawing.Size(105, 39)
        Me.btnSetDisplaySetFromStyle.TabIndex = 12
        Me.btnSetDisplaySetFromStyle.Text = "Set Display Set From Style"
        Me.btnSetDisplaySetFromStyle.UseVisualStyleBackColor = True
        Me.btnSetDisplaySetFromStyle.Visible = False
        '
        'PrintSetEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(549, 514)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tab)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.cboStyle)
        Me.Controls.Add(Me.cboDisplaySet)
        Me.Controls.Add(Me.btnEditDisplaySet)
        Me.Controls.Add(Me.btnEditStyle)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.btnSetDisplaySetFromStyle)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PrintSetEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Set Editor"
        Me.UltraTabPageControl6.ResumeLayout(False)
        CType(Me.udPageSizeWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udPageSizeHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udBottomMarginInches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udTopMarginInches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRightMarginInches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLeftMarginInches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl5.ResumeLayout(False)
        CType(Me.tab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab.ResumeLayout(False)
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents tab As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents fsmPageNumbers As SpeechCAT.FormatSectionsManager
    Friend WithEvents fsmLineNumbers As SpeechCAT.FormatSectionsManager
    Friend WithEvents fsmBorders As SpeechCAT.FormatSectionsManager
    Friend WithEvents fsmTextBlocks As SpeechCAT.FormatSectionsManager
    Friend WithEvents fsmImages As SpeechCAT.FormatSectionsManager
    Friend WithEvents lblName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboStyle As System.Windows.Forms.ComboBox
    Friend WithEvents btnEditStyle As System.Windows.Forms.Button
    Friend WithEvents cboDisplaySet As System.Windows.Forms.ComboBox
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnEditDisplaySet As System.Windows.Forms.Button
    Friend WithEvents btnSetDisplaySetFromStyle As System.Windows.Forms.Button
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents udPageSizeWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents udPageSizeHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents udBottomMarginInches As System.Windows.Forms.NumericUpDown
    Friend WithEvents udTopMarginInches As System.Windows.Forms.NumericUpDown
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents udRightMarginInches As System.Windows.Forms.NumericUpDown
    Friend WithEvents udLeftMarginInches As System.Windows.Forms.NumericUpDown
    Friend WithEvents UltraLabel19 As Infragistics.Win.Misc.UltraLabel
End Class
