<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Transparency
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Transparency))
        Me.tbTransparency = New System.Windows.Forms.TrackBar
        CType(Me.tbTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbTransparency
        '
        Me.tbTransparency.Location = New System.Drawing.Point(23, 12)
        Me.tbTransparency.Maximum = 95
        Me.tbTransparency.Name = "tbTransparency"
        Me.tbTransparency.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbTransparency.Size = New System.Drawing.Size(45, 215)
        Me.tbTransparency.TabIndex = 0
        Me.tbTransparency.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Transparency
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(90, 262)
        Me.Controls.Add(Me.tbTransparency)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Transparency"
        Me.Text = "Transparency"
        CType(Me.tbTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbTransparency As System.Windows.Forms.TrackBar
End Class
