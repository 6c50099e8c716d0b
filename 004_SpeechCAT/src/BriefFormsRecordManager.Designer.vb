<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BriefFormsRecordManager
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BriefFormsRecordManager))
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
		Me.btnApply = New System.Windows.Forms.Button()
		Me.BriefFormMgr1 = New SpeechCAT.BriefFormMgr()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		Me.SuspendLayout()
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
		Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer1.Name = "SplitContainer1"
		Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.BriefFormMgr1)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.btnApply)
		Me.SplitContainer1.Size = New System.Drawing.Size(399, 333)
		Me.SplitContainer1.SplitterDistance = 281
		Me.SplitContainer1.TabIndex = 1
		'
		'btnApply
		'
		Me.btnApply.Location = New System.Drawing.Point(171, 13)
		Me.btnApply.Name = "btnApply"
		Me.btnApply.Size = New System.Drawing.Size(75, 23)
		Me.btnApply.TabIndex = 0
		Me.btnApply.Text = "Apply"
		Me.btnApply.UseVisualStyleBackColor = True
		'
		'BriefFormMgr1
		'
		Me.BriefFormMgr1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.BriefFormMgr1.Location = New System.Drawing.Point(0, 0)
		Me.BriefFormMgr1.Name = "BriefFormMgr1"
		Me.BriefFormMgr1.Size = New System.Drawing.Size(399, 281)
		Me.BriefFormMgr1.TabIndex = 0
		'
		'BriefFormsRecordManager
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(399, 333)
		Me.Controls.Add(Me.SplitContainer1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "BriefFormsRecordManager"
		Me.Text = "Brief Forms Management"
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		Me.SplitContainer1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents BriefFormMgr1 As SpeechCAT.BriefFormMgr
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Friend WithEvents btnApply As System.Windows.Forms.Button
End Class
