Option Explicit On

''' <summary>
''' Modal picker that fills the grid from the style files when it loads, and on OK builds
''' SelectedStyle from the chosen row for the caller to read.
''' </summary>
Public Class SpeechCat6Style
    Dim mfIgnoreSelectionChange As Boolean
    Dim mfIgnoreClickEvent As Boolean
	Dim sStyleName() As String
    Dim mScatStyles() As SCAT6Style
    Dim mSelectedStyle As SCAT6Style

    'Form Designer
    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
    Public ReadOnly Property SelectedStyle() As SCAT6Style
        Get
            ' Only btnOK_Click sets this, so after Cancel a newly shown dialog still returns
            ' Nothing.
            Return mSelectedStyle
        End Get
    End Property
    Protected Sub Gather()
        Dim styleList() As String = Nothing
        Dim fileList() As String = Nothing
        Dim ini As Ini
        Dim i As Integer

        ' fileList is filled by this call, and both arrays below are sized from it, so index i
        ' refers to the same file in all three.
        Sharp.FileUtils.GetFileList(gProduct.PathStyle, "style", fileList, True)
        ReDim styleList(fileList.Length - 1)
        ReDim mScatStyles(fileList.Length - 1)
        For i = 0 To fileList.Length - 1
            ini = New Ini(fileList(i), "", "")
            With ini
                .Section = "General"
                .Key = "Title"
                ' The Title value from each file's General section becomes the name shown in the
                ' grid.
                .GetValue(styleList(i), "", False)
            End With
            mScatStyles(i) = New SCAT6Style(styleList(i), fileList(i))
        Next

        grd.DataSource = mScatStyles

    End Sub
    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)
            With .Columns("Title")
                .Width = 300
                .Header.Caption = "Style Name"
            End With

            ' File stays bound but hidden, so btnOK_Click can still read the path from the
            ' selected row.
            .Columns("File").Hidden = True

            'Configures the banding in the grid
            With .Override
                .RowAppearance.BackColor = gAppAppearance.ColorGrid1()
                .RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
            End With
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The grid allows at most one selected row, so Title and File both come from that row.
        mSelectedStyle = New SCAT6Style

        With mSelectedStyle
            GetSelectedValue(grd, "Title", .Title, 0)
            GetSelectedValue(grd, "File", .File, 0)
        End With

    End Sub

    Private Sub SpeechCat6Import_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gather runs on Load so the grid is filled before the dialog is shown.
        Gather()
    End Sub

End Class
