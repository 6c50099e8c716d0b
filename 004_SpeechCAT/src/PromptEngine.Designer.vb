Partial Class PromptEngine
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

    Friend WithEvents optSpeechEngine As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOpen As Infragistics.Win.Misc.UltraButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PromptEngine))
        Me.optSpeechEngine = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnOpen = New Infragistics.Win.Misc.UltraButton()
        CType(Me.optSpeechEngine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optSpeechEngine
        '
        Appearance7.BackColor = System.Drawing.Color.Transparent
        Me.optSpeechEngine.Appearance = Appearance7
        Me.optSpeechEngine.BackColor = System.Drawing.Color.Transparent
        Me.optSpeechEngine.BackColorInternal = System.Drawing.Color.Transparent
        Me.optSpeechEngine.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem1.DataValue = "1"
        ValueListItem1.DisplayText = "Scansoft Naturally Speaking"
        ValueListItem2.DataValue = "2"
        ValueListItem2.DisplayText = "IBM Via Voice"
        ValueListItem3.DataValue = "3"
        ValueListItem3.DisplayText = "Microsoft Speech"
        Me.optSpeechEngine.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.optSpeechEngine.ItemSpacingVertical = 9
        Me.optSpeechEngine.Location = New System.Drawing.Point(6, 12)
        Me.optSpeechEngine.Name = "optSpeechEngine"
        Me.optSpeechEngine.Size = New System.Drawing.Size(176, 77)
        Me.optSpeechEngine.TabIndex = 0
        Me.optSpeechEngine.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(98, 95)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnOpen
        '
        Me.btnOpen.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOpen.Location = New System.Drawing.Point(20, 95)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(75, 23)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        '
        'PromptEngine
        '
        Me.AcceptButton = Me.btnOpen
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(194, 137)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.optSpeechEngine)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PromptEngine"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Please Select A Speech Engine"
        CType(Me.optSpeechEngine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
