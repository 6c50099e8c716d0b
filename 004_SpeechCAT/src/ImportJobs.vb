Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinGrid
Imports Sharp

''' <summary>
''' Base form shared by the job import screens. Each subclass sets mFirstSetType in its constructor,
''' and that choice decides which zip files Gather lists. Go imports the selected rows and then
''' calls Gather again so the list is rebuilt.
''' </summary>
Public MustInherit Class ImportJobs

    ''' <summary>
    ''' The set type whose JobSet.Prefix a zip file name must start with to be listed. It keeps the
    ''' enum's default value unless a subclass constructor sets it.
    ''' </summary>
    Protected mFirstSetType As JobSet.SetType
    Protected mJobSet() As JobSet ' List of job sets found.
    ''' <summary>
    ''' Serves as both the count and the next free index in mJobSet. Gather resets it to 0, and each
    ''' match grows mJobSet to miCount + 1 slots.
    ''' </summary>
    Protected miCount As Integer    ' Number of job sets found.
    ''' <summary>
    ''' Rebuilt from the grid selection on every Go, so the include flags and collision handling
    ''' apply only to the rows selected at that moment.
    ''' </summary>
    Private mJobSets As JobSets

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        '
        'Add shortcuts keys to control which files get imported.
        '
        With UltraToolbarsManager.Toolbars(0).Tools
            ' Go and the subclasses find these three state buttons by key, so the keys here must
            ' match the ones used there.
            .AddTool("Include Audio")
            .AddTool("Include Voice Data")
            .AddTool("Include Video")
            ' Audio starts checked. Under MediaController the button is hidden below but stays
            ' checked, so Go still includes audio and mirror files.
            CType(.Item("Include Audio"), StateButtonTool).Checked = True

            If gProduct.MediaController Then .Item("Include Audio").SharedProps.Visible = False
        End With
    End Sub

    ' WndProc routine to process windows messages
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim iPercentComplete As Integer
        Dim iOperationID As Integer

        Select Case m.Msg

            Case Zip.WM_ADD_PROGRESS
                ' Zipping progress.
                If m.LParam.ToInt32 <> 0 Then iPercentComplete = 100 * m.WParam.ToInt32 / m.LParam.ToInt32
                Status.Panels("ProgressMajor").ProgressBarInfo.Value = iPercentComplete

            Case Zip.WM_ZIP_DONE
                iOperationID = m.WParam.ToInt32
        End Select

        ' Send to base class too!
        MyBase.WndProc(m)
    End Sub

    Private Sub grd_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        Dim dBand As UltraGridBand

        dBand = e.Layout.Bands(0)

        ' These keys must match the property names of the bound JobSet objects, or the column
        ' lookup fails.
        dBand.Columns("SetName").Header.Caption = "Set Name"
        dBand.Columns("DisplayType").Header.Caption = "Import Type"

        ' These two values stay in the bound data but are not shown to the user.
        dBand.Columns("ContainedFileCount").Hidden = True
        dBand.Columns("JobSetType").Hidden = True
    End Sub

    'Find zipped jobs in the exchange folder.
    Protected Overrides Sub Gather()
        Dim i As Integer
        Dim sZip() As String = Nothing

        ' Reset before the directory check, so a missing folder leaves an empty list instead of
        ' the previous sets.
        miCount = 0   ' No jobs to exchange.
        mJobSet = Nothing  ' No exchange jobs.

        ' Safety measure in case user deletes files from the drive in question
        Try
            ' The existence check has its own Try, so an unreadable or removed drive just clears
            ' the grid instead of reaching the gather error message.
            If Not IO.Directory.Exists(txtSource.Text) Then
                grd.DataSource = Nothing
                Exit Sub
            End If
        Catch ex As Exception
            grd.DataSource = Nothing
            Exit Sub
        End Try

        Cursor = Cursors.WaitCursor ' Busy cursor.

        Try
            ' First, create the list of jobs.
            If FileUtils.GetFileList(txtSource.Text, "zip", sZip, 0) Then
                For i = 0 To UBound(sZip)
                    ' Only the file name is compared, not the path, and only its first
                    ' Prefix(mFirstSetType).Length characters. The name is uppercased first, so
                    ' the case of the file name does not matter.
                    If Strings.Left(IO.Path.GetFileName(sZip(i)).ToUpper, JobSet.Prefix(mFirstSetType).Length) = JobSet.Prefix(mFirstSetType) Then
                        ' Create new space in array for import job to be set.
                        ReDim Preserve mJobSet(miCount)
                        ' The form's window handle is passed along with the status bar. WndProc is
                        ' where this form turns Zip progress messages into the ProgressMajor bar
                        ' value.
                        mJobSet(miCount) = New JobSetZipped(sZip(i), mFirstSetType, Me.Handle.ToInt32, Status)
                        miCount += 1
                    End If
                Next i
                ' If no zip matched, mJobSet is still Nothing here and the grid is cleared.
                grd.DataSource = mJobSet
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SystemBackupImport", "Gather")
            mStatus.ErrorMsg("There was a problem gathering jobs.")
        End Try

        Cursor = Cursors.Default  ' Not busy cursor.
    End Sub

    ' Import selected jobs.
    Protected Overrides Sub Go()
        Dim iReply As DialogResult
        Dim bDone As Boolean                     ' True if the import and display is successful.
        Dim hProBar As UltraStatusPanel

        Try
            ' Can I continue?

            If Not SetSelected() Then
                MsgBox("Please select at least one item", MsgBoxStyle.Information, "Please Select An Item")
                Exit Sub
            End If

            ' See what the user wants to bring in.
            With UltraToolbarsManager.Tools
                ' SetSelected has just replaced mJobSets with a new collection, so these flags go
                ' onto that object only.
                mJobSets.IncludeAudio = CType(.Item("Include Audio"), StateButtonTool).Checked
                mJobSets.IncludeVoiceData = CType(.Item("Include Voice Data"), StateButtonTool).Checked
                mJobSets.IncludeVideo = CType(.Item("Include Video"), StateButtonTool).Checked
                ' The mirror flag follows the audio button, since there is no separate mirror
                ' control.
                mJobSets.IncludeMirror = CType(.Item("Include Audio"), StateButtonTool).Checked
            End With

            ' Collision checks run only when Backup returns False and the product is not
            ' MediaController. Otherwise control goes straight to the progress step.
            If Not mJobSets.Backup(mStatus) AndAlso Not gProduct.MediaController Then
                Dim sCollisions() As String = Nothing
                ' bDone is checked after each of these calls as the failure signal. It is reused
                ' further down to hold the import result.
                If mJobSets.CollisionsExist(bDone, sCollisions) Then
                    If bDone Then
                        MsgBox("There was a problem importing these jobs.  The problem was logged.", MsgBoxStyle.Information, "Problem Logged")
                        Exit Sub
                    End If

                    mStatus.WarningMsg("Files would be replaced by this import.")
                    Dim sMessage As String = "Data Files were found on your hard drive with the same names as ones selected for import.  Select Yes to replace the files on your hard drive with the imported files."
                    ' The rename hint is added to the message only when UseCustomDataDrive is
                    ' False.
                    If Not UseCustomDataDrive Then
                        sMessage &= "  Select No to rename the files to be imported."
                    End If
                    iReply = (New FilesDisplay(sCollisions, "Files Found On Hard Drive With Same Name As Import Files", sMessage)).ShowDialog(Me)
                    mStatus.Reset()

                    ' Cancel stops the import, and No renames the incoming files first. Yes falls
                    ' through, so the import replaces the files on disk.
                    Select Case iReply
                        Case DialogResult.Cancel
                            Exit Sub
                        Case DialogResult.No
                            mJobSets.RenameCollisions(bDone) ' Rename colliding files.
                            If bDone Then
                                MsgBox("There was a problem importing these jobs.  The problem was logged.", MsgBoxStyle.Information, "Problem Logged")
                                Exit Sub
                            End If
                    End Select
                End If

                ' Error occurred, notification given.
                If bDone Then
                    MsgBox("There was a problem importing these jobs.  The problem was logged.", MsgBoxStyle.Information, "Problem Logged")
                    Exit Sub
                End If
            End If


            ' Cause message to be displayed.
            hProBar = Status.Panels("ProgressMajor")
            hProBar.ProgressBarInfo.Value = 0

            hProBar.Visible = True
            ' Both buttons stay disabled until Import returns. The restore flag passed to Import
            ' is True only when this button's caption is "Restore", as set by the system backup
            ' form.
            btnImport.Enabled = False
            btnCancel.Enabled = False
            mStatus.GoodMsg("Please wait...", "Msg")

            ' Import the jobs.
            bDone = mJobSets.Import(Me, btnImport.Text = "Restore")


            ' Display the files.
            Gather()

            ' Gather has already rebuilt the grid from the source folder, so the list shows the
            ' folder as it is after the import.
            Status.Panels("ProgressMajor").Visible = False

            btnImport.Enabled = True
            btnCancel.Enabled = True

            If bDone Then
                ' The import is logged only on success. A False result is reported to the user as
                ' a cancel.
                mJobSets.LogImport()
                mStatus.AttentionMsg("Import complete.")
                MsgBox("Import was successful.", MsgBoxStyle.Information, "Import Successful")
            Else
                mStatus.AttentionMsg("Import canceled.")
                MsgBox("Import was canceled.", MsgBoxStyle.Information, "Import Canceled")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ImportJobs", "Go")
            Status.Panels("ProgressMajor").Visible = False
            btnImport.Enabled = True
            btnCancel.Enabled = True
            mStatus.ErrorMsg("There was a problem importing jobs.")
        End Try
    End Sub

    'Determine which jobs are selected, create an appropriate object.
    Private Function SetSelected() As Boolean
        ' When nothing is selected this returns False and leaves mJobSets unchanged. Otherwise it
        ' replaces mJobSets with a new collection holding each selected row's JobSet, in selection
        ' order.
        With grd
            ' Were any items selected?
            If .Selected.Rows.Count Then
                mJobSets = New JobSets(Me.Status)
                For i As Integer = 0 To .Selected.Rows.Count - 1
                    mJobSets.Add(CType(.Selected.Rows(i).ListObject, JobSet))
                Next i
                Return True
            Else
                Return False
            End If
        End With
    End Function

    ' Column auto header sizing.
    Private Sub grd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Resize
        Dim bands As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim width As Integer

        ' Columns exist only once a data source is bound. Each of the three visible columns gets a
        ' third of the grid width less 8 pixels, so a 600-pixel grid gives 600 / 3 - 8 = 192.
        If grd.DataSource Is Nothing Then Exit Sub

        ' Set widths for columns
        width = grd.Width / 3 - 8

        bands = grd.DisplayLayout.Bands(0)
        bands.Columns("SetName").Width = width
        bands.Columns("DisplayType").Width = width
        bands.Columns("Created").Width = width
    End Sub

    Private Sub ImportJobs_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Cursor = Cursors.WaitCursor

        Try
            ' Wrapped in Try so a failure here is logged and the form still closes.
            gMemory.Free()
        Catch ex As Exception
            gLogger.WriteException(ex, "ImportJobs", "FormClosing")
        End Try

        Me.Cursor = Cursors.Default
    End Sub
End Class
