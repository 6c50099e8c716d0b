Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Restore form that lists only zips with the Backup prefix. Its "Restore" caption makes Go pass
''' True as the restore flag to Import.
''' </summary>
Public Class ImportJobsSystemBackup

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Text = "Restore System"
        btnImport.Text = "Restore"

        ' Just do zipped jobs for archiving.
        mFirstSetType = JobSet.SetType.Backup

        ' Voice data is included by default for restores.
        CType(UltraToolbarsManager.Tools("Include Voice Data"), StateButtonTool).Checked = True
    End Sub
End Class
