Public Class FilesDisplay
    Inherits Form

    Private mFiles() As DisplayedFile
    Private mStatus As StatusWrapper
    Public Sub New(ByVal sFiles() As String, ByVal sText As String, ByVal sStatusMsg As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mStatus = New StatusWrapper(Me.Status)
        mStatus.GoodMsg(sStatusMsg, "Msg")

        ' sFiles must not be Nothing, since GetUpperBound is called on it; an empty array has
        ' upper bound -1, so mFiles becomes empty and the grid shows no rows.
        ReDim mFiles(sFiles.GetUpperBound(0))
        For i As Integer = 0 To sFiles.GetUpperBound(0)
            mFiles(i) = New DisplayedFile(sFiles(i))
        Next i
        ' Binding the array makes the grid build one column per public property of DisplayedFile,
        ' and grd_InitializeLayout then finds those columns by name.
        grd.DataSource = mFiles
        grd.DataBind()
        Utils.SetNullable(grd)
        Me.Text = sText

        ' on Data CDs there is no No (delete file) option
        If UseCustomDataDrive Then
            ' With No hidden, Cancel moves into No's slot, so the two remaining buttons stay side
            ' by side without a gap.
            btnNo.Visible = False
            btnCancel.Left = btnNo.Left
        End If

    End Sub

    ''' <summary>
    ''' Runs while the grid binds, before the form is shown; every column key used here must match a
    ''' DisplayedFile property name, or the lookup fails.
    ''' </summary>
    Private Sub grd_InitializeLayout(ByVal sender As Object, _
            ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        Dim Layout As Infragistics.Win.UltraWinGrid.UltraGridLayout = e.Layout
        Dim aBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim aOverride As Infragistics.Win.UltraWinGrid.UltraGridOverride
        ' Column formatting
        aBand = Layout.Bands(0)
        ' These two columns still exist and hold values but are never shown.
        aBand.Columns("NameOnly").Hidden = True
        aBand.Columns("NameWithExtension").Hidden = True
        aBand.Columns("DisplayDescription").Header.Caption = "Description"
        aBand.Columns("DisplayDescription").Header.VisiblePosition = 1
        aBand.Columns("DisplayName").Header.Caption = "Title"
        aBand.Columns("DisplayName").Header.VisiblePosition = 2
        aBand.Columns("File").Header.VisiblePosition = 3
        aBand.Columns("File").Width = 800
        aBand.Columns("Created").Header.VisiblePosition = 4
        aBand.Columns("Modified").Header.VisiblePosition = 5

        ' Shading of rows
        aOverride = Layout.Override
        ' Rows alternate between the two application grid colours, which keeps wide rows readable.
        With aOverride.RowAppearance
            .BackColor = gAppAppearance.ColorGrid1
        End With
        aOverride.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
    End Sub

End Class
