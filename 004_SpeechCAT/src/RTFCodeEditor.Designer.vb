<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RTFCodeEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkNewLineAfter = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkUnderlineText = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.lblInches = New Infragistics.Win.Misc.UltraLabel
        Me.txtSpacesAfter = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtTabsAfter = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtSymbolFollowing = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtTabsBefore = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chkRightIndent = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtRightIndent = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtHangingIndent = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtIndent = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chkSpacesAfter = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkTabsAfter = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkSymbolFollowingText = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkBoldText = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkTabsBefore = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkHangingIndent = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkIndent = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtSpacesBefore = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chkSpacesBefore = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkNumberQuestions = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtSymbolBefore = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chkSymbolBeforeText = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtCharacterCount = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chkCharacterCount = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtSample = New TXTextControl.TextControl
        Me.chkNewLineBefore = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkNewLineBeforeQuestions = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkCapitalize = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        CType(Me.txtSpacesAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTabsAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSymbolFollowing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTabsBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRightIndent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHangingIndent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIndent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpacesBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSymbolBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCharacterCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkNewLineAfter
        '
        Me.chkNewLineAfter.Location = New System.Drawing.Point(347, 176)
        Me.chkNewLineAfter.Name = "chkNewLineAfter"
        Me.chkNewLineAfter.Size = New System.Drawing.Size(104, 20)
        Me.chkNewLineAfter.TabIndex = 13
        Me.chkNewLineAfter.Text = "New Line After"
        '
        'chkUnderlineText
        '
        Me.chkUnderlineText.Location = New System.Drawing.Point(127, 176)
        Me.chkUnderlineText.Name = "chkUnderlineText"
        Me.chkUnderlineText.Size = New System.Drawing.Size(104, 20)
        Me.chkUnderlineText.TabIndex = 11
        Me.chkUnderlineText.Text = "Underline Text"
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(283, 83)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(50, 23)
        Me.UltraLabel2.TabIndex = 43
        Me.UltraLabel2.Text = "Inch(es)"
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(283, 49)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(50, 23)
        Me.UltraLabel1.TabIndex = 40
        Me.UltraLabel1.Text = "Inch(es)"
        '
        'lblInches
        '
        Me.lblInches.Location = New System.Drawing.Point(283, 15)
        Me.lblInches.Name = "lblInches"
        Me.lblInches.Size = New System.Drawing.Size(50, 23)
        Me.lblInches.TabIndex = 38
        Me.lblInches.Text = "Inch(es)"
        '
        'txtSpacesAfter
        '
        Me.txtSpacesAfter.Location = New System.Drawing.Point(525, 114)
        Me.txtSpacesAfter.Name = "txtSpacesAfter"
        Me.txtSpacesAfter.Size = New System.Drawing.Size(100, 21)
        Me.txtSpacesAfter.TabIndex = 22
        '
        'txtTabsAfter
        '
        Me.txtTabsAfter.Location = New System.Drawing.Point(525, 78)
        Me.txtTabsAfter.Name = "txtTabsAfter"
        Me.txtTabsAfter.Size = New System.Drawing.Size(100, 21)
        Me.txtTabsAfter.TabIndex = 20
        '
        'txtSymbolFollowing
        '
        Me.txtSymbolFollowing.Location = New System.Drawing.Point(525, 46)
        Me.txtSymbolFollowing.Name = "txtSymbolFollowing"
        Me.txtSymbolFollowing.Size = New System.Drawing.Size(100, 21)
        Me.txtSymbolFollowing.TabIndex = 18
        '
        'txtTabsBefore
        '
        Me.txtTabsBefore.Location = New System.Drawing.Point(181, 113)
        Me.txtTabsBefore.Name = "txtTabsBefore"
        Me.txtTabsBefore.Size = New System.Drawing.Size(100, 21)
        Me.txtTabsBefore.TabIndex = 7
        '
        'chkRightIndent
        '
        Me.chkRightIndent.Location = New System.Drawing.Point(17, 79)
        Me.chkRightIndent.Name = "chkRightIndent"
        Me.chkRightIndent.Size = New System.Drawing.Size(148, 20)
        Me.chkRightIndent.TabIndex = 4
        Me.chkRightIndent.Text = "Right Indent"
        '
        'txtRightIndent
        '
        Me.txtRightIndent.Location = New System.Drawing.Point(181, 79)
        Me.txtRightIndent.Name = "txtRightIndent"
        Me.txtRightIndent.Size = New System.Drawing.Size(100, 21)
        Me.txtRightIndent.TabIndex = 5
        '
        'txtHangingIndent
        '
        Me.txtHangingIndent.Location = New System.Drawing.Point(181, 45)
        Me.txtHangingIndent.Name = "txtHangingIndent"
        Me.txtHangingIndent.Size = New System.Drawing.Size(100, 21)
        Me.txtHangingIndent.TabIndex = 3
        '
        'txtIndent
        '
        Me.txtIndent.Location = New System.Drawing.Point(181, 11)
        Me.txtIndent.Name = "txtIndent"
        Me.txtIndent.Size = New System.Drawing.Size(100, 21)
        Me.txtIndent.TabIndex = 1
        '
        'chkSpacesAfter
        '
        Me.chkSpacesAfter.Location = New System.Drawing.Point(361, 114)
        Me.chkSpacesAfter.Name = "chkSpacesAfter"
        Me.chkSpacesAfter.Size = New System.Drawing.Size(148, 20)
        Me.chkSpacesAfter.TabIndex = 21
        Me.chkSpacesAfter.Text = "Spaces After"
        '
        'chkTabsAfter
        '
        Me.chkTabsAfter.Location = New System.Drawing.Point(361, 80)
        Me.chkTabsAfter.Name = "chkTabsAfter"
        Me.chkTabsAfter.Size = New System.Drawing.Size(148, 20)
        Me.chkTabsAfter.TabIndex = 19
        Me.chkTabsAfter.Text = "Tabs After"
        '
        'chkSymbolFollowingText
        '
        Me.chkSymbolFollowingText.Location = New System.Drawing.Point(361, 46)
        Me.chkSymbolFollowingText.Name = "chkSymbolFollowingText"
        Me.chkSymbolFollowingText.Size = New System.Drawing.Size(148, 20)
        Me.chkSymbolFollowingText.TabIndex = 17
        Me.chkSymbolFollowingText.Text = "Symbol(s) Following Text"
        '
        'chkBoldText
        '
        Me.chkBoldText.Location = New System.Drawing.Point(17, 176)
        Me.chkBoldText.Name = "chkBoldText"
        Me.chkBoldText.Size = New System.Drawing.Size(102, 20)
        Me.chkBoldText.TabIndex = 10
        Me.chkBoldText.Text = "Bold Text"
        '
        'chkTabsBefore
        '
        Me.chkTabsBefore.Location = New System.Drawing.Point(17, 113)
        Me.chkTabsBefore.Name = "chkTabsBefore"
        Me.chkTabsBefore.Size = New System.Drawing.Size(148, 20)
        Me.chkTabsBefore.TabIndex = 6
        Me.chkTabsBefore.Text = "Tabs Before"
        '
        'chkHangingIndent
        '
        Me.chkHangingIndent.Location = New System.Drawing.Point(17, 45)
        Me.chkHangingIndent.Name = "chkHangingIndent"
        Me.chkHangingIndent.Size = New System.Drawing.Size(148, 20)
        Me.chkHangingIndent.TabIndex = 2
        Me.chkHangingIndent.Text = "Hanging Indent"
        '
        'chkIndent
        '
        Me.chkIndent.Location = New System.Drawing.Point(17, 11)
        Me.chkIndent.Name = "chkIndent"
        Me.chkIndent.Size = New System.Drawing.Size(148, 20)
        Me.chkIndent.TabIndex = 0
        Me.chkIndent.Text = "Indent"
        '
        'txtSpacesBefore
        '
        Me.txtSpacesBefore.Location = New System.Drawing.Point(180, 146)
        Me.txtSpacesBefore.Name = "txtSpacesBefore"
        Me.txtSpacesBefore.Size = New System.Drawing.Size(100, 21)
        Me.txtSpacesBefore.TabIndex = 9
        '
        'chkSpacesBefore
        '
        Me.chkSpacesBefore.Location = New System.Drawing.Point(16, 146)
        Me.chkSpacesBefore.Name = "chkSpacesBefore"
        Me.chkSpacesBefore.Size = New System.Drawing.Size(148, 20)
        Me.chkSpacesBefore.TabIndex = 8
        Me.chkSpacesBefore.Text = "Spaces Before"
        '
        'chkNumberQuestions
        '
        Me.chkNumberQuestions.Location = New System.Drawing.Point(457, 176)
        Me.chkNumberQuestions.Name = "chkNumberQuestions"
        Me.chkNumberQuestions.Size = New System.Drawing.Size(116, 20)
        Me.chkNumberQuestions.TabIndex = 14
        Me.chkNumberQuestions.Text = "Number Questions"
        '
        'txtSymbolBefore
        '
        Me.txtSymbolBefore.Location = New System.Drawing.Point(525, 10)
        Me.txtSymbolBefore.Name = "txtSymbolBefore"
        Me.txtSymbolBefore.Size = New System.Drawing.Size(100, 21)
        Me.txtSymbolBefore.TabIndex = 16
        '
        'chkSymbolBeforeText
        '
        Me.chkSymbolBeforeText.Location = New System.Drawing.Point(361, 10)
        Me.chkSymbolBeforeText.Name = "chkSymbolBeforeText"
        Me.chkSymbolBeforeText.Size = New System.Drawing.Size(148, 20)
        Me.chkSymbolBeforeText.TabIndex = 15
        Me.chkSymbolBeforeText.Text = "Symbol(s) Before Text"
        '
        'txtCharacterCount
        '
        Me.txtCharacterCount.Location = New System.Drawing.Point(525, 146)
        Me.txtCharacterCount.Name = "txtCharacterCount"
        Me.txtCharacterCount.Size = New System.Drawing.Size(100, 21)
        Me.txtCharacterCount.TabIndex = 24
        '
        'chkCharacterCount
        '
        Me.chkCharacterCount.Location = New System.Drawing.Point(361, 146)
        Me.chkCharacterCount.Name = "chkCharacterCount"
        Me.chkCharacterCount.Size = New System.Drawing.Size(148, 20)
        Me.chkCharacterCount.TabIndex = 23
        Me.chkCharacterCount.Text = "Force Character Width"
        '
        'txtSample
        '
        Me.txtSample.BackColor = System.Drawing.Color.BurlyWood
        Me.txtSample.EditMode = CType(2, TXTextControl.EditMode)
        Me.txtSample.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtSample.HideSelection = False
        Me.txtSample.Location = New System.Drawing.Point(16, 228)
        Me.txtSample.Name = "txtSample"
        Me.txtSample.Size = New System.Drawing.Size(609, 148)
        Me.txtSample.TabIndex = 50
        Me.txtSample.TextBackColor = System.Drawing.Color.BurlyWood
        '
        'chkNewLineBefore
        '
        Me.chkNewLineBefore.Location = New System.Drawing.Point(229, 176)
        Me.chkNewLineBefore.Name = "chkNewLineBefore"
        Me.chkNewLineBefore.Size = New System.Drawing.Size(112, 20)
        Me.chkNewLineBefore.TabIndex = 12
        Me.chkNewLineBefore.Text = "New Line Before"
        '
        'chkNewLineBeforeQuestions
        '
        Me.chkNewLineBeforeQuestions.Location = New System.Drawing.Point(457, 202)
        Me.chkNewLineBeforeQuestions.Name = "chkNewLineBeforeQuestions"
        Me.chkNewLineBeforeQuestions.Size = New System.Drawing.Size(168, 20)
        Me.chkNewLineBeforeQuestions.TabIndex = 51
        Me.chkNewLineBeforeQuestions.Text = "New Line Before Questions"
        '
        'chkCapitalize
        '
        Me.chkCapitalize.Location = New System.Drawing.Point(17, 202)
        Me.chkCapitalize.Name = "chkCapitalize"
        Me.chkCapitalize.Size = New System.Drawing.Size(102, 20)
        Me.chkCapitalize.TabIndex = 52
        Me.chkCapitalize.Text = "Capitalize"
        '
        'RTFCodeEditor
        '
        Me.Controls.Add(Me.chkCapitalize)
        Me.Controls.Add(Me.chkNewLineBeforeQuestions)
        Me.Controls.Add(Me.chkNewLineBefore)
        Me.Controls.Add(Me.txtSample)
        Me.Controls.Add(Me.txtCharacterCount)
        Me.Controls.Add(Me.chkCharacterCount)
        Me.Controls.Add(Me.txtSymbolBefore)
        Me.Controls.Add(Me.chkSymbolBeforeText)
        Me.Controls.Add(Me.chkNumberQuestions)
        Me.Controls.Add(Me.txtSpacesBefore)
        Me.Controls.Add(Me.chkSpacesBefore)
        Me.Controls.Add(Me.chkNewLineAfter)
        Me.Controls.Add(Me.chkUnderlineText)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.lblInches)
        Me.Controls.Add(Me.txtSpacesAfter)
        Me.Controls.Add(Me.txtTabsAfter)
        Me.Controls.Add(Me.txtSymbolFollowing)
        Me.Controls.Add(Me.txtTabsBefore)
        Me.Controls.Add(Me.chkRightIndent)
        Me.Controls.Add(Me.txtRightIndent)
        Me.Controls.Add(Me.txtHangingIndent)
        Me.Controls.Add(Me.txtIndent)
        Me.Controls.Add(Me.chkSpacesAfter)
        Me.Controls.Add(Me.chkTabsAfter)
        Me.Controls.Add(Me.chkSymbolFollowingText)
        Me.Controls.Add(Me.chkBoldText)
        Me.Controls.Add(Me.chkTabsBefore)
        Me.Controls.Add(Me.chkHangingIndent)
        Me.Controls.Add(Me.chkIndent)
        Me.Name = "RTFCodeEditor"
        Me.Size = New System.Drawing.Size(644, 391)
        CType(Me.txtSpacesAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTabsAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSymbolFollowing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTabsBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRightIndent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHangingIndent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIndent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpacesBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSymbolBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCharacterCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkNewLineAfter As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkUnderlineText As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblInches As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSpacesAfter As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtTabsAfter As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtSymbolFollowing As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtTabsBefore As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkRightIndent As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtRightIndent As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtHangingIndent As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtIndent As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkSpacesAfter As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkTabsAfter As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSymbolFollowingText As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkBoldText As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkTabsBefore As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkHangingIndent As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkIndent As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtSpacesBefore As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkSpacesBefore As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtSymbolBefore As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkSymbolBeforeText As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtCharacterCount As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkCharacterCount As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtSample As TXTextControl.TextControl
    Friend WithEvents chkNewLineBefore As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkNewLineBeforeQuestions As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkCapitalize As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkNumberQuestions As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
