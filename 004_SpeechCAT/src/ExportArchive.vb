Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinStatusBar
Imports Sharp

''' <summary>
''' Subclasses decide what counts as archived: Gather uses IsArchived to leave already-archived jobs
''' out of the grid, and DoArchive calls SetArchiveBit on each copied job before it repoints file
''' paths, so the next Gather drops those jobs from the list.
''' </summary>
Public MustInherit Class ExportArchive

    ''' <summary>
    ''' Set by subclasses. When True and not exporting, Gather reads jobs from the history folder
    ''' and grd_InitializeLayout uses the history row colours; the flag is also passed to every
    ''' Job.PopulateFileLists call.
    ''' </summary>
    Protected mfUseAllFiles As Boolean
    Protected mfExporting   As Boolean

    ''' <summary>
    ''' Holds the unarchived jobs found by Gather. ReDim Preserve grows it one slot per job, so its
    ''' length always equals miJobCount, and it stays Nothing when no job is found.
    ''' </summary>
    Private mJob As Job()
    Private miJobCount           As Integer
    Private mfIgnoreSelectionChange As Boolean
    Private mfIgnoreClickEvent   As Boolean
    ''' <summary>
    ''' Set by Go when the burner's Burn call returns False; BurnComplete then warns instead of
    ''' archiving.
    ''' </summary>
    Private mfBurnError          As Boolean
    ''' <summary>
    ''' True only when the user answered Yes to the archive prompt. Go and BurnComplete read it to
    ''' decide whether DoArchive runs, and a failed burn clears it.
    ''' </summary>
    Private mfArchive As Boolean
    Private mfFromCourtroom As Boolean
    ''' <summary>
    ''' Filled by CopySelectedFiles with fresh Job objects for the grid's selected rows. DoArchive
    ''' walks these to set archive bits and repoint paths, and PopulateFileLists refreshes them when
    ''' a file-type toggle changes.
    ''' </summary>
    Private mJobsSelected() As Job
    Private mJobFieldDisplayInfo As New JobFieldDisplayInfo

    Protected MustOverride Sub SetArchiveBit(oJob As Job)
    Protected MustOverride Function IsArchived(oJob As Job) As Boolean

    Public Sub New(fFromCourtroom As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        mfFromCourtroom = fFromCourtroom
        ' Courtroom jobs always start with voice data included. The Visible test in the ToolClick
        ' handler keeps this programmatic change from triggering a refresh before the form is
        ' shown.
        If mfFromCourtroom Then
            CType(UltraToolbarsManager.Toolbars(0).Tools("Include Voice Data"), StateButtonTool).Checked = True
        End If

    End Sub

    Private Sub UltraToolbarsManager_ToolClick(sender As Object, e As ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        'If the form is displayed, and it is not a ribbon programmatic click
        If Visible Then
            ' Any of the four file-type toggles changes which files each job carries, so the file
            ' lists are rebuilt for both the listed jobs and any already-copied selection, and the
            ' selected size is recalculated.
            Select Case e.Tool.Key
                Case "Include Voice Data", "Include Audio", "Include Video", "Include Mirror"
                    Cursor = Cursors.WaitCursor
                    PopulateFileLists()
                    grd.Refresh()
                    GetSelectedSize()
                    Cursor = Cursors.Default
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. It picks one job folder, loads every job file found there
    ''' that IsArchived rejects, and feeds each kept job to mJobFieldDisplayInfo so the column
    ''' display can fit the whole set.
    ''' </summary>
    Protected Overrides Sub Gather()

        Dim i As Integer
        Dim sFileList() As String = Nothing
        Dim oJob As Job
        Dim sPath As String

        ' Courtroom mode wins over the other flags. The history folder is used only for the
        ' all-files, non-export case, and everything else reads the normal job folder.
        If mfFromCourtroom Then
            sPath = gProduct.PathCourtroom
        ElseIf mfUseAllFiles AndAlso Not mfExporting Then
            sPath = gProduct.PathHistory
        Else
            sPath = gProduct.PathJob
        End If

        Try
            ' The count and array are cleared first because DoArchive calls Gather again after
            ' archiving. Without this, stale jobs would remain in the list.
            miJobCount = 0
            mJob = Nothing
            If FileUtils.GetFileList(sPath, "job", sFileList, 0) Then
                For i = 0 To UBound(sFileList)
                    oJob = New Job(sFileList(i))

                    If Not IsArchived(oJob) Then

                        ReDim Preserve mJob(miJobCount)
                        mJob(miJobCount) = oJob
                        ' The first kept job resets the display info and later jobs are merged in
                        ' with NextJob. For example, with three unarchived jobs, Reset is called
                        ' once and NextJob twice.
                        If miJobCount = 0 Then
                            mJobFieldDisplayInfo.Reset(mJob(miJobCount))
                        Else
                            mJobFieldDisplayInfo.NextJob(mJob(miJobCount))
                        End If
                        miJobCount += 1

                    End If

                Next
            End If

            ' Runs before binding so the grid and the size totals reflect the current toggles.
            ' With no jobs, miJobCount is 0 and the loop body never runs.
            PopulateFileLists()
            grd.DataSource = mJob

        Catch ex As Exception
            gLogger.WriteException(ex, "ExportArchive", "Gather")
        End Try
    End Sub


    ''' <summary>
    ''' Re-reads each job's file list using the four toolbar toggles. The selected-job pass is
    ''' skipped until a copy has filled mJobsSelected.
    ''' </summary>
    Private Sub PopulateFileLists()
        Try
            gLogger.Write("Archive Populating Jobs.")
            For i As Integer = 0 To miJobCount - 1
                mJob(i).PopulateFileLists(mfUseAllFiles,
                 CType(UltraToolbarsManager.Tools("Include Audio"), StateButtonTool).Checked,
                 CType(UltraToolbarsManager.Tools("Include Voice Data"), StateButtonTool).Checked,
                 CType(UltraToolbarsManager.Tools("Include Video"), StateButtonTool).Checked,
                 CType(UltraToolbarsManager.Tools("Include Mirror"), StateButtonTool).Checked)
            Next
            gLogger.Write("Archive Done populating Jobs.")
            If mJobsSelected Is Nothing Then
                Return
            End If
            gLogger.Write("Populating Selected Jobs.")
            For i As Integer = 0 To mJobsSelected.GetUpperBound(0)
                mJobsSelected(i).PopulateFileLists(mfUseAllFiles,
                 CType(UltraToolbarsManager.Tools("Include Audio"), StateButtonTool).Checked,
                 CType(UltraToolbarsManager.Tools("Include Voice Data"), StateButtonTool).Checked,
                 CType(UltraToolbarsManager.Tools("Include Video"), StateButtonTool).Checked,
                 CType(UltraToolbarsManager.Tools("Include Mirror"), StateButtonTool).Checked)
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "ExportArchive", "PopulateFileLists")
        End Try
    End Sub


    ''' <summary>
    ''' GetNextSetName fills sBaseName and iSuffix by reference. The loop then bumps the suffix
    ''' until GetDestinationDir, which reads txtName.Text, names a folder that does not exist. For
    ''' example, with base "Set" and suffix 3, if the returned name's folder exists, "Set-4" is
    ''' tried next, then "Set-5", and so on.
    ''' </summary>
    Protected Overrides Sub GenerateSetName()
        Dim iSuffix As Integer
        Dim sBaseName As String = ""

        txtName.Text = gOptions.GetNextSetName(sBaseName, iSuffix)
        While IO.Directory.Exists(GetDestinationDir())
            iSuffix += 1
            txtName.Text = sBaseName & "-" & iSuffix.ToString
        End While
    End Sub

    Private Sub grd_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)
            ' Uses the same condition as Gather's history-folder choice, so history listings get
            ' their own row colours.
            If mfUseAllFiles And Not mfExporting Then
                .Override.RowAppearance.BackColor = gAppAppearance.ColorHistory1
                .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorHistory2
            Else
                .Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
                .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
            End If

            ' Existing sorts are cleared so only the DisplayDate ascending indicator applies.
            .SortedColumns.Clear()
            .Columns("DisplayDate").SortIndicator = SortIndicator.Ascending

            If grd.Rows.Count > 0 Then
                grd.Rows(0).Activated = True
            End If

        End With

        'Set JobFieldDisplayInfo properties
        mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), False, False, False)
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        mfArchive = False
        ErrorCheckAndGo()
    End Sub

    Private Sub btnArchive_Click(sender As Object, e As EventArgs) Handles btnArchive.Click
        ' Yes archives, No falls through to a plain copy, and Cancel stops. Every path except
        ' Cancel ends in ErrorCheckAndGo.
        Dim iAnswer As MsgBoxResult = MsgBox("Are you sure that you want to remove this information from the hard drive?  Click on Yes to continue or click on No to perform a copy instead.  You may also select Cancel to stop this operation.  Please note that after archiving, Client Media can not be created for this job.", MsgBoxStyle.YesNoCancel, "Are You Sure You Wish To Archive?")

        Cursor = Cursors.WaitCursor
        grd.Refresh()

        Select Case iAnswer
            Case MsgBoxResult.Yes
                mfArchive = True
            Case MsgBoxResult.No
                mfArchive = False
            Case MsgBoxResult.Cancel
                Cursor = Cursors.Default
                Exit Sub
        End Select
        Cursor = Cursors.Default
        ErrorCheckAndGo()
    End Sub

    ''' <summary>
    ''' Validation must pass before Go runs. fUsingBurner is set by reference during that check and
    ''' tells Go whether to write to the temp folder and burn, or to copy directly.
    ''' </summary>
    Private Sub ErrorCheckAndGo()
        Dim fUsingBurner As Boolean

        If SetBurnerAndErrorCheck(fUsingBurner) Then
            Go(fUsingBurner)
        End If
    End Sub

    ''' <summary>
    ''' Each Exit Function returns the Boolean default, False, so any failed check stops the
    ''' operation. The checks run in this order: trailing slash, a selection exists, the set
    ''' name is valid, media sizes are readable, the selection has files, the burner destination is
    ''' a bare drive, and finally a name-collision check.
    ''' </summary>
    Private Function SetBurnerAndErrorCheck(ByRef fUsingBurner As Boolean) As Boolean
        ' The trailing slash matters because GetDestinationDir and Go append the set folder
        ' name directly to this text.
        If Strings.Right(txtDestination.Text, 1) <> "\" AndAlso Strings.Right(txtDestination.Text, 1) <> "/" Then
            txtDestination.Text = txtDestination.Text & "\"
        End If

        If grd.Selected.Rows.Count = 0 Then
            mStatus.ErrorMsg("You should select at least one job.")
            Exit Function
        End If

        If Not SetNameCheck(txtName.Text, mStatus) Then
            Exit Function
        End If

        If Not GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, True, cboCDDVD, True, False) Then
            Exit Function
        End If
        'setting the burner

        If mlSelectedSize = 0 Then
            ' The wording adapts to the row count and the mode. For example, two selected rows
            ' while archiving gives "The selected jobs do not contain files to archive."
            mStatus.ErrorMsg("The selected " & CType(IIf(grd.Selected.Rows.Count > 1, "jobs do", "job does"), String) & " not contain files to " & If(mfArchive, "archive", If(mfExporting, "export", "copy")) & ".")
            Exit Function
        End If

        fUsingBurner = mBurner.SelectDrive(txtDestination.Text)

        'txtDestination.text when creating a destination has to be a drive
        'letter.  If the length is greater than 3, it includes a 
        'directory that we will not burn to.
        If fUsingBurner AndAlso txtDestination.Text.Length > 3 Then
            txtDestination.Select()
            mStatus.ErrorMsg("When burning a disc, the destination can not include a folder name.")
            Exit Function
        End If

        'we now have a destination and we have proved that it is a 
        'valid destination.  Returning true will either burn or
        'write to disk after visually finding the destination is not
        'already present.
        Return DestinationNotFound()
    End Function

    ''' <summary>
    ''' Builds the set folder path as the destination text, then the archive set prefix, a dot, and
    ''' the set name. GenerateSetName and DestinationNotFound both test this path for collisions.
    ''' </summary>
    Private Function GetDestinationDir() As String
        Return txtDestination.Text & JobSet.Prefix(JobSet.SetType.Archive) & "." & txtName.Text
    End Function

    ''' <summary>
    ''' Returns True when there is no collision, or when the user accepts an automatically renamed
    ''' set. Cancel returns False, leaving the new name in txtName for editing.
    ''' </summary>
    Public Overridable Function DestinationNotFound() As Boolean
        Dim sName As String
        Dim sMessage As String

        sName = txtName.Text


        'We return true if we have a visually approved destination


        'Is the destination already present?
        'this is the batch of code to change the name for each collison
        'and ensure that we do not have to worry about it at burn time.
        If IO.Directory.Exists(GetDestinationDir()) Then
            GenerateSetName()
            sMessage = "The Set Name: " & sName & " already exists at that location!  The Set Name has been updated for you to " & txtName.Text & "."
            mStatus.WarningMsg(sMessage)
            If MsgBox(sMessage & "  Select OK to continue using the new Set Name: " & txtName.Text & " or Cancel to change the Set Name to something else.", MsgBoxStyle.OkCancel, "The Set Name Has Been Changed!") = MsgBoxResult.Cancel Then
                txtName.Select()
                Exit Function
            End If
        End If
        Return True

    End Function

    ''' <summary>
    ''' Copies the selected jobs into a set folder. With a burner, the folder is built under the
    ''' temp path and then burned, and archiving waits for BurnComplete. Without one, the copy goes
    ''' straight to the destination and DoArchive runs immediately.
    ''' </summary>
    Public Overridable Sub Go(fUsingBurner As Boolean)

        Dim sDestination As String

        Cursor = Cursors.WaitCursor
        System.Windows.Forms.Cursor.Show()

        Try

            mfCancel = False
            btnCopy.Enabled = False
            btnArchive.Enabled = False

            gLogger.Write("Go Starts, Archive is " & mfArchive.ToString)

            If fUsingBurner Then
                ' The temp folder is cleared first so the burn contains only this set's files.
                ClearTempDir(gOptions.UseSlowMethod)

                sDestination = gProduct.PathTemp
            Else
                sDestination = txtDestination.Text
            End If

            gLogger.Write("Making Directories.")
            ' Both branches end up with a base path that has a trailing slash, so the set
            ' folder is appended here the same way GetDestinationDir builds it.
            sDestination = sDestination & JobSet.Prefix(JobSet.SetType.Archive) & "." & txtName.Text & "\"
            MakeDirs(sDestination)

            With Status.Panels("Progress")
                .Visible = True
                .ProgressBarInfo.Maximum = CType(mlSelectedSize, Integer)
                .ProgressBarInfo.Label = "Copy Files"

                ' Cancel is disabled while copying; it is re-enabled and relabelled "Cancel" only
                ' for the burn and archive stages.
                btnCancel.Enabled = False
                Status.Refresh()

                ' The burner's file list is cleared before copying, because CopyFiles adds every
                ' copied file to it and DoArchive walks that list afterwards.
                mBurner.Reset()

                gLogger.Write("Copying Files.")
                CopySelectedFiles(sDestination)

                btnCancel.Enabled = True
                mfBurnError = False

                If fUsingBurner Then
                    gLogger.Write("Using Burner.")
                    If mBurner.SupportsDVD Then
                        ' The burner is told to use CD media only when "CD" is chosen in the combo
                        ' box; any other choice selects DVD.
                        mBurner.SetCDDVD(cboCDDVD.Text = "CD")
                    End If

                    btnCancel.Text = "Cancel"
                    With Status.Panels("Progress").ProgressBarInfo
                        .Maximum = 100
                        .Value = 0
                        .Label = "Burn"
                    End With

                    gLogger.Write("Burning...")
                    mStatus.GoodMsg("Please wait...", "Msg")

                    ' A failed burn clears mfArchive, so BurnComplete will never delete originals
                    ' whose copies may be bad.
                    If Not mBurner.Burn() Then
                        mfArchive = False
                        mfBurnError = True
                    End If
                Else

                    If mfArchive Then
                        DoArchive(fUsingBurner)
                    End If

                    btnCopy.Enabled = True
                    btnArchive.Enabled = True
                    Status.Panels("Progress").Visible = False
                    GetSelectedSize()
                    mStatus.AttentionMsg("Operation complete.")
                End If
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "ExportArchive", "Go")
        End Try

        gLogger.Write("Go Ends.")
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds each selected job from its grid "File" cell, using the current toggles, and copies
    ''' its files. Each job object is kept in mJobsSelected by row position, so DoArchive later sees
    ''' exactly the jobs that were copied.
    ''' </summary>
    Protected Sub CopySelectedFiles(Optional sDestinationRoot As String = "")
        Dim oJob As Job
        Dim i As Integer

        Cursor = Cursors.WaitCursor
        Try
            ReDim mJobsSelected(0 To grd.Selected.Rows.Count - 1)

            Try
                With Status.Panels("Progress")
                    .ProgressBarInfo.Maximum = CType(mlSelectedSize, Integer)
                    .ProgressBarInfo.Value = 0
                End With
            Catch ex As Exception
                gLogger.WriteException(ex, "ExportArchive", "CopySelectedFiles")
            End Try
            For i = 0 To grd.Selected.Rows.Count - 1
                oJob = New Job(grd.Selected.Rows(i).Cells("File").Text)
                oJob.PopulateFileLists(mfUseAllFiles,
                 CType(UltraToolbarsManager.Tools("Include Audio"), StateButtonTool).Checked,
                 CType(UltraToolbarsManager.Tools("Include Voice Data"), StateButtonTool).Checked,
                 CType(UltraToolbarsManager.Tools("Include Video"), StateButtonTool).Checked,
                 CType(UltraToolbarsManager.Tools("Include Mirror"), StateButtonTool).Checked)
                CopyFiles(oJob, sDestinationRoot)
                mJobsSelected(i) = oJob
            Next

        Catch ex As Exception
            gLogger.WriteException(ex, "ExportArchive", "CopySelectedFiles")
        End Try
    End Sub


    ''' <summary>
    ''' Copies every existing file of the job into its per-type subfolder under the root and
    ''' registers each copy with mBurner. The relative path given to mBurner starts at the set
    ''' folder, which lets DoArchive rebuild the final location from the destination text alone.
    ''' </summary>
    Public Overridable Sub CopyFiles(oJob As Job, sDestinationRoot As String)
        Dim sDestination As String
        Dim i As Integer
        Dim k As Integer

        Try
            gLogger.Write("Copying files")

            With oJob
                For i = 0 To .FileCount - 1
                    If IO.File.Exists(.Files(i)) Then
                        ' The folder in the set is upper-cased both here and for the burner entry; the
                        ' destination chosen, set folder included, and the file's name keep their case, as
                        ' the set's job and case files name them. DoArchive compares names in upper case.
                        sDestination = sDestinationRoot & .FileDestinationFolder(i).ToUpper & "\" & IO.Path.GetFileName(.Files(i))
                        SafeCopyFile(.Files(i), sDestination, True)
                        mBurner.Add(sDestination, GetLastFolder(sDestinationRoot) & "\" & .FileDestinationFolder(i).ToUpper & "\" & IO.Path.GetFileName(.Files(i)))

                        Try
                            'set the file source proporcionate to the file size.  Larger files cause
                            'more of an increamentation of the progress meter.

                            'the progress meter is set in Go so that file sizes may be represented in MB.
                            k = CType(oJob.FileSizes(i) / 1024, Integer)

                            With Status.Panels("Progress").ProgressBarInfo
                                If .Value + k > .Maximum Then
                                    .Maximum = .Maximum + k
                                End If
                                .Value = .Value + k
                            End With
                            Status.Refresh()
                        Catch ex As Exception
                            gLogger.WriteException(ex, "ExportArchive", "CopyFiles - 1")
                        End Try

                    Else
                        ' Missing files are only logged. They never reach mBurner, so DoArchive
                        ' will not repoint or delete them.
                        gLogger.Write("File: " & .Files(i) & " not found, and has not been added to the export.")
                    End If
                Next
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "ExportArchive", "CopyFiles - 2")
        End Try
    End Sub

    ''' <summary>
    ''' Repoints each selected job's file paths to the archived copies and sends the originals to
    ''' the recycle bin. It matches every non-job file in the burner list against the jobs' files by
    ''' file name, then refreshes the grid through Gather.
    ''' </summary>
    Private Sub DoArchive(fUsingBurner As Boolean)
        Dim sFound As String
        Dim fFound As Boolean
        Dim oMessage As Message

        Dim iWaveIndex As Integer
        Dim iAcquiredIndex As Integer
        Dim iOtherAcquiredIndex As Integer
        Dim iHiddenIndex As Integer
        Dim iMirroredIndex As Integer
        Dim iTypeIndex As Integer
        Dim iFileIndex As Integer
        Dim i As Integer
        Dim j As Integer
        Dim sCantArchive As String
        Dim sFrom As String

        Try
            gLogger.Write("Archive Begins")

            If mBurner.IsError Then
                Exit Sub
            End If

            If mfCancel Then
                Exit Sub
            End If

            gLogger.Write("Setting Progress To File Count: " & mBurner.FileCount.ToString)

            Cursor = Cursors.WaitCursor

            With Status.Panels("Progress").ProgressBarInfo
                .Maximum = mBurner.FileCount
                .Minimum = 0
                .Label = "Archive"
            End With

            ' For discs, the media may need to be ejected and re-inserted before the copies can be
            ' checked. Cancelling here leaves the jobs untouched.
            If fUsingBurner Then
                If gOptions.EjectMedia Then
                    mBurner.Eject()
                    If MsgBox("The burner requires that the media be ejected and then re-inserted so that the data can be verified.  Archive is not yet complete.  Please re-insert the media to start data verification.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Please Re-insert Media") = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            oMessage = New Message
            btnCancel.Enabled = False
            mStatus.GoodMsg("Archiving, Please Wait...", "Msg")
            oMessage.MessageText = "Archiving, Please Wait..."
            oMessage.Show()
            oMessage.BringToFront()
            oMessage.Refresh()

            If gOptions.ArchiveCheck Then
                gLogger.Write("Using Archive Check, checking for: " & txtDestination.Text)
                btnCancel.Enabled = True
                btnCancel.Text = "Cancel"
                ' Busy-waits, pumping messages so the Cancel button still works, until the
                ' destination folder is readable, for example after a disc is re-inserted.
                Do
                    Application.DoEvents()
                Loop Until IO.Directory.Exists(txtDestination.Text) OrElse mfCancel
                gLogger.Write("Archive Check complete")
            End If

            If mfCancel Then
                btnCancel.Text = "Close"
                oMessage.Close()
                Exit Sub
            End If

            btnCancel.Enabled = False
            ' Archive bits are set on every selected job before any paths change, so the job is
            ' marked even if some files fail to match later.
            For j = 0 To mJobsSelected.GetUpperBound(0)
                gLogger.Write("Setting Archive Bit for Job: " & mJobsSelected(j).Title)
                SetArchiveBit(mJobsSelected(j))
            Next

            sFound = ""
            sCantArchive = ""
            For i = 0 To mBurner.FileCount - 1
                Try
                    fFound = True
                    Select Case IO.Path.GetExtension(mBurner(i)).ToUpper
                        ' Job, case, style and set files are only carried along in the copy.
                        ' fFound stays True for them, so they are not reported as failures.
                        Case ".JOB", ".CASE", ".STYLE", ".SET"
                        Case Else

                            ' With the archive check on, a file whose copy is missing at the
                            ' destination is skipped. Its original is kept, and because fFound is
                            ' still True, it is not listed as a failure either.
                            If gOptions.ArchiveCheck AndAlso Not IO.File.Exists(txtDestination.Text & mBurner(i)) Then
                                GoTo NextFile
                            End If

                            sFound = mBurner.FilesOriginal(i).ToUpper
                            fFound = False
                            gLogger.Write("Original File is: " & sFound)
                            For j = 0 To mJobsSelected.GetUpperBound(0)
                                With mJobsSelected(j)
                                    ' Separate counters track the position of each file within its
                                    ' type, because FileByType addresses a file by type and index.
                                    ' For example, the second Wave file in the list is
                                    ' FileByType(Wave, 1), even if other types sit between the two
                                    ' Wave files.
                                    iWaveIndex = 0
                                    iAcquiredIndex = 0
                                    iOtherAcquiredIndex = 0
                                    iHiddenIndex = 0
                                    iMirroredIndex = 0
                                    For iFileIndex = 0 To .FileCount - 1
                                        Select Case .FileTypes(iFileIndex)
                                            Case Job.SCATFileType.Wave
                                                iTypeIndex = iWaveIndex
                                            Case Job.SCATFileType.Acquired
                                                iTypeIndex = iAcquiredIndex
                                            Case Job.SCATFileType.OtherAcquired
                                                iTypeIndex = iOtherAcquiredIndex
                                            Case Job.SCATFileType.HiddenPresent
                                                iTypeIndex = iHiddenIndex
                                            Case Job.SCATFileType.MirroredWave
                                                iTypeIndex = iMirroredIndex
                                        End Select

                                        ' Matching uses only the file name, ignoring case, and the
                                        ' first match across all selected jobs wins. The GoTo then
                                        ' ends the search for this burner entry.
                                        If IO.Path.GetFileName(.FileByType(.FileTypes(iFileIndex), iTypeIndex)).ToUpper = IO.Path.GetFileName(sFound).ToUpper Then
                                            If .FileTypes(iFileIndex) = Job.SCATFileType.VoiceData Then
                                                ' For voice data, the original to delete is built
                                                ' from the voice folder plus the file name, rather
                                                ' than from the stored path.
                                                sFrom = gProduct.PathVoice & IO.Path.GetFileName(.FileByType(.FileTypes(iFileIndex), iTypeIndex))
                                            Else
                                                sFrom = .FileByType(.FileTypes(iFileIndex), iTypeIndex)
                                            End If
                                            ' The new path is the destination text plus the
                                            ' burner's relative path. For a disc this gives a
                                            ' drive root plus the set folder and subfolder.
                                            .FileByType(.FileTypes(iFileIndex), iTypeIndex) = txtDestination.Text & mBurner(i)

                                            'after the archive, we need to move the original file to the recycle bin.
                                            SafeDelete(sFrom)
                                            gLogger.Write("New Path: " & txtDestination.Text & mBurner(i))
                                            gLogger.Write("Moved " & sFrom & " to the recycle bin.")

                                            fFound = True
                                            GoTo NextFile
                                        End If

                                        Select Case .FileTypes(iFileIndex)
                                            Case Job.SCATFileType.Wave
                                                iWaveIndex += 1
                                            Case Job.SCATFileType.Acquired
                                                iAcquiredIndex += 1
                                            Case Job.SCATFileType.OtherAcquired
                                                iOtherAcquiredIndex += 1
                                            Case Job.SCATFileType.HiddenPresent
                                                iHiddenIndex += 1
                                            Case Job.SCATFileType.MirroredWave
                                                iMirroredIndex += 1
                                        End Select

                                    Next
                                End With
                            Next

                    End Select
                Catch ex As Exception
                    gLogger.WriteException(ex, "ExportArchive", "DoArchive By File")
                End Try
NextFile:
                If Not fFound Then
                    ' Unmatched originals collect into a comma-separated list that is logged once
                    ' after the loop.
                    sCantArchive = sCantArchive & sFound & ", "
                End If

                Try
                    With Status.Panels("Progress").ProgressBarInfo
                        ' The bar's maximum is the burner file count, so each entry adds one and
                        ' the value never passes the maximum.
                        If .Value < .Maximum Then
                            .Value = .Value + 1
                        End If
                    End With
                Catch ex As Exception
                    gLogger.WriteException(ex, "ExportArchive", "DoArchive, Status")
                End Try

            Next

            gLogger.Write("Archive Complete.")

            If sCantArchive.Length > 0 Then
                gLogger.Write("ERROR: File paths were not changed for: " & sCantArchive)
            End If

            Status.Panels("Progress").Visible = False
            btnCancel.Enabled = True

            ' Gather reloads the jobs. Those just marked by SetArchiveBit drop out of the grid.
            Gather()
            oMessage.Close()
            mStatus.GoodMsg("Archive complete.", "Msg")
            MsgBox("Archive complete.", MsgBoxStyle.Information, "Archive Complete")
        Catch ex As Exception
            gLogger.WriteException(ex, "ExportArchive", "DoArchive")
            mStatus.ErrorMsg("There was a problem changing file paths.")

        End Try
        btnCancel.Text = "Close"
        Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' The burner path of Go returns right after starting the burn, so disc archiving happens here.
    ''' It runs only if the burn did not fail and the user chose to archive.
    ''' </summary>
    Protected Overrides Sub BurnComplete()
        If Not mfBurnError Then
            If mfArchive Then
                DoArchive(True)
            End If
        Else
            mStatus.WarningMsg("There may be a problem with that burn.  Restarting may fix the problem.")
        End If

    End Sub
End Class
