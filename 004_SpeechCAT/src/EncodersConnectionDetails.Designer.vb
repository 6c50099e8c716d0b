<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EncodersConnectionDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EncodersConnectionDetails))
        Me.chkMultipleEncoderOutput = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.grpEncoder1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEncoder1Port = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEncoder1IPAddress = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpEncoder2 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPassword2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtUserName2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEncoder2Port = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEncoder2IPAddress = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblShowHelp = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboEncoder3COMPort = New System.Windows.Forms.ComboBox()
        Me.lblClearComPort = New System.Windows.Forms.LinkLabel()
        Me.grpEncoder3 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.grpEncoder1.SuspendLayout()
        Me.grpEncoder2.SuspendLayout()
        Me.grpEncoder3.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkMultipleEncoderOutput
        '
        Me.chkMultipleEncoderOutput.BackColor = System.Drawing.SystemColors.Control
        Me.chkMultipleEncoderOutput.BackColorInternal = System.Drawing.SystemColors.Control
        Me.chkMultipleEncoderOutput.Location = New System.Drawing.Point(18, 14)
        Me.chkMultipleEncoderOutput.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkMultipleEncoderOutput.Name = "chkMultipleEncoderOutput"
        Me.chkMultipleEncoderOutput.Size = New System.Drawing.Size(274, 31)
        Me.chkMultipleEncoderOutput.TabIndex = 182
        Me.chkMultipleEncoderOutput.Text = "Multiple Encoder Output"
        '
        'grpEncoder1
        '
        Me.grpEncoder1.Controls.Add(Me.Label4)
        Me.grpEncoder1.Controls.Add(Me.Label6)
        Me.grpEncoder1.Controls.Add(Me.txtEncoder1Port)
        Me.grpEncoder1.Controls.Add(Me.Label5)
        Me.grpEncoder1.Controls.Add(Me.txtEncoder1IPAddress)
        Me.grpEncoder1.Controls.Add(Me.Label1)
        Me.grpEncoder1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEncoder1.Location = New System.Drawing.Point(18, 58)
        Me.grpEncoder1.Name = "grpEncoder1"
        Me.grpEncoder1.Size = New System.Drawing.Size(553, 141)
        Me.grpEncoder1.TabIndex = 189
        Me.grpEncoder1.TabStop = False
        Me.grpEncoder1.Text = "Feed 1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(448, 51)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 20)
        Me.Label4.TabIndex = 192
        Me.Label4.Text = "CART"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(123, 88)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 20)
        Me.Label6.TabIndex = 191
        Me.Label6.Text = "Port"
        '
        'txtEncoder1Port
        '
        Me.txtEncoder1Port.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEncoder1Port.Location = New System.Drawing.Point(169, 85)
        Me.txtEncoder1Port.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEncoder1Port.Name = "txtEncoder1Port"
        Me.txtEncoder1Port.Size = New System.Drawing.Size(76, 26)
        Me.txtEncoder1Port.TabIndex = 189
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(435, 22)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 20)
        Me.Label5.TabIndex = 188
        Me.Label5.Text = "Internet"
        '
        'txtEncoder1IPAddress
        '
        Me.txtEncoder1IPAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEncoder1IPAddress.Location = New System.Drawing.Point(169, 49)
        Me.txtEncoder1IPAddress.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEncoder1IPAddress.Name = "txtEncoder1IPAddress"
        Me.txtEncoder1IPAddress.Size = New System.Drawing.Size(148, 26)
        Me.txtEncoder1IPAddress.TabIndex = 186
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(74, 52)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 20)
        Me.Label1.TabIndex = 187
        Me.Label1.Text = "IP Address"
        '
        'grpEncoder2
        '
        Me.grpEncoder2.Controls.Add(Me.Label13)
        Me.grpEncoder2.Controls.Add(Me.txtPassword2)
        Me.grpEncoder2.Controls.Add(Me.Label3)
        Me.grpEncoder2.Controls.Add(Me.txtUserName2)
        Me.grpEncoder2.Controls.Add(Me.Label2)
        Me.grpEncoder2.Controls.Add(Me.Label7)
        Me.grpEncoder2.Controls.Add(Me.txtEncoder2Port)
        Me.grpEncoder2.Controls.Add(Me.Label8)
        Me.grpEncoder2.Controls.Add(Me.txtEncoder2IPAddress)
        Me.grpEncoder2.Controls.Add(Me.Label9)
        Me.grpEncoder2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEncoder2.Location = New System.Drawing.Point(18, 221)
        Me.grpEncoder2.Name = "grpEncoder2"
        Me.grpEncoder2.Size = New System.Drawing.Size(553, 216)
        Me.grpEncoder2.TabIndex = 190
        Me.grpEncoder2.TabStop = False
        Me.grpEncoder2.Text = "Feed 2"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(374, 51)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(140, 20)
        Me.Label13.TabIndex = 196
        Me.Label13.Text = "Line 21 Encoder"
        '
        'txtPassword2
        '
        Me.txtPassword2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword2.Location = New System.Drawing.Point(169, 163)
        Me.txtPassword2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPassword2.Name = "txtPassword2"
        Me.txtPassword2.Size = New System.Drawing.Size(148, 26)
        Me.txtPassword2.TabIndex = 194
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(83, 165)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 20)
        Me.Label3.TabIndex = 195
        Me.Label3.Text = "Password"
        '
        'txtUserName2
        '
        Me.txtUserName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserName2.Location = New System.Drawing.Point(169, 123)
        Me.txtUserName2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtUserName2.Name = "txtUserName2"
        Me.txtUserName2.Size = New System.Drawing.Size(148, 26)
        Me.txtUserName2.TabIndex = 192
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(74, 126)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 20)
        Me.Label2.TabIndex = 193
        Me.Label2.Text = "User Name"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(123, 88)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 20)
        Me.Label7.TabIndex = 191
        Me.Label7.Text = "Port"
        '
        'txtEncoder2Port
        '
        Me.txtEncoder2Port.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEncoder2Port.Location = New System.Drawing.Point(169, 85)
        Me.txtEncoder2Port.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEncoder2Port.Name = "txtEncoder2Port"
        Me.txtEncoder2Port.Size = New System.Drawing.Size(76, 26)
        Me.txtEncoder2Port.TabIndex = 189
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(449, 22)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 20)
        Me.Label8.TabIndex = 188
        Me.Label8.Text = "Telnet"
        '
        'txtEncoder2IPAddress
        '
        Me.txtEncoder2IPAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEncoder2IPAddress.Location = New System.Drawing.Point(169, 49)
        Me.txtEncoder2IPAddress.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEncoder2IPAddress.Name = "txtEncoder2IPAddress"
        Me.txtEncoder2IPAddress.Size = New System.Drawing.Size(148, 26)
        Me.txtEncoder2IPAddress.TabIndex = 186
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(74, 52)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 20)
        Me.Label9.TabIndex = 187
        Me.Label9.Text = "IP Address"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(227, 622)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 40)
        Me.btnOK.TabIndex = 192
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(301, 622)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 40)
        Me.btnCancel.TabIndex = 193
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblShowHelp
        '
        Me.lblShowHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowHelp.ForeColor = System.Drawing.Color.Red
        Me.lblShowHelp.Location = New System.Drawing.Point(14, 683)
        Me.lblShowHelp.Name = "lblShowHelp"
        Me.lblShowHelp.Size = New System.Drawing.Size(578, 55)
        Me.lblShowHelp.TabIndex = 194
        Me.lblShowHelp.Text = "PLEASE NOTE: To see changes from within a job, make sure to disconnect then conne" & _
            "ct again"
        Me.lblShowHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblShowHelp.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(83, 54)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 20)
        Me.Label12.TabIndex = 187
        Me.Label12.Text = "COM Port"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(366, 23)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(143, 20)
        Me.Label11.TabIndex = 188
        Me.Label11.Text = "Virtual COM Port"
        '
        'cboEncoder3COMPort
        '
        Me.cboEncoder3COMPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEncoder3COMPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboEncoder3COMPort.FormattingEnabled = True
        Me.cboEncoder3COMPort.Items.AddRange(New Object() {"COM 1", "COM 2", "COM 3", "COM 4", "COM 5", "COM 6", "COM 7", "COM 8", "COM 9", "COM 10", "COM 11", "COM 12", "COM 13", "COM 14", "COM 15", "COM 16", "COM 17", "COM 18", "COM 19", "COM 20", "COM 21", "COM 22", "COM 23", "COM 24", "COM 25", "COM 26", "COM 27", "COM 28", "COM 29", "COM 30", "COM 31", "COM 32"})
        Me.cboEncoder3COMPort.Location = New System.Drawing.Point(168, 50)
        Me.cboEncoder3COMPort.Name = "cboEncoder3COMPort"
        Me.cboEncoder3COMPort.Size = New System.Drawing.Size(106, 28)
        Me.cboEncoder3COMPort.TabIndex = 193
        '
        'lblClearComPort
        '
        Me.lblClearComPort.AutoSize = True
        Me.lblClearComPort.Location = New System.Drawing.Point(166, 91)
        Me.lblClearComPort.Name = "lblClearComPort"
        Me.lblClearComPort.Size = New System.Drawing.Size(189, 20)
        Me.lblClearComPort.TabIndex = 195
        Me.lblClearComPort.TabStop = True
        Me.lblClearComPort.Text = "Clear COM Port Selection"
        '
        'grpEncoder3
        '
        Me.grpEncoder3.Controls.Add(Me.Label10)
        Me.grpEncoder3.Controls.Add(Me.lblClearComPort)
        Me.grpEncoder3.Controls.Add(Me.cboEncoder3COMPort)
        Me.grpEncoder3.Controls.Add(Me.Label11)
        Me.grpEncoder3.Controls.Add(Me.Label12)
        Me.grpEncoder3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEncoder3.Location = New System.Drawing.Point(18, 466)
        Me.grpEncoder3.Name = "grpEncoder3"
        Me.grpEncoder3.Size = New System.Drawing.Size(553, 130)
        Me.grpEncoder3.TabIndex = 191
        Me.grpEncoder3.TabStop = False
        Me.grpEncoder3.Text = "Feed 3"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(451, 53)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 20)
        Me.Label10.TabIndex = 196
        Me.Label10.Text = "CART"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(396, 19)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(178, 20)
        Me.Label14.TabIndex = 195
        Me.Label14.Text = "Disables Music Mode"
        '
        'EncodersConnectionDetails
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(604, 759)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblShowHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpEncoder3)
        Me.Controls.Add(Me.grpEncoder2)
        Me.Controls.Add(Me.grpEncoder1)
        Me.Controls.Add(Me.chkMultipleEncoderOutput)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EncodersConnectionDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Multiple Encoder Output Connection Details"
        Me.grpEncoder1.ResumeLayout(False)
        Me.grpEncoder1.PerformLayout()
        Me.grpEncoder2.ResumeLayout(False)
        Me.grpEncoder2.PerformLayout()
        Me.grpEncoder3.ResumeLayout(False)
        Me.grpEncoder3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkMultipleEncoderOutput As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents grpEncoder1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEncoder1Port As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEncoder1IPAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpEncoder2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEncoder2Port As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEncoder2IPAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUserName2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblShowHelp As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboEncoder3COMPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblClearComPort As System.Windows.Forms.LinkLabel
    Friend WithEvents grpEncoder3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
