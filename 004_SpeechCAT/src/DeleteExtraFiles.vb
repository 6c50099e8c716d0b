''' <summary>
''' Lists job files from the folder chosen in cboJobSource, filters them, and binds the matching Job
''' objects to the grid; the Delete button then removes the ticked kinds of extra files from the
''' selected rows' jobs and rebuilds the list. The constructor binds the source list, and Load
''' copies the saved options into the controls while mfIgnoreOptionChanges is still True, then
''' clears it and runs the first Gather. After that, every filter or deletion control writes its
''' value to Main.gOptions and calls Gather, which replaces mJobs and rebinds the grid. Binding the
''' grid raises grd_InitializeLayout, which lays out and colours the band by the same source text
''' Gather used.
''' </summary>
Public Class DeleteExtraFiles
    Inherits System.Windows.Forms.Form

    Private mStatus As StatusWrapper
    ''' <summary>
    ''' Jobs that passed every filter in the last Gather, in file-list order, and the grid's
    ''' DataSource; Nothing when no job matched.
    ''' </summary>
    Private mJobs() As Job
    ''' <summary>
    ''' Starts True so the change events raised while the constructor and Load set control values
    ''' neither overwrite options nor run Gather once per control; cleared at the end of Load. If
    ''' Load throws before that point, it stays True and every option handler returns early.
    ''' </summary>
    Private mfIgnoreOptionChanges As Boolean = True
    ''' <summary>
    ''' Gather and grd_InitializeLayout both compare cboJobSource.Text against these entries by
    ''' index to choose the folder and the row colours, so the order of the entries matters.
    ''' </summary>
    Private msJobSource() As String = {"From Current", "From Courtroom", "From History"}
    ''' <summary>
    ''' Fed every included job in Gather, with Reset for the first and NextJob for the rest, then
    ''' asked to lay out the grid band in grd_InitializeLayout.
    ''' </summary>
    Private mJobFieldDisplayInfo As New JobFieldDisplayInfo()


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mStatus = New StatusWrapper(Status)
        ' Binding raises SelectedIndexChanged, but the handler returns early because the guard is
        ' still True.
        cboJobSource.DataSource = msJobSource
        cboJobSource.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Every load sets the date filter to 120 days before today and writes that date back to the
    ''' options, so a previously saved date is not restored.
    ''' </summary>
    Private Sub DeleteExtraFiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With Main.gOptions
                numDays.Value = .ExtraShowInterval
                ' Both editors start disabled; the ByInterval and ByDate handlers enable them
                ' before their guard check, so setting Checked to True from the options below
                ' re-enables the matching editor.
                numDays.Enabled = False
                .ExtraShowDate = Now.AddDays(-120).ToShortDateString
                txtDate.Text = .ExtraShowDate
                txtDate.Enabled = False
                chkShowByDate.Checked = .ExtraShowByDate
                chkShowByInterval.Checked = .ExtraShowByInterval
                chkShowPresented.Checked = .ExtraShowByPresented
                chkDeleteHomeworkJobFiles.Checked = .ExtraDeleteHomeworkJobFiles
                chkDeleteStream.Checked = .ExtraDeleteStream
                chkDeleteHidden.Checked = .ExtraDeleteHidden
                chkDeleteVoiceData.Checked = .ExtraDeleteVoiceData
            End With

            ' The guard is cleared only after every control holds its saved value, so this Gather
            ' builds the first list from a consistent set of filters.
            mfIgnoreOptionChanges = False
            Gather()

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "DeleteExtraFiles_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Each option handler follows the same pattern: persist the control's value to Main.gOptions,
    ''' then rebuild the whole list, which also drops the current grid selection.
    ''' </summary>
    Private Sub chkShowPresented_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowPresented.CheckedChanged
        Try
            If mfIgnoreOptionChanges Then Exit Sub
            Main.gOptions.ExtraShowByPresented = chkShowPresented.Checked
            Gather()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "chkShowPresented_CheckedChanged")
        End Try
    End Sub

    Private Sub chkShowByInterval_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowByInterval.CheckedChanged
        Try
            ' Runs before the guard check so the editor's enabled state follows the checkbox even
            ' while Load is setting values.
            numDays.Enabled = chkShowByInterval.Checked
            If mfIgnoreOptionChanges Then Exit Sub
            Main.gOptions.ExtraShowByInterval = chkShowByInterval.Checked
            Gather()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "chkShowByInterval_CheckedChanged")
        End Try
    End Sub

    Private Sub chkShowByDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowByDate.CheckedChanged
        Try
            txtDate.Enabled = chkShowByDate.Checked
            If mfIgnoreOptionChanges Then Exit Sub
            Main.gOptions.ExtraShowByDate = chkShowByDate.Checked
            Gather()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "chkShowByDate_CheckedChanged")
        End Try
    End Sub

    Private Sub chkDeleteHidden_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeleteHidden.CheckedChanged
        Try
            If mfIgnoreOptionChanges Then Exit Sub
            Main.gOptions.ExtraDeleteHidden = chkDeleteHidden.Checked
            Gather()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "chkDeleteHidden_CheckedChanged")
        End Try
    End Sub


    Private Sub chkDeleteStream_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeleteStream.CheckedChanged
        Try
            If mfIgnoreOptionChanges Then Exit Sub
            Main.gOptions.ExtraDeleteStream = chkDeleteStream.Checked
            Gather()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "chkDeleteStream_CheckedChanged")
        End Try
    End Sub


    Private Sub chkDeleteHomeworkJobFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeleteHomeworkJobFiles.CheckedChanged
        Try
            If mfIgnoreOptionChanges Then Exit Sub
            Main.gOptions.ExtraDeleteHomeworkJobFiles = chkDeleteHomeworkJobFiles.Checked
            Gather()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "chkDeleteHomeworkJobFiles_CheckedChanged")
        End Try
    End Sub

    Private Sub chkDeleteVoiceData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeleteVoiceData.CheckedChanged
        Try
            If mfIgnoreOptionChanges Then Exit Sub
            Main.gOptions.ExtraDeleteVoiceData = chkDeleteVoiceData.Checked
            Gather()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "chkDeleteVoiceData_CheckedChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds mJobs from disk. A job is listed only if it passes the presented and age filters
    ''' and at least one ticked kind of extra file exists for it. The status message and wait cursor
    ''' are cleared at the end even if an exception is logged.
    ''' </summary>
    Private Sub Gather()
        Cursor = Cursors.WaitCursor
        Try
            Dim file As String
            Dim sPath As String = Nothing
            Dim jobd As Job

            'It could take some time to get a list of files so just call them jobs for now until we create new job objects.
            Dim jobs() As String = Nothing
            Dim sJobSource As String

            'No longer need these job objects.
            mJobs = Nothing
            Cursor = Cursors.WaitCursor

            mStatus.AttentionMsg("Gathering files.  This could take a few minutes, please wait...")
            Status.Refresh()

            sJobSource = cboJobSource.Text
            If sJobSource = msJobSource(0) Then
                sPath = Main.gProduct.PathJob
            ElseIf sJobSource = msJobSource(1) Then
                sPath = Main.gProduct.PathCourtroom
            ElseIf sJobSource = msJobSource(2) Then
                sPath = Main.gProduct.PathHistory
            Else
                'error
            End If

            'If the load all jobs is false, then make sure we limit the amount of jobs we load.
            If Sharp.FileUtils.GetFileList(sPath, "job", jobs, IIf(Main.gOptions.LoadAllJobs = False, Main.gOptions.JobAmountLimit, 0)) Then

                For Each file In jobs

                    jobd = New Job(file)

                    'Here is where we run through all the various filters. 
                    '1. Show only jobs presented or not.
                    '2. Show only jobs created as of a certain date.
                    '3. Show only jobs created up to 120 days from now.
                    'These three filters are different for each job source.
                    'Once we get a job to display, load it into the grid through a dataview which will eventually be bound to the grid.
                    'Once all this is done, bind the grid.
                    Dim dtdate As Date
                    ' This one flag records a failure of any of the three
                    ' filters: presented, date, or interval.
                    Dim fExclude As Boolean
                    Dim fIncludeJob As Boolean

                    fExclude = False
                    fIncludeJob = False

                    'Add jobs.
                    If chkShowPresented.Checked Then
                        If Not jobd.Presented Then fExclude = True
                    End If

                    ' DisplayDate is the only date either age filter compares.
                    dtdate = jobd.DisplayDate

                    If fExclude = False Then
                        'Check the show by date checkbox option, and if we show by date, set the variable = true.
                        If chkShowByDate.Checked Then
                            If IsDate(txtDate.Text) Then
                                ' Keeps jobs dated on or before the typed date. Text that is not a
                                ' date turns this filter off instead of excluding every job.
                                If dtdate > CDate(txtDate.Text) Then
                                    fExclude = True
                                End If
                            End If
                        End If
                    End If

                    'Do the same for the quantity (amount) of days to show.
                    If fExclude = False Then
                        If chkShowByInterval.Checked Then
                            ' With numDays at 120, a job dated 100 days ago gives a date 20 days
                            ' ahead, which is later than today, so it is excluded. A job dated 130
                            ' days ago gives a date 10 days ago and is kept. If DisplayDate has a
                            ' time of day, a job exactly 120 days old compares later than today's
                            ' midnight and is excluded.
                            If dtdate.AddDays(CDbl(numDays.Value)) > Now.Date Then
                                fExclude = True
                            End If
                        End If
                    End If

                    'Now evalute to see if the user even wants extraneous files listed.
                    If fExclude = False Then
                        ' The kinds are ORed: any one existing kind includes the job. The homework
                        ' and hidden checks always run, but the stream and voice checks are
                        ' skipped once the job is already included. Length is used as a Boolean,
                        ' so an empty path skips the existence check.
                        If chkDeleteHomeworkJobFiles.Checked Then
                            If jobd.Homework2AWLFile.Length Then
                                If System.IO.File.Exists(jobd.Homework2AWLFile) Then
                                    fIncludeJob = True
                                End If
                            End If
                        End If

                        If chkDeleteHidden.Checked Then
                            ' Hidden files count from the job's stored counts alone; unlike the
                            ' other kinds, their existence on disk is not checked.
                            If jobd.HiddenPresentFileCount > 0 OrElse jobd.HiddenRichTextFileCount > 0 OrElse jobd.HiddenSoundFileCount > 0 Then
                                fIncludeJob = True
                            End If
                        End If

                        If fIncludeJob = False Then
                            If chkDeleteStream.Checked Then
                                If jobd.StreamFile.Length Then
                                    If System.IO.File.Exists(jobd.StreamFile) Then
                                        fIncludeJob = True
                                    End If
                                End If
                            End If
                        End If

                        If fIncludeJob = False Then
                            If chkDeleteVoiceData.Checked Then
                                If jobd.VoiceDataFile.Length Then
                                    If System.IO.File.Exists(jobd.VoiceDataFile) Then
                                        fIncludeJob = True
                                    End If
                                End If
                            End If
                        End If

                    End If

                    If fExclude = False Then
                        If fIncludeJob Then
                            'Add this job.
                            If mJobs Is Nothing Then
                                ' The first included job creates a one-element array. Each later
                                ' job extends the array by one element and is stored at the new
                                ' upper bound.
                                ReDim mJobs(0)
                            Else
                                ReDim Preserve mJobs(mJobs.GetLength(0))
                            End If
                            mJobs(mJobs.GetUpperBound(0)) = jobd
                            ' An upper bound of 0 marks the first job of this Gather, so the
                            ' display info restarts from it rather than carrying over jobs from an
                            ' earlier list.
                            If mJobs.GetUpperBound(0) = 0 Then
                                'First one.
                                mJobFieldDisplayInfo.Reset(jobd)
                            Else
                                mJobFieldDisplayInfo.NextJob(jobd)
                            End If
                        End If
                    End If

                Next file
            End If

            ' Binding raises grd_InitializeLayout, which reads cboJobSource.Text, so the layout
            ' and colours match the source that was just gathered.
            grd.DataSource = mJobs
            grd.DataBind()
            Utils.SetNullable(grd)

            If grd.Rows.Count > 0 Then
                grd.ActiveRow = grd.Rows(0)
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "Gather")
        End Try

        ' These lines sit after the Try block so the status bar and cursor are restored whether or
        ' not gathering failed.
        mStatus.Reset()
        Status.Refresh()
        Cursor = Cursors.Default
    End Sub

    Private Sub numDays_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numDays.ValueChanged
        Try
            If mfIgnoreOptionChanges Then Exit Sub
            ' The designer limits numDays to between 1 and 100000, so the saved interval is never
            ' zero.
            Main.gOptions.ExtraShowInterval = numDays.Value
            Gather()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "numDays_ValueChanged")
        End Try
    End Sub

    Private Sub txtDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.ValueChanged
        Try
            If mfIgnoreOptionChanges Then Exit Sub
            ' Partial or invalid text while typing is ignored; only text that parses as a date is
            ' saved and triggers a rebuild.
            If IsDate(txtDate.Text) Then
                Main.gOptions.ExtraShowDate = txtDate.Text
                Gather()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "txtDate_ValueChanged")
        End Try
    End Sub

    Private Sub cboJobSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJobSource.SelectedIndexChanged
        Try
            ' The source choice is not saved to the options; changing it only rebuilds the list
            ' from the other folder.
            If mfIgnoreOptionChanges Then Exit Sub
            Gather()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "cboJobSource_SelectedIndexChanged")
        End Try
    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            ' Clears any earlier message, such as the warning shown when Delete is pressed with
            ' nothing selected.
            mStatus.Reset()
            ' The keys match the ButtonTool keys created in the designer; any other key does
            ' nothing.
            Select Case e.Tool.Key
                Case "Select All"
                    SelectAll()
                Case "Unselect All"
                    UnSelectAll()
            End Select
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "UltraToolbarsManager_ToolClick")
        End Try
    End Sub

    ''' <summary>
    ''' Selects every row; btnDelete_Click acts only on grd.Selected.Rows, so this marks every
    ''' listed job for deletion.
    ''' </summary>
    Private Sub SelectAll()
        Try
            Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim n As Integer

            For n = 0 To grd.Rows.Count - 1
                r = grd.Rows(n)
                r.Selected = True
                r = Nothing
            Next n
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "SelectAll")
        End Try
    End Sub

    Private Sub UnSelectAll()
        Try
            Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim n As Integer

            For n = 0 To grd.Rows.Count - 1
                r = grd.Rows(n)
                r.Selected = False
                r = Nothing
            Next n
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "UnSelectAll")
        End Try
    End Sub

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        Try
            Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand

            band = e.Layout.Bands(0)

            ' Current and Courtroom pass the same layout flags and differ only in colours; History
            ' passes a different set; an unmatched text falls back to the plain grid colours with
            ' all flags False.
            Select Case cboJobSource.Text
                Case msJobSource(0)
                    mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), False, True, False)
                    band.Override.RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
                    band.Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2
                Case msJobSource(1)
                    mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), False, True, False)
                    band.Override.RowAppearance.BackColor = Main.gAppAppearance.ColorCourtroom1
                    band.Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorCourtroom2
                Case msJobSource(2)
                    mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), True, False, False)
                    band.Override.RowAppearance.BackColor = Main.gAppAppearance.ColorHistory1
                    band.Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorHistory2
                Case Else
                    'Error.
                    mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), False, False, False)
                    band.Override.RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
                    band.Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2
            End Select

            'Remove anything existing.
            band.SortedColumns.Clear()
            band.Columns("Created").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
            band = Nothing
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "grd_InitializeLayout")
        End Try
    End Sub

    ''' <summary>
    ''' The kinds deleted follow the checkboxes at click time. Because every checkbox change
    ''' rebuilds the list and drops the selection, they also match the filters the rows were listed
    ''' under.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try

            If grd.Selected.Rows.Count = 0 Then
                mStatus.WarningMsg("Please select some jobs to process.")
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor
            mStatus.AttentionMsg("Deleting.  This could take a few minutes, please wait...")
            mStatus.Refresh()

            Dim jobd As Job
            Dim n As Integer
            Dim i As Integer

            For n = 0 To grd.Selected.Rows.Count - 1
                ' ListObject is the Job stored in mJobs, so the field changes below alter the same
                ' objects the grid shows.
                jobd = grd.Selected.Rows(n).ListObject

                'Just log and continue, no need to bother the user with the fact that a file cannot be found.
                Main.gLogger.Write("Delete Extra Files, Job is: " & jobd.File)

                If chkDeleteHomeworkJobFiles.Checked Then
                    ' The voice data path is derived from Homework2AWLFile, so it is deleted
                    ' before that field is cleared. Each path is cleared right after its delete so
                    ' the in-memory job stops referring to it.
                    Utils.SafeDelete(JobMgr.CorrespondingVoiceData(jobd.Homework2AWLFile, jobd.EngineType))
                    Utils.SafeDelete(jobd.Homework2AWLFile)
                    jobd.Homework2AWLFile = ""
                    Utils.SafeDelete(jobd.Homework2RichTextFile)
                    jobd.Homework2RichTextFile = ""
                    Utils.SafeDelete(jobd.Homework2StreamFile)
                    jobd.Homework2StreamFile = ""
                End If

                If chkDeleteHidden.Checked Then
                    For i = 0 To jobd.HiddenPresentFileCount - 1
                        Utils.SafeDelete(jobd.HiddenPresentFile(i))
                    Next i
                    jobd.HiddenPresentFileCount = 0

                    ' The rich text count also indexes the hidden stream, voice data and word list
                    ' entries, so the four are removed together.
                    For i = 0 To jobd.HiddenRichTextFileCount - 1
                        Utils.SafeDelete(jobd.HiddenRichTextFile(i))
                        Utils.SafeDelete(jobd.HiddenStreamFile(i))
                        Utils.SafeDelete(jobd.HiddenVoiceDataFile(i))
                        Utils.SafeDelete(jobd.HiddenASWordListFile(i))
                    Next i
                    jobd.HiddenRichTextFileCount = 0

                    For i = 0 To jobd.HiddenSoundFileCount - 1
                        Utils.SafeDelete(jobd.HiddenSoundFile(i))
                    Next i
                    jobd.HiddenSoundFileCount = 0

                End If

                If chkDeleteStream.Checked Then
                    ' The stream is deleted only if the file exists; only then are the path
                    ' cleared and UseStream turned off.
                    If jobd.StreamFile.Length Then
                        If System.IO.File.Exists(jobd.StreamFile) Then
                            Utils.SafeDelete(jobd.StreamFile)
                            jobd.StreamFile = ""
                            jobd.UseStream = False
                        End If
                    End If
                End If

                If chkDeleteVoiceData.Checked Then
                    If jobd.VoiceDataFile.Length Then
                        If System.IO.File.Exists(jobd.VoiceDataFile) Then
                            Utils.SafeDelete(jobd.VoiceDataFile)
                            Utils.SafeDelete(jobd.ASWordListFile)
                            ' Logged after both deletes but before the field is cleared, so the
                            ' message names the word list path that was removed.
                            Main.gLogger.WriteForJob(jobd, "Deleted Voice Data: " & jobd.ASWordListFile, False)
                            jobd.ASWordListFile = ""
                        End If
                    End If
                End If

            Next n

            mStatus.AttentionMsg("Cleanup is complete.")
            mStatus.Refresh()
            ' The box blocks until dismissed; the Gather that follows rereads the disk, so jobs
            ' with no extra files left drop out of the list.
            MsgBox("This cleanup has completed.", MsgBoxStyle.Information, "This Cleanup Has Completed")

            'Refresh the display.
            Gather()

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteExtraFiles", "btnDelete_Click")
        End Try
        ' The early exit for an empty selection returns before the wait cursor is set, so only
        ' this path needs to restore it.
        Cursor = Cursors.Default
    End Sub
End Class
