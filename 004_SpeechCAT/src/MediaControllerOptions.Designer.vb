Option Strict On
Option Explicit On

Partial Class MediaControllerOptions
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkLogState As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMultipleJobDeletion As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lblNewAudioPath As System.Windows.Forms.Label
    Friend WithEvents chkUseStandardAudioPath As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents btnBrowseAudioPath As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtNewAudioPath As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents optMCStarts As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkGarrozoLiteDataPath As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMP3sAreTwoChannel As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MediaControllerOptions))
        Me.btnApply = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.chkLogState = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkMultipleJobDeletion = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.lblNewAudioPath = New System.Windows.Forms.Label
        Me.chkUseStandardAudioPath = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.btnBrowseAudioPath = New Infragistics.Win.Misc.UltraButton
        Me.txtNewAudioPath = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.optMCStarts = New Infragistics.Win.UltraWinEditors.UltraOptionSet
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkMP3sAreTwoChannel = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkGarrozoLiteDataPath = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        CType(Me.txtNewAudioPath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optMCStarts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnApply.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnApply.Location = New System.Drawing.Point(286, 197)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 11
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(208, 197)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(130, 197)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        '
        'chkLogState
        '
        Me.chkLogState.Location = New System.Drawing.Point(32, 38)
        Me.chkLogState.Name = "chkLogState"
        Me.chkLogState.Size = New System.Drawing.Size(224, 20)
        Me.chkLogState.TabIndex = 2
        Me.chkLogState.Text = "Log State"
        '
        'chkMultipleJobDeletion
        '
        Me.chkMultipleJobDeletion.Location = New System.Drawing.Point(32, 68)
        Me.chkMultipleJobDeletion.Name = "chkMultipleJobDeletion"
        Me.chkMultipleJobDeletion.Size = New System.Drawing.Size(224, 20)
        Me.chkMultipleJobDeletion.TabIndex = 3
        Me.chkMultipleJobDeletion.Text = "Allow Multiple Job Deletion"
        '
        'lblNewAudioPath
        '
        Me.lblNewAudioPath.Location = New System.Drawing.Point(32, 166)
        Me.lblNewAudioPath.Name = "lblNewAudioPath"
        Me.lblNewAudioPath.Size = New System.Drawing.Size(88, 14)
        Me.lblNewAudioPath.TabIndex = 43
        Me.lblNewAudioPath.Text = "New Audio Path:"
        '
        'chkUseStandardAudioPath
        '
        Me.chkUseStandardAudioPath.Location = New System.Drawing.Point(32, 98)
        Me.chkUseStandardAudioPath.Name = "chkUseStandardAudioPath"
        Me.chkUseStandardAudioPath.Size = New System.Drawing.Size(224, 20)
        Me.chkUseStandardAudioPath.TabIndex = 4
        Me.chkUseStandardAudioPath.Text = "Use Standard Audio Path"
        '
        'btnBrowseAudioPath
        '
        Me.btnBrowseAudioPath.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowseAudioPath.Location = New System.Drawing.Point(396, 160)
        Me.btnBrowseAudioPath.Name = "btnBrowseAudioPath"
        Me.btnBrowseAudioPath.Size = New System.Drawing.Size(56, 23)
        Me.btnBrowseAudioPath.TabIndex = 8
        Me.btnBrowseAudioPath.Text = "Browse"
        '
        'txtNewAudioPath
        '
        Me.txtNewAudioPath.Location = New System.Drawing.Point(122, 162)
        Me.txtNewAudioPath.Name = "txtNewAudioPath"
        Me.txtNewAudioPath.Size = New System.Drawing.Size(270, 21)
        Me.txtNewAudioPath.TabIndex = 7
        '
        'optMCStarts
        '
        Me.optMCStarts.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem1.DataValue = 0
        ValueListItem1.DisplayText = "Job Manager"
        ValueListItem2.DataValue = 1
        ValueListItem2.DisplayText = "Browse Audio"
        ValueListItem3.DataValue = 2
        ValueListItem3.DisplayText = "Browse Audio File"
        ValueListItem4.DataValue = 3
        ValueListItem4.DisplayText = "Browse Audio Archive"
        Me.optMCStarts.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4})
        Me.optMCStarts.ItemSpacingVertical = 5
        Me.optMCStarts.Location = New System.Drawing.Point(290, 38)
        Me.optMCStarts.Name = "optMCStarts"
        Me.optMCStarts.Size = New System.Drawing.Size(142, 78)
        Me.optMCStarts.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(278, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 104)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Start Screen"
        '
        'chkMP3sAreTwoChannel
        '
        Me.chkMP3sAreTwoChannel.BackColor = System.Drawing.SystemColors.Control
        Me.chkMP3sAreTwoChannel.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkMP3sAreTwoChannel.Location = New System.Drawing.Point(32, 8)
        Me.chkMP3sAreTwoChannel.Name = "chkMP3sAreTwoChannel"
        Me.chkMP3sAreTwoChannel.Size = New System.Drawing.Size(224, 20)
        Me.chkMP3sAreTwoChannel.TabIndex = 1
        Me.chkMP3sAreTwoChannel.Text = "MP3s Are Two Channel (Re-enter Job)"
        '
        'chkGarrozoLiteDataPath
        '
        Me.chkGarrozoLiteDataPath.Location = New System.Drawing.Point(32, 130)
        Me.chkGarrozoLiteDataPath.Name = "chkGarrozoLiteDataPath"
        Me.chkGarrozoLiteDataPath.Size = New System.Drawing.Size(224, 20)
        Me.chkGarrozoLiteDataPath.TabIndex = 5
        Me.chkGarrozoLiteDataPath.Text = "Garrozo Lite Data Path"
        '
        'MediaControllerOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(488, 247)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkGarrozoLiteDataPath)
        Me.Controls.Add(Me.chkMP3sAreTwoChannel)
        Me.Controls.Add(Me.optMCStarts)
        Me.Controls.Add(Me.lblNewAudioPath)
        Me.Controls.Add(Me.chkUseStandardAudioPath)
        Me.Controls.Add(Me.btnBrowseAudioPath)
        Me.Controls.Add(Me.txtNewAudioPath)
        Me.Controls.Add(Me.chkMultipleJobDeletion)
        Me.Controls.Add(Me.chkLogState)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MediaControllerOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Media Controller Options"
        CType(Me.txtNewAudioPath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optMCStarts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
