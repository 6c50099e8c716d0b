Option Explicit On 

Imports System.IO
Imports Sharp
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports UtteranceStreamLib
Public Class MergeTranscripts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The job every selected transcript is appended into; it is built from the path passed to the
    ''' constructor and is never listed among the available jobs.
    ''' </summary>
    Private mJobDestination As Job
    ''' <summary>
    ''' Candidate jobs bound to grdAvailable, grown one slot at a time by Gather; miCount holds how
    ''' many slots are filled.
    ''' </summary>
    Private mJobs As Job()
    Private miCount As Integer

    Private mStatus As StatusWrapper
    Private mWidthsAvailable As ColumnWidths
    Private mWidthsSelected As ColumnWidths
    ''' <summary>
    ''' Shared by both grids so that InitializeLayout can use what Reset and NextJob collected while
    ''' scanning the available jobs.
    ''' </summary>
    Private mJobFieldDisplayInfo As New JobFieldDisplayInfo
    ''' <summary>
    ''' The merge list in merge order, bound to grdSelections; miSelectedCount always matches its
    ''' length, so the next double-click can ReDim to that count and write into the new last slot.
    ''' </summary>
    Private mJobsSelected As Job()
    Private miSelectedCount As Integer

    ''' <summary>
    ''' Column widths for each grid are saved under their own Section name, so the two layouts are
    ''' remembered apart.
    ''' </summary>
    Public Sub New(ByVal sDestinationFile As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mStatus = New StatusWrapper(Status)
        mJobDestination = New Job(sDestinationFile)
        mWidthsAvailable = New ColumnWidths(grdAvailable)
        mWidthsAvailable.Section = "MergeTranscriptsAvalilable"
        mWidthsSelected = New ColumnWidths(grdSelections)
        mWidthsSelected.Section = "MergeTranscriptsSelected"
        lblDestinationJob.Text = mJobDestination.Title & ", " & mJobDestination.Created

    End Sub

    ''' <summary>
    ''' Scans job files under gProduct.PathJob and keeps only those whose rich text file exists on
    ''' disk and that are not the destination job.
    ''' </summary>
    Protected Sub Gather()
        Try
            Dim asDirectories() As String = Nothing
            Dim jobAdd As Job
            Dim i As Integer
            miCount = 0
            Dim iLimit As Integer = 0

            ' A limit of zero is passed when LoadAllJobs is set; otherwise JobAmountLimit caps how
            ' many files GetFileList returns.
            If gOptions.LoadAllJobs = False Then iLimit = gOptions.JobAmountLimit

            If Sharp.FileUtils.GetFileList(gProduct.PathJob, "job", asDirectories, iLimit) = True Then
                For i = 0 To UBound(asDirectories)
                    jobAdd = New Job(asDirectories(i))
                    If IO.File.Exists(jobAdd.RichTextFile) Then
                        If DisplayedJob.IsEqual(jobAdd, mJobDestination) = False Then
                            ReDim Preserve mJobs(miCount)
                            mJobs(miCount) = New Job(asDirectories(i))
                            ' The first kept job goes to Reset and each later one to NextJob, so
                            ' the display info covers the whole list.
                            If miCount = 0 Then
                                mJobFieldDisplayInfo.Reset(mJobs(miCount))
                            Else
                                mJobFieldDisplayInfo.NextJob(mJobs(miCount))
                            End If
                            miCount += 1
                        End If
                    End If
                Next
                'the collection is worked on in memory with a binding manager
                With grdAvailable
                    ' The grid is bound only when GetFileList succeeds; a failure leaves
                    ' grdAvailable unbound.
                    .DataSource = mJobs
                    .DataBind()
                    SetNullable(grdAvailable)
                End With
            End If
        Catch exp As Exception
            gLogger.WriteException(exp, "MergeTranscripts", "GatherAvailable")
        End Try
    End Sub
  
    Private Sub grdAvailable_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdAvailable.InitializeLayout
        Try
            Dim oBand As UltraGridBand = e.Layout.Bands(0)
            ' Marks DisplayDate as sorted in descending order in the available list.
            oBand.Columns("DisplayDate").SortIndicator = SortIndicator.Descending
            oBand.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
            oBand.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
            mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), False, False, False)
        Catch exp As Exception
            gLogger.WriteException(exp, "MergeTranscripts", "Available")
        End Try
    End Sub

    ''' <summary>
    ''' Gather must run before a row can be activated, because the grid has no rows until mJobs is
    ''' bound.
    ''' </summary>
    Private Sub MergeTranscripts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mStatus.AttentionMsg("Double-click the job(s) to merge in order, and then select Merge to create a single document.")
            Gather()
            If grdAvailable.Rows.Count > 0 Then
                ' Activates the row at the last list index, which is the last job Gather kept.
                grdAvailable.ActiveRow = grdAvailable.Rows.GetRowWithListIndex(grdAvailable.Rows.Count - 1)
            End If
        Catch exp As Exception
            gLogger.WriteException(exp, "MergeTranscripts", "Load")
        End Try
    End Sub

    ''' <summary>
    ''' Moves a job from the available list to the end of the merge list. The row stays in
    ''' grdAvailable but is hidden, so it cannot be double-clicked again.
    ''' </summary>
    Private Sub grdAvailable_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAvailable.DoubleClick
        Dim sFile As String = Nothing
        If GetSelectedValue(grdAvailable, "File", sFile, 0) = False Then
            mStatus.WarningMsg("Please select a job to add to the merge list.")
            Exit Sub
        Else
            mStatus.Reset()
        End If

        FindAndShow(grdAvailable, sFile, True)
        ReDim Preserve mJobsSelected(miSelectedCount)
        mJobsSelected(miSelectedCount) = New Job(sFile)
        ' With one job already listed, miSelectedCount is 1 and the array is resized to upper
        ' bound 1; the new job goes into slot 1 and the count becomes 2.
        miSelectedCount += 1
        ' The whole array is rebound after each change, so the grid shows rows in array order.
        With grdSelections
            .DataSource = mJobsSelected
            .DataBind()
            SetNullable(grdSelections)
            mWidthsSelected.Size()
        End With
    End Sub

    ''' <summary>
    ''' This layout sets no sort indicator, so rows keep the array order that Merge follows.
    ''' </summary>
    Private Sub grdSelections_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdSelections.InitializeLayout
        Try
            Dim oBand As UltraGridBand = e.Layout.Bands(0)
            oBand.Override.RowAppearance.BackColor = gAppAppearance.ColorCourtroom1
            oBand.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorCourtroom2
            mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), False, False, False)
        Catch exp As Exception
            gLogger.WriteException(exp, "MergeTranscripts", "InitializeLayout")
        End Try
    End Sub

    ''' <summary>
    ''' Saves both grids' column widths when the form closes; FirstLoad is cleared after each save.
    ''' </summary>
    Private Sub MergeTranscripts_Closing(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' clean up
        Try
            With mWidthsAvailable
                .Persist()
                .FirstLoad = False
            End With
            With mWidthsSelected
                .Persist()
                .FirstLoad = False
            End With
        Catch exp As Exception
            gLogger.WriteException(exp, "MergeTranscripts", "InitializeLayout")
        End Try
    End Sub

    ''' <summary>
    ''' Hides or shows the first grdAvailable row whose File cell equals sFile and deactivates it.
    ''' It returns True on a match; it returns False when nothing matches or an exception is logged.
    ''' </summary>
    Private Function FindAndShow(ByVal grd As UltraGrid, ByVal sFile As String, ByVal fHide As Boolean) As Boolean
        Try
            With grd
                Dim i As Integer

                For i = 0 To .Rows.Count - 1
                    If .Rows(i).Cells("File").Value = sFile Then
                        .Rows(i).Hidden = fHide
                        .Rows(i).Activated = False
                        Return True
                    End If
                Next
            End With
        Catch exp As Exception
            gLogger.WriteException(exp, "MergeTranscripts", "FindAndShow")
        End Try
    End Function

    ''' <summary>
    ''' Builds the destination text in the hidden txtWords control, taking the merge order from
    ''' grdSelections. Word timing streams are joined only while every job so far supports them.
    ''' Afterwards it saves the destination's text, and its stream if one was built.
    ''' </summary>
    Private Sub Merge()
        Try
            Dim sIn As New UtteranceStreamLib.UtteranceStream
            Dim sOut As New UtteranceStreamLib.UtteranceStream
            Dim iCharLast As Integer
            ' txtWords fills the form; it is made visible only for the merge and kept at the back,
            ' behind the docked panels.
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.Visible = True
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            Dim jJob As Job
            Dim rtb As New Transcript(txtWords, Nothing)
            rtb.Reset()
            Dim fContent As Boolean
            Dim bUseStream As Boolean = False

            ' Streams are merged only when the destination itself uses one and its Version does
            ' not begin with "7".
            If mJobDestination.UseStream AndAlso Strings.Left(mJobDestination.Version, 1) <> "7" Then
                bUseStream = True
            End If

            ' Check the "to merge" Jobs for SpeechCAT 7, if there's:
            ' a) no "Destination" stream (meaning we are not totally starting
            ' with a merging Job that is SpeechCAT 7-ish)
            ' b) at least one "to merge" Job that we need to check
            If bUseStream = False AndAlso mJobDestination.UseStream Then
                ' Shown when the destination uses a stream but its own Version begins with "7".
                MsgBox("Because at least one of the jobs to merge were taken with SpeechCAT 7, Right Click and other functions involving Word Time Stamps will not be available in the newly merged Job.", MsgBoxStyle.Information, "Merging SpeechCAT 7 Job(s)")
            End If

            If bUseStream = True Then
                gLogger.Write("Merge, checking each job for stream.")

                ' Any visible selected job whose Version begins with "7" turns streams off for the
                ' whole merge; after the first such job the scan stops.
                For i As Integer = 0 To grdSelections.Rows.Count - 1
                    If grdSelections.Rows(i).Hidden = False Then
                        jJob = New Job(grdSelections.Rows(i).ListObject.File.ToString())

                        If Strings.Left(jJob.Version, 1) = "7" Then
                            bUseStream = False
                            ' Message that there's a SpeechCAT 7 Job
                            MsgBox("Because at least one of the jobs to merge was taken with SpeechCAT 7, Right Click and other functions involving Word Time Stamps will not be available in the newly merged Job.", MsgBoxStyle.Information, "Merging SpeechCAT 7 Job(s)")
                            ' No reason to check more jobs
                            Exit For
                        End If
                    End If
                Next
            End If

            gLogger.Write("Merge, setting text.")

            ' Existing destination text comes first and already counts as content. A destination
            ' with no file name gets a new unique .rtf name, which SaveFile writes at the end.
            If IO.File.Exists(mJobDestination.RichTextFile) Then
                rtb.LoadFile(mJobDestination.RichTextFile)
                fContent = True
            ElseIf mJobDestination.RichTextFile.Length = 0 Then
                mJobDestination.RichTextFile = UniqueNewFileName(gProduct.PathText, "rtf", Nothing, "", "", "")
            End If

            If bUseStream = True Then
                gLogger.Write("Merge, preparing Destination Stream.")
                ' Appends to the destination's existing stream if it has one. Otherwise a new
                ' stream file name is reserved and sOut starts empty.
                If mJobDestination.StreamFile.Length > 0 AndAlso IO.File.Exists(mJobDestination.StreamFile) = True Then
                    sOut.Load(mJobDestination.StreamFile, Nothing)
                Else
                    mJobDestination.StreamFile = UniqueNewFileName(gProduct.PathText, "stream", Nothing, "", "", "")
                End If
            End If

            Dim sFrom As String = ""
            With grdSelections
                ' With no selected rows nothing is saved, even when the destination already had
                ' text.
                If .Rows.Count = 0 Then fContent = False
                For i As Integer = 0 To .Rows.Count - 1
                    If .Rows(i).Hidden = False Then

                        jJob = New Job(grdSelections.Rows(i).ListObject.File.ToString())

                        gLogger.Write("Merge, setting status for: " & mJobDestination.Title)

                        ' Each merged job is marked with the destination's title, and its title is
                        ' added to sFrom, the comma-separated list that ends up in the
                        ' destination's status.
                        jJob.Status = "Merged To " & mJobDestination.Title
                        If sFrom.Length > 0 Then sFrom &= ", "
                        sFrom &= jJob.Title
                        ' Text is always appended, whether or not this job's stream can be joined.
                        rtb.AppendFile(CType(grdSelections.Rows(i).ListObject.RichTextFile, String))

                        If bUseStream = True Then
                            ' Once any job lacks a stream, bUseStream stays False for the
                            ' remaining jobs, and the destination is saved without a stream.
                            bUseStream = CType(grdSelections.Rows(i).ListObject.UseStream, Boolean)

                            If bUseStream = True Then
                                gLogger.Write("Merge, fixing stream.")
                                sIn.Load(CType(grdSelections.Rows(i).ListObject.StreamFile, String), Nothing)

                                iCharLast = sIn.Length

                                'change stream?
                                If sOut.Length > 0 AndAlso sOut.EndsInNewLine = False Then
                                    ' Ensures the appended job begins on a new line in the stream.
                                    ' A failure drops streams for the rest of the merge, as the
                                    ' note below says.
                                    If sOut.Modify(vbCrLf, "", False, 0, sOut.Length, state_t.state_none, True, False) = False Then
                                        gLogger.Write("Modify Failed at Merge Transcript")
                                        'consider this an error -- can't make every job start on a new line.
                                        bUseStream = False
                                    End If
                                End If
                                ' The job's stream, from character 0 to its Length, is written as
                                ' a chunk to a file and then read back into sOut; either step
                                ' failing turns streams off.
                                If sIn.SaveStreamChunk(gProduct.PathTemp & "blah.txt", 0, iCharLast) = False Then
                                    bUseStream = False
                                ElseIf sOut.AppendStreamChunk(gProduct.PathTemp & "blah.txt", iCharLast) = False Then
                                    bUseStream = False
                                End If
                            End If
                        End If
                        fContent = True
                    End If
                Next
            End With

            ' fContent is False here only when the grid had no rows. Otherwise every visible row,
            ' or an existing destination file, set it.
            If fContent = False Then
                mStatus.ErrorMsg("No text was found to merge.")
            Else
                gLogger.Write("Merge, working on destination job.")

                mJobDestination.Status = "Merged From " & sFrom

                Dim ds As DisplaySet = New DisplaySet(mJobDestination.DisplaySetFile)

                ' Applies the destination's display set colours to the merged text, then gives all
                ' of it the display set's background colour and puts the caret back at the start.
                DisplaySet.SetColorsFromDisplaySet(ds, rtb)

                rtb.SelectAll()
                rtb.SelectionBackColor = ds.ColorBackground
                rtb.SelectionStart = 0

                gLogger.Write("Merge, saving stream.")

                ' When streams were dropped at any point, the destination is switched to have no
                ' stream. This matches the text, which no longer has its timings.
                If bUseStream = True Then
                    sOut.Save(mJobDestination.StreamFile)
                Else
                    mJobDestination.StreamFile = ""
                    mJobDestination.UseStream = False
                End If

                gLogger.Write("Merge, saving text.")
                rtb.SaveFile(mJobDestination.RichTextFile)

                mStatus.AttentionMsg("Merge Transcripts is complete.")
                gLogger.Write("Merge is complete.")
                ' Disabled after a successful merge, so the same jobs cannot be appended to the
                ' destination a second time.
                btnMerge.Enabled = False
            End If
            ' Reached only without an exception; on an error the control stays visible, behind the
            ' other controls.
            txtWords.Visible = False
        Catch exp As Exception
            gLogger.WriteException(exp, "MergeTranscripts", "Merge")
            mStatus.ErrorMsg("There was a problem logged.")
        End Try
    End Sub

    Private Sub btnMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMerge.Click
        Try
            ' Clears the clipboard before merging and logs only when ClearClipboard reports it did
            ' so.
            If ClearClipboard() = True Then gLogger.Write("Cleared the clipboard for merge.")
            Merge()
        Catch exp As Exception
            gLogger.WriteException(exp, "MergeTranscripts", "btnMerge_Click")
            mStatus.ErrorMsg("There was a problem peforming the Merge.")
        End Try
    End Sub

    ''' <summary>
    ''' Each removed job is shown again in grdAvailable and cut out of mJobsSelected. Later entries
    ''' shift down one slot, and the array shrinks by one.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            Dim i As Integer
            Dim j As Integer
            With grdSelections
                If .Selected.Rows.Count = 0 Then
                    mStatus.WarningMsg("Please select a row to remove.")
                    Exit Sub
                Else
                    mStatus.Reset()
                End If
                ' Bindings are cleared before the array changes, and the grid is rebound once
                ' after the loop.
                For i = 0 To .Selected.Rows.Count - 1
                    FindAndShow(grdAvailable, CStr(.Selected.Rows(i).Cells("File").Value), False)
                    .DataBindings.Clear()
                    If mJobsSelected IsNot Nothing Then
                        j = SlowFind(CStr(.Selected.Rows(i).Cells("File").Value))
                        If j >= 0 Then
                            For x As Integer = j To mJobsSelected.GetUpperBound(0) - 1
                                mJobsSelected(x) = mJobsSelected(x + 1)
                            Next
                            ' Removing from a one-job list resizes to upper bound -1, which leaves
                            ' an empty array rather than Nothing.
                            ReDim Preserve mJobsSelected(mJobsSelected.GetUpperBound(0) - 1)
                            miSelectedCount -= 1
                        End If
                    End If
                Next
                .DataSource = mJobsSelected
                .DataBind()
                SetNullable(grdSelections)
            End With
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A linear search by File path; it returns -1 when the array is Nothing or holds no match.
    ''' </summary>
    Private Function SlowFind(ByVal sFile As String) As Integer
        If mJobsSelected Is Nothing Then Return -1
        For i As Integer = 0 To mJobsSelected.GetUpperBound(0)
            If sFile = mJobsSelected(i).File Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Swaps each selected job with the one before it; for example, [A, B, C] with C selected
    ''' becomes [A, C, B].
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        With grdSelections
            If .Selected.Rows.Count = 0 Then
                mStatus.WarningMsg("Please select a job to move up.")
                Exit Sub
            Else
                mStatus.Reset()
            End If
            Dim iIndex As Integer
            Dim jTemp As Job
            For i As Integer = 0 To .Selected.Rows.Count - 1
                iIndex = SlowFind(CStr(.Selected.Rows(i).Cells("File").Value))
                ' Index 0 (already first) and -1 (not found) both give the warning and leave the
                ' order unchanged.
                If iIndex > 0 Then
                    ' The moved job is rebuilt from its File path rather than kept as the same
                    ' object.
                    jTemp = New Job(mJobsSelected(iIndex).File)
                    mJobsSelected(iIndex) = mJobsSelected(iIndex - 1)
                    mJobsSelected(iIndex - 1) = jTemp
                Else
                    mStatus.WarningMsg("Couldn't move up the first job.")
                End If
            Next
            .DataSource = mJobsSelected
            .DataBind()
        End With
        SetNullable(grdSelections)
    End Sub

    ''' <summary>
    ''' Swaps each selected job with the one after it; for example, [A, B, C] with A selected
    ''' becomes [B, A, C].
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        With grdSelections
            If .Selected.Rows.Count = 0 Then
                mStatus.WarningMsg("Please select a job to move down.")
                Exit Sub
            Else
                mStatus.Reset()
            End If
            Dim iIndex As Integer
            Dim jTemp As Job
            For i As Integer = 0 To .Selected.Rows.Count - 1
                iIndex = SlowFind(CStr(.Selected.Rows(i).Cells("File").Value))
                ' The last index, GetUpperBound(0), cannot move down; neither can a job that was
                ' not found.
                If iIndex >= 0 AndAlso iIndex < mJobsSelected.GetUpperBound(0) Then
                    jTemp = New Job(mJobsSelected(iIndex).File)
                    mJobsSelected(iIndex) = mJobsSelected(iIndex + 1)
                    mJobsSelected(iIndex + 1) = jTemp
                Else
                    mStatus.WarningMsg("Couldn't move down the last job.")
                End If
            Next
            .DataSource = mJobsSelected
            .DataBind()
        End With
        SetNullable(grdSelections)
    End Sub
End Class
