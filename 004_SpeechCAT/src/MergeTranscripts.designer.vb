Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Partial Class MergeTranscripts
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtWords As TXTextControl.TextControl
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCopy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtDestination As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Private WithEvents grdAvailable As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblDestinationJob As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Private WithEvents grdSelections As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnRemove As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnDown As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnUp As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnMerge As Infragistics.Win.Misc.UltraButton
    Friend WithEvents splitter As System.Windows.Forms.Splitter

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim StatusPanel7 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MergeTranscripts))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.grdAvailable = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.splitter = New System.Windows.Forms.Splitter()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnMerge = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.lblDestinationJob = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.grdSelections = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.btnRemove = New Infragistics.Win.Misc.UltraButton()
        Me.btnDown = New Infragistics.Win.Misc.UltraButton()
        Me.btnUp = New Infragistics.Win.Misc.UltraButton()
        Me.txtWords = New TXTextControl.TextControl()
        CType(Me.grdAvailable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.grdSelections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 441)
        Me.Status.Name = "Status"
        StatusPanel7.Key = "Msg"
        StatusPanel7.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {StatusPanel7})
        Me.Status.Size = New System.Drawing.Size(590, 23)
        Me.Status.TabIndex = 28
        '
        'grdAvailable
        '
        Me.grdAvailable.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdAvailable.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grdAvailable.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdAvailable.DisplayLayout.Override.NullText = ""
        Me.grdAvailable.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdAvailable.Location = New System.Drawing.Point(0, 0)
        Me.grdAvailable.Name = "grdAvailable"
        Me.grdAvailable.Size = New System.Drawing.Size(590, 223)
        Me.grdAvailable.TabIndex = 37
        Me.grdAvailable.Text = "Jobs With Text To Merge"
        '
        'splitter
        '
        Me.splitter.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.splitter.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitter.Location = New System.Drawing.Point(0, 223)
        Me.splitter.Name = "splitter"
        Me.splitter.Size = New System.Drawing.Size(590, 3)
        Me.splitter.TabIndex = 38
        Me.splitter.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnMerge)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.lblDestinationJob)
        Me.Panel1.Controls.Add(Me.UltraLabel2)
        Me.Panel1.Controls.Add(Me.grdSelections)
        Me.Panel1.Controls.Add(Me.btnRemove)
        Me.Panel1.Controls.Add(Me.btnDown)
        Me.Panel1.Controls.Add(Me.btnUp)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 226)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(590, 215)
        Me.Panel1.TabIndex = 39
        '
        'btnMerge
        '
        Me.btnMerge.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnMerge.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnMerge.Location = New System.Drawing.Point(220, 186)
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.Size = New System.Drawing.Size(75, 23)
        Me.btnMerge.TabIndex = 64
        Me.btnMerge.Text = "Merge"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(298, 186)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 62
        Me.btnCancel.Text = "Close"
        '
        'lblDestinationJob
        '
        Appearance3.ForeColor = System.Drawing.Color.Navy
        Me.lblDestinationJob.Appearance = Appearance3
        Me.lblDestinationJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDestinationJob.Location = New System.Drawing.Point(100, 4)
        Me.lblDestinationJob.Name = "lblDestinationJob"
        Me.lblDestinationJob.Size = New System.Drawing.Size(486, 18)
        Me.lblDestinationJob.TabIndex = 60
        Me.lblDestinationJob.Text = "None."
        '
        'UltraLabel2
        '
        Appearance4.ForeColor = System.Drawing.Color.Maroon
        Me.UltraLabel2.Appearance = Appearance4
        Me.UltraLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel2.Location = New System.Drawing.Point(4, 4)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(92, 18)
        Me.UltraLabel2.TabIndex = 59
        Me.UltraLabel2.Text = "Destination Job:"
        '
        'grdSelections
        '
        Me.grdSelections.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdSelections.Location = New System.Drawing.Point(4, 24)
        Me.grdSelections.Name = "grdSelections"
        Me.grdSelections.Size = New System.Drawing.Size(504, 156)
        Me.grdSelections.TabIndex = 58
        Me.grdSelections.Text = "Selected Jobs"
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Location = New System.Drawing.Point(512, 84)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove.TabIndex = 57
        Me.btnRemove.Text = "Remove"
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Location = New System.Drawing.Point(512, 54)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(75, 23)
        Me.btnDown.TabIndex = 56
        Me.btnDown.Text = "Move Down"
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Location = New System.Drawing.Point(512, 24)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(75, 23)
        Me.btnUp.TabIndex = 55
        Me.btnUp.Text = "Move Up"
        '
        'txtWords
        '
        Me.txtWords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWords.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtWords.Location = New System.Drawing.Point(0, 0)
        Me.txtWords.Name = "txtWords"
        Me.txtWords.Size = New System.Drawing.Size(590, 464)
        Me.txtWords.TabIndex = 40
        Me.txtWords.ViewMode = TXTextControl.ViewMode.DraftMode
        Me.txtWords.Visible = False
        '
        'MergeTranscripts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(590, 464)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.splitter)
        Me.Controls.Add(Me.grdAvailable)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.txtWords)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MergeTranscripts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Merge Transcripts"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdAvailable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.grdSelections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
