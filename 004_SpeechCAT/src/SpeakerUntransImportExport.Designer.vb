<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpeakerUntransImportExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpeakerUntransImportExport))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.ExportSpeakers = New System.Windows.Forms.ListBox
        Me.ExportUntrans = New System.Windows.Forms.ListBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbtnExportUntransOnly = New System.Windows.Forms.RadioButton
        Me.rbtnExportSpeakerOnly = New System.Windows.Forms.RadioButton
        Me.rbtnExportBoth = New System.Windows.Forms.RadioButton
        Me.txtExportDetination = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkOverwriteExistingEntries = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.ImportSpeakers = New System.Windows.Forms.ListBox
        Me.ImportUntrans = New System.Windows.Forms.ListBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.rbtnImportUntransOnly = New System.Windows.Forms.RadioButton
        Me.rbtnImportSpeakersOnly = New System.Windows.Forms.RadioButton
        Me.rbtnImportSpeakerUntrans = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.btnBrowseImportFile = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.btnComplete = New System.Windows.Forms.Button
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtExportDetination)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkOverwriteExistingEntries)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnBrowseImportFile)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Size = New System.Drawing.Size(630, 572)
        Me.SplitContainer1.SplitterDistance = 318
        Me.SplitContainer1.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(160, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(158, 18)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Untranslates"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 177)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 18)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Speakers"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 198)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ExportSpeakers)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.ExportUntrans)
        Me.SplitContainer2.Size = New System.Drawing.Size(318, 374)
        Me.SplitContainer2.SplitterDistance = 157
        Me.SplitContainer2.TabIndex = 8
        '
        'ExportSpeakers
        '
        Me.ExportSpeakers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExportSpeakers.FormattingEnabled = True
        Me.ExportSpeakers.Location = New System.Drawing.Point(0, 0)
        Me.ExportSpeakers.Name = "ExportSpeakers"
        Me.ExportSpeakers.Size = New System.Drawing.Size(157, 368)
        Me.ExportSpeakers.TabIndex = 9
        '
        'ExportUntrans
        '
        Me.ExportUntrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExportUntrans.FormattingEnabled = True
        Me.ExportUntrans.Location = New System.Drawing.Point(0, 0)
        Me.ExportUntrans.Name = "ExportUntrans"
        Me.ExportUntrans.Size = New System.Drawing.Size(157, 368)
        Me.ExportUntrans.TabIndex = 9
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.rbtnExportUntransOnly)
        Me.Panel1.Controls.Add(Me.rbtnExportSpeakerOnly)
        Me.Panel1.Controls.Add(Me.rbtnExportBoth)
        Me.Panel1.Location = New System.Drawing.Point(90, 88)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(211, 78)
        Me.Panel1.TabIndex = 7
        '
        'rbtnExportUntransOnly
        '
        Me.rbtnExportUntransOnly.AutoSize = True
        Me.rbtnExportUntransOnly.Location = New System.Drawing.Point(14, 52)
        Me.rbtnExportUntransOnly.Name = "rbtnExportUntransOnly"
        Me.rbtnExportUntransOnly.Size = New System.Drawing.Size(119, 17)
        Me.rbtnExportUntransOnly.TabIndex = 2
        Me.rbtnExportUntransOnly.Text = "Export Untrans Only"
        Me.rbtnExportUntransOnly.UseVisualStyleBackColor = True
        '
        'rbtnExportSpeakerOnly
        '
        Me.rbtnExportSpeakerOnly.AutoSize = True
        Me.rbtnExportSpeakerOnly.Location = New System.Drawing.Point(14, 29)
        Me.rbtnExportSpeakerOnly.Name = "rbtnExportSpeakerOnly"
        Me.rbtnExportSpeakerOnly.Size = New System.Drawing.Size(127, 17)
        Me.rbtnExportSpeakerOnly.TabIndex = 1
        Me.rbtnExportSpeakerOnly.Text = "Export Speakers Only"
        Me.rbtnExportSpeakerOnly.UseVisualStyleBackColor = True
        '
        'rbtnExportBoth
        '
        Me.rbtnExportBoth.AutoSize = True
        Me.rbtnExportBoth.Checked = True
        Me.rbtnExportBoth.Location = New System.Drawing.Point(14, 6)
        Me.rbtnExportBoth.Name = "rbtnExportBoth"
        Me.rbtnExportBoth.Size = New System.Drawing.Size(140, 17)
        Me.rbtnExportBoth.TabIndex = 0
        Me.rbtnExportBoth.TabStop = True
        Me.rbtnExportBoth.Text = "Export Speaker/Untrans"
        Me.rbtnExportBoth.UseVisualStyleBackColor = True
        '
        'txtExportDetination
        '
        Me.txtExportDetination.Location = New System.Drawing.Point(90, 48)
        Me.txtExportDetination.Name = "txtExportDetination"
        Me.txtExportDetination.Size = New System.Drawing.Size(211, 20)
        Me.txtExportDetination.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Export Name:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(318, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Export Speaker/Untrans"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkOverwriteExistingEntries
        '
        Me.chkOverwriteExistingEntries.AutoSize = True
        Me.chkOverwriteExistingEntries.Location = New System.Drawing.Point(110, 73)
        Me.chkOverwriteExistingEntries.Name = "chkOverwriteExistingEntries"
        Me.chkOverwriteExistingEntries.Size = New System.Drawing.Size(186, 17)
        Me.chkOverwriteExistingEntries.TabIndex = 13
        Me.chkOverwriteExistingEntries.Text = "All Existing Entries are Overwritten"
        Me.chkOverwriteExistingEntries.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(154, 177)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(151, 18)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Untranslates"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(3, 177)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(147, 18)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Speakers"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 198)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.ImportSpeakers)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.ImportUntrans)
        Me.SplitContainer3.Size = New System.Drawing.Size(308, 374)
        Me.SplitContainer3.SplitterDistance = 150
        Me.SplitContainer3.TabIndex = 9
        '
        'ImportSpeakers
        '
        Me.ImportSpeakers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImportSpeakers.FormattingEnabled = True
        Me.ImportSpeakers.Location = New System.Drawing.Point(0, 0)
        Me.ImportSpeakers.Name = "ImportSpeakers"
        Me.ImportSpeakers.Size = New System.Drawing.Size(150, 368)
        Me.ImportSpeakers.TabIndex = 9
        '
        'ImportUntrans
        '
        Me.ImportUntrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImportUntrans.FormattingEnabled = True
        Me.ImportUntrans.Location = New System.Drawing.Point(0, 0)
        Me.ImportUntrans.Name = "ImportUntrans"
        Me.ImportUntrans.Size = New System.Drawing.Size(154, 368)
        Me.ImportUntrans.TabIndex = 9
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.rbtnImportUntransOnly)
        Me.Panel2.Controls.Add(Me.rbtnImportSpeakersOnly)
        Me.Panel2.Controls.Add(Me.rbtnImportSpeakerUntrans)
        Me.Panel2.Location = New System.Drawing.Point(19, 96)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(200, 78)
        Me.Panel2.TabIndex = 8
        '
        'rbtnImportUntransOnly
        '
        Me.rbtnImportUntransOnly.AutoSize = True
        Me.rbtnImportUntransOnly.Location = New System.Drawing.Point(14, 52)
        Me.rbtnImportUntransOnly.Name = "rbtnImportUntransOnly"
        Me.rbtnImportUntransOnly.Size = New System.Drawing.Size(118, 17)
        Me.rbtnImportUntransOnly.TabIndex = 2
        Me.rbtnImportUntransOnly.Text = "Import Untrans Only"
        Me.rbtnImportUntransOnly.UseVisualStyleBackColor = True
        '
        'rbtnImportSpeakersOnly
        '
        Me.rbtnImportSpeakersOnly.AutoSize = True
        Me.rbtnImportSpeakersOnly.Location = New System.Drawing.Point(14, 29)
        Me.rbtnImportSpeakersOnly.Name = "rbtnImportSpeakersOnly"
        Me.rbtnImportSpeakersOnly.Size = New System.Drawing.Size(126, 17)
        Me.rbtnImportSpeakersOnly.TabIndex = 1
        Me.rbtnImportSpeakersOnly.Text = "Import Speakers Only"
        Me.rbtnImportSpeakersOnly.UseVisualStyleBackColor = True
        '
        'rbtnImportSpeakerUntrans
        '
        Me.rbtnImportSpeakerUntrans.AutoSize = True
        Me.rbtnImportSpeakerUntrans.Checked = True
        Me.rbtnImportSpeakerUntrans.Location = New System.Drawing.Point(14, 6)
        Me.rbtnImportSpeakerUntrans.Name = "rbtnImportSpeakerUntrans"
        Me.rbtnImportSpeakerUntrans.Size = New System.Drawing.Size(139, 17)
        Me.rbtnImportSpeakerUntrans.TabIndex = 0
        Me.rbtnImportSpeakerUntrans.TabStop = True
        Me.rbtnImportSpeakerUntrans.Text = "Import Speaker/Untrans"
        Me.rbtnImportSpeakerUntrans.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Import File:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(19, 48)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(277, 20)
        Me.TextBox1.TabIndex = 3
        '
        'btnBrowseImportFile
        '
        Me.btnBrowseImportFile.Location = New System.Drawing.Point(221, 96)
        Me.btnBrowseImportFile.Name = "btnBrowseImportFile"
        Me.btnBrowseImportFile.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowseImportFile.TabIndex = 2
        Me.btnBrowseImportFile.Text = "Browse"
        Me.btnBrowseImportFile.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(308, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Import Speaker/Untrans"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.IsSplitterFixed = True
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnComplete)
        Me.SplitContainer4.Size = New System.Drawing.Size(630, 624)
        Me.SplitContainer4.SplitterDistance = 572
        Me.SplitContainer4.TabIndex = 10
        '
        'btnComplete
        '
        Me.btnComplete.Location = New System.Drawing.Point(226, 13)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(175, 23)
        Me.btnComplete.TabIndex = 0
        Me.btnComplete.Text = "Complete"
        Me.btnComplete.UseVisualStyleBackColor = True
        '
        'SpeakerUntransImportExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 624)
        Me.Controls.Add(Me.SplitContainer4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SpeakerUntransImportExport"
        Me.Text = "SpeakerUntransImportExport"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseImportFile As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtExportDetination As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbtnExportUntransOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnExportSpeakerOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnExportBoth As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbtnImportUntransOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnImportSpeakersOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnImportSpeakerUntrans As System.Windows.Forms.RadioButton
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ExportSpeakers As System.Windows.Forms.ListBox
    Friend WithEvents ExportUntrans As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents ImportSpeakers As System.Windows.Forms.ListBox
    Friend WithEvents ImportUntrans As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkOverwriteExistingEntries As System.Windows.Forms.CheckBox
End Class
