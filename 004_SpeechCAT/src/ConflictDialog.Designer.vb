<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConflictDialog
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
        Me.lblSummary = New System.Windows.Forms.Label
        Me.lvwConflicts = New System.Windows.Forms.ListView
        Me.colWord = New System.Windows.Forms.ColumnHeader
        Me.colReplacement = New System.Windows.Forms.ColumnHeader
        Me.colFolder = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.colInUse = New System.Windows.Forms.ColumnHeader
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSummary
        '
        Me.lblSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSummary.Location = New System.Drawing.Point(12, 9)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(600, 32)
        Me.lblSummary.TabIndex = 0
        '
        'lvwConflicts
        '
        Me.lvwConflicts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwConflicts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colWord, Me.colReplacement, Me.colFolder, Me.colType, Me.colInUse})
        Me.lvwConflicts.FullRowSelect = True
        Me.lvwConflicts.HideSelection = False
        Me.lvwConflicts.Location = New System.Drawing.Point(12, 44)
        Me.lvwConflicts.Name = "lvwConflicts"
        Me.lvwConflicts.Size = New System.Drawing.Size(600, 300)
        Me.lvwConflicts.TabIndex = 1
        Me.lvwConflicts.UseCompatibleStateImageBehavior = False
        Me.lvwConflicts.View = System.Windows.Forms.View.Details
        '
        'colWord
        '
        Me.colWord.Text = "Word or Phrase"
        Me.colWord.Width = 170
        '
        'colReplacement
        '
        Me.colReplacement.Text = "Replacement"
        Me.colReplacement.Width = 200
        '
        'colFolder
        '
        Me.colFolder.Text = "Folder"
        Me.colFolder.Width = 100
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 60
        '
        'colInUse
        '
        Me.colInUse.Text = "In Use"
        Me.colInUse.Width = 50
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(537, 353)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'ConflictDialog
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(624, 388)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lvwConflicts)
        Me.Controls.Add(Me.lblSummary)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 250)
        Me.Name = "ConflictDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Realtime Rule Conflicts"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents lvwConflicts As System.Windows.Forms.ListView
    Friend WithEvents colWord As System.Windows.Forms.ColumnHeader
    Friend WithEvents colReplacement As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colInUse As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
