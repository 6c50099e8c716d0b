Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic

''' <summary>
''' Whole-job variant of ExportArchive. It sizes jobs by their total size column and marks them with
''' ArchivedJob instead of ArchivedAudio.
''' </summary>
Public Class ExportArchiveJob
    Inherits ExportArchive

#Region "Methods"

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal fFromCourtroom As Boolean)
        MyBase.New(fFromCourtroom)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Text = "Job Archive"
        ' TotalSizeKb matches the column shown in grd_InitializeLayout, and mfUseAllFiles is True
        ' here while the audio archive sets it False.
        msSizeFieldName = "TotalSizeKb"
        mfUseAllFiles = True
        Dim tool As Infragistics.Win.UltraWinToolbars.StateButtonTool
        ' Include Audio is forced on and hidden for a job archive; ExportExportJob runs this
        ' constructor first and then makes the toggle visible again.
        tool = CType(UltraToolbarsManager.Toolbars(0).Tools("Include Audio"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        tool.Checked = True
        tool.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.False

    End Sub

#End Region

#Region " Overrides "

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)
            ' The audio size is hidden in favour of the total size, formatted with comma grouping,
            ' so 2500000 shows as 2,500,000 and zero shows as blank.
            .Columns().Item("AudioSizeKb").Hidden = True
            With .Columns().Item("TotalSizeKb")
                .Format = "###,###,###,###,###,###,###,###"
                .Header.Caption = "Total Size (KB)"
                .CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                .Hidden = False
            End With

            'Hide the job style columns that are not used in the archive grid
            .Columns().Item("UseJobStyleFile").Hidden = True
            .Columns().Item("JobStyleFile").Hidden = True
        End With

        HideColumns(e.Layout.Bands(0))
    End Sub

#End Region

#Region " Methods "
    Protected Overrides Sub SetArchiveBit(ByVal oJob As Job)
        oJob.ArchivedJob = True
    End Sub

    ''' <summary>
    ''' Only ArchivedJob decides here; unlike the audio archive, ShowInAudioArchive is not
    ''' consulted.
    ''' </summary>
    Protected Overrides Function IsArchived(ByVal oJob As Job) As Boolean
        IsArchived = oJob.ArchivedJob
    End Function

#End Region

#End Region
End Class
