<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpeechCat6Import
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCopy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Archive_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtDestination As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnImport As Infragistics.Win.Misc.UltraButton
#Region " Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    Dim ufp_Msg As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpeechCat6Import))
        Me.btnImport = New Infragistics.Win.Misc.UltraButton()
        Me.Archive_Fill_Panel = New System.Windows.Forms.Panel()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.chkDefaultOptions = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkLayoutsAndIncludes = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkWordSwaps = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkBriefForms = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.Archive_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnImport
        '
        Me.btnImport.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnImport.Location = New System.Drawing.Point(182, 44)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 23
        Me.btnImport.Text = "Import"
        '
        'Archive_Fill_Panel
        '
        Me.Archive_Fill_Panel.Controls.Add(Me.Status)
        Me.Archive_Fill_Panel.Controls.Add(Me.chkDefaultOptions)
        Me.Archive_Fill_Panel.Controls.Add(Me.chkLayoutsAndIncludes)
        Me.Archive_Fill_Panel.Controls.Add(Me.chkWordSwaps)
        Me.Archive_Fill_Panel.Controls.Add(Me.chkBriefForms)
        Me.Archive_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.Archive_Fill_Panel.Controls.Add(Me.btnImport)
        Me.Archive_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Archive_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Archive_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.Archive_Fill_Panel.Name = "Archive_Fill_Panel"
        Me.Archive_Fill_Panel.Size = New System.Drawing.Size(518, 104)
        Me.Archive_Fill_Panel.TabIndex = 0
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 81)
        Me.Status.Name = "Status"
        ufp_Msg.Key = "Msg"
        ufp_Msg.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {ufp_Msg})
        Me.Status.Size = New System.Drawing.Size(518, 23)
        Me.Status.TabIndex = 93
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'chkDefaultOptions
        '
        Me.chkDefaultOptions.Checked = True
        Me.chkDefaultOptions.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDefaultOptions.Location = New System.Drawing.Point(358, 12)
        Me.chkDefaultOptions.Name = "chkDefaultOptions"
        Me.chkDefaultOptions.Size = New System.Drawing.Size(106, 20)
        Me.chkDefaultOptions.TabIndex = 37
        Me.chkDefaultOptions.Text = "Default Options"
        '
        'chkLayoutsAndIncludes
        '
        Me.chkLayoutsAndIncludes.Checked = True
        Me.chkLayoutsAndIncludes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLayoutsAndIncludes.Location = New System.Drawing.Point(222, 12)
        Me.chkLayoutsAndIncludes.Name = "chkLayoutsAndIncludes"
        Me.chkLayoutsAndIncludes.Size = New System.Drawing.Size(132, 20)
        Me.chkLayoutsAndIncludes.TabIndex = 36
        Me.chkLayoutsAndIncludes.Text = "Layouts And Includes"
        '
        'chkWordSwaps
        '
        Me.chkWordSwaps.Checked = True
        Me.chkWordSwaps.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWordSwaps.Location = New System.Drawing.Point(130, 12)
        Me.chkWordSwaps.Name = "chkWordSwaps"
        Me.chkWordSwaps.Size = New System.Drawing.Size(88, 20)
        Me.chkWordSwaps.TabIndex = 34
        Me.chkWordSwaps.Text = "Word Swaps"
        '
        'chkBriefForms
        '
        Me.chkBriefForms.Checked = True
        Me.chkBriefForms.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBriefForms.Location = New System.Drawing.Point(44, 12)
        Me.chkBriefForms.Name = "chkBriefForms"
        Me.chkBriefForms.Size = New System.Drawing.Size(82, 20)
        Me.chkBriefForms.TabIndex = 33
        Me.chkBriefForms.Text = "Brief Forms"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(258, 44)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Close"
        '
        'SpeechCat6Import
        '
        Me.AcceptButton = Me.btnImport
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(518, 104)
        Me.ControlBox = False
        Me.Controls.Add(Me.Archive_Fill_Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SpeechCat6Import"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SpeechCAT 6 Conversion Utility"
        Me.Archive_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents chkDefaultOptions As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLayoutsAndIncludes As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkWordSwaps As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkBriefForms As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
