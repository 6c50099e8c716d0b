Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic

''' <summary>
''' Audio-only variant of ExportArchive. It points msSizeFieldName at the audio size column and
''' overrides how a job is marked archived and how that mark is tested.
''' </summary>
Public Class ExportArchiveAudio
    Inherits SpeechCAT.ExportArchive
#Region " Windows Form Designer generated code "

    Public Sub New(ByVal fFromCourtroom As Boolean)
        MyBase.New(fFromCourtroom)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Text = "Audio Archive"
        ' AudioSizeKb matches the column shown in grd_InitializeLayout, and mfUseAllFiles is False
        ' here while the job archive sets it True.
        msSizeFieldName = "AudioSizeKb"
        mfUseAllFiles = False
        Dim tool As Infragistics.Win.UltraWinToolbars.StateButtonTool
        ' Audio is always part of an audio archive, so the Include Audio toggle is forced on and
        ' hidden, and the user can't turn it off.
        tool = CType(UltraToolbarsManager.Toolbars(0).Tools("Include Audio"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        tool.Checked = True
        tool.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.False
    End Sub

#End Region

#Region " Declarations "


#End Region

#Region "Overrides"

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)
        ' Only the audio size stays visible, and the format groups digits with commas, so 1234567
        ' shows as 1,234,567 while a zero size shows as an empty cell.
        band.Columns().Item("TotalSizeKb").Hidden = True
        With band.Columns().Item("AudioSizeKb")
            .Header.Caption = "Audio Size (KB)"
            .CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Format = "###,###,###,###,###,###,###,###"
            .Hidden = False
        End With

        HideColumns(e.Layout.Bands(0))
    End Sub

#End Region

#Region "Methods"
    Protected Overrides Sub SetArchiveBit(ByVal oJob As Job)
        oJob.ArchivedAudio = True
    End Sub

    ''' <summary>
    ''' A job counts as archived when its audio is already archived, and also when it is not flagged
    ''' to appear in the audio archive.
    ''' </summary>
    Protected Overrides Function IsArchived(ByVal oJob As Job) As Boolean
        IsArchived = (oJob.ArchivedAudio = True) OrElse Not oJob.ShowInAudioArchive
    End Function

#End Region
End Class
