Partial Class GenerateASCIIFile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PRN")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open With")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Folder")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create From Alternate RTF")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Subtitle Edit")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open With")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Folder")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PRN")
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create From Alternate RTF")
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Subtitle Edit")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GenerateASCIIFile))
        Me.btnGo = New Infragistics.Win.Misc.UltraButton
        Me.lblPrompt = New Infragistics.Win.Misc.UltraLabel
        Me.txtMinimumLinesPerPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.txtStartingPageNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.txtFileName = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.btnBrowse = New Infragistics.Win.Misc.UltraButton
        Me.chkWithPageBreaks = New System.Windows.Forms.CheckBox
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.GenerateASCIIFile_Fill_Panel = New System.Windows.Forms.Panel
        Me.chkIncludeMilliseconds = New System.Windows.Forms.CheckBox
        Me.IsAmericanSRT = New System.Windows.Forms.CheckBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.labelwhatever = New System.Windows.Forms.Label
        Me.chkPageAndLineNumbers = New System.Windows.Forms.CheckBox
        Me.chkPageNumAlignRight = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.timestampFormatCombobox = New System.Windows.Forms.ComboBox
        Me.chkRightOrLeft = New System.Windows.Forms.CheckBox
        Me.chkTimestamps = New System.Windows.Forms.CheckBox
        Me.grpSingleSpace = New System.Windows.Forms.GroupBox
        Me.chkNoLineOrPageNumbers = New System.Windows.Forms.CheckBox
        Me.chkLeadWithBlankLine = New System.Windows.Forms.CheckBox
        Me.chkPageNumberWithPageBreak = New System.Windows.Forms.CheckBox
        Me.chkFakeLineNumbering = New System.Windows.Forms.CheckBox
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.txtEndSingleSpaceCount = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.txtBeginSingleSpaceCount = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chkLimitToLinesOnPage = New System.Windows.Forms.CheckBox
        Me.chkFriendlyLineAndPageNumbering = New System.Windows.Forms.CheckBox
        Me.cboSource = New System.Windows.Forms.ComboBox
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.txtWords = New TXTextControl.TextControl
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.txtMinimumLinesPerPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStartingPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFileName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GenerateASCIIFile_Fill_Panel.SuspendLayout()
        Me.grpSingleSpace.SuspendLayout()
        CType(Me.txtEndSingleSpaceCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBeginSingleSpaceCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGo
        '
        Me.btnGo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnGo.Location = New System.Drawing.Point(234, 370)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(75, 29)
        Me.btnGo.TabIndex = 5
        Me.btnGo.Text = "Create"
        '
        'lblPrompt
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblPrompt.Appearance = Appearance1
        Me.lblPrompt.Location = New System.Drawing.Point(12, 72)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(134, 24)
        Me.lblPrompt.TabIndex = 5
        Me.lblPrompt.Text = "Minimum Lines Per Page:"
        '
        'txtMinimumLinesPerPage
        '
        Me.txtMinimumLinesPerPage.Location = New System.Drawing.Point(154, 73)
        Me.txtMinimumLinesPerPage.Name = "txtMinimumLinesPerPage"
        Me.txtMinimumLinesPerPage.Size = New System.Drawing.Size(40, 21)
        Me.txtMinimumLinesPerPage.TabIndex = 2
        '
        'UltraLabel1
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance2
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 38)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(134, 24)
        Me.UltraLabel1.TabIndex = 10
        Me.UltraLabel1.Text = "Starting Page Number:"
        '
        'txtStartingPageNumber
        '
        Me.txtStartingPageNumber.Location = New System.Drawing.Point(154, 39)
        Me.txtStartingPageNumber.Name = "txtStartingPageNumber"
        Me.txtStartingPageNumber.Size = New System.Drawing.Size(40, 21)
        Me.txtStartingPageNumber.TabIndex = 1
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance3
        Me.UltraLabel2.Location = New System.Drawing.Point(12, 236)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(134, 24)
        Me.UltraLabel2.TabIndex = 12
        Me.UltraLabel2.Text = "ASCII File Name:"
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtFileName.Location = New System.Drawing.Point(154, 237)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(366, 21)
        Me.txtFileName.TabIndex = 3
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBrowse.Location = New System.Drawing.Point(530, 236)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 4
        Me.btnBrowse.Text = "Browse"
        '
        'chkWithPageBreaks
        '
        Me.chkWithPageBreaks.Location = New System.Drawing.Point(348, 95)
        Me.chkWithPageBreaks.Name = "chkWithPageBreaks"
        Me.chkWithPageBreaks.Size = New System.Drawing.Size(118, 20)
        Me.chkWithPageBreaks.TabIndex = 14
        Me.chkWithPageBreaks.Text = "With Page Breaks"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 444)
        Me.Status.Name = "Status"
        UltraStatusPanel2.Key = "Msg"
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel2})
        Me.Status.Size = New System.Drawing.Size(632, 48)
        Me.Status.TabIndex = 15
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'GenerateASCIIFile_Fill_Panel
        '
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.chkIncludeMilliseconds)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.IsAmericanSRT)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.ComboBox1)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.labelwhatever)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.chkPageAndLineNumbers)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.chkPageNumAlignRight)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.Label1)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.timestampFormatCombobox)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.chkRightOrLeft)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.chkTimestamps)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.grpSingleSpace)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.chkLimitToLinesOnPage)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.chkFriendlyLineAndPageNumbering)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.cboSource)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.UltraLabel3)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.chkWithPageBreaks)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.btnBrowse)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.UltraLabel2)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.txtFileName)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.UltraLabel1)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.txtStartingPageNumber)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.btnGo)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.lblPrompt)
        Me.GenerateASCIIFile_Fill_Panel.Controls.Add(Me.txtMinimumLinesPerPage)
        Me.GenerateASCIIFile_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.GenerateASCIIFile_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GenerateASCIIFile_Fill_Panel.Location = New System.Drawing.Point(0, 39)
        Me.GenerateASCIIFile_Fill_Panel.Name = "GenerateASCIIFile_Fill_Panel"
        Me.GenerateASCIIFile_Fill_Panel.Size = New System.Drawing.Size(632, 405)
        Me.GenerateASCIIFile_Fill_Panel.TabIndex = 16
        '
        'chkIncludeMilliseconds
        '
        Me.chkIncludeMilliseconds.AutoSize = True
        Me.chkIncludeMilliseconds.Checked = True
        Me.chkIncludeMilliseconds.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeMilliseconds.Location = New System.Drawing.Point(348, 195)
        Me.chkIncludeMilliseconds.Name = "chkIncludeMilliseconds"
        Me.chkIncludeMilliseconds.Size = New System.Drawing.Size(180, 17)
        Me.chkIncludeMilliseconds.TabIndex = 30
        Me.chkIncludeMilliseconds.Text = "Timestamp Includes Milliseconds"
        Me.chkIncludeMilliseconds.UseVisualStyleBackColor = True
        Me.chkIncludeMilliseconds.Visible = False
        '
        'IsAmericanSRT
        '
        Me.IsAmericanSRT.AutoSize = True
        Me.IsAmericanSRT.Location = New System.Drawing.Point(348, 171)
        Me.IsAmericanSRT.Name = "IsAmericanSRT"
        Me.IsAmericanSRT.Size = New System.Drawing.Size(131, 17)
        Me.IsAmericanSRT.TabIndex = 29
        Me.IsAmericanSRT.Text = "SRT is American Style"
        Me.IsAmericanSRT.UseVisualStyleBackColor = True
        Me.IsAmericanSRT.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"ASCII Text File", "Word Document"})
        Me.ComboBox1.Location = New System.Drawing.Point(154, 139)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(168, 21)
        Me.ComboBox1.TabIndex = 28
        '
        'labelwhatever
        '
        Me.labelwhatever.AutoSize = True
        Me.labelwhatever.Location = New System.Drawing.Point(71, 143)
        Me.labelwhatever.Name = "labelwhatever"
        Me.labelwhatever.Size = New System.Drawing.Size(75, 13)
        Me.labelwhatever.TabIndex = 27
        Me.labelwhatever.Text = "File Extension:"
        '
        'chkPageAndLineNumbers
        '
        Me.chkPageAndLineNumbers.AutoSize = True
        Me.chkPageAndLineNumbers.Checked = True
        Me.chkPageAndLineNumbers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPageAndLineNumbers.Location = New System.Drawing.Point(348, 4)
        Me.chkPageAndLineNumbers.Name = "chkPageAndLineNumbers"
        Me.chkPageAndLineNumbers.Size = New System.Drawing.Size(170, 17)
        Me.chkPageAndLineNumbers.TabIndex = 26
        Me.chkPageAndLineNumbers.Text = "Show Page and Line Numbers"
        Me.chkPageAndLineNumbers.UseVisualStyleBackColor = True
        '
        'chkPageNumAlignRight
        '
        Me.chkPageNumAlignRight.AutoSize = True
        Me.chkPageNumAlignRight.Location = New System.Drawing.Point(348, 49)
        Me.chkPageNumAlignRight.Name = "chkPageNumAlignRight"
        Me.chkPageNumAlignRight.Size = New System.Drawing.Size(157, 17)
        Me.chkPageNumAlignRight.TabIndex = 25
        Me.chkPageNumAlignRight.Text = "Page Number Aligned Right"
        Me.chkPageNumAlignRight.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(50, 109)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Timestamp Format:"
        Me.Label1.Visible = False
        '
        'timestampFormatCombobox
        '
        Me.timestampFormatCombobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.timestampFormatCombobox.FormattingEnabled = True
        Me.timestampFormatCombobox.Items.AddRange(New Object() {"12 Hour Format (standard)", "24 Hour Format (military)", "Time from Start of Dictation"})
        Me.timestampFormatCombobox.Location = New System.Drawing.Point(154, 106)
        Me.timestampFormatCombobox.Name = "timestampFormatCombobox"
        Me.timestampFormatCombobox.Size = New System.Drawing.Size(168, 21)
        Me.timestampFormatCombobox.TabIndex = 23
        Me.timestampFormatCombobox.Visible = False
        '
        'chkRightOrLeft
        '
        Me.chkRightOrLeft.AutoSize = True
        Me.chkRightOrLeft.Location = New System.Drawing.Point(348, 147)
        Me.chkRightOrLeft.Name = "chkRightOrLeft"
        Me.chkRightOrLeft.Size = New System.Drawing.Size(233, 17)
        Me.chkRightOrLeft.TabIndex = 21
        Me.chkRightOrLeft.Text = "Timestamp appears at right side of transcript"
        Me.chkRightOrLeft.UseVisualStyleBackColor = True
        '
        'chkTimestamps
        '
        Me.chkTimestamps.Location = New System.Drawing.Point(348, 120)
        Me.chkTimestamps.Name = "chkTimestamps"
        Me.chkTimestamps.Size = New System.Drawing.Size(118, 20)
        Me.chkTimestamps.TabIndex = 20
        Me.chkTimestamps.Text = "Show Timestamps"
        '
        'grpSingleSpace
        '
        Me.grpSingleSpace.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.grpSingleSpace.Controls.Add(Me.chkNoLineOrPageNumbers)
        Me.grpSingleSpace.Controls.Add(Me.chkLeadWithBlankLine)
        Me.grpSingleSpace.Controls.Add(Me.chkPageNumberWithPageBreak)
        Me.grpSingleSpace.Controls.Add(Me.chkFakeLineNumbering)
        Me.grpSingleSpace.Controls.Add(Me.UltraLabel5)
        Me.grpSingleSpace.Controls.Add(Me.txtEndSingleSpaceCount)
        Me.grpSingleSpace.Controls.Add(Me.UltraLabel4)
        Me.grpSingleSpace.Controls.Add(Me.txtBeginSingleSpaceCount)
        Me.grpSingleSpace.Location = New System.Drawing.Point(21, 264)
        Me.grpSingleSpace.Name = "grpSingleSpace"
        Me.grpSingleSpace.Size = New System.Drawing.Size(584, 100)
        Me.grpSingleSpace.TabIndex = 19
        Me.grpSingleSpace.TabStop = False
        Me.grpSingleSpace.Text = "Single Space"
        '
        'chkNoLineOrPageNumbers
        '
        Me.chkNoLineOrPageNumbers.Location = New System.Drawing.Point(289, 71)
        Me.chkNoLineOrPageNumbers.Name = "chkNoLineOrPageNumbers"
        Me.chkNoLineOrPageNumbers.Size = New System.Drawing.Size(258, 20)
        Me.chkNoLineOrPageNumbers.TabIndex = 22
        Me.chkNoLineOrPageNumbers.Text = "No Line Or Page Numbers"
        '
        'chkLeadWithBlankLine
        '
        Me.chkLeadWithBlankLine.Location = New System.Drawing.Point(21, 71)
        Me.chkLeadWithBlankLine.Name = "chkLeadWithBlankLine"
        Me.chkLeadWithBlankLine.Size = New System.Drawing.Size(276, 20)
        Me.chkLeadWithBlankLine.TabIndex = 21
        Me.chkLeadWithBlankLine.Text = "Lead With Blank Line"
        '
        'chkPageNumberWithPageBreak
        '
        Me.chkPageNumberWithPageBreak.Location = New System.Drawing.Point(289, 49)
        Me.chkPageNumberWithPageBreak.Name = "chkPageNumberWithPageBreak"
        Me.chkPageNumberWithPageBreak.Size = New System.Drawing.Size(276, 20)
        Me.chkPageNumberWithPageBreak.TabIndex = 20
        Me.chkPageNumberWithPageBreak.Text = "Page Number With Page Break"
        '
        'chkFakeLineNumbering
        '
        Me.chkFakeLineNumbering.Checked = True
        Me.chkFakeLineNumbering.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFakeLineNumbering.Location = New System.Drawing.Point(21, 49)
        Me.chkFakeLineNumbering.Name = "chkFakeLineNumbering"
        Me.chkFakeLineNumbering.Size = New System.Drawing.Size(276, 20)
        Me.chkFakeLineNumbering.TabIndex = 19
        Me.chkFakeLineNumbering.Text = "Fake Line Numbering On Single Spaced Pages"
        '
        'UltraLabel5
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance4
        Me.UltraLabel5.Location = New System.Drawing.Point(261, 19)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(191, 24)
        Me.UltraLabel5.TabIndex = 9
        Me.UltraLabel5.Text = "Ending Page(s) To Single Space:"
        '
        'txtEndSingleSpaceCount
        '
        Me.txtEndSingleSpaceCount.Location = New System.Drawing.Point(458, 19)
        Me.txtEndSingleSpaceCount.Name = "txtEndSingleSpaceCount"
        Me.txtEndSingleSpaceCount.Size = New System.Drawing.Size(40, 21)
        Me.txtEndSingleSpaceCount.TabIndex = 8
        Me.txtEndSingleSpaceCount.Text = "0"
        '
        'UltraLabel4
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance5
        Me.UltraLabel4.Location = New System.Drawing.Point(6, 19)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(191, 24)
        Me.UltraLabel4.TabIndex = 7
        Me.UltraLabel4.Text = "Beginning Page(s) To Single Space:"
        '
        'txtBeginSingleSpaceCount
        '
        Me.txtBeginSingleSpaceCount.Location = New System.Drawing.Point(203, 19)
        Me.txtBeginSingleSpaceCount.Name = "txtBeginSingleSpaceCount"
        Me.txtBeginSingleSpaceCount.Size = New System.Drawing.Size(40, 21)
        Me.txtBeginSingleSpaceCount.TabIndex = 6
        Me.txtBeginSingleSpaceCount.Text = "0"
        '
        'chkLimitToLinesOnPage
        '
        Me.chkLimitToLinesOnPage.Location = New System.Drawing.Point(348, 69)
        Me.chkLimitToLinesOnPage.Name = "chkLimitToLinesOnPage"
        Me.chkLimitToLinesOnPage.Size = New System.Drawing.Size(258, 20)
        Me.chkLimitToLinesOnPage.TabIndex = 18
        Me.chkLimitToLinesOnPage.Text = "Limit To Lines On Page"
        '
        'chkFriendlyLineAndPageNumbering
        '
        Me.chkFriendlyLineAndPageNumbering.Checked = True
        Me.chkFriendlyLineAndPageNumbering.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFriendlyLineAndPageNumbering.Location = New System.Drawing.Point(348, 25)
        Me.chkFriendlyLineAndPageNumbering.Name = "chkFriendlyLineAndPageNumbering"
        Me.chkFriendlyLineAndPageNumbering.Size = New System.Drawing.Size(258, 20)
        Me.chkFriendlyLineAndPageNumbering.TabIndex = 17
        Me.chkFriendlyLineAndPageNumbering.Text = "Friendly Line And Page Numbering"
        '
        'cboSource
        '
        Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSource.FormattingEnabled = True
        Me.cboSource.Items.AddRange(New Object() {"From Scope File", "From Present File (Word or Word Perfect Document)", "Export SRT file", "Export SCC file"})
        Me.cboSource.Location = New System.Drawing.Point(154, 6)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(168, 21)
        Me.cboSource.TabIndex = 16
        '
        'UltraLabel3
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance6
        Me.UltraLabel3.Location = New System.Drawing.Point(12, 6)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(134, 24)
        Me.UltraLabel3.TabIndex = 15
        Me.UltraLabel3.Text = "ASCII Source:"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(310, 370)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 29)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'txtWords
        '
        Me.txtWords.BorderStyle = TXTextControl.BorderStyle.None
        Me.txtWords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWords.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtWords.Location = New System.Drawing.Point(0, 39)
        Me.txtWords.Name = "txtWords"
        Me.txtWords.Size = New System.Drawing.Size(632, 405)
        Me.txtWords.TabIndex = 21
        Me.txtWords.ViewMode = TXTextControl.ViewMode.NormalViewWithoutMargins
        Me.txtWords.Visible = False
        '
        '_GenerateASCIIFile_Toolbars_Dock_Area_Left
        '
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 39)
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Left.Name = "_GenerateASCIIFile_Toolbars_Dock_Area_Left"
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 405)
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Hidden
        UltraToolbar1.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndTextVertical
        UltraToolbar1.Settings.UseLargeImages = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.ShowInToolbarList = False
        UltraToolbar1.Text = "Main"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance21.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool1.SharedProps.AppearancesLarge.Appearance = Appearance21
        Appearance40.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance40
        ButtonTool1.SharedProps.Caption = "Open With"
        Appearance33.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool9.SharedProps.AppearancesLarge.Appearance = Appearance33
        Appearance13.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool9.SharedProps.Caption = "Open Folder"
        Appearance44.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance44
        ButtonTool8.SharedProps.Caption = "View ASCII File"
        Appearance46.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool10.SharedProps.AppearancesLarge.Appearance = Appearance46
        Appearance14.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool10.SharedProps.Caption = "Print To Generic Text Printer (PRN)"
        Appearance48.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool11.SharedProps.AppearancesLarge.Appearance = Appearance48
        Appearance49.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance49
        ButtonTool11.SharedProps.Caption = "Create From Alternate RTF"
        Appearance50.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool12.SharedProps.AppearancesLarge.Appearance = Appearance50
        ButtonTool12.SharedProps.Caption = "Open Subtitle Edit"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool9, ButtonTool8, ButtonTool10, ButtonTool11, ButtonTool12})
        '
        '_GenerateASCIIFile_Toolbars_Dock_Area_Right
        '
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(632, 39)
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Right.Name = "_GenerateASCIIFile_Toolbars_Dock_Area_Right"
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 405)
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_GenerateASCIIFile_Toolbars_Dock_Area_Top
        '
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Top.Name = "_GenerateASCIIFile_Toolbars_Dock_Area_Top"
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(632, 39)
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_GenerateASCIIFile_Toolbars_Dock_Area_Bottom
        '
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 444)
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Bottom.Name = "_GenerateASCIIFile_Toolbars_Dock_Area_Bottom"
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(632, 0)
        Me._GenerateASCIIFile_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'GenerateASCIIFile
        '
        Me.AcceptButton = Me.btnGo
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(632, 492)
        Me.Controls.Add(Me.GenerateASCIIFile_Fill_Panel)
        Me.Controls.Add(Me.txtWords)
        Me.Controls.Add(Me._GenerateASCIIFile_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._GenerateASCIIFile_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._GenerateASCIIFile_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._GenerateASCIIFile_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GenerateASCIIFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generate ASCII File"
        CType(Me.txtMinimumLinesPerPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStartingPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFileName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GenerateASCIIFile_Fill_Panel.ResumeLayout(False)
        Me.GenerateASCIIFile_Fill_Panel.PerformLayout()
        Me.grpSingleSpace.ResumeLayout(False)
        Me.grpSingleSpace.PerformLayout()
        CType(Me.txtEndSingleSpaceCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBeginSingleSpaceCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnGo As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblPrompt As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtMinimumLinesPerPage As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtStartingPageNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFileName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkWithPageBreaks As System.Windows.Forms.CheckBox
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents GenerateASCIIFile_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _GenerateASCIIFile_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _GenerateASCIIFile_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _GenerateASCIIFile_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _GenerateASCIIFile_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtWords As TXTextControl.TextControl
    Friend WithEvents chkFriendlyLineAndPageNumbering As System.Windows.Forms.CheckBox
    Friend WithEvents chkLimitToLinesOnPage As System.Windows.Forms.CheckBox
    Friend WithEvents grpSingleSpace As System.Windows.Forms.GroupBox
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtEndSingleSpaceCount As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtBeginSingleSpaceCount As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkFakeLineNumbering As System.Windows.Forms.CheckBox
    Friend WithEvents chkLeadWithBlankLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkPageNumberWithPageBreak As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoLineOrPageNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents chkTimestamps As System.Windows.Forms.CheckBox
    Friend WithEvents chkRightOrLeft As System.Windows.Forms.CheckBox
    Friend WithEvents timestampFormatCombobox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkPageNumAlignRight As System.Windows.Forms.CheckBox
    Friend WithEvents chkPageAndLineNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents labelwhatever As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents IsAmericanSRT As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeMilliseconds As System.Windows.Forms.CheckBox
End Class
