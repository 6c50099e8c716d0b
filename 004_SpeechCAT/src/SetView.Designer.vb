<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetView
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
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.lblView = New Infragistics.Win.Misc.UltraLabel()
        Me.optView = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        CType(Me.optView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(56, 128)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(132, 128)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'lblView
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblView.Appearance = Appearance1
        Me.lblView.Location = New System.Drawing.Point(8, 12)
        Me.lblView.Name = "lblView"
        Me.lblView.Size = New System.Drawing.Size(52, 22)
        Me.lblView.TabIndex = 4
        Me.lblView.Text = "View:"
        '
        'optView
        '
        Me.optView.BackColor = System.Drawing.Color.Transparent
        Me.optView.BackColorInternal = System.Drawing.Color.Transparent
        Me.optView.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optView.CheckedIndex = 0
        ValueListItem1.DataValue = 0
        ValueListItem1.DisplayText = "All"
        ValueListItem2.DataValue = 1
        ValueListItem2.DisplayText = "Court Reporting View"
        ValueListItem3.DataValue = 2
        ValueListItem3.DisplayText = "CART View"
        ValueListItem4.DataValue = 3
        ValueListItem4.DisplayText = "Captioning View"
        Me.optView.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4})
        Me.optView.ItemSpacingVertical = 9
        Me.optView.Location = New System.Drawing.Point(66, 14)
        Me.optView.Name = "optView"
        Me.optView.Size = New System.Drawing.Size(180, 106)
        Me.optView.TabIndex = 1
        Me.optView.Text = "All"
        Me.optView.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'SetView
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(264, 163)
        Me.Controls.Add(Me.optView)
        Me.Controls.Add(Me.lblView)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set Program View"
        CType(Me.optView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblView As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents optView As Infragistics.Win.UltraWinEditors.UltraOptionSet
End Class
