<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CaptionPreviewWindow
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CaptionPreviewWindow))
        Me.CaptionPreview = New SpeechCAT.CaptionPreview
        Me.SuspendLayout()
        '
        'CaptionPreview
        '
        Me.CaptionPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.CaptionPreview.CharactersPerLine = 0
        Me.CaptionPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CaptionPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CaptionPreview.IsEncoder = False
        Me.CaptionPreview.LineCount = 0
        Me.CaptionPreview.Location = New System.Drawing.Point(0, 0)
        Me.CaptionPreview.MusicMode = False
        Me.CaptionPreview.Name = "CaptionPreview"
        Me.CaptionPreview.Size = New System.Drawing.Size(424, 90)
        Me.CaptionPreview.TabIndex = 0
        '
        'CaptionPreviewWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(424, 90)
        Me.Controls.Add(Me.CaptionPreview)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CaptionPreviewWindow"
        Me.Text = "Caption View"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CaptionPreview As SpeechCAT.CaptionPreview

End Class
