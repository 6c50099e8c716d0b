Partial Class Temp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        Try
            MyBase.Dispose(disposing)
        Catch ex As Exception
            gLogger.WriteException(ex, "Temp", "Dispose")
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Temp))
        Me.Comm = New AxMSCommLib.AxMSComm()
        Me.txtWords = New AxRichTextLib.AxRichTextBox()
        Me.txtAllText = New AxATX45Lib.AxATX45()
        Me.txtText = New TXTextControl.TextControl()
        CType(Me.Comm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWords, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Comm
        '
        Me.Comm.Enabled = True
        Me.Comm.Location = New System.Drawing.Point(128, 168)
        Me.Comm.Name = "Comm"
        Me.Comm.OcxState = CType(resources.GetObject("Comm.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Comm.Size = New System.Drawing.Size(38, 38)
        Me.Comm.TabIndex = 61
        '
        'txtWords
        '
        Me.txtWords.Location = New System.Drawing.Point(6, 12)
        Me.txtWords.Name = "txtWords"
        Me.txtWords.OcxState = CType(resources.GetObject("txtWords.OcxState"), System.Windows.Forms.AxHost.State)
        Me.txtWords.Size = New System.Drawing.Size(160, 112)
        Me.txtWords.TabIndex = 62
        '
        'txtAllText
        '
        Me.txtAllText.Location = New System.Drawing.Point(32, 176)
        Me.txtAllText.Name = "txtAllText"
        Me.txtAllText.OcxState = CType(resources.GetObject("txtAllText.OcxState"), System.Windows.Forms.AxHost.State)
        Me.txtAllText.Size = New System.Drawing.Size(100, 50)
        Me.txtAllText.TabIndex = 63
        '
        'txtText
        '
        Me.txtText.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtText.Location = New System.Drawing.Point(188, 12)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(154, 214)
        Me.txtText.TabIndex = 64
        '
        'Temp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(367, 266)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.txtAllText)
        Me.Controls.Add(Me.txtWords)
        Me.Controls.Add(Me.Comm)
        Me.Name = "Temp"
        Me.Text = "Temp"
        CType(Me.Comm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWords, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Comm As AxMSCommLib.AxMSComm
    Friend WithEvents txtWords As AxRichTextLib.AxRichTextBox
    Friend WithEvents txtText As TXTextControl.TextControl
    Friend WithEvents txtAllText As AxATX45Lib.AxATX45

End Class
