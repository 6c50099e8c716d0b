<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSImagesEditor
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
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSImagesEditor))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.txtName = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chkNumberTillEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkLastPageFromEnd = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.txtLastPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.txtFirstPage = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.txtLeft = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.txtTop = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.txtImagePath = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.btnBrowse = New Infragistics.Win.Misc.UltraButton
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLastPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirstPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtImagePath, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 265)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(421, 23)
        Me.Status.TabIndex = 0
        Me.Status.Text = "UltraStatusBar1"
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Location = New System.Drawing.Point(137, 240)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 25)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(213, 240)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 25)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'UltraLabel1
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 12)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(54, 23)
        Me.UltraLabel1.TabIndex = 4
        Me.UltraLabel1.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(72, 14)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(310, 21)
        Me.txtName.TabIndex = 1
        '
        'chkNumberTillEnd
        '
        Me.chkNumberTillEnd.Location = New System.Drawing.Point(72, 123)
        Me.chkNumberTillEnd.Name = "chkNumberTillEnd"
        Me.chkNumberTillEnd.Size = New System.Drawing.Size(270, 20)
        Me.chkNumberTillEnd.TabIndex = 5
        Me.chkNumberTillEnd.Text = "Use Till End Of Document"
        '
        'chkLastPageFromEnd
        '
        Me.chkLastPageFromEnd.Location = New System.Drawing.Point(72, 97)
        Me.chkLastPageFromEnd.Name = "chkLastPageFromEnd"
        Me.chkLastPageFromEnd.Size = New System.Drawing.Size(270, 20)
        Me.chkLastPageFromEnd.TabIndex = 4
        Me.chkLastPageFromEnd.Text = "Count Last Page From End Of Document"
        '
        'txtLastPage
        '
        Me.txtLastPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtLastPage.Location = New System.Drawing.Point(72, 69)
        Me.txtLastPage.Name = "txtLastPage"
        Me.txtLastPage.Size = New System.Drawing.Size(141, 21)
        Me.txtLastPage.TabIndex = 3
        '
        'UltraLabel3
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance2
        Me.UltraLabel3.Location = New System.Drawing.Point(0, 67)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel3.TabIndex = 16
        Me.UltraLabel3.Text = "Last Page:"
        '
        'txtFirstPage
        '
        Me.txtFirstPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtFirstPage.Location = New System.Drawing.Point(72, 41)
        Me.txtFirstPage.Name = "txtFirstPage"
        Me.txtFirstPage.Size = New System.Drawing.Size(141, 21)
        Me.txtFirstPage.TabIndex = 2
        '
        'UltraLabel2
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance3
        Me.UltraLabel2.Location = New System.Drawing.Point(0, 39)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel2.TabIndex = 14
        Me.UltraLabel2.Text = "First Page:"
        '
        'txtLeft
        '
        Me.txtLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtLeft.Location = New System.Drawing.Point(72, 176)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(141, 21)
        Me.txtLeft.TabIndex = 7
        '
        'UltraLabel6
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance4
        Me.UltraLabel6.Location = New System.Drawing.Point(0, 174)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel6.TabIndex = 22
        Me.UltraLabel6.Text = "Left:"
        '
        'txtTop
        '
        Me.txtTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtTop.Location = New System.Drawing.Point(72, 149)
        Me.txtTop.Name = "txtTop"
        Me.txtTop.Size = New System.Drawing.Size(141, 21)
        Me.txtTop.TabIndex = 6
        '
        'UltraLabel5
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance5
        Me.UltraLabel5.Location = New System.Drawing.Point(0, 147)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel5.TabIndex = 20
        Me.UltraLabel5.Text = "Top:"
        '
        'txtImagePath
        '
        Me.txtImagePath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtImagePath.Location = New System.Drawing.Point(72, 203)
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.Size = New System.Drawing.Size(228, 21)
        Me.txtImagePath.TabIndex = 8
        '
        'UltraLabel4
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance6
        Me.UltraLabel4.Location = New System.Drawing.Point(0, 201)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel4.TabIndex = 24
        Me.UltraLabel4.Text = "Image Path:"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBrowse.Location = New System.Drawing.Point(306, 203)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(76, 25)
        Me.btnBrowse.TabIndex = 25
        Me.btnBrowse.Text = "Browse"
        '
        'FSImagesEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(421, 288)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtImagePath)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.txtLeft)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.txtTop)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.chkNumberTillEnd)
        Me.Controls.Add(Me.chkLastPageFromEnd)
        Me.Controls.Add(Me.txtLastPage)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.txtFirstPage)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FSImagesEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Image Section"
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLastPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFirstPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtImagePath, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkNumberTillEnd As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLastPageFromEnd As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtLastPage As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFirstPage As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLeft As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTop As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtImagePath As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
End Class
