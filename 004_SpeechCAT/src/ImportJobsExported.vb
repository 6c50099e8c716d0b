Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Lists two kinds of sets in one grid: zipped export sets found through the base Gather, and
''' unzipped archive folders in the source folder.
''' </summary>
Public Class ImportJobsExported

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Text = "Import Jobs"
        ' Makes the base Gather pick only zips whose names start with the Export prefix.
        mFirstSetType = JobSet.SetType.Export

        If gProduct.MediaController Then
            With UltraToolbarsManager.Tools
                .Item("Include Voice Data").SharedProps.Visible = False
                ' Unchecked as well as hidden, so Go reads False for voice data under
                ' MediaController.
                CType(.Item("Include Voice Data"), StateButtonTool).Checked = False
            End With
        End If
    End Sub

    'Populate the grid with exchanged jobs.
    Protected Overrides Sub Gather()
        Dim i As Integer
        Dim sDirs() As String
        Dim sType As String = Nothing

        Try
            ' Safety measure in case user deletes files from the drive in question
            If Not IO.Directory.Exists(txtSource.Text) Then
                ' Returns without touching the grid, so any earlier list stays on screen.
                Exit Sub
            End If

            ' First pick up zipped jobs created by SCAT.
            MyBase.Gather()

            ' Now gather unzipped directories.
            sDirs = IO.Directory.GetDirectories(txtSource.Text)
            ' MyBase.Gather has already reset miCount and mJobSet, so these folders are appended
            ' after the zipped sets.
            For i = 0 To sDirs.GetUpperBound(0)
                sType = Utils.GetFirstFolder(sDirs(i).ToUpper)
                ' A folder matches in either of two cases. The first is when its uppercased full
                ' path, read from the fourth character (just past a drive root such as "D:\"),
                ' starts with the Archive prefix. The second is when the value returned by
                ' GetFirstFolder starts with that prefix.
                If Mid(sDirs(i).ToUpper, 4, JobSet.Prefix(JobSet.SetType.Archive).Length) = JobSet.Prefix(JobSet.SetType.Archive) OrElse _
                   Strings.Left(sType, JobSet.Prefix(JobSet.SetType.Archive).Length) = JobSet.Prefix(JobSet.SetType.Archive) Then
                    ' Create new space in array for import job to be set.
                    ReDim Preserve mJobSet(miCount)
                    mJobSet(miCount) = New JobSetCopied(sDirs(i), JobSet.SetType.Archive, Me.Status)
                    miCount += 1
                End If
            Next i

            ' Rebinding is needed because ReDim Preserve created a new array, and the base Gather
            ' had bound the old one.
            grd.DataSource = mJobSet
        Catch ex As Exception
            gLogger.WriteException(ex, "ImportJobsExported", "Gather")
            mStatus.ErrorMsg("There was a problem with the import.")
        End Try
    End Sub
End Class
