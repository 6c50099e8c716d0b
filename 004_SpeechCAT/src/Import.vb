''' <summary>
''' Abstract import form: the source path in txtSource drives a rebuild of the list through the
''' subclass's Gather, and the Import button hands control to the subclass's Go. On load, the path
''' defaults to the first burner reported by CdRomDevices, or else the desktop. Toolbar tools select
''' or clear every grid row, or gather again. Most user actions first reset the status bar through
''' mStatus.
''' </summary>
Public MustInherit Class Import
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wraps the Status bar; it is created after InitializeComponent, because Status does not exist
    ''' before that call.
    ''' </summary>
    Protected mStatus As StatusWrapper

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mStatus = New StatusWrapper(Me.Status)
    End Sub

#Region "Import Handling"

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        mStatus.Reset()

        Cursor = Cursors.WaitCursor
        BrowseForFolder(Me, txtSource.Text)
        Cursor = Cursors.Default
    End Sub

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        'Apply banding
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand
        ' Only band 0 is styled, since the designer sets the grid to a single band.
        band = e.Layout.Bands(0)
        band.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
        band.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
    End Sub

    ''' <summary>
    ''' Called on every source path change and on Refresh; the subclass decides what the grid lists.
    ''' </summary>
    Protected MustOverride Sub Gather()

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Select Case e.Tool.Key
            Case "Select All"
                SelectAll()
                Exit Sub
            Case "Unselect All"
                UnSelectAll()
                Exit Sub
            ' Refresh has no body and no Exit Sub, so it drops out of the Select and reaches
            ' Gather, while unknown keys exit first.
            Case "Refresh"
            Case Else
                Exit Sub
        End Select

        Gather()
    End Sub

    Private Sub SelectAll()
        'Loop through all items to set the selected property.
        Dim i As Integer

        For i = 0 To grd.Rows.Count - 1
            grd.Rows(i).Selected = True
        Next
    End Sub
    Private Sub UnSelectAll()
        'Loop through all items to set the selected property.
        Dim i As Integer

        For i = 0 To grd.Rows.Count - 1
            grd.Rows(i).Selected = False
        Next
    End Sub

    ''' <summary>
    ''' In this class, only the Import button calls it.
    ''' </summary>
    Protected MustOverride Sub Go()

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Go()
    End Sub

    ''' <summary>
    ''' Every change to the source path, whether typed or set by the Load handler, resets the status
    ''' and gathers again.
    ''' </summary>
    Private Sub txtSource_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSource.ValueChanged
        mStatus.Reset()
        Gather()
    End Sub

    Private Sub grd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Click
        mStatus.Reset()
    End Sub

    Private Sub Import_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim d As New CdRomDevices

            ' The burner is used only when CdRomDevices reports a non-empty name; Nothing or an
            ' empty name falls back to the desktop.
            If Not d.FirstBurner Is Nothing AndAlso d.FirstBurner.Length > 0 Then
                txtSource.Text = d.FirstBurner
            Else
                txtSource.Text = AddTrailingSlash(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
            End If
        Catch ex As Exception
            ' Any failure while probing drives is logged and the user is asked to choose the
            ' folder, with the desktop still set as the path.
            gLogger.WriteException(ex, "Import", "Import_Load")

            txtSource.Text = AddTrailingSlash(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))

            mStatus.AttentionMsg("Unable to determine import drive on this computer.  Please select the location of the file(s) to import.")
        End Try
    End Sub
#End Region

End Class
