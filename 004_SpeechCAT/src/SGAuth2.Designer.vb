<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SGAuth2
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SGAuth2))
		Me.txtProductKey = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.btnRegister = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'txtProductKey
		'
		Me.txtProductKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtProductKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtProductKey.Location = New System.Drawing.Point(48, 50)
		Me.txtProductKey.Name = "txtProductKey"
		Me.txtProductKey.Size = New System.Drawing.Size(317, 26)
		Me.txtProductKey.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(45, 31)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(113, 16)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Enter Product Key"
		'
		'btnRegister
		'
		Me.btnRegister.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnRegister.Location = New System.Drawing.Point(48, 96)
		Me.btnRegister.Name = "btnRegister"
		Me.btnRegister.Size = New System.Drawing.Size(317, 29)
		Me.btnRegister.TabIndex = 2
		Me.btnRegister.Text = "Register Now"
		Me.btnRegister.UseVisualStyleBackColor = True
		'
		'SGAuth2
		'
		Me.AcceptButton = Me.btnRegister
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(417, 171)
		Me.Controls.Add(Me.txtProductKey)
		Me.Controls.Add(Me.btnRegister)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "SGAuth2"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "AudioScribe Product Activation"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents txtProductKey As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents btnRegister As System.Windows.Forms.Button
End Class
