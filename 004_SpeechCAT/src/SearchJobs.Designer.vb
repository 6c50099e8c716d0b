<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchJobs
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Me.btnSearch = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.lblPrompt = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSearch = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblField = New Infragistics.Win.Misc.UltraLabel()
        Me.optField = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.lblFolders = New Infragistics.Win.Misc.UltraLabel()
        Me.chkCurrent = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkHistory = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblResult = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.txtSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optField, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(348, 10)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "&Search"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(348, 40)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'lblPrompt
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblPrompt.Appearance = Appearance1
        Me.lblPrompt.Location = New System.Drawing.Point(8, 12)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(58, 22)
        Me.lblPrompt.TabIndex = 8
        Me.lblPrompt.Text = "Find:"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(70, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(272, 21)
        Me.txtSearch.TabIndex = 1
        '
        'lblField
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblField.Appearance = Appearance2
        Me.lblField.Location = New System.Drawing.Point(8, 44)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(58, 22)
        Me.lblField.TabIndex = 9
        Me.lblField.Text = "In Field:"
        '
        'optField
        '
        Me.optField.BackColor = System.Drawing.Color.Transparent
        Me.optField.BackColorInternal = System.Drawing.Color.Transparent
        Me.optField.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optField.CheckedIndex = 0
        ValueListItem1.DataValue = "All"
        ValueListItem1.DisplayText = "All Fields"
        ValueListItem2.DataValue = "Title"
        ValueListItem2.DisplayText = "Title"
        ValueListItem3.DataValue = "Note"
        ValueListItem3.DisplayText = "Note"
        ValueListItem4.DataValue = "Case"
        ValueListItem4.DisplayText = "Case"
        ValueListItem5.DataValue = "Client"
        ValueListItem5.DisplayText = "Client"
        Me.optField.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5})
        Me.optField.ItemSpacingVertical = 4
        Me.optField.Location = New System.Drawing.Point(72, 44)
        Me.optField.Name = "optField"
        Me.optField.Size = New System.Drawing.Size(130, 110)
        Me.optField.TabIndex = 2
        Me.optField.Text = "All Fields"
        Me.optField.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblFolders
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblFolders.Appearance = Appearance3
        Me.lblFolders.Location = New System.Drawing.Point(204, 44)
        Me.lblFolders.Name = "lblFolders"
        Me.lblFolders.Size = New System.Drawing.Size(40, 22)
        Me.lblFolders.TabIndex = 10
        Me.lblFolders.Text = "In:"
        '
        'chkCurrent
        '
        Me.chkCurrent.Checked = True
        Me.chkCurrent.Location = New System.Drawing.Point(250, 44)
        Me.chkCurrent.Name = "chkCurrent"
        Me.chkCurrent.Size = New System.Drawing.Size(92, 22)
        Me.chkCurrent.TabIndex = 4
        Me.chkCurrent.Text = "Current"
        '
        'chkHistory
        '
        Me.chkHistory.Location = New System.Drawing.Point(250, 70)
        Me.chkHistory.Name = "chkHistory"
        Me.chkHistory.Size = New System.Drawing.Size(92, 22)
        Me.chkHistory.TabIndex = 5
        Me.chkHistory.Text = "History"
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 160)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(410, 22)
        Me.lblResult.TabIndex = 11
        '
        'SearchJobs
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(432, 188)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.chkHistory)
        Me.Controls.Add(Me.chkCurrent)
        Me.Controls.Add(Me.lblFolders)
        Me.Controls.Add(Me.optField)
        Me.Controls.Add(Me.lblField)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.lblPrompt)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchJobs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search Jobs"
        CType(Me.txtSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optField, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSearch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblPrompt As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSearch As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblField As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents optField As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents lblFolders As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkCurrent As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkHistory As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lblResult As Infragistics.Win.Misc.UltraLabel
End Class
