<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisplaySetEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cboConflicts As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents udRightMarginInches As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboScriptBack As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboScriptFore As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents udBottomMarginInches As System.Windows.Forms.NumericUpDown
    Friend WithEvents udTopMarginInches As System.Windows.Forms.NumericUpDown
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnLinesPerPage As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtLinesPerPage As TXTextControl.TextControl
    Friend WithEvents udPageSizeWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents udPageSizeHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkUseRealtimeMargins As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents udRealtimeRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents udRealtimeLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRealtimeMarginLeft As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblRealtimeMarginRight As Infragistics.Win.Misc.UltraLabel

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
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DisplaySetEditor))
        Me.udLeftMarginInches = New System.Windows.Forms.NumericUpDown
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel
        Me.cboLineSpacing = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cboUntranslates2 = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.UltraLabel27 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel28 = New Infragistics.Win.Misc.UltraLabel
        Me.cboUntranslates1 = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.cboSpeakers2 = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.UltraLabel30 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel33 = New Infragistics.Win.Misc.UltraLabel
        Me.cboDictation = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.cboKeyboard = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.cboUtterance = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.UltraLabel34 = New Infragistics.Win.Misc.UltraLabel
        Me.cboFont = New Infragistics.Win.UltraWinEditors.UltraFontNameEditor
        Me.udFontSize = New System.Windows.Forms.NumericUpDown
        Me.cboCorrection = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.UltraLabel36 = New Infragistics.Win.Misc.UltraLabel
        Me.cboBackground = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.UltraLabel37 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel38 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel39 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel40 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel41 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel42 = New Infragistics.Win.Misc.UltraLabel
        Me.cboSpeakers1 = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.txtTitle = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblTitle = New Infragistics.Win.Misc.UltraLabel
        Me.btnApply = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.cboApplied = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.chkBold = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkUnderline = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkItalic = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkAllCaps = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.cboDictationCursor = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.lblDictationCursor = New Infragistics.Win.Misc.UltraLabel
        Me.cboCurrentField = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.lblCurrentField = New Infragistics.Win.Misc.UltraLabel
        Me.cboField = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.lblField = New Infragistics.Win.Misc.UltraLabel
        Me.cboConflicts = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.udRightMarginInches = New System.Windows.Forms.NumericUpDown
        Me.cboScriptBack = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.cboScriptFore = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.udBottomMarginInches = New System.Windows.Forms.NumericUpDown
        Me.udTopMarginInches = New System.Windows.Forms.NumericUpDown
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.btnLinesPerPage = New Infragistics.Win.Misc.UltraButton
        Me.txtLinesPerPage = New TXTextControl.TextControl
        Me.udPageSizeWidth = New System.Windows.Forms.NumericUpDown
        Me.udPageSizeHeight = New System.Windows.Forms.NumericUpDown
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.chkUseRealtimeMargins = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.udRealtimeRight = New System.Windows.Forms.NumericUpDown
        Me.udRealtimeLeft = New System.Windows.Forms.NumericUpDown
        Me.lblRealtimeMarginLeft = New Infragistics.Win.Misc.UltraLabel
        Me.lblRealtimeMarginRight = New Infragistics.Win.Misc.UltraLabel
        CType(Me.udLeftMarginInches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboLineSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboUntranslates2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboUntranslates1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboSpeakers2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDictation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboKeyboard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboUtterance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCorrection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboSpeakers1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboApplied, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDictationCursor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCurrentField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboConflicts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRightMarginInches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboScriptBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboScriptFore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udBottomMarginInches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udTopMarginInches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udPageSizeWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udPageSizeHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRealtimeRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRealtimeLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'udLeftMarginInches
        '
        Me.udLeftMarginInches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udLeftMarginInches.DecimalPlaces = 2
        Me.udLeftMarginInches.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udLeftMarginInches.Location = New System.Drawing.Point(437, 269)
        Me.udLeftMarginInches.Name = "udLeftMarginInches"
        Me.udLeftMarginInches.Size = New System.Drawing.Size(53, 20)
        Me.udLeftMarginInches.TabIndex = 27
        Me.udLeftMarginInches.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'UltraLabel19
        '
        Appearance1.TextHAlignAsString = "Right"
        Me.UltraLabel19.Appearance = Appearance1
        Me.UltraLabel19.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel19.Location = New System.Drawing.Point(270, 271)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(157, 18)
        Me.UltraLabel19.TabIndex = 116
        Me.UltraLabel19.Text = "Margins In Inches, Left:"
        '
        'cboLineSpacing
        '
        Me.cboLineSpacing.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboLineSpacing.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboLineSpacing.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboLineSpacing.Location = New System.Drawing.Point(496, 211)
        Me.cboLineSpacing.Name = "cboLineSpacing"
        Me.cboLineSpacing.Size = New System.Drawing.Size(144, 22)
        Me.cboLineSpacing.TabIndex = 20
        '
        'cboUntranslates2
        '
        Me.cboUntranslates2.Location = New System.Drawing.Point(120, 127)
        Me.cboUntranslates2.Name = "cboUntranslates2"
        Me.cboUntranslates2.Nullable = False
        Me.cboUntranslates2.Size = New System.Drawing.Size(144, 21)
        Me.cboUntranslates2.TabIndex = 5
        Me.cboUntranslates2.Text = "Control"
        '
        'UltraLabel27
        '
        Appearance2.TextHAlignAsString = "Right"
        Me.UltraLabel27.Appearance = Appearance2
        Me.UltraLabel27.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel27.Location = New System.Drawing.Point(26, 129)
        Me.UltraLabel27.Name = "UltraLabel27"
        Me.UltraLabel27.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel27.TabIndex = 94
        Me.UltraLabel27.Text = "Untranslates 2:"
        '
        'UltraLabel28
        '
        Appearance3.TextHAlignAsString = "Right"
        Me.UltraLabel28.Appearance = Appearance3
        Me.UltraLabel28.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel28.Location = New System.Drawing.Point(26, 101)
        Me.UltraLabel28.Name = "UltraLabel28"
        Me.UltraLabel28.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel28.TabIndex = 93
        Me.UltraLabel28.Text = "Untranslates 1:"
        '
        'cboUntranslates1
        '
        Me.cboUntranslates1.Location = New System.Drawing.Point(120, 99)
        Me.cboUntranslates1.Name = "cboUntranslates1"
        Me.cboUntranslates1.Nullable = False
        Me.cboUntranslates1.Size = New System.Drawing.Size(144, 21)
        Me.cboUntranslates1.TabIndex = 4
        Me.cboUntranslates1.Text = "Control"
        '
        'cboSpeakers2
        '
        Me.cboSpeakers2.Location = New System.Drawing.Point(120, 71)
        Me.cboSpeakers2.Name = "cboSpeakers2"
        Me.cboSpeakers2.Nullable = False
        Me.cboSpeakers2.Size = New System.Drawing.Size(144, 21)
        Me.cboSpeakers2.TabIndex = 3
        Me.cboSpeakers2.Text = "Control"
        '
        'UltraLabel30
        '
        Appearance4.TextHAlignAsString = "Right"
        Me.UltraLabel30.Appearance = Appearance4
        Me.UltraLabel30.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel30.Location = New System.Drawing.Point(26, 73)
        Me.UltraLabel30.Name = "UltraLabel30"
        Me.UltraLabel30.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel30.TabIndex = 90
        Me.UltraLabel30.Text = "Speakers 2:"
        '
        'UltraLabel33
        '
        Appearance5.TextHAlignAsString = "Right"
        Me.UltraLabel33.Appearance = Appearance5
        Me.UltraLabel33.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel33.Location = New System.Drawing.Point(26, 184)
        Me.UltraLabel33.Name = "UltraLabel33"
        Me.UltraLabel33.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel33.TabIndex = 98
        Me.UltraLabel33.Text = "Correction:"
        '
        'cboDictation
        '
        Me.cboDictation.Location = New System.Drawing.Point(120, 154)
        Me.cboDictation.Name = "cboDictation"
        Me.cboDictation.Nullable = False
        Me.cboDictation.Size = New System.Drawing.Size(144, 21)
        Me.cboDictation.TabIndex = 6
        Me.cboDictation.Text = "Control"
        '
        'cboKeyboard
        '
        Me.cboKeyboard.Location = New System.Drawing.Point(120, 238)
        Me.cboKeyboard.Name = "cboKeyboard"
        Me.cboKeyboard.Nullable = False
        Me.cboKeyboard.Size = New System.Drawing.Size(144, 21)
        Me.cboKeyboard.TabIndex = 9
        Me.cboKeyboard.Text = "Control"
        '
        'cboUtterance
        '
        Me.cboUtterance.Location = New System.Drawing.Point(494, 72)
        Me.cboUtterance.Name = "cboUtterance"
        Me.cboUtterance.Nullable = False
        Me.cboUtterance.Size = New System.Drawing.Size(144, 21)
        Me.cboUtterance.TabIndex = 16
        Me.cboUtterance.Text = "Control"
        '
        'UltraLabel34
        '
        Appearance6.TextHAlignAsString = "Right"
        Me.UltraLabel34.Appearance = Appearance6
        Me.UltraLabel34.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel34.Location = New System.Drawing.Point(400, 185)
        Me.UltraLabel34.Name = "UltraLabel34"
        Me.UltraLabel34.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel34.TabIndex = 105
        Me.UltraLabel34.Text = "Size:"
        '
        'cboFont
        '
        Me.cboFont.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboFont.Location = New System.Drawing.Point(494, 128)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(144, 21)
        Me.cboFont.TabIndex = 18
        '
        'udFontSize
        '
        Me.udFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udFontSize.Location = New System.Drawing.Point(496, 183)
        Me.udFontSize.Name = "udFontSize"
        Me.udFontSize.Size = New System.Drawing.Size(144, 20)
        Me.udFontSize.TabIndex = 23
        '
        'cboCorrection
        '
        Me.cboCorrection.Location = New System.Drawing.Point(120, 182)
        Me.cboCorrection.Name = "cboCorrection"
        Me.cboCorrection.Nullable = False
        Me.cboCorrection.Size = New System.Drawing.Size(144, 21)
        Me.cboCorrection.TabIndex = 7
        Me.cboCorrection.Text = "Control"
        '
        'UltraLabel36
        '
        Appearance7.TextHAlignAsString = "Right"
        Me.UltraLabel36.Appearance = Appearance7
        Me.UltraLabel36.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel36.Location = New System.Drawing.Point(400, 103)
        Me.UltraLabel36.Name = "UltraLabel36"
        Me.UltraLabel36.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel36.TabIndex = 115
        Me.UltraLabel36.Text = "Background:"
        '
        'cboBackground
        '
        Me.cboBackground.Location = New System.Drawing.Point(494, 100)
        Me.cboBackground.Name = "cboBackground"
        Me.cboBackground.Nullable = False
        Me.cboBackground.Size = New System.Drawing.Size(144, 21)
        Me.cboBackground.TabIndex = 17
        Me.cboBackground.Text = "Control"
        '
        'UltraLabel37
        '
        Appearance8.TextHAlignAsString = "Right"
        Me.UltraLabel37.Appearance = Appearance8
        Me.UltraLabel37.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel37.Location = New System.Drawing.Point(400, 131)
        Me.UltraLabel37.Name = "UltraLabel37"
        Me.UltraLabel37.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel37.TabIndex = 103
        Me.UltraLabel37.Text = "Font:"
        '
        'UltraLabel38
        '
        Appearance9.TextHAlignAsString = "Right"
        Me.UltraLabel38.Appearance = Appearance9
        Me.UltraLabel38.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel38.Location = New System.Drawing.Point(26, 240)
        Me.UltraLabel38.Name = "UltraLabel38"
        Me.UltraLabel38.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel38.TabIndex = 101
        Me.UltraLabel38.Text = "Keyboard:"
        '
        'UltraLabel39
        '
        Appearance10.TextHAlignAsString = "Right"
        Me.UltraLabel39.Appearance = Appearance10
        Me.UltraLabel39.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel39.Location = New System.Drawing.Point(400, 73)
        Me.UltraLabel39.Name = "UltraLabel39"
        Me.UltraLabel39.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel39.TabIndex = 112
        Me.UltraLabel39.Text = "Utterance:"
        '
        'UltraLabel40
        '
        Appearance11.TextHAlignAsString = "Right"
        Me.UltraLabel40.Appearance = Appearance11
        Me.UltraLabel40.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel40.Location = New System.Drawing.Point(400, 213)
        Me.UltraLabel40.Name = "UltraLabel40"
        Me.UltraLabel40.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel40.TabIndex = 110
        Me.UltraLabel40.Text = "Line Spacing:"
        '
        'UltraLabel41
        '
        Appearance12.TextHAlignAsString = "Right"
        Me.UltraLabel41.Appearance = Appearance12
        Me.UltraLabel41.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel41.Location = New System.Drawing.Point(26, 45)
        Me.UltraLabel41.Name = "UltraLabel41"
        Me.UltraLabel41.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel41.TabIndex = 89
        Me.UltraLabel41.Text = "Speakers 1:"
        '
        'UltraLabel42
        '
        Appearance13.TextHAlignAsString = "Right"
        Me.UltraLabel42.Appearance = Appearance13
        Me.UltraLabel42.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel42.Location = New System.Drawing.Point(26, 156)
        Me.UltraLabel42.Name = "UltraLabel42"
        Me.UltraLabel42.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel42.TabIndex = 97
        Me.UltraLabel42.Text = "Dictated Text:"
        '
        'cboSpeakers1
        '
        Me.cboSpeakers1.Location = New System.Drawing.Point(120, 43)
        Me.cboSpeakers1.Name = "cboSpeakers1"
        Me.cboSpeakers1.Nullable = False
        Me.cboSpeakers1.Size = New System.Drawing.Size(144, 21)
        Me.cboSpeakers1.TabIndex = 2
        Me.cboSpeakers1.Text = "Control"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(120, 15)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(256, 21)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = "Untitled"
        '
        'lblTitle
        '
        Appearance14.TextHAlignAsString = "Right"
        Appearance14.TextVAlignAsString = "Middle"
        Me.lblTitle.Appearance = Appearance14
        Me.lblTitle.Location = New System.Drawing.Point(26, 19)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(88, 18)
        Me.lblTitle.TabIndex = 119
        Me.lblTitle.Text = "Title:"
        '
        'btnApply
        '
        Me.btnApply.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btnApply.Location = New System.Drawing.Point(371, 389)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 37
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(296, 389)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 36
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(221, 389)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 35
        Me.btnOK.Text = "OK"
        '
        'UltraLabel1
        '
        Appearance15.TextHAlignAsString = "Right"
        Me.UltraLabel1.Appearance = Appearance15
        Me.UltraLabel1.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel1.Location = New System.Drawing.Point(26, 212)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel1.TabIndex = 123
        Me.UltraLabel1.Text = "Applied:"
        '
        'cboApplied
        '
        Me.cboApplied.Location = New System.Drawing.Point(120, 210)
        Me.cboApplied.Name = "cboApplied"
        Me.cboApplied.Nullable = False
        Me.cboApplied.Size = New System.Drawing.Size(144, 21)
        Me.cboApplied.TabIndex = 8
        Me.cboApplied.Text = "Control"
        '
        'chkBold
        '
        Me.chkBold.Location = New System.Drawing.Point(400, 157)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Size = New System.Drawing.Size(48, 20)
        Me.chkBold.TabIndex = 19
        Me.chkBold.Text = "Bold"
        '
        'chkUnderline
        '
        Me.chkUnderline.Location = New System.Drawing.Point(452, 157)
        Me.chkUnderline.Name = "chkUnderline"
        Me.chkUnderline.Size = New System.Drawing.Size(72, 20)
        Me.chkUnderline.TabIndex = 20
        Me.chkUnderline.Text = "Underline"
        '
        'chkItalic
        '
        Me.chkItalic.Location = New System.Drawing.Point(528, 157)
        Me.chkItalic.Name = "chkItalic"
        Me.chkItalic.Size = New System.Drawing.Size(50, 20)
        Me.chkItalic.TabIndex = 21
        Me.chkItalic.Text = "Italics"
        '
        'chkAllCaps
        '
        Me.chkAllCaps.Location = New System.Drawing.Point(582, 157)
        Me.chkAllCaps.Name = "chkAllCaps"
        Me.chkAllCaps.Size = New System.Drawing.Size(66, 20)
        Me.chkAllCaps.TabIndex = 22
        Me.chkAllCaps.Text = "All Caps"
        '
        'cboDictationCursor
        '
        Me.cboDictationCursor.Location = New System.Drawing.Point(120, 297)
        Me.cboDictationCursor.Name = "cboDictationCursor"
        Me.cboDictationCursor.Nullable = False
        Me.cboDictationCursor.Size = New System.Drawing.Size(144, 21)
        Me.cboDictationCursor.TabIndex = 11
        Me.cboDictationCursor.Text = "Control"
        Me.cboDictationCursor.Visible = False
        '
        'lblDictationCursor
        '
        Appearance16.TextHAlignAsString = "Right"
        Me.lblDictationCursor.Appearance = Appearance16
        Me.lblDictationCursor.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblDictationCursor.Location = New System.Drawing.Point(18, 299)
        Me.lblDictationCursor.Name = "lblDictationCursor"
        Me.lblDictationCursor.Size = New System.Drawing.Size(96, 18)
        Me.lblDictationCursor.TabIndex = 132
        Me.lblDictationCursor.Text = "Dictation Cursor:"
        Me.lblDictationCursor.Visible = False
        '
        'cboCurrentField
        '
        Me.cboCurrentField.Location = New System.Drawing.Point(120, 327)
        Me.cboCurrentField.Name = "cboCurrentField"
        Me.cboCurrentField.Nullable = False
        Me.cboCurrentField.Size = New System.Drawing.Size(144, 21)
        Me.cboCurrentField.TabIndex = 12
        Me.cboCurrentField.Text = "Control"
        Me.cboCurrentField.Visible = False
        '
        'lblCurrentField
        '
        Appearance17.TextHAlignAsString = "Right"
        Me.lblCurrentField.Appearance = Appearance17
        Me.lblCurrentField.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblCurrentField.Location = New System.Drawing.Point(18, 329)
        Me.lblCurrentField.Name = "lblCurrentField"
        Me.lblCurrentField.Size = New System.Drawing.Size(96, 18)
        Me.lblCurrentField.TabIndex = 134
        Me.lblCurrentField.Text = "Current Field:"
        Me.lblCurrentField.Visible = False
        '
        'cboField
        '
        Me.cboField.Location = New System.Drawing.Point(120, 355)
        Me.cboField.Name = "cboField"
        Me.cboField.Nullable = False
        Me.cboField.Size = New System.Drawing.Size(144, 21)
        Me.cboField.TabIndex = 13
        Me.cboField.Text = "Control"
        Me.cboField.Visible = False
        '
        'lblField
        '
        Appearance18.TextHAlignAsString = "Right"
        Me.lblField.Appearance = Appearance18
        Me.lblField.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblField.Location = New System.Drawing.Point(18, 357)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(96, 18)
        Me.lblField.TabIndex = 136
        Me.lblField.Text = "Field:"
        Me.lblField.Visible = False
        '
        'cboConflicts
        '
        Me.cboConflicts.Location = New System.Drawing.Point(120, 268)
        Me.cboConflicts.Name = "cboConflicts"
        Me.cboConflicts.Nullable = False
        Me.cboConflicts.Size = New System.Drawing.Size(144, 21)
        Me.cboConflicts.TabIndex = 10
        Me.cboConflicts.Text = "Control"
        '
        'UltraLabel2
        '
        Appearance19.TextHAlignAsString = "Right"
        Me.UltraLabel2.Appearance = Appearance19
        Me.UltraLabel2.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel2.Location = New System.Drawing.Point(18, 270)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(96, 18)
        Me.UltraLabel2.TabIndex = 138
        Me.UltraLabel2.Text = "Conflicts:"
        '
        'UltraLabel3
        '
        Appearance20.TextHAlignAsString = "Right"
        Me.UltraLabel3.Appearance = Appearance20
        Me.UltraLabel3.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel3.Location = New System.Drawing.Point(489, 271)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(41, 18)
        Me.UltraLabel3.TabIndex = 139
        Me.UltraLabel3.Text = "Right:"
        '
        'udRightMarginInches
        '
        Me.udRightMarginInches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udRightMarginInches.DecimalPlaces = 2
        Me.udRightMarginInches.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udRightMarginInches.Location = New System.Drawing.Point(536, 269)
        Me.udRightMarginInches.Name = "udRightMarginInches"
        Me.udRightMarginInches.Size = New System.Drawing.Size(53, 20)
        Me.udRightMarginInches.TabIndex = 28
        Me.udRightMarginInches.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'cboScriptBack
        '
        Me.cboScriptBack.Location = New System.Drawing.Point(494, 15)
        Me.cboScriptBack.Name = "cboScriptBack"
        Me.cboScriptBack.Nullable = False
        Me.cboScriptBack.Size = New System.Drawing.Size(144, 21)
        Me.cboScriptBack.TabIndex = 14
        Me.cboScriptBack.Text = "Control"
        '
        'UltraLabel4
        '
        Appearance21.TextHAlignAsString = "Right"
        Me.UltraLabel4.Appearance = Appearance21
        Me.UltraLabel4.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel4.Location = New System.Drawing.Point(400, 46)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel4.TabIndex = 144
        Me.UltraLabel4.Text = "Script Fore"
        '
        'cboScriptFore
        '
        Me.cboScriptFore.Location = New System.Drawing.Point(494, 43)
        Me.cboScriptFore.Name = "cboScriptFore"
        Me.cboScriptFore.Nullable = False
        Me.cboScriptFore.Size = New System.Drawing.Size(144, 21)
        Me.cboScriptFore.TabIndex = 15
        Me.cboScriptFore.Text = "Control"
        '
        'UltraLabel5
        '
        Appearance22.TextHAlignAsString = "Right"
        Me.UltraLabel5.Appearance = Appearance22
        Me.UltraLabel5.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel5.Location = New System.Drawing.Point(400, 16)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel5.TabIndex = 143
        Me.UltraLabel5.Text = "Script Back"
        '
        'udBottomMarginInches
        '
        Me.udBottomMarginInches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udBottomMarginInches.DecimalPlaces = 2
        Me.udBottomMarginInches.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udBottomMarginInches.Location = New System.Drawing.Point(536, 239)
        Me.udBottomMarginInches.Name = "udBottomMarginInches"
        Me.udBottomMarginInches.Size = New System.Drawing.Size(53, 20)
        Me.udBottomMarginInches.TabIndex = 26
        Me.udBottomMarginInches.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'udTopMarginInches
        '
        Me.udTopMarginInches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udTopMarginInches.DecimalPlaces = 2
        Me.udTopMarginInches.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udTopMarginInches.Location = New System.Drawing.Point(437, 239)
        Me.udTopMarginInches.Name = "udTopMarginInches"
        Me.udTopMarginInches.Size = New System.Drawing.Size(53, 20)
        Me.udTopMarginInches.TabIndex = 25
        Me.udTopMarginInches.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'UltraLabel6
        '
        Appearance23.TextHAlignAsString = "Right"
        Me.UltraLabel6.Appearance = Appearance23
        Me.UltraLabel6.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel6.Location = New System.Drawing.Point(270, 241)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(157, 18)
        Me.UltraLabel6.TabIndex = 146
        Me.UltraLabel6.Text = "Margins In Inches, Top:"
        '
        'UltraLabel7
        '
        Appearance24.TextHAlignAsString = "Right"
        Me.UltraLabel7.Appearance = Appearance24
        Me.UltraLabel7.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel7.Location = New System.Drawing.Point(489, 241)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(41, 18)
        Me.UltraLabel7.TabIndex = 147
        Me.UltraLabel7.Text = "Bottom:"
        '
        'btnLinesPerPage
        '
        Me.btnLinesPerPage.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btnLinesPerPage.Location = New System.Drawing.Point(595, 253)
        Me.btnLinesPerPage.Name = "btnLinesPerPage"
        Me.btnLinesPerPage.Size = New System.Drawing.Size(66, 47)
        Me.btnLinesPerPage.TabIndex = 34
        Me.btnLinesPerPage.Text = "Get Lines Per Page"
        '
        'txtLinesPerPage
        '
        Me.txtLinesPerPage.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtLinesPerPage.Location = New System.Drawing.Point(614, 253)
        Me.txtLinesPerPage.Name = "txtLinesPerPage"
        Me.txtLinesPerPage.Size = New System.Drawing.Size(38, 35)
        Me.txtLinesPerPage.TabIndex = 150
        Me.txtLinesPerPage.ViewMode = TXTextControl.ViewMode.PageView
        '
        'udPageSizeWidth
        '
        Me.udPageSizeWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udPageSizeWidth.DecimalPlaces = 2
        Me.udPageSizeWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udPageSizeWidth.Location = New System.Drawing.Point(536, 299)
        Me.udPageSizeWidth.Name = "udPageSizeWidth"
        Me.udPageSizeWidth.Size = New System.Drawing.Size(53, 20)
        Me.udPageSizeWidth.TabIndex = 30
        Me.udPageSizeWidth.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'udPageSizeHeight
        '
        Me.udPageSizeHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udPageSizeHeight.DecimalPlaces = 2
        Me.udPageSizeHeight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udPageSizeHeight.Location = New System.Drawing.Point(437, 299)
        Me.udPageSizeHeight.Name = "udPageSizeHeight"
        Me.udPageSizeHeight.Size = New System.Drawing.Size(53, 20)
        Me.udPageSizeHeight.TabIndex = 29
        Me.udPageSizeHeight.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'UltraLabel8
        '
        Appearance25.TextHAlignAsString = "Right"
        Me.UltraLabel8.Appearance = Appearance25
        Me.UltraLabel8.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel8.Location = New System.Drawing.Point(270, 301)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(157, 18)
        Me.UltraLabel8.TabIndex = 152
        Me.UltraLabel8.Text = "Page Size Inches, Height:"
        '
        'UltraLabel9
        '
        Appearance26.TextHAlignAsString = "Right"
        Me.UltraLabel9.Appearance = Appearance26
        Me.UltraLabel9.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel9.Location = New System.Drawing.Point(489, 301)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(41, 18)
        Me.UltraLabel9.TabIndex = 154
        Me.UltraLabel9.Text = "Width:"
        '
        'chkUseRealtimeMargins
        '
        Me.chkUseRealtimeMargins.Location = New System.Drawing.Point(305, 327)
        Me.chkUseRealtimeMargins.Name = "chkUseRealtimeMargins"
        Me.chkUseRealtimeMargins.Size = New System.Drawing.Size(141, 20)
        Me.chkUseRealtimeMargins.TabIndex = 31
        Me.chkUseRealtimeMargins.Text = "Use Realtime Margins"
        '
        'udRealtimeRight
        '
        Me.udRealtimeRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udRealtimeRight.DecimalPlaces = 2
        Me.udRealtimeRight.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udRealtimeRight.Location = New System.Drawing.Point(536, 353)
        Me.udRealtimeRight.Name = "udRealtimeRight"
        Me.udRealtimeRight.Size = New System.Drawing.Size(53, 20)
        Me.udRealtimeRight.TabIndex = 33
        Me.udRealtimeRight.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'udRealtimeLeft
        '
        Me.udRealtimeLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udRealtimeLeft.DecimalPlaces = 2
        Me.udRealtimeLeft.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udRealtimeLeft.Location = New System.Drawing.Point(437, 353)
        Me.udRealtimeLeft.Name = "udRealtimeLeft"
        Me.udRealtimeLeft.Size = New System.Drawing.Size(53, 20)
        Me.udRealtimeLeft.TabIndex = 32
        Me.udRealtimeLeft.Value = New Decimal(New Integer() {15, 0, 0, 65536})
        '
        'lblRealtimeMarginLeft
        '
        Appearance27.TextHAlignAsString = "Right"
        Me.lblRealtimeMarginLeft.Appearance = Appearance27
        Me.lblRealtimeMarginLeft.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblRealtimeMarginLeft.Location = New System.Drawing.Point(270, 355)
        Me.lblRealtimeMarginLeft.Name = "lblRealtimeMarginLeft"
        Me.lblRealtimeMarginLeft.Size = New System.Drawing.Size(157, 18)
        Me.lblRealtimeMarginLeft.TabIndex = 157
        Me.lblRealtimeMarginLeft.Text = "Realtime Margins, Left:"
        '
        'lblRealtimeMarginRight
        '
        Appearance28.TextHAlignAsString = "Right"
        Me.lblRealtimeMarginRight.Appearance = Appearance28
        Me.lblRealtimeMarginRight.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblRealtimeMarginRight.Location = New System.Drawing.Point(489, 355)
        Me.lblRealtimeMarginRight.Name = "lblRealtimeMarginRight"
        Me.lblRealtimeMarginRight.Size = New System.Drawing.Size(41, 18)
        Me.lblRealtimeMarginRight.TabIndex = 158
        Me.lblRealtimeMarginRight.Text = "Right:"
        '
        'DisplaySetEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(664, 442)
        Me.Controls.Add(Me.udRealtimeRight)
        Me.Controls.Add(Me.udRealtimeLeft)
        Me.Controls.Add(Me.lblRealtimeMarginLeft)
        Me.Controls.Add(Me.lblRealtimeMarginRight)
        Me.Controls.Add(Me.chkUseRealtimeMargins)
        Me.Controls.Add(Me.UltraLabel9)
        Me.Controls.Add(Me.udPageSizeWidth)
        Me.Controls.Add(Me.udPageSizeHeight)
        Me.Controls.Add(Me.UltraLabel8)
        Me.Controls.Add(Me.btnLinesPerPage)
        Me.Controls.Add(Me.udBottomMarginInches)
        Me.Controls.Add(Me.udTopMarginInches)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.cboScriptBack)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.cboScriptFore)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.udRightMarginInches)
        Me.Controls.Add(Me.cboConflicts)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.cboField)
        Me.Controls.Add(Me.lblField)
        Me.Controls.Add(Me.cboCurrentField)
        Me.Controls.Add(Me.lblCurrentField)
        Me.Controls.Add(Me.cboDictationCursor)
        Me.Controls.Add(Me.lblDictationCursor)
        Me.Controls.Add(Me.chkAllCaps)
        Me.Controls.Add(Me.chkItalic)
        Me.Controls.Add(Me.chkUnderline)
        Me.Controls.Add(Me.chkBold)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.cboApplied)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.udLeftMarginInches)
        Me.Controls.Add(Me.UltraLabel19)
        Me.Controls.Add(Me.cboLineSpacing)
        Me.Controls.Add(Me.cboUntranslates2)
        Me.Controls.Add(Me.UltraLabel27)
        Me.Controls.Add(Me.UltraLabel28)
        Me.Controls.Add(Me.cboUntranslates1)
        Me.Controls.Add(Me.cboSpeakers2)
        Me.Controls.Add(Me.UltraLabel30)
        Me.Controls.Add(Me.UltraLabel33)
        Me.Controls.Add(Me.cboDictation)
        Me.Controls.Add(Me.cboKeyboard)
        Me.Controls.Add(Me.cboUtterance)
        Me.Controls.Add(Me.UltraLabel34)
        Me.Controls.Add(Me.cboFont)
        Me.Controls.Add(Me.udFontSize)
        Me.Controls.Add(Me.cboCorrection)
        Me.Controls.Add(Me.UltraLabel36)
        Me.Controls.Add(Me.cboBackground)
        Me.Controls.Add(Me.UltraLabel37)
        Me.Controls.Add(Me.UltraLabel38)
        Me.Controls.Add(Me.UltraLabel39)
        Me.Controls.Add(Me.UltraLabel40)
        Me.Controls.Add(Me.UltraLabel41)
        Me.Controls.Add(Me.UltraLabel42)
        Me.Controls.Add(Me.cboSpeakers1)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.txtLinesPerPage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DisplaySetEditor"
        Me.Text = "Display Set Editor"
        CType(Me.udLeftMarginInches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboLineSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboUntranslates2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboUntranslates1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboSpeakers2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDictation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboKeyboard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboUtterance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCorrection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboBackground, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboSpeakers1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboApplied, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDictationCursor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCurrentField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboConflicts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRightMarginInches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboScriptBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboScriptFore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udBottomMarginInches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udTopMarginInches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udPageSizeWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udPageSizeHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRealtimeRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRealtimeLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents udLeftMarginInches As System.Windows.Forms.NumericUpDown
    Friend WithEvents UltraLabel19 As Infragistics.Win.Misc.UltraLabel
    Private WithEvents cboLineSpacing As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents UltraLabel27 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel28 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel30 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel33 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel34 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel36 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel37 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel38 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel39 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel40 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel41 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel42 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTitle As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblTitle As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cboFont As Infragistics.Win.UltraWinEditors.UltraFontNameEditor
    Friend WithEvents cboUntranslates2 As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboUntranslates1 As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboSpeakers2 As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboDictation As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboKeyboard As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboUtterance As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents udFontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboCorrection As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboBackground As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboSpeakers1 As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboApplied As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents chkBold As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkUnderline As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkItalic As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkAllCaps As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents cboDictationCursor As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents lblDictationCursor As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboCurrentField As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboField As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents lblCurrentField As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblField As Infragistics.Win.Misc.UltraLabel
End Class
