<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DefaultSources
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
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.lblSpeakers = New Infragistics.Win.Misc.UltraLabel()
        Me.lblUntrans = New Infragistics.Win.Misc.UltraLabel()
        Me.optSpeakers = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.optUntrans = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        CType(Me.optSpeakers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optUntrans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(70, 124)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(146, 124)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'lblSpeakers
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblSpeakers.Appearance = Appearance1
        Me.lblSpeakers.Location = New System.Drawing.Point(8, 14)
        Me.lblSpeakers.Name = "lblSpeakers"
        Me.lblSpeakers.Size = New System.Drawing.Size(110, 22)
        Me.lblSpeakers.TabIndex = 5
        Me.lblSpeakers.Text = "Speakers From:"
        '
        'lblUntrans
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblUntrans.Appearance = Appearance2
        Me.lblUntrans.Location = New System.Drawing.Point(8, 66)
        Me.lblUntrans.Name = "lblUntrans"
        Me.lblUntrans.Size = New System.Drawing.Size(110, 22)
        Me.lblUntrans.TabIndex = 6
        Me.lblUntrans.Text = "Untranslates From:"
        '
        'optSpeakers
        '
        Me.optSpeakers.BackColor = System.Drawing.Color.Transparent
        Me.optSpeakers.BackColorInternal = System.Drawing.Color.Transparent
        Me.optSpeakers.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optSpeakers.CheckedIndex = 1
        ValueListItem1.DataValue = "Case"
        ValueListItem1.DisplayText = "Case"
        ValueListItem2.DataValue = "Style"
        ValueListItem2.DisplayText = "Style"
        Me.optSpeakers.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2})
        Me.optSpeakers.ItemSpacingVertical = 4
        Me.optSpeakers.Location = New System.Drawing.Point(124, 16)
        Me.optSpeakers.Name = "optSpeakers"
        Me.optSpeakers.Size = New System.Drawing.Size(160, 46)
        Me.optSpeakers.TabIndex = 1
        Me.optSpeakers.Text = "Style"
        Me.optSpeakers.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'optUntrans
        '
        Me.optUntrans.BackColor = System.Drawing.Color.Transparent
        Me.optUntrans.BackColorInternal = System.Drawing.Color.Transparent
        Me.optUntrans.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optUntrans.CheckedIndex = 1
        ValueListItem3.DataValue = "Case"
        ValueListItem3.DisplayText = "Case"
        ValueListItem4.DataValue = "Style"
        ValueListItem4.DisplayText = "Style"
        Me.optUntrans.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem3, ValueListItem4})
        Me.optUntrans.ItemSpacingVertical = 4
        Me.optUntrans.Location = New System.Drawing.Point(124, 68)
        Me.optUntrans.Name = "optUntrans"
        Me.optUntrans.Size = New System.Drawing.Size(160, 46)
        Me.optUntrans.TabIndex = 2
        Me.optUntrans.Text = "Style"
        Me.optUntrans.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'DefaultSources
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(292, 160)
        Me.Controls.Add(Me.optUntrans)
        Me.Controls.Add(Me.optSpeakers)
        Me.Controls.Add(Me.lblUntrans)
        Me.Controls.Add(Me.lblSpeakers)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DefaultSources"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Default Speaker and Untrans Sources"
        CType(Me.optSpeakers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optUntrans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblSpeakers As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblUntrans As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents optSpeakers As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents optUntrans As Infragistics.Win.UltraWinEditors.UltraOptionSet
End Class
