<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TempRTF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TempRTF))
        Me.txtWords = New AxRichTextLib.AxRichTextBox
        CType(Me.txtWords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtWords
        '
        Me.txtWords.Location = New System.Drawing.Point(66, 77)
        Me.txtWords.Name = "txtWords"
        Me.txtWords.OcxState = CType(resources.GetObject("txtWords.OcxState"), System.Windows.Forms.AxHost.State)
        Me.txtWords.Size = New System.Drawing.Size(160, 112)
        Me.txtWords.TabIndex = 63
        '
        'TempRTF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.txtWords)
        Me.Name = "TempRTF"
        Me.Text = "TempRTF"
        CType(Me.txtWords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtWords As AxRichTextLib.AxRichTextBox
End Class
