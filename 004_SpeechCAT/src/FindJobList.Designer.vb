<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindJobList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnFindNext As Infragistics.Win.Misc.UltraButton
    Friend WithEvents optField As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents lblPrompt As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPrompt As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FindJobList))
        Me.btnClose = New Infragistics.Win.Misc.UltraButton()
        Me.btnFindNext = New Infragistics.Win.Misc.UltraButton()
        Me.optField = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.lblPrompt = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPrompt = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.optField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrompt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(348, 40)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Cl&ose"
        '
        'btnFindNext
        '
        Me.btnFindNext.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnFindNext.Location = New System.Drawing.Point(348, 10)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(75, 23)
        Me.btnFindNext.TabIndex = 3
        Me.btnFindNext.Text = "&Find Next"
        '
        'optField
        '
        Appearance16.BackColor = System.Drawing.Color.Transparent
        Me.optField.Appearance = Appearance16
        Me.optField.BackColor = System.Drawing.Color.Transparent
        Me.optField.BackColorInternal = System.Drawing.Color.Transparent
        Me.optField.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optField.CheckedIndex = 0
        ValueListItem1.DataValue = "Both"
        ValueListItem1.DisplayText = "Both Title And Note"
        ValueListItem2.DataValue = "Title"
        ValueListItem2.DisplayText = "Title"
        ValueListItem3.DataValue = "Note"
        ValueListItem3.DisplayText = "Note"
        Me.optField.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.optField.ItemSpacingVertical = 9
        Me.optField.Location = New System.Drawing.Point(72, 44)
        Me.optField.Name = "optField"
        Me.optField.Size = New System.Drawing.Size(130, 78)
        Me.optField.TabIndex = 2
        Me.optField.Text = "Both Title And Note"
        Me.optField.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblPrompt
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblPrompt.Appearance = Appearance1
        Me.lblPrompt.Location = New System.Drawing.Point(14, 12)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(52, 22)
        Me.lblPrompt.TabIndex = 11
        Me.lblPrompt.Text = "Find:"
        '
        'txtPrompt
        '
        Me.txtPrompt.Location = New System.Drawing.Point(70, 12)
        Me.txtPrompt.Name = "txtPrompt"
        Me.txtPrompt.Size = New System.Drawing.Size(272, 21)
        Me.txtPrompt.TabIndex = 1
        '
        'UltraLabel1
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance4
        Me.UltraLabel1.Location = New System.Drawing.Point(14, 44)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(52, 22)
        Me.UltraLabel1.TabIndex = 12
        Me.UltraLabel1.Text = "In Field:"
        '
        'FindJobList
        '
        Me.AcceptButton = Me.btnFindNext
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(432, 130)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.lblPrompt)
        Me.Controls.Add(Me.txtPrompt)
        Me.Controls.Add(Me.optField)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnFindNext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FindJobList"
        Me.Text = "Find In Job List"
        CType(Me.optField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrompt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
