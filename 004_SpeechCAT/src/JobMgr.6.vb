Imports System.IO
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports System.Drawing.Printing
Imports Sharp.Conversion
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Partial Public Class JobMgr
   Inherits FileMgr

#Region "Class Level Vars"
#End Region
#Region "Reopen"
   ''' <summary>
   ''' Restores each selected archived job and moves its job file into gProduct.PathJob. One
   ''' selected row goes through GetSelectedValue, and several rows go through
   ''' getSelectedGridValues. Exit Try jumps past the whole loop when nothing usable is selected.
   ''' </summary>
   Private Sub Reopen()
      Try
         Dim sFile As String = Nothing
         Dim lJobs As New List(Of Job)
         If grdFiles.Selected.Rows.Count = 1 Then
            If Not GetSelectedValue(grdFiles, "File", sFile, 0) Then
               mStatus.ErrorMsg("Please select one or more jobs to reopen.")
               Exit Try
            End If
            lJobs.Add(New Job(sFile))
         Else
            Dim lSelected As List(Of String) = getSelectedGridValues(grdFiles, "File")
            If lSelected.Count = 0 Then
               mStatus.ErrorMsg("Please select one or more jobs to reopen.")
               Exit Try
            End If
            For Each File As String In lSelected
               lJobs.Add(New Job(File))
            Next
         End If
         ' Each job gets its own confirmation. Gather runs after every accepted job, so the grid
         ' is rebuilt once per job, not once at the end.
         For Each tJob As Job In lJobs
            With tJob
               ' DefaultButton2 makes No the default, so pressing Enter skips the job.
               If MsgBox("Are you sure you would like to reopen the job: " & .Title & ", created on: " & .Created & "?  This will move the job to your current case list.", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Reopen This Job?") = MsgBoxResult.Yes Then
                  Dim fArchive As Boolean
                  Dim iSel As Integer
                  Dim fCancel As Boolean
                  ' Runs only when the job is flagged ArchivedJob, ScopeArchiveCheck returns
                  ' False, and it leaves fCancel False. The call with False in the fourth argument
                  ' covers the whole job.
                  If tJob.ArchivedJob AndAlso Not (ScopeArchiveCheck(False, tJob, fArchive, False, fCancel, True) OrElse fCancel) Then
                     'Reopen all files in this job
                     ReopenFile(.PresentFile, gProduct.PathPresent)
                     ' Text and stream files both go back to PathText. Each ReopenFile receives
                     ' the job property ByRef, so VB writes the new path back into the Job after a
                     ' successful copy.
                     ReopenFile(.RichTextFile, gProduct.PathText)
                     ReopenFile(.TagFile, gProduct.PathNotes)
                     ReopenFile(.StreamFile, gProduct.PathText)
                     ' The bounds come from WaveFileCount and AcquiredFileCount. A count of zero
                     ' skips the loop.
                     For iSel = 0 To tJob.WaveFileCount - 1
                        ReopenFile(.WaveFile(iSel), gProduct.PathAudio)
                     Next
                     For iSel = 0 To tJob.AcquiredFileCount - 1
                        ReopenFile(.AcquiredFile(iSel), gProduct.PathAcquire)
                     Next
                     ' The flag is cleared whether or not each ReopenFile call succeeded.
                     tJob.ArchivedJob = False
                  End If
                  ' Runs the same check with True in the fourth argument, for jobs whose audio
                  ' alone was archived. Only the tag, stream, wave and acquired files are
                  ' restored, and the present and rich text files are left where they are.
                  If tJob.ArchivedAudio AndAlso Not (ScopeArchiveCheck(False, tJob, fArchive, True, fCancel, True) OrElse fCancel) Then
                     'here we are re-opening just the audio files.
                     ReopenFile(.TagFile, gProduct.PathNotes)
                     ReopenFile(.StreamFile, gProduct.PathText)
                     For iSel = 0 To tJob.WaveFileCount - 1
                        ReopenFile(.WaveFile(iSel), gProduct.PathAudio)
                     Next
                     For iSel = 0 To tJob.AcquiredFileCount - 1
                        ReopenFile(.AcquiredFile(iSel), gProduct.PathAcquire)
                     Next
                     tJob.ArchivedAudio = False
                  End If
                  ' A cancel from either check leaves the whole Sub. The job file is not moved,
                  ' Gather is not called, and any later selected jobs are never asked about.
                  If fCancel Then Exit Sub
                  'NOW, MOVE THE JOB FILE FROM ARCHIVE TO CURRENT CASELOAD.  (well, if they're not already there.
                  IO.File.Move(tJob.File, gProduct.PathJob & IO.Path.GetFileName(tJob.File))
                  Gather()
               End If
            End With
         Next
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "Reopen")
      End Try
   End Sub
   ''' <summary>
   ''' Copies one job file into sNewPathNoFileName and, on success, replaces the caller's path with
   ''' the new location and returns True. The original file is copied, not moved, so it stays where
   ''' it was.
   ''' </summary>
   Private Function ReopenFile(ByRef sFilePath As String, ByVal sNewPathNoFileName As String) As Boolean
      Try
         Dim sWorkFileName As String = Nothing
         Dim sWorkSetName As String = Nothing
         ' Both conditions must hold: GetSetName, called with the audio path, must succeed, and
         ' the source file must exist. With And rather than AndAlso, File.Exists is evaluated even
         ' when GetSetName fails.
         If GetSetName(sFilePath, gProduct.PathAudio, sWorkFileName, sWorkSetName) _
            And IO.File.Exists(sFilePath) Then
            ' The target keeps the source file's name under the new folder, so the folder argument
            ' must end with a separator.
            Dim sNewFileSpec As String = sNewPathNoFileName & IO.Path.GetFileName(sFilePath)
            If IO.File.Exists(sNewFileSpec) Then
               ' A name clash gets a generated name instead of an overwrite. Right of the
               ' extension keeps its last three characters, so ".wav" passes "wav".
               sNewFileSpec = UniqueNewFileName(sNewPathNoFileName, Strings.Right(IO.Path.GetExtension(sNewFileSpec), 3), Nothing, "", "", "")
            End If

            SafeCopyFile(sFilePath, sNewFileSpec, False)

            ' Success is judged only by the target now existing. A copy that silently fails
            ' returns False and leaves sFilePath unchanged.
            If IO.File.Exists(sNewFileSpec) Then
               sFilePath = sNewFileSpec
               Return True
            End If
         End If
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "ReopenFile")
         Return False
      End Try
      Return False
   End Function
   ''' <summary>
   ''' The sColumn values of the grid's selected rows, in selection order.
   ''' </summary>
   Private Function getSelectedGridValues(ByVal grd As UltraGrid, ByVal sColumn As String) As List(Of String)
      Dim lValues As New List(Of String)
      For i As Integer = 0 To grd.Selected.Rows.Count - 1
         lValues.Add(grd.Selected.Rows(i).Cells(sColumn).Text)
      Next
      Return lValues
   End Function
#End Region
#Region "Export/Import"
   ''' <summary>
   ''' Shows the import dialog for the selected job, then rebuilds the grid with Gather and
   ''' SetTopRow so imported jobs appear.
   ''' </summary>
   Private Sub Import()
      Try
         Me.Cursor = Cursors.WaitCursor
         Dim sFile As String = Nothing
         ' The return value is not checked, so the dialog opens with whatever sFile holds, even
         ' when no row is selected.
         GetSelectedValue(grdFiles, "File", sFile, 0)
         Dim LI As New LinksImport(sFile)
         Me.Cursor = Cursors.Default
         ' The manager is hidden while the modal dialog runs. The inner Try makes sure it becomes
         ' visible again even if the dialog throws.
         Me.Visible = False
         Try
            LI.ShowDialog(Me)
         Catch ex As Exception
            gLogger.WriteException(ex, "Import2", "JobMgr")
         End Try
         Me.Visible = True
         Gather()
         SetTopRow()
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "Import")
         mStatus.WarningMsg("There was a problem showing the import choices.")
      End Try
   End Sub
   ''' <summary>
   ''' Shows the export dialog for the selected job and tells it whether a courtroom tab is active.
   ''' Unlike Import, it does not call Gather afterwards.
   ''' </summary>
   Private Sub Export()
      Try
         Me.Cursor = Cursors.WaitCursor
         Dim sFile As String = Nothing
         GetSelectedValue(grdFiles, "File", sFile, 0)
         Dim fDeletedFiles As Boolean = False
         ' "Is Nothing = False" means the tab exists. With no active tab, fDeletedFiles stays
         ' False.
         If UltraTabStripControl.ActiveTab Is Nothing = False Then
            fDeletedFiles = (UltraTabStripControl.ActiveTab.Key = "Courtroom List" OrElse _
                             UltraTabStripControl.ActiveTab.Key = "Secure Courtroom")
         End If
         Dim LE As New LinksExport(sFile, fDeletedFiles)
         Me.Cursor = Cursors.Default
         Me.Visible = False
         Try
            LE.ShowDialog(Me)
         Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "Export2")
         End Try
         Me.Visible = True
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "Export")
         mStatus.WarningMsg("There was a problem showing the export choices.")
      End Try
   End Sub
#End Region

   ''' <summary>
   ''' A double-click does nothing while mfIgnoreDoubleClick is set. Otherwise a media-controller
   ''' product opens the job in Present, and every other product opens job information, with
   ''' RemoteScopist passed as the open-in-scope flag.
   ''' </summary>
   Private Sub grdFiles_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdFiles.DoubleClickRow
      Try
         If Not mfIgnoreDoubleClick Then
            If Not gProduct.MediaController Then
               JobInformation(Nothing, gProduct.RemoteScopist, False)
            Else
               Present(Nothing)
            End If
         End If
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "grdFiles_DoubleClickRow")
         mStatus.ErrorMsg("There was a problem double-clicking.")
      End Try
   End Sub

#Region "DeleteJob"
   ''' <summary>
   ''' Deletes one or several jobs with all their files after confirmation. When MultipleJobDeletion
   ''' is off, only the job returned by GetSelectedValue is deleted, however many rows are selected.
   ''' </summary>
   Private Sub DeleteJob()
      Try
         'First check to see if this is allowed!
         Dim sFile As String = Nothing
         If Not GetSelectedValue(grdFiles, "File", sFile, 0) Then
            mStatus.ErrorMsg("Please select a job to delete.")
            Exit Sub
         End If
         mStatus.Reset()
         ' The single-job path is taken when multiple deletion is disabled or exactly one row is
         ' selected. The ElseIf is reached only with MultipleJobDeletion on and more than one row.
         If Not gOptions.MultipleJobDeletion OrElse grdFiles.Selected.Rows.Count = 1 Then
            Dim tJob As New Job(sFile)
            If MsgBox("Are you sure you want to delete the job titled: " & tJob.Title & " created on: " & tJob.DisplayDate & " and all files relating to it?  This job and its files will no longer be available!", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Delete The Job: " & tJob.Title & " And All Related Files?") = MsgBoxResult.Yes Then
               Me.Cursor = Cursors.WaitCursor
               ' The cursor is reset only on the normal path. If DeleteJobFiles or Gather throws,
               ' the Catch logs the error and the wait cursor remains.
               DeleteJobFiles(sFile)
               Gather()
               Me.Cursor = Cursors.Default
            End If
         ElseIf grdFiles.Selected.Rows.Count > 1 Then 'there are multiple jobs selected.  if there is only one we just delete it (above).
            mStatus.WarningMsg("WARNING: Multiple Jobs will be deleted by this action!  Are you CERTAIN that this is what you want to do?")
            ' The user must press OK, and Cancel is the default button. The status text is shown
            ' first and Status.Refresh is called so the warning is visible before the modal box
            ' appears.
            If MsgBox("WARNING: Multiple Jobs are selected for DELETION!  This will ERASE ALL the files for the selected Jobs and they will NO LONGER be on your computer!  This is a very dangerous action because you may have selected the wrong files!  If you do this, you will no longer have the Audio files, Dictations, Present files or ANY OTHER Job files for these jobs.  Please be absolutely certain you wish these files to be gone FOREVER!  Select OK to delete these files, or Cancel to abort deletion and save your files.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2, "WARNING: Multiple Jobs Will Be DELETED!") = MsgBoxResult.Ok Then
               Me.Cursor = Cursors.WaitCursor
               mStatus.AttentionMsg("Deleting jobs, please wait...")
               Status.Refresh()
               'iterate all selected DELETING THE JOB AND ALL FILES IN IT.
               For iJob As Integer = 0 To (grdFiles.Selected.Rows.Count - 1)
                  ' The job paths are read from the live selection. Gather runs only after the
                  ' loop, so the selection is not rebuilt while jobs are being deleted.
                  DeleteJobFiles(grdFiles.Selected.Rows(iJob).Cells("File").Text)
               Next
               Gather()
               Me.Cursor = Cursors.Default
            End If
         End If
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "DeleteJob")
      End Try
      ' Runs after both the normal and the Catch paths, clearing any warning or progress message
      ' left in the status bar.
      mStatus.Reset()
   End Sub


   ''' <summary>
   ''' Loads the job, fills its file lists, and deletes its files. The job file itself goes last,
   ''' after the type-filtered files and the hidden duplicates.
   ''' </summary>
   Private Sub DeleteJobFiles(ByVal sFile As String)
      Try
         Dim tJob As Job = New Job(sFile)
         'Here we want to have the beginning structure to delete all of the 
         ' named files as we go, and erase the job excluding a log file.
         Dim iFile As Integer
         ' When either the audio or the whole job is archived, wave and acquired files are kept.
         ' Their current paths may point into the archive that Reopen copies back from.
         Dim fAudioArchive As Boolean = (tJob.ArchivedAudio OrElse tJob.ArchivedJob)
         'first we iterate the file types, so that we can check them as we come and delete where appropriate.
         'NOTE:
         '  When populating the wave, acquired, rtf and audio stream & voice data files are deleted 
         '  explicitly for each file because they are "match better filetypes" so they cannot
         '  be auto deleted in population.
         tJob.PopulateFileLists(True, True, True, True, True) ' all archived parts of a job.
         ' Job, JobStyleFile, None, DisplaySet and Style entries fall into the empty cases and are
         ' never deleted here.
         For iFile = 0 To tJob.FileCount - 1
            Select Case tJob.FileTypes(iFile)
               Case Job.SCATFileType.Job
               'do nothing, because this is the job file (and it gets deleted below).
               Case Job.SCATFileType.JobStyleFile 'Never delete the preferences file here.
               Case Job.SCATFileType.None
               'do nothing, do not delete.
               Case Job.SCATFileType.DisplaySet
               'do nothing, do not delete.
               Case Job.SCATFileType.Style
               'do nothing do not delete style files any more.
               Case Else
                  ' For types that reach Case Else, the only exclusion that can still apply is an
                  ' archived job or archived audio combined with a Wave or Acquired file. All
                  ' other types are deleted.
                  If Not ((fAudioArchive AndAlso (tJob.FileTypes(iFile) = Job.SCATFileType.Wave OrElse tJob.FileTypes(iFile) = Job.SCATFileType.Acquired)) OrElse tJob.FileTypes(iFile) = Job.SCATFileType.DisplaySet OrElse _
                     tJob.FileTypes(iFile) = Job.SCATFileType.JobStyleFile OrElse tJob.FileTypes(iFile) = Job.SCATFileType.None OrElse tJob.FileTypes(iFile) = Job.SCATFileType.Style) Then
                     SafeDelete(tJob.Files(iFile))
                  End If
            End Select
         Next
         'delete secondary rtfs to cover duplicate file scenarios.
         For iFile = 0 To tJob.HiddenRichTextFileCount - 1
            SafeDelete(tJob.HiddenRichTextFile(iFile))
            SafeDelete(tJob.HiddenASWordListFile(iFile))
            SafeDelete(tJob.HiddenVoiceDataFile(iFile))
            SafeDelete(tJob.HiddenStreamFile(iFile))
         Next
         ' Hidden sound files are deleted without the archive check applied to regular wave files.
         For iFile = 0 To tJob.HiddenSoundFileCount - 1
            SafeDelete(tJob.HiddenSoundFile(iFile))
         Next
         For iFile = 0 To tJob.HiddenPresentFileCount - 1
            SafeDelete(tJob.HiddenPresentFile(iFile))
         Next
         ' The job file is deleted last, so the file lists it supplied stay readable until every
         ' related file is handled.
         SafeDelete(tJob.File)
         tJob = Nothing
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "DeleteJobFiles")
      End Try
   End Sub

#End Region

   ''' <summary>
   ''' Persists the window size and position through the FormSizeSaver created in JobMgr_Load.
   ''' </summary>
   Private Sub JobMgr_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      mSizeSaver.Save()
   End Sub

   ''' <summary>
   ''' For a remote scopist, the Record, Move To History and Transcribe items are turned off before
   ''' the splash screen closes. FormSizeSaver is then created to restore the window layout.
   ''' </summary>
   Private Sub JobMgr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Try
         If gProduct.RemoteScopist Then
            Me("Record") = False
            Me("Move To History") = False
            Me("Transcribe") = False
         End If
         CloseSplashScreen(True)
         mSizeSaver = New FormSizeSaver(Me, Nothing, 1)
         gLogger.Write("Opened Job Manager")
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "Load")
         mStatus.ErrorMsg("There was a problem loading the Job Manager.")
      End Try
   End Sub

#Region "Switch To Methods"
   ''' <summary>
   ''' Opens the realtime-feed scoping dialog for the selected job. HandleSecureCase is called on
   ''' the job file before the dialog is built.
   ''' </summary>
   Private Sub ScopeRealtimeFeed()
      Try
         Dim JobFile As String = Nothing
         If Not GetSelectedValue(grdFiles, "File", JobFile, 0) Then
            mStatus.ErrorMsg("Please select a job to scope.")
            Exit Sub
         End If
         HandleSecureCase(JobFile)
         Me.Cursor = Cursors.WaitCursor
         Dim sfSRF As New ScopeRealtimeFeed(JobFile)
         If gfLogState Then
            gLogger.Write("Opening ScopeRealtTimeFeed")
         End If
         Me.Cursor = Cursors.Default
         ' The form is hidden for the modal dialog and shown again even if ShowDialog throws. An
         ' exception before this point leaves the form visible.
         Me.Visible = False
         Try
            sfSRF.ShowDialog(Me)
         Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "ScopeRealtimeFeed2")
         End Try
         Me.Visible = True
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "ScopeRealtimeFeed")
         mStatus.ErrorMsg("There was a problem scoping the realtime feed.")
      End Try
   End Sub

   ''' <summary>
   ''' Sets the toolbar for the secure list by product flags, then points the manager at
   ''' gProduct.PathJob. Me(...) and ToolbarItemEnabled(...) are set separately for many items.
   ''' Forms with sGroup and True address the item within the "Main" group.
   ''' </summary>
   Private Sub SwitchToSecure()
      Me.Cursor = Cursors.WaitCursor
      Const sGroup As String = "Main"
      Try
         ToolbarItemEnabled("Move To Current") = False
         Me("Move To Current") = False
         Me("CART") = False
         Me("Captioning") = False
         ' Transcribe is on for SpeechCATPro, GarrozoPro or Transcriptionist. Realtime and the
         ' scope feed depend on SpeechCATPro, and the scope feed also opens for RemoteScopist.
         Me(sGroup, "Transcribe") = gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.Transcriptionist
         Me("Realtime") = gProduct.SpeechCATPro
         ToolbarItemEnabled("Scope") = True
         Me("Record") = gProduct.SpeechCATPro OrElse gProduct.GarrozoPro
         Me("Move To History") = False
         ToolbarItemEnabled("Move To History") = False
         Me("Move To Courtroom") = False
         ToolbarItemEnabled("Move To Courtroom") = False
         Me("Audio Archive") = False
         ToolbarItemEnabled("Audio Archive") = False
         Me("Receive (Scope) Realtime Feed") = (gProduct.SpeechCATPro AndAlso gOptions.ViewIs(Options.View.CourtReporting, True)) OrElse gProduct.RemoteScopist
         Me("Job Archive") = False
         ToolbarItemEnabled("Job Archive") = False
         If gProduct.SpeechCATPro OrElse gProduct.Transcriptionist Then
            ToolbarItemEnabled(sGroup, "Homework") = True
         End If
         ' Copy Job is enabled for any product other than SpeechCATPro. For SpeechCATPro it is
         ' enabled only when the court-reporting view is active.
         ToolbarItemEnabled("Copy Job") = gProduct.SpeechCATPro = False OrElse gOptions.ViewIs(Options.View.CourtReporting, True)
         ToolbarItemEnabled("Merge Transcripts") = True
         Me("Bust Out") = False
         ToolbarItemEnabled("Bust Out") = False
         Me("Scratch Pad") = (gProduct.SpeechCATPro OrElse gProduct.Transcriptionist OrElse gProduct.GarrozoPro)
         ToolbarItemEnabled("Scratch Pad") = Me("Scratch Pad")
         If gProduct.SpeechCATPro Then
            Me(sGroup, "Bust Out", True) = False
         End If
         ' The later product blocks override earlier settings for the same items. For example,
         ' SpeechCATPro sets Realtime through Me(sGroup, ..., True) after the plain Me("Realtime")
         ' assignment.
         If gProduct.SpeechCATPro OrElse gProduct.Transcriptionist OrElse gProduct.GarrozoPro OrElse gProduct.GarrozoLite Then
            Me(sGroup, "New", True) = True
            ToolbarItemEnabled(sGroup, "New") = True
            Me(False, "Sound Setup", False) = True
            Me(sGroup, "Reopen", True) = False
            Me(sGroup, "Move To History", True) = False
         End If
         If gProduct.SpeechCATPro Then
            Me(sGroup, "Realtime", True) = True
            ToolbarItemEnabled(sGroup, "Realtime") = True
            Me(sGroup, "Receive (Scope) Realtime Feed", True) = True
            ToolbarItemEnabled(sGroup, "Receive (Scope) Realtime Feed") = True
         End If
         If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.GarrozoLite Then
            Me(sGroup, "Record", True) = True
            ToolbarItemEnabled(sGroup, "Record") = True
         End If
         If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.Transcriptionist Then
            Me(sGroup, "Scratch Pad", True) = True
            Me(sGroup, "Transcribe", True) = True
            ToolbarItemEnabled(sGroup, "Transcribe") = True
            Me(sGroup, "Audio Archive", True) = False
            Me(sGroup, "Job Archive", True) = False
         End If
         If gProduct.GarrozoLite Then
            Me(sGroup, "Audio Archive", True) = False
            Me(sGroup, "Job Archive", True) = False
         End If
         Me(sGroup, "Defaults", True) = True
         Me(sGroup, "Import", True) = True
         Me(sGroup, "Export", True) = True
         If gProduct.Transcriptionist Then
            Me(sGroup, "Scope2", True) = True
         End If
         Me(sGroup, "Scope", True) = True
         Me(sGroup, "Present", True) = True
         Me(sGroup, "Copy Job", True) = gProduct.SpeechCATPro = False OrElse gOptions.ViewIs(Options.View.CourtReporting, True)
         Me(sGroup, "Homework", True) = True
         ' Docks the Main group on row 1 after all item settings are applied.
         ToolbarSetDockedRow(sGroup, 1)
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "SwitchToSecure")
         mStatus.ErrorMsg("There was a problem switching to secure.")
      End Try
      ' The path switch sits in its own Try, so a toolbar error above still moves the manager to
      ' the secure folder. UseSecurePath is set before PathJob is read.
      Try
         gProduct.UseSecurePath = True
         Path = gProduct.PathJob
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "SwitchToSecure2")
         mStatus.ErrorMsg("There was a problem setting current path.")
      End Try
      Me.Cursor = Cursors.Default
   End Sub


   ''' <summary>
   ''' Sets the courtroom-list toolbar and points the manager at gProduct.PathCourtroom with the
   ''' secure-path flag cleared. Unlike SwitchToSecure, most items are set without checking product
   ''' flags.
   ''' </summary>
   Private Sub SwitchToCourtroom()
      Me.Cursor = Cursors.WaitCursor
      Const sGroup As String = "Main"
      Try
         Me("CART") = False
         Me("Captioning") = False
         ToolbarItemEnabled("Bust Out") = True
         Me("Bust Out") = True
         ToolbarItemEnabled("New") = True
         ToolbarItemEnabled("Realtime") = True
         ToolbarItemEnabled("Scope") = True
         ToolbarItemEnabled("Record") = True
         ToolbarItemEnabled(sGroup, "Record") = True
         ' 100% Realtime, Merge Transcripts, Scope, Present and the scope feed are disabled or
         ' hidden on this tab. Bust Out, Move To Current and both archive items are enabled.
         ToolbarItemEnabled(sGroup, "100% Realtime") = False
         ToolbarItemEnabled("Move To History") = False
         ToolbarItemEnabled("Move To Current") = True
         Me("Move To Current") = True
         ToolbarItemEnabled("Audio Archive") = True
         ToolbarItemEnabled("Receive (Scope) Realtime Feed") = False
         ToolbarItemEnabled("Job Archive") = True
         ToolbarItemEnabled(sGroup, "Homework") = True
         ToolbarItemEnabled("Copy Job") = gProduct.SpeechCATPro = False OrElse gOptions.ViewIs(Options.View.CourtReporting, True)
         ToolbarItemEnabled(sGroup, "Merge Transcripts") = False
         Me(sGroup, "Bust Out", True) = True
         Me(sGroup, "New", True) = True
         Me(sGroup, "Realtime", True) = True
         Me(sGroup, "Record", True) = True
         Me(sGroup, "Transcribe", True) = True
         Me(sGroup, "Sound Setup", True) = True
         Me(sGroup, "Reopen", True) = False
         Me(sGroup, "Move To History", True) = False
         Me(sGroup, "Defaults", True) = True
         Me(sGroup, "Import", True) = True
         Me(sGroup, "Export", True) = True
         Me(sGroup, "Audio Archive", True) = True
         Me(sGroup, "Job Archive", True) = True
         Me(sGroup, "Scope", True) = False
         Me("Move To Courtroom") = False
         ToolbarItemEnabled("Move To Courtroom") = False
         Me(sGroup, "Scratch Pad", True) = True
         Me(sGroup, "Receive (Scope) Realtime Feed", True) = False
         Me(sGroup, "Present", True) = False
         Me(sGroup, "Homework", True) = True
         Me(sGroup, "100% Realtime", True) = False
         ToolbarItemEnabled(sGroup, "100% Realtime") = False
         Me(sGroup, "Copy Job", True) = gProduct.SpeechCATPro = False OrElse gOptions.ViewIs(Options.View.CourtReporting, True)
         ToolbarSetDockedRow(sGroup, 1)
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "SwitchToCourtroom")
         mStatus.ErrorMsg("There was a problem switching to this tab.")
      End Try
      ' As in SwitchToSecure, the path change is isolated from toolbar errors, and UseSecurePath
      ' is cleared before PathCourtroom is read.
      Try
         gProduct.UseSecurePath = False
         Path = gProduct.PathCourtroom
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "SwitchToCourtroom2")
         mStatus.ErrorMsg("There was a problem settting the path for this tab.")
      End Try
      Me.Cursor = Cursors.Default
   End Sub
#End Region
#Region "JobInformation"
   ''' <summary>
   ''' Shows job details for sFile, or for the selected job when sFile is Nothing, then acts on the
   ''' dialog result. Yes opens the job according to product and view. Cancel can delete a freshly
   ''' copied job.
   ''' </summary>
   Private Sub JobInformation(Optional ByVal sFile As String = Nothing, Optional ByVal fOpenInScope As Boolean = False, Optional ByVal fDeleteOnCancel As Boolean = False)
      Try
         If sFile Is Nothing Then
            If Not GetSelectedValue(grdFiles, "File", sFile, 0) Then
               mStatus.ErrorMsg("Please select a job to show job information for.")
               Exit Sub
            End If
         End If
         ' Read before the grid is rebuilt. If no row is active this throws, and the outer Catch
         ' reports it.
         Dim lActive As Integer = grdFiles.ActiveRow.Index
         Me.Cursor = Cursors.WaitCursor
         ' With no active tab, the secure path follows RemoteScopist. Otherwise it is True on the
         ' Current and both courtroom tabs, and False on any other tab.
         Dim fUseSecurePath As Boolean = gProduct.RemoteScopist
         Dim DisallowShortcut As Boolean = False
         If UltraTabStripControl.ActiveTab Is Nothing = False Then
            fUseSecurePath = (UltraTabStripControl.ActiveTab.Key = "Current" OrElse _
                              UltraTabStripControl.ActiveTab.Key = "Courtroom List" OrElse _
                              UltraTabStripControl.ActiveTab.Key = "Secure Courtroom")

            ' Only the two courtroom tabs disallow the shortcut. "Current" uses the secure path
            ' but keeps the shortcut.
            DisallowShortcut = (UltraTabStripControl.ActiveTab.Key = "Secure Courtroom" OrElse _
                                UltraTabStripControl.ActiveTab.Key = "Courtroom List")

         End If

         Dim jobInfo As Form
         ' GarrozoLite gets its own dialog, which receives only the file and the secure-path
         ' flag. The shortcut and scope flags apply only to the JobInformation form.
         If gProduct.GarrozoLite Then
            jobInfo = New DTLiteJobInformation(sFile, fUseSecurePath)
         Else
            jobInfo = New JobInformation(sFile, fUseSecurePath, DisallowShortcut, fOpenInScope, False)
         End If
         Dim DR As DialogResult = DialogResult.None

         Me.Visible = False
         Me.Cursor = Cursors.Default
         Try
            DR = jobInfo.ShowDialog(Me)
         Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "JobInformation")
         End Try
         Me.Visible = True
         Me.BringToFront()
         ' The grid is rebuilt after the dialog so edits show. The active row is restored by
         ' index, not by file, so it is only the same job if the row order is unchanged.
         Gather()
         grdFiles.ActiveRow = grdFiles.Rows(lActive)
         ' Yes dispatches in this order. SpeechCATPro, when not opening in scope, opens by view:
         ' court reporting, then CART, then captioning, and nothing happens when none matches.
         ' Otherwise GarrozoLite records, Transcriptionist acquires, and everything else opens
         ' for scope.
         If DR = DialogResult.Yes Then
            If fOpenInScope = False AndAlso gProduct.SpeechCATPro Then  'auto opens fName
               If gOptions.ViewIs(Options.View.CourtReporting, True) Then
                  msOpenFile = sFile
                  OpenFile()
               ElseIf gOptions.ViewIs(Options.View.CART, False) Then
                  Cart(sFile)
               ElseIf gOptions.ViewIs(Options.View.Captioning, False) Then
                  Captioning(sFile)
               End If
            ElseIf gProduct.GarrozoLite Then
               Record(sFile)
            ElseIf gProduct.Transcriptionist Then
               Acquire(sFile)
            Else
               OpenForScope(sFile, gProduct.Transcriptionist)
            End If
         ElseIf DR = DialogResult.Cancel Then
            ' Only a caller passing fDeleteOnCancel gets this prompt. Confirming deletes just the
            ' job file through SafeDelete, not its related files, then refreshes the grid and
            ' scrolls to the top.
            If fDeleteOnCancel = True Then
               If MsgBox("Are you sure you want to delete this newly copied job?", MsgBoxStyle.OkCancel, "Delete Newly Copied Job?") = MsgBoxResult.Ok Then
                  SafeDelete(sFile)
                  Gather()
                  SetTopRow()
               End If
            End If
         End If
      Catch ex As Exception
         gLogger.WriteException(ex, "JobMgr", "JobInformation")
         mStatus.ErrorMsg("There was a problem showing the Job Information.")
      End Try
   End Sub
#End Region
End Class
