<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RealtimeRules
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
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RealtimeRules))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cboManageLocation = New System.Windows.Forms.ComboBox
        Me.btnEditDelete = New System.Windows.Forms.Button
        Me.btnOptimize = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnEditPrefixes = New Infragistics.Win.Misc.UltraButton
        Me.btnEditSuffixes = New Infragistics.Win.Misc.UltraButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboDestination = New System.Windows.Forms.ComboBox
        Me.btnPhraseReplacements = New System.Windows.Forms.Button
        Me.btnWordReplacements = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 410)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(677, 23)
        Me.Status.TabIndex = 0
        Me.Status.Text = "UltraStatusBar1"
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(0, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(678, 392)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Controls.Add(Me.btnAdd)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(670, 366)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Manage Rules"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboManageLocation)
        Me.GroupBox3.Controls.Add(Me.btnEditDelete)
        Me.GroupBox3.Controls.Add(Me.btnOptimize)
        Me.GroupBox3.Location = New System.Drawing.Point(221, 118)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(234, 185)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "By Location"
        '
        'cboManageLocation
        '
        Me.cboManageLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboManageLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboManageLocation.FormattingEnabled = True
        Me.cboManageLocation.Location = New System.Drawing.Point(22, 28)
        Me.cboManageLocation.Name = "cboManageLocation"
        Me.cboManageLocation.Size = New System.Drawing.Size(188, 21)
        Me.cboManageLocation.TabIndex = 9
        '
        'btnEditDelete
        '
        Me.btnEditDelete.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnEditDelete.Location = New System.Drawing.Point(38, 64)
        Me.btnEditDelete.Name = "btnEditDelete"
        Me.btnEditDelete.Size = New System.Drawing.Size(155, 39)
        Me.btnEditDelete.TabIndex = 7
        Me.btnEditDelete.Text = "Edit / Delete"
        Me.btnEditDelete.UseVisualStyleBackColor = True
        '
        'btnOptimize
        '
        Me.btnOptimize.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOptimize.Location = New System.Drawing.Point(38, 128)
        Me.btnOptimize.Name = "btnOptimize"
        Me.btnOptimize.Size = New System.Drawing.Size(155, 39)
        Me.btnOptimize.TabIndex = 6
        Me.btnOptimize.Text = "Optimize"
        Me.btnOptimize.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAdd.Location = New System.Drawing.Point(258, 52)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(155, 39)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(670, 366)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Advanced"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnEditPrefixes)
        Me.GroupBox2.Controls.Add(Me.btnEditSuffixes)
        Me.GroupBox2.Location = New System.Drawing.Point(349, 60)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(279, 196)
        Me.GroupBox2.TabIndex = 91
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Other Accuracy Related Functions"
        '
        'btnEditPrefixes
        '
        Me.btnEditPrefixes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnEditPrefixes.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnEditPrefixes.Location = New System.Drawing.Point(62, 63)
        Me.btnEditPrefixes.Name = "btnEditPrefixes"
        Me.btnEditPrefixes.Size = New System.Drawing.Size(155, 39)
        Me.btnEditPrefixes.TabIndex = 91
        Me.btnEditPrefixes.Text = "Edit Prefixes"
        '
        'btnEditSuffixes
        '
        Me.btnEditSuffixes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnEditSuffixes.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnEditSuffixes.Location = New System.Drawing.Point(62, 119)
        Me.btnEditSuffixes.Name = "btnEditSuffixes"
        Me.btnEditSuffixes.Size = New System.Drawing.Size(155, 39)
        Me.btnEditSuffixes.TabIndex = 90
        Me.btnEditSuffixes.Text = "Edit Suffixes"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboDestination)
        Me.GroupBox1.Controls.Add(Me.btnPhraseReplacements)
        Me.GroupBox1.Controls.Add(Me.btnWordReplacements)
        Me.GroupBox1.Location = New System.Drawing.Point(34, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(279, 196)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Realtime Rules Advanced"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Location:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDestination
        '
        Me.cboDestination.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDestination.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestination.FormattingEnabled = True
        Me.cboDestination.Location = New System.Drawing.Point(76, 19)
        Me.cboDestination.Name = "cboDestination"
        Me.cboDestination.Size = New System.Drawing.Size(188, 21)
        Me.cboDestination.TabIndex = 7
        '
        'btnPhraseReplacements
        '
        Me.btnPhraseReplacements.Location = New System.Drawing.Point(61, 119)
        Me.btnPhraseReplacements.Name = "btnPhraseReplacements"
        Me.btnPhraseReplacements.Size = New System.Drawing.Size(155, 39)
        Me.btnPhraseReplacements.TabIndex = 3
        Me.btnPhraseReplacements.Text = "Edit Phrase  Replacments"
        Me.btnPhraseReplacements.UseVisualStyleBackColor = True
        '
        'btnWordReplacements
        '
        Me.btnWordReplacements.Location = New System.Drawing.Point(61, 63)
        Me.btnWordReplacements.Name = "btnWordReplacements"
        Me.btnWordReplacements.Size = New System.Drawing.Size(155, 39)
        Me.btnWordReplacements.TabIndex = 2
        Me.btnWordReplacements.Text = "Edit Word Replacments"
        Me.btnWordReplacements.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.IndianRed
        Me.Label1.Location = New System.Drawing.Point(211, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 20)
        Me.Label1.TabIndex = 2
        '
        'RealtimeRules
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(677, 433)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "RealtimeRules"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Realtime Rules"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEditPrefixes As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnEditSuffixes As Infragistics.Win.Misc.UltraButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPhraseReplacements As System.Windows.Forms.Button
    Friend WithEvents btnWordReplacements As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents cboDestination As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEditDelete As System.Windows.Forms.Button
    Friend WithEvents btnOptimize As System.Windows.Forms.Button
    Friend WithEvents cboManageLocation As System.Windows.Forms.ComboBox
End Class
