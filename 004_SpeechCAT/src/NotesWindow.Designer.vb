Partial Class NotesWindow
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pnlNotesEdit As System.Windows.Forms.Panel
    Friend WithEvents txtNote As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFind As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lstNotes As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnlNotesEdit = New System.Windows.Forms.Panel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtFind = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtNote = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lstNotes = New System.Windows.Forms.ListBox()
        Me.pnlNotesEdit.SuspendLayout()
        CType(Me.txtFind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlNotesEdit
        '
        Me.pnlNotesEdit.Controls.Add(Me.UltraLabel1)
        Me.pnlNotesEdit.Controls.Add(Me.txtFind)
        Me.pnlNotesEdit.Controls.Add(Me.txtNote)
        Me.pnlNotesEdit.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlNotesEdit.Location = New System.Drawing.Point(0, 172)
        Me.pnlNotesEdit.Name = "pnlNotesEdit"
        Me.pnlNotesEdit.Size = New System.Drawing.Size(254, 60)
        Me.pnlNotesEdit.TabIndex = 2
        '
        'UltraLabel1
        '
        Appearance95.TextHAlign = Infragistics.Win.HAlign.Right
        Me.UltraLabel1.Appearance = Appearance95
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(8, 28)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(36, 23)
        Me.UltraLabel1.TabIndex = 2
        Me.UltraLabel1.Text = "Quick Search:"
        '
        'txtFind
        '
        Me.txtFind.AlwaysInEditMode = True
        Me.txtFind.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFind.Location = New System.Drawing.Point(46, 28)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(200, 21)
        Me.txtFind.TabIndex = 1
        '
        'txtNote
        '
        Me.txtNote.AlwaysInEditMode = True
        Me.txtNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(6, 4)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(240, 21)
        Me.txtNote.TabIndex = 0
        '
        'lstNotes
        '
        Me.lstNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstNotes.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lstNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstNotes.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstNotes.HorizontalScrollbar = True
        Me.lstNotes.ItemHeight = 14
        Me.lstNotes.Location = New System.Drawing.Point(2, 4)
        Me.lstNotes.Name = "lstNotes"
        Me.lstNotes.ScrollAlwaysVisible = True
        Me.lstNotes.Size = New System.Drawing.Size(254, 168)
        Me.lstNotes.TabIndex = 3
        '
        'NotesWindow
        '
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.lstNotes)
        Me.Controls.Add(Me.pnlNotesEdit)
        Me.Name = "NotesWindow"
        Me.Size = New System.Drawing.Size(254, 232)
        Me.pnlNotesEdit.ResumeLayout(False)
        CType(Me.txtFind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
