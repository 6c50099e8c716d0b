Partial Public Class Transcribe
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Private WithEvents cboWaveFile As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblWaveFile As Infragistics.Win.Misc.UltraLabel
    Private WithEvents cboUse As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblUse As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim appearance As New Infragistics.Win.Appearance
        Dim appearance2 As New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Transcribe))
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.cboWaveFile = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblWaveFile = New Infragistics.Win.Misc.UltraLabel
        Me.btnClose = New Infragistics.Win.Misc.UltraButton
        Me.cboUse = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblUse = New Infragistics.Win.Misc.UltraLabel
        CType(Me.cboWaveFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboUse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(200, 80)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'cboWaveFile
        '
        Me.cboWaveFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboWaveFile.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboWaveFile.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboWaveFile.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboWaveFile.Location = New System.Drawing.Point(70, 18)
        Me.cboWaveFile.Name = "cboWaveFile"
        Me.cboWaveFile.Size = New System.Drawing.Size(464, 22)
        Me.cboWaveFile.TabIndex = 19
        '
        'lblWaveFile
        '
        appearance.TextHAlignAsString = "Right"
        appearance.TextVAlignAsString = "Middle"
        Me.lblWaveFile.Appearance = appearance
        Me.lblWaveFile.Location = New System.Drawing.Point(8, 18)
        Me.lblWaveFile.Name = "lblWaveFile"
        Me.lblWaveFile.Size = New System.Drawing.Size(58, 23)
        Me.lblWaveFile.TabIndex = 20
        Me.lblWaveFile.Text = "Wave File:"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(278, 80)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 21
        Me.btnClose.Text = "Cancel"
        '
        'cboUse
        '
        Me.cboUse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboUse.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboUse.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboUse.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboUse.Location = New System.Drawing.Point(70, 46)
        Me.cboUse.Name = "cboUse"
        Me.cboUse.Size = New System.Drawing.Size(464, 22)
        Me.cboUse.TabIndex = 24
        '
        'lblUse
        '
        appearance2.TextHAlignAsString = "Right"
        appearance2.TextVAlignAsString = "Middle"
        Me.lblUse.Appearance = appearance2
        Me.lblUse.Location = New System.Drawing.Point(8, 46)
        Me.lblUse.Name = "lblUse"
        Me.lblUse.Size = New System.Drawing.Size(58, 23)
        Me.lblUse.TabIndex = 25
        Me.lblUse.Text = "Transcribe With:"
        '
        'Transcribe
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(552, 116)
        Me.Controls.Add(Me.cboUse)
        Me.Controls.Add(Me.lblUse)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.cboWaveFile)
        Me.Controls.Add(Me.lblWaveFile)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Transcribe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transcribe"
        CType(Me.cboWaveFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboUse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
