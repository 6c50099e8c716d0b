<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferRTFFiles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransferRTFFiles))
        Me.SourceList = New System.Windows.Forms.ListBox()
        Me.DestinationList = New System.Windows.Forms.ListBox()
        Me.btnTransferSingle = New System.Windows.Forms.Button()
        Me.btnTransferAll = New System.Windows.Forms.Button()
        Me.cboOtherPrograms = New System.Windows.Forms.ComboBox()
        Me.lblProgram = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.radioLayouts = New System.Windows.Forms.RadioButton()
        Me.radioIncludes = New System.Windows.Forms.RadioButton()
        Me.radioRR = New System.Windows.Forms.RadioButton()
        Me.radioBFWSC = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.radioDontShowCurrent = New System.Windows.Forms.RadioButton()
        Me.radioCurrentFiles = New System.Windows.Forms.RadioButton()
        Me.btnFulltransfer = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SourceList
        '
        Me.SourceList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SourceList.FormattingEnabled = True
        Me.SourceList.HorizontalScrollbar = True
        Me.SourceList.Location = New System.Drawing.Point(45, 170)
        Me.SourceList.Name = "SourceList"
        Me.SourceList.Size = New System.Drawing.Size(260, 264)
        Me.SourceList.TabIndex = 0
        '
        'DestinationList
        '
        Me.DestinationList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DestinationList.FormattingEnabled = True
        Me.DestinationList.HorizontalScrollbar = True
        Me.DestinationList.Location = New System.Drawing.Point(471, 170)
        Me.DestinationList.Name = "DestinationList"
        Me.DestinationList.Size = New System.Drawing.Size(255, 264)
        Me.DestinationList.TabIndex = 1
        '
        'btnTransferSingle
        '
        Me.btnTransferSingle.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnTransferSingle.Location = New System.Drawing.Point(311, 248)
        Me.btnTransferSingle.Name = "btnTransferSingle"
        Me.btnTransferSingle.Size = New System.Drawing.Size(154, 36)
        Me.btnTransferSingle.TabIndex = 2
        Me.btnTransferSingle.Text = "---->"
        Me.btnTransferSingle.UseVisualStyleBackColor = True
        '
        'btnTransferAll
        '
        Me.btnTransferAll.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnTransferAll.Location = New System.Drawing.Point(311, 290)
        Me.btnTransferAll.Name = "btnTransferAll"
        Me.btnTransferAll.Size = New System.Drawing.Size(154, 36)
        Me.btnTransferAll.TabIndex = 3
        Me.btnTransferAll.Text = "Transfer All Files"
        Me.btnTransferAll.UseVisualStyleBackColor = True
        '
        'cboOtherPrograms
        '
        Me.cboOtherPrograms.FormattingEnabled = True
        Me.cboOtherPrograms.Location = New System.Drawing.Point(45, 143)
        Me.cboOtherPrograms.Name = "cboOtherPrograms"
        Me.cboOtherPrograms.Size = New System.Drawing.Size(260, 21)
        Me.cboOtherPrograms.TabIndex = 4
        '
        'lblProgram
        '
        Me.lblProgram.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblProgram.Location = New System.Drawing.Point(471, 146)
        Me.lblProgram.Name = "lblProgram"
        Me.lblProgram.Size = New System.Drawing.Size(255, 21)
        Me.lblProgram.TabIndex = 5
        Me.lblProgram.Text = "Current Program"
        Me.lblProgram.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.radioLayouts)
        Me.Panel1.Controls.Add(Me.radioIncludes)
        Me.Panel1.Controls.Add(Me.radioRR)
        Me.Panel1.Controls.Add(Me.radioBFWSC)
        Me.Panel1.Location = New System.Drawing.Point(45, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(260, 100)
        Me.Panel1.TabIndex = 6
        '
        'radioLayouts
        '
        Me.radioLayouts.AutoSize = True
        Me.radioLayouts.Location = New System.Drawing.Point(4, 73)
        Me.radioLayouts.Name = "radioLayouts"
        Me.radioLayouts.Size = New System.Drawing.Size(62, 17)
        Me.radioLayouts.TabIndex = 3
        Me.radioLayouts.Text = "Layouts"
        Me.radioLayouts.UseVisualStyleBackColor = True
        '
        'radioIncludes
        '
        Me.radioIncludes.AutoSize = True
        Me.radioIncludes.Checked = True
        Me.radioIncludes.Location = New System.Drawing.Point(4, 50)
        Me.radioIncludes.Name = "radioIncludes"
        Me.radioIncludes.Size = New System.Drawing.Size(65, 17)
        Me.radioIncludes.TabIndex = 2
        Me.radioIncludes.TabStop = True
        Me.radioIncludes.Text = "Includes"
        Me.radioIncludes.UseVisualStyleBackColor = True
        '
        'radioRR
        '
        Me.radioRR.AutoSize = True
        Me.radioRR.Location = New System.Drawing.Point(4, 27)
        Me.radioRR.Name = "radioRR"
        Me.radioRR.Size = New System.Drawing.Size(96, 17)
        Me.radioRR.TabIndex = 1
        Me.radioRR.Text = "Realtime Rules"
        Me.radioRR.UseVisualStyleBackColor = True
        '
        'radioBFWSC
        '
        Me.radioBFWSC.AutoSize = True
        Me.radioBFWSC.Location = New System.Drawing.Point(4, 4)
        Me.radioBFWSC.Name = "radioBFWSC"
        Me.radioBFWSC.Size = New System.Drawing.Size(191, 17)
        Me.radioBFWSC.TabIndex = 0
        Me.radioBFWSC.Text = "Brief Forms/Word Swaps/ Conflicts"
        Me.radioBFWSC.UseVisualStyleBackColor = True
        Me.radioBFWSC.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.radioDontShowCurrent)
        Me.Panel2.Controls.Add(Me.radioCurrentFiles)
        Me.Panel2.Location = New System.Drawing.Point(474, 37)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(252, 100)
        Me.Panel2.TabIndex = 7
        '
        'radioDontShowCurrent
        '
        Me.radioDontShowCurrent.AutoSize = True
        Me.radioDontShowCurrent.Location = New System.Drawing.Point(4, 73)
        Me.radioDontShowCurrent.Name = "radioDontShowCurrent"
        Me.radioDontShowCurrent.Size = New System.Drawing.Size(141, 17)
        Me.radioDontShowCurrent.TabIndex = 1
        Me.radioDontShowCurrent.Text = "Don't Show Current Files"
        Me.radioDontShowCurrent.UseVisualStyleBackColor = True
        '
        'radioCurrentFiles
        '
        Me.radioCurrentFiles.AutoSize = True
        Me.radioCurrentFiles.Checked = True
        Me.radioCurrentFiles.Location = New System.Drawing.Point(3, 50)
        Me.radioCurrentFiles.Name = "radioCurrentFiles"
        Me.radioCurrentFiles.Size = New System.Drawing.Size(113, 17)
        Me.radioCurrentFiles.TabIndex = 0
        Me.radioCurrentFiles.TabStop = True
        Me.radioCurrentFiles.Text = "Show Current Files"
        Me.radioCurrentFiles.UseVisualStyleBackColor = True
        '
        'btnFulltransfer
        '
        Me.btnFulltransfer.Location = New System.Drawing.Point(311, 439)
        Me.btnFulltransfer.Name = "btnFulltransfer"
        Me.btnFulltransfer.Size = New System.Drawing.Size(154, 36)
        Me.btnFulltransfer.TabIndex = 8
        Me.btnFulltransfer.Text = "Transfer All files for All Products"
        Me.btnFulltransfer.UseVisualStyleBackColor = True
        '
        'TransferRTFFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 477)
        Me.Controls.Add(Me.btnFulltransfer)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblProgram)
        Me.Controls.Add(Me.cboOtherPrograms)
        Me.Controls.Add(Me.btnTransferAll)
        Me.Controls.Add(Me.btnTransferSingle)
        Me.Controls.Add(Me.DestinationList)
        Me.Controls.Add(Me.SourceList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(790, 516)
        Me.Name = "TransferRTFFiles"
        Me.Text = "Transfer RTF Files"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SourceList As System.Windows.Forms.ListBox
    Friend WithEvents DestinationList As System.Windows.Forms.ListBox
    Friend WithEvents btnTransferSingle As System.Windows.Forms.Button
    Friend WithEvents btnTransferAll As System.Windows.Forms.Button
    Friend WithEvents cboOtherPrograms As System.Windows.Forms.ComboBox
    Friend WithEvents lblProgram As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents radioLayouts As System.Windows.Forms.RadioButton
    Friend WithEvents radioIncludes As System.Windows.Forms.RadioButton
    Friend WithEvents radioRR As System.Windows.Forms.RadioButton
    Friend WithEvents radioBFWSC As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents radioDontShowCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents radioCurrentFiles As System.Windows.Forms.RadioButton
    Friend WithEvents btnFulltransfer As System.Windows.Forms.Button
End Class
