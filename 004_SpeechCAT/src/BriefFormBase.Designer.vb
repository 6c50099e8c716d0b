<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BriefFormBase
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtText As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblRTF As System.Windows.Forms.Label
    Friend WithEvents txtRTF As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblLongFormType As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboType As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtShortForm As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents chkPreNewline As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BriefFormBase))
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.lblText = New System.Windows.Forms.Label
        Me.txtText = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblRTF = New System.Windows.Forms.Label
        Me.txtRTF = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblLongFormType = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboType = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.txtShortForm = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.btnBrowse = New Infragistics.Win.Misc.UltraButton
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.chkPreNewline = New System.Windows.Forms.CheckBox
        CType(Me.txtText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRTF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShortForm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraLabel3
        '
        Appearance2.ForeColor = System.Drawing.Color.Maroon
        Appearance2.TextHAlignAsString = "Left"
        Me.UltraLabel3.Appearance = Appearance2
        Me.UltraLabel3.BackColorInternal = System.Drawing.Color.Transparent
        Me.UltraLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel3.Location = New System.Drawing.Point(14, 68)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(88, 18)
        Me.UltraLabel3.TabIndex = 31
        Me.UltraLabel3.Text = "Long Form:"
        '
        'lblText
        '
        Me.lblText.BackColor = System.Drawing.Color.Transparent
        Me.lblText.Location = New System.Drawing.Point(-10, 92)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(94, 23)
        Me.lblText.TabIndex = 30
        Me.lblText.Text = "Text:"
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtText
        '
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtText.Location = New System.Drawing.Point(86, 92)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(300, 60)
        Me.txtText.TabIndex = 2
        '
        'lblRTF
        '
        Me.lblRTF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRTF.BackColor = System.Drawing.Color.Transparent
        Me.lblRTF.Location = New System.Drawing.Point(-6, 157)
        Me.lblRTF.Name = "lblRTF"
        Me.lblRTF.Size = New System.Drawing.Size(94, 23)
        Me.lblRTF.TabIndex = 29
        Me.lblRTF.Text = "RTF File:"
        Me.lblRTF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRTF
        '
        Me.txtRTF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRTF.Location = New System.Drawing.Point(168, 158)
        Me.txtRTF.Name = "txtRTF"
        Me.txtRTF.Size = New System.Drawing.Size(222, 21)
        Me.txtRTF.TabIndex = 4
        '
        'lblLongFormType
        '
        Me.lblLongFormType.BackColor = System.Drawing.Color.Transparent
        Me.lblLongFormType.Location = New System.Drawing.Point(8, 37)
        Me.lblLongFormType.Name = "lblLongFormType"
        Me.lblLongFormType.Size = New System.Drawing.Size(94, 23)
        Me.lblLongFormType.TabIndex = 27
        Me.lblLongFormType.Text = "Long Form Type:"
        Me.lblLongFormType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 23)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Short Form:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboType
        '
        Me.cboType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboType.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cboType.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboType.Location = New System.Drawing.Point(104, 37)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(96, 22)
        Me.cboType.TabIndex = 1
        '
        'txtShortForm
        '
        Me.txtShortForm.Location = New System.Drawing.Point(104, 9)
        Me.txtShortForm.Name = "txtShortForm"
        Me.txtShortForm.Size = New System.Drawing.Size(286, 21)
        Me.txtShortForm.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(201, 225)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Location = New System.Drawing.Point(123, 225)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBrowse.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnBrowse.Location = New System.Drawing.Point(92, 157)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(72, 23)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "Browse"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 254)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(396, 23)
        Me.Status.TabIndex = 32
        '
        'chkPreNewline
        '
        Me.chkPreNewline.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPreNewline.AutoSize = True
        Me.chkPreNewline.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPreNewline.Enabled = False
        Me.chkPreNewline.Location = New System.Drawing.Point(14, 186)
        Me.chkPreNewline.Name = "chkPreNewline"
        Me.chkPreNewline.Size = New System.Drawing.Size(94, 17)
        Me.chkPreNewline.TabIndex = 34
        Me.chkPreNewline.Text = "Adds Newline:"
        Me.chkPreNewline.UseVisualStyleBackColor = True
        '
        'BriefFormBase
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(396, 277)
        Me.Controls.Add(Me.chkPreNewline)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.lblRTF)
        Me.Controls.Add(Me.txtRTF)
        Me.Controls.Add(Me.lblLongFormType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.txtShortForm)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnBrowse)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(412, 276)
        Me.Name = "BriefFormBase"
        CType(Me.txtText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRTF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShortForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
