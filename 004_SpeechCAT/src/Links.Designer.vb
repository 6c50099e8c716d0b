Partial Class Links
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer
  Friend WithEvents lblQuestion As Infragistics.Win.Misc.UltraLabel

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Links))
    Me.lblQuestion = New Infragistics.Win.Misc.UltraLabel
    Me.SuspendLayout()
    '
    'lblQuestion
    '
    Appearance1.TextHAlignAsString = "Center"
    Me.lblQuestion.Appearance = Appearance1
    Me.lblQuestion.BackColorInternal = System.Drawing.Color.Transparent
    Me.lblQuestion.Dock = System.Windows.Forms.DockStyle.Top
    Me.lblQuestion.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblQuestion.ImageTransparentColor = System.Drawing.Color.Firebrick
    Me.lblQuestion.Location = New System.Drawing.Point(0, 0)
    Me.lblQuestion.Name = "lblQuestion"
    Me.lblQuestion.Size = New System.Drawing.Size(799, 20)
    Me.lblQuestion.TabIndex = 1
    Me.lblQuestion.Text = "What would you like to do?"
    '
    'Links
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.Color.LightGray
    Me.ClientSize = New System.Drawing.Size(799, 45)
    Me.Controls.Add(Me.lblQuestion)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "Links"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.ResumeLayout(False)

  End Sub

End Class
