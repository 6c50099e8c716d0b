<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TempComm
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
    Friend WithEvents Comm As AxMSCommLib.AxMSComm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TempComm))
        Me.Comm = New AxMSCommLib.AxMSComm()
        CType(Me.Comm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Comm
        '
        Me.Comm.Enabled = True
        Me.Comm.Location = New System.Drawing.Point(127, 114)
        Me.Comm.Name = "Comm"
        Me.Comm.OcxState = CType(resources.GetObject("Comm.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Comm.Size = New System.Drawing.Size(38, 38)
        Me.Comm.TabIndex = 62
        '
        'TempComm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.Comm)
        Me.Name = "TempComm"
        Me.Text = "TempComm"
        CType(Me.Comm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
