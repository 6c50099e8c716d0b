<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class KeyPadInspector
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KeyPadInspector))
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.grd = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Comm = New AxMSCommLib.AxMSComm
        Me.cboCommand = New Infragistics.Win.UltraWinGrid.UltraCombo
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Comm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCommand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 243)
        Me.Status.Name = "Status"
        Appearance2.BackColor = System.Drawing.Color.Black
        Appearance2.ForeColor = System.Drawing.Color.Lime
        Appearance2.TextHAlignAsString = "Center"
        UltraStatusPanel1.Appearance = Appearance2
        UltraStatusPanel1.Key = "Letter"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel1.Text = "None."
        UltraStatusPanel1.Width = 40
        UltraStatusPanel2.Key = "Msg"
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel3.Key = "Connect"
        UltraStatusPanel3.KeyStateInfo.OffText = "Connect"
        UltraStatusPanel3.KeyStateInfo.OnText = "Connected"
        UltraStatusPanel3.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.StateButton
        UltraStatusPanel3.Text = "Connect"
        UltraStatusPanel3.Width = 60
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2, UltraStatusPanel3})
        Me.Status.Size = New System.Drawing.Size(288, 23)
        Me.Status.TabIndex = 25
        Me.Status.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'grd
        '
        Me.grd.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grd.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.grd.DisplayLayout.GroupByBox.ShowBandLabels = Infragistics.Win.UltraWinGrid.ShowBandLabels.ColumnBar
        Me.grd.DisplayLayout.MaxColScrollRegions = 1
        Me.grd.DisplayLayout.MaxRowScrollRegions = 1
        Me.grd.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grd.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grd.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
        Me.grd.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.grd.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grd.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.grd.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.grd.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        Me.grd.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.[Select]
        Me.grd.DisplayLayout.Override.NullText = ""
        Me.grd.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grd.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Fixed
        Me.grd.DisplayLayout.Override.RowSizingArea = Infragistics.Win.UltraWinGrid.RowSizingArea.RowSelectorsOnly
        Me.grd.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grd.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grd.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grd.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grd.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.Location = New System.Drawing.Point(0, 0)
        Me.grd.Name = "grd"
        Me.grd.Size = New System.Drawing.Size(288, 243)
        Me.grd.TabIndex = 57
        Me.grd.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnRowChange
        '
        'Comm
        '
        Me.Comm.Enabled = True
        Me.Comm.Location = New System.Drawing.Point(125, 114)
        Me.Comm.Name = "Comm"
        Me.Comm.OcxState = CType(resources.GetObject("Comm.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Comm.Size = New System.Drawing.Size(38, 38)
        Me.Comm.TabIndex = 62
        '
        'cboCommand
        '
        Me.cboCommand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCommand.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboCommand.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cboCommand.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboCommand.Location = New System.Drawing.Point(14, 16)
        Me.cboCommand.Name = "cboCommand"
        Me.cboCommand.Size = New System.Drawing.Size(244, 20)
        Me.cboCommand.TabIndex = 63
        Me.cboCommand.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.cboCommand.Visible = False
        '
        'KeyPadInspector
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(288, 266)
        Me.Controls.Add(Me.cboCommand)
        Me.Controls.Add(Me.Comm)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "KeyPadInspector"
        Me.Text = "Numeric Key Pad"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Comm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCommand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents grd As Infragistics.Win.UltraWinGrid.UltraGrid

    Friend WithEvents Comm As AxMSCommLib.AxMSComm
    Private WithEvents cboCommand As Infragistics.Win.UltraWinGrid.UltraCombo
End Class
