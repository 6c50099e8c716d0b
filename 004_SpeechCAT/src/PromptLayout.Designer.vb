<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PromptLayout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOk As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents btnOpen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtLayout As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCountSections As Infragistics.Win.Misc.UltraButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PromptLayout))
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnOk = New Infragistics.Win.Misc.UltraButton
        Me.btnOpen = New Infragistics.Win.Misc.UltraButton
        Me.txtLayout = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.btnBrowse = New Infragistics.Win.Misc.UltraButton
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.btnCountSections = New Infragistics.Win.Misc.UltraButton
        CType(Me.txtLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(326, 34)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 28
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(248, 34)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 27
        Me.btnOk.Text = "OK"
        '
        'btnOpen
        '
        Me.btnOpen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btnOpen.Location = New System.Drawing.Point(526, 6)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(60, 23)
        Me.btnOpen.TabIndex = 26
        Me.btnOpen.Text = "Open"
        '
        'txtLayout
        '
        Me.txtLayout.Location = New System.Drawing.Point(56, 7)
        Me.txtLayout.Name = "txtLayout"
        Me.txtLayout.Size = New System.Drawing.Size(362, 21)
        Me.txtLayout.TabIndex = 25
        '
        'UltraLabel1
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.BackColorInternal = System.Drawing.SystemColors.Control
        Me.UltraLabel1.Location = New System.Drawing.Point(8, 7)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(42, 23)
        Me.UltraLabel1.TabIndex = 24
        Me.UltraLabel1.Text = "Layout:"
        '
        'btnBrowse
        '
        Me.btnBrowse.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btnBrowse.Location = New System.Drawing.Point(590, 6)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(56, 23)
        Me.btnBrowse.TabIndex = 29
        Me.btnBrowse.Text = "Browse"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 63)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(652, 23)
        Me.Status.TabIndex = 30
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnCountSections
        '
        Me.btnCountSections.Location = New System.Drawing.Point(424, 6)
        Me.btnCountSections.Name = "btnCountSections"
        Me.btnCountSections.Size = New System.Drawing.Size(98, 23)
        Me.btnCountSections.TabIndex = 31
        Me.btnCountSections.Text = "Count Sections"
        '
        'PromptLayout
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(652, 86)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCountSections)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.txtLayout)
        Me.Controls.Add(Me.UltraLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PromptLayout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Layout Verification"
        CType(Me.txtLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
