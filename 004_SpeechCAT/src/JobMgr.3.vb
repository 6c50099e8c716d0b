Imports System.IO
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class JobMgr
    Inherits FileMgr


    ' ======================================================================
    ' Method: NewFile
    ' Usage: Handles the 'New' menu item in the File menu.
    ' ======================================================================
    Public Overrides Sub NewFile()
        Dim frmNew As Form
        Dim sFile As String
        Dim fPresent As Boolean

        Try
            ' The wait cursor covers only the construction of the dialog. It is reset before
            ' ShowDialog so the user gets a normal cursor in the modal form.
            Me.Cursor = Cursors.WaitCursor
            gLogger.Write("New Job starts...")

            'If initial product is garrozo lite then prompt for the file name and type.
            If gProduct.GarrozoLite Then
                ' The lite dialog is seeded with a file name from Utils.UniqueNewFileName
                ' under gProduct.PathJob.
                frmNew = New NewJobDTLite(Utils.UniqueNewFileName(gProduct.PathJob, "job", Nothing, "", "", ""))
            Else
                ' The constructor gets True only when a tab is selected and its key is
                ' "Courtroom List" or "Secure Courtroom". With no selected tab it gets False.
                frmNew = New NewJob((Me.UltraTabStripControl.SelectedTab IsNot Nothing AndAlso (Me.UltraTabStripControl.SelectedTab.Key = "Courtroom List" OrElse Me.UltraTabStripControl.SelectedTab.Key = "Secure Courtroom")))
            End If

            sFile = Nothing
            ' Cancel is the fallback. If ShowDialog throws, the result stays Cancel, no file
            ' is added and fPresent stays False, so nothing opens.
            Dim dlgResult As DialogResult = DialogResult.Cancel

            Me.Visible = False
            Me.Cursor = Cursors.Default

            Try
                dlgResult = frmNew.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "JobMgr", "NewFile2")
            End Try

            Me.Visible = True
            Me.BringToFront()
            ' Any result other than Cancel creates the job. Only Yes also sets fPresent,
            ' which opens the new job at once.
            If Not dlgResult = DialogResult.Cancel Then

                If gProduct.GarrozoLite Then
                    ' The cast is safe because the same gProduct.GarrozoLite test chose which
                    ' form was built.
                    sFile = CType(frmNew, NewJobDTLite).File
                Else
                    sFile = CType(frmNew, NewJob).File
                End If

                Me.AddFile(sFile)

                'so sFile doesn't appear to be initialized from here on, but we are just accesing 
                'the job to create the wave file...
                sFile = sFile
                ' Constructing a Job on the new file and setting its Status to StatusNew marks
                ' it as freshly created before any editor touches it.
                Dim oJob As New Job(sFile)
                oJob.Status = Product.StatusNew

                fPresent = (DialogResult.Yes = dlgResult)
            End If
            frmNew.Dispose()

            ' The opener is chosen by product flags in a fixed order: SpeechCATPro first, then
            ' Transcriptionist, then GarrozoPro or GarrozoLite, and otherwise Scope.
            If fPresent Then
                ' Refreshes the grid so the new job's row is present before another form hides
                ' this one.
                grdFiles.Refresh()
                If gProduct.SpeechCATPro Then
                    ' Under SpeechCATPro the view option decides. If none of the three views
                    ' matches, the job is created but nothing opens.
                    If gOptions.ViewIs(Options.View.CourtReporting, True) Then
                        ' OpenFile takes its file from msOpenFile instead of the grid
                        ' selection, so the new job opens even if another row is selected.
                        msOpenFile = sFile
                        OpenFile()
                    ElseIf gOptions.ViewIs(Options.View.CART, False) Then
                        Cart(sFile)
                    ElseIf gOptions.ViewIs(Options.View.Captioning, False) Then
                        Captioning(sFile)
                    End If
                ElseIf gProduct.Transcriptionist Then
                    Acquire(sFile)
                ElseIf gProduct.GarrozoPro OrElse gProduct.GarrozoLite Then
                    Record(sFile)
                Else
                    ' Passing the file name explicitly makes OpenForScope skip the grid
                    ' lookup.
                    OpenForScope(sFile, False)
                End If
            End If

            gLogger.Write("New Job ends.")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "NewFile")
            mStatus.ErrorMsg("There was a problem formatting the display.")
        End Try
    End Sub
    ''' <summary>
    ''' Called after a dictation or scope form has closed. It disconnects gSpchGate unless the
    ''' NoSpeechGATEDisconnect option is set. A failed disconnect is logged and the user is
    ''' warned; any other error is only logged.
    ''' </summary>
    Private Sub SpeechGATEDisconnect()
        Try
            If Not gOptions.NoSpeechGATEDisconnect Then
                Try
                    gSpchGate.Disconnect(0)
                    gLogger.Write("SpeechGate closed properly.")
                Catch ex As Exception
                    gLogger.WriteException(ex, "JobMgr", "OpenFile SpeechGATE Disconnect")
                    MsgBox("There was an error closing SpeechGate, consider restarting before creating further recordings.")
                End Try
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "SpeechGATEDisconnect")
        End Try
    End Sub
    ''' <summary>
    ''' Builds homework files for the job in the grid's selected row. It passes True to
    ''' HomeworkCreateIfNotExist, while OpenForScope passes False before a first scope.
    ''' </summary>
    Private Sub CreateHomeworkFiles()
        Try

            Dim sFile As String = Nothing

            ' GetSelectedValue returns False when no row is selected, and sFile is only used
            ' when it returns True.
            If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then
                mStatus.ErrorMsg("Please select a job.")
                Return
            End If

            Dim oJob As New Job(sFile)

            HomeworkCreateIfNotExist(oJob, True)

        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "CreateHomeworkFiles")
            mStatus.ErrorMsg("There was a problem creating homework files.")
        End Try
    End Sub
    ' ======================================================================
    ' Method: OpenFile
    ' Usage: Handles the 'Open' menu item in the File menu.
    ' ======================================================================
    Public Overrides Sub OpenFile()
        Dim sFile As String
        Dim oJob As Job
        Dim iElapsedTicks As Integer
        Dim frm As JobEditor = Nothing
        Dim dlgResult As DialogResult
        Dim oDT As GarrozoBase

        Try
            sFile = Nothing

            ' A non-empty msOpenFile means NewFile chose the job. Clearing it at once makes a
            ' later menu Open fall back to the grid selection.
            If msOpenFile.Length = 0 Then
                'get the selected file from the grid
                If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then
                    mStatus.ErrorMsg("Please select a job to open.")
                    Exit Sub
                End If
            Else
                sFile = msOpenFile
                msOpenFile = ""
            End If

            ' As in OpenForScope and ShowFiles, HandleSecureCase runs on the file name before
            ' a Job object is built on it.
            HandleSecureCase(sFile)

            oJob = New Job(sFile)

            ' Ignores an open request that comes within 2 seconds of the job's last close. For
            ' example, GetTickCount 105000 and CloseTicks 104200 give 800, so the method
            ' exits. CloseTicks 0 gives 105000, and a negative difference also falls outside
            ' the range, so both proceed.
            iElapsedTicks = Win32API.GetTickCount - oJob.CloseTicks
            If iElapsedTicks < 2000 AndAlso iElapsedTicks > 0 Then Exit Sub

            ' Collects garbage before a heavy dictation form is built.
            System.GC.Collect()

            ' Each check returns True when the job must not be opened here, and the method
            ' then stops without showing a form.
            If PresentCheck(oJob) Then Exit Sub
            If CompressedFilesCheck(oJob) Then Exit Sub

            'An Archived file attribute only exists in the job file. When a transcript is transfered to the secure Courtroom tab, the archived field is copied to 
            'the summary file and garrozo does not check that field as a way of determining whether a job is archived.  This is not a problem on the LAN, but somehow
            'the archived field ends up in the account summary on some accounts, garrozo checks this field before trying to check the summary files for archived jobs.
            'To fix this problem it would be necessary to find all jobs which have this field set to true in the summary file and set it to false.  Once fixed it would
            'be possible to use the Archived field to avoid opening a file.

            If Not oJob.ClosedProperly Then
                ' A job that did not close properly is refused for realtime. The user is told
                ' in both the status bar and a message box, and nothing else is opened.
                mStatus.ErrorMsg("This job did not close properly.  To continue Realtime, please start a new job.  The repair utility may be necessary for this job.  Use Scope to open the job and verify the audio.")
                MsgBox("This job did not close properly.  To continue Realtime, please start a new job.  The repair utility may be necessary for this job.  Use Scope to open the job and verify the audio.", MsgBoxStyle.Information, "Do Not Add To This Job, It Did Not Close Properly")
                Exit Sub
            End If

            ' When this option is set, the named process is ended before any dictation form
            ' starts. OpenForScope does the same.
            If gOptions.KillDragonUIProcess Then
                Utils.KillProcess("dgnuiasvr_x64")
            End If
            Me.Cursor = Cursors.WaitCursor

            ' Realtime is used only when AllowSRE is true and none of the five blockers apply.
            ' If any one applies, the Else branch offers Scope instead.
            If oJob.AllowSRE AndAlso
                Not (oJob.QuikCorrected) AndAlso
                Not (oJob.HasHiddenSoundFile) AndAlso
                Not (oJob.HasCompressedFiles) AndAlso
                Not (oJob.ArchivedAudio) AndAlso
                Not (oJob.ArchivedJob) Then
                ' A new GarrozoBase is used here only for its TrackCount. Two or more tracks
                ' open RecordedDictation2, exactly one opens Dictation, and zero asks for
                ' sound setup.
                oDT = New GarrozoBase
                If oDT.TrackCount >= 2 Then
                    ' The two-track form is refused while the process checked by
                    ' IsProcessRunning is running.
                    If gSGUtil.IsProcessRunning("garrozo.exe") Then
                        Me.Cursor = Cursors.Default
                        MsgBox("Garrozo is already running.  To use Realtime, close Garrozo first." & vbCrLf & vbCrLf & "Garrozo may be closed by selecting the Garrozo window and then selecting Job -> Exit from the menu." & vbCrLf & vbCrLf & "Alternatively, Garrozo may be closed by using the task bar.  Look on the task bar for Garrozo's green icon.  Right-click that icon and select Close window.", MsgBoxStyle.Information, "Close Garrozo First")
                        Exit Sub
                    End If
                    ' DiskOnlyFile stays set for the whole session and is cleared by
                    ' ClearDiskOnlyFile once the form closes.
                    gMemory.DiskOnlyFile = sFile
                    If gfLogState Then gLogger.Write("RecordedDictation2 opening")
                    frm = New RecordedDictation2(sFile, msTranscribeFile)
                ElseIf oDT.TrackCount = 1 Then
                    If gfLogState Then gLogger.Write("Dictation opening")
                    frm = New Dictation(sFile, msTranscribeFile, False)
                Else
                    Me.Cursor = Cursors.Default
                    MsgBox("Please run sound setup.", MsgBoxStyle.Information, "Please Run Sound Setup")
                    Exit Sub
                End If

                Me.Cursor = Cursors.Default

                ' Both branches that reach this line have set frm, so the block runs whenever
                ' a form was built.
                If Not (frm Is Nothing) Then
                    Me.Visible = False

                    ' If ShowDialog throws, dlgResult keeps its default of DialogResult.None,
                    ' so the cleanup below still runs and Present is not called.
                    Try
                        dlgResult = frm.ShowDialog(Me)
                        Try
                            frm.Dispose()
                            frm = Nothing
                        Catch ex As Exception
                            gLogger.WriteException(ex, "JobMgr", "OpenFile3")
                        End Try
                    Catch ex As Exception
                        gLogger.WriteException(ex, "JobMgr", "OpenFile2")
                    End Try

                    ' After the session, the disk-only file is cleared, gOptions.File is
                    ' reloaded into gMemory, the job is marked Dictated and speakers are
                    ' copied back, in that order.
                    gMemory.ClearDiskOnlyFile()
                    gMemory.ReloadFile(gOptions.File)
                    oJob.Status = Product.StatusDictated
                    CopySpeakersUntransBackToSource(oJob)

                    Me.Visible = True
                    msTranscribeFile = ""

                    ' Disconnecting happens after the form is gone and before any Present, so
                    ' Present never runs with the session still connected.
                    SpeechGATEDisconnect()

                    ' On Yes, Present is called directly here. OpenForScope defers the same
                    ' step through timerOneShot instead.
                    If dlgResult = DialogResult.Yes Then
                        Present(sFile)
                    End If
                End If

            Else

                'DEV NOTE: this file may have compressed voice files and in that case it can only be opened in scope.
                Me.Cursor = Cursors.Default

                Dim sMsg As String

                ' The message lists every condition that sends a job down this branch, since
                ' the code does not report which one applied.
                sMsg = "This job may be archived, may have compressed sound files, have Voice Data that was deleted or not imported, or may have been quik corrected with the Dragon Quik Corrector, and may only be opened in scope."
                mStatus.WarningMsg(sMsg)
                If MsgBox(sMsg & "  Continue opening this job in Scope?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Open In Scope?") = MsgBoxResult.Cancel Then
                    mStatus.Reset()
                    Exit Sub
                End If

                grdFiles.Refresh()
                mStatus.Reset()
                ' Passing sFile makes OpenForScope open the job checked above rather than the
                ' grid's current selection.
                OpenForScope(sFile, False)
            End If

            ' Runs after either branch. The realtime path has no other call, and when
            ' OpenForScope already ran it, giCmd is -1 and this call does nothing.
            CheckRunSpeechGate()

            gLogger.Write("Open File ends.")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "OpenFile")
            mStatus.ErrorMsg("There was a problem opening that job.")
            ' The transcript name is cleared on error too, so the next open does not inherit
            ' it.
            msTranscribeFile = ""
        End Try
    End Sub
    ''' <summary>
    ''' Opens a job for review in one of four forms. Engine-backed jobs get Dictation or
    ''' ScopeDictation, and all others get JobEditor or ScopeJob. The choice depends on whether
    ''' the job has wave or acquired audio. An empty sFile means the grid selection is used, and
    ''' fIsDictate forces the engine form even when the option says never to load it.
    ''' </summary>
    Private Sub OpenForScope(Optional ByVal sFile As String = "", Optional ByVal fIsDictate As Boolean = False)
        Dim frm As Form
        Dim oJob As Job
        Dim fAudioOnly As Boolean
        Dim dlgResult As DialogResult

        Try
            ' Starts False and is read after ScopeArchiveCheck to learn whether only archived
            ' audio is available.
            fAudioOnly = False

            If sFile.Length = 0 Then
                'get the selected file from the grid
                If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then
                    mStatus.ErrorMsg("Please select a job to open.")
                    Exit Sub
                End If
            End If

            System.GC.Collect()

            HandleSecureCase(sFile)

            oJob = New Job(sFile)

            If PresentCheck(oJob) Then Exit Sub
            ' A True result means the job is archived. It opens audio-only if that is possible
            ' and otherwise returns. A False result continues normally.
            If ScopeArchiveCheck(True, oJob, fAudioOnly, True, False, False) Then
                If fAudioOnly Then
                    'If a .tca (recorded acquired audio file exists, then use that file, otherwise, try the voice track.
                    If (oJob.AcquiredFileCount > 0 AndAlso IO.File.Exists(oJob.AcquiredFile(0))) Then
                        fAudioOnly = False
                    Else
                        mStatus.WarningMsg("This Job will be opened without audio.")
                        If MsgBox("Open this job without audio?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Open Job Without Audio?") = MsgBoxResult.Cancel Then
                            mStatus.Reset()
                            Exit Sub
                        End If
                    End If
                    grdFiles.Refresh()
                    mStatus.Reset()
                Else
                    mStatus.Reset()
                    Exit Sub
                End If
            End If

            If gOptions.KillDragonUIProcess Then
                Utils.KillProcess("dgnuiasvr_x64")
            End If

            ' Cancel is the default so that if the inner block fails before a dialog returns,
            ' the end of the method runs CheckRunSpeechGate rather than Present.
            dlgResult = DialogResult.Cancel

            Try
                'DEV NOTE: msTranscribeFile can be updated in two places.  If the qdfTextfile argument is present in the Dictation constructor, then the file name may be null.
                If (Not IO.File.Exists(msTranscribeFile)) AndAlso gOptions.PromptToOpenSpeechEngineWhenScoping Then
                    If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.Transcriptionist Then
                        If oJob.UseStream AndAlso oJob.AllowSRE Then
                            Me.Cursor = Cursors.WaitCursor
                            Dim frmPromptLoadSRE As PromptLoadSRE = New PromptLoadSRE()
                            Me.Cursor = Cursors.Default
                            ' Sets the value of to checkbox to the reverse of what the option is set to
                            frmPromptLoadSRE.ScopeLoadsTheSpeechEngine = Not gOptions.NeverLoadSpeechEngineWhenScoping
                            If frmPromptLoadSRE.ShowDialog(Me) = DialogResult.Cancel Then
                                frmPromptLoadSRE.Dispose()
                                Exit Sub
                            End If
                            'Updates the option with the value of the checkbox
                            gOptions.NeverLoadSpeechEngineWhenScoping = Not frmPromptLoadSRE.ScopeLoadsTheSpeechEngine
                            frmPromptLoadSRE.Dispose()
                            frmPromptLoadSRE = Nothing
                            System.GC.Collect()
                        End If
                    End If
                End If

                'if there is no scripted voice track (.qdf) yet.
                If oJob.WaveFileCount > 0 AndAlso oJob.ASWordListFile.Length = 0 AndAlso oJob.RichTextFile.Length = 0 Then
                    ' Only the first test matters, since File.Exists is already False for
                    ' Nothing or an empty name. It amounts to "no transcript file on disk".
                    If (Not IO.File.Exists(msTranscribeFile)) OrElse (msTranscribeFile Is Nothing) OrElse (msTranscribeFile.Length = 0) Then
                        If oJob.RecordedVoiceTrack Then
                            'whether or not to print out the promp here depends on a new flag in options.  That tells if the SRE is to be launch on Scope.  Do not prompt to delete the voice track
                            'if we are not going to launch the SRE.
                            If Not gOptions.NeverLoadSpeechEngineWhenScoping Then
                                'ask the use if he or she wants to delete the existing voice track first
                                If MsgBox("This Job has audio and has not been transcribed.  If you continue loading the SRE, the recorded voice track will be shown as an acquired file and the SRE will create a voice track based only on new dictation.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Continue Opening SRE with new Voice Track?") = MsgBoxResult.Cancel Then
                                    Exit Sub
                                End If
                            Else
                                'The track is never deleted when the SRE is not loaded on Scope.
                                'ask the user if they want to open the job without the voice track.  It will appear as a recorded acquired file
                                If MsgBox("This Job has audio and has not been transcribed.  The recorded voice track will be shown as an acquired file.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Continue without Voice Track?") = MsgBoxResult.Cancel Then
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If

                Me.Cursor = Cursors.WaitCursor

                'Create/Open the scope view (dictation) if this is a dictation and AllowSRE is true... 
                If oJob.UseStream AndAlso oJob.AllowSRE Then
                    'has a trascript been created... if so it is known that the engine compatible with the audio must have been loaded before or is compatible
                    If gProduct.Transcriptionist OrElse gProduct.SpeechCATPro OrElse gProduct.GarrozoPro Then
                        If Not oJob.QuikCorrected AndAlso gOptions.IsEngineInstalled(oJob.EngineType) Then
                            ' The engine form is built only if a transcript exists, engine
                            ' loading is not disabled, or the caller forced it with
                            ' fIsDictate. Any one of these is enough.
                            If IO.File.Exists(msTranscribeFile) OrElse Not gOptions.NeverLoadSpeechEngineWhenScoping OrElse fIsDictate Then
                                'If true then there is no existing voice track.  If fAudioonly is true then a .tca file is loaded and no SRE is loaded
                                If (oJob.WaveFileCount = 0 AndAlso oJob.AcquiredFileCount = 0) OrElse fAudioOnly Then
                                    If gfLogState Then gLogger.Write("New dictation opening")
                                    frm = New Dictation(sFile, msTranscribeFile, False)
                                Else
                                    If gfLogState Then gLogger.Write("New scope dictation opening")
                                    frm = New ScopeDictation(sFile, msTranscribeFile)
                                End If
                            End If
                        End If
                    End If
                End If

                'So it is no SRE one of the following is true:
                'this is really not a dictation 
                'AllowSRE is false
                'SRE startup fails.
                If frm Is Nothing Then
                    If oJob.WaveFileCount = 0 AndAlso oJob.AcquiredFileCount = 0 OrElse fAudioOnly Then
                        If gfLogState Then gLogger.Write("New job editor opening")
                        frm = New JobEditor(sFile, True)
                    Else
                        If gfLogState Then gLogger.Write("New scope job opening")
                        frm = New ScopeJob(sFile)
                    End If
                End If

                Me.Cursor = Cursors.Default

                ' Homework files are created only on a job's first scope and only when the
                ' option is on.
                If oJob.FirstTimeInScope AndAlso gOptions.CreateHomeworkFilesBeforeScoping Then
                    HomeworkCreateIfNotExist(oJob, False)
                End If

                Me.Visible = False

                Try
                    ' If the form throws, it is logged and the manager is still shown again.
                    ' The status below is then set to Scoped even though the form failed.
                    dlgResult = frm.ShowDialog(Me)
                    frm.Dispose()
                    frm = Nothing
                Catch ex As Exception
                    gLogger.WriteException(ex, "JobMgr", "OpenForScope Two")
                End Try

                Me.Visible = True

                oJob.Status = gProduct.Scoped
            Catch ex As Exception
                gLogger.WriteException(ex, "JobMgr", "OpenForScope One")
                mStatus.ErrorMsg("There was a problem opening scope.")
            End Try

            ' Reached on both the normal and the inner-error paths, so the transcript name
            ' never survives an OpenForScope call.
            msTranscribeFile = ""

            SpeechGATEDisconnect()
            System.GC.Collect()

            ' On Yes, Present is not called here. The file is stored and the one-shot timer is
            ' enabled, so Present runs on a later tick once this call has unwound. Any other
            ' result runs the pending command instead.
            If dlgResult = DialogResult.Yes Then
                msPresentFile = sFile
                timerOneShot.Enabled = True
            Else
                CheckRunSpeechGate()
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "OpenForScope")
            mStatus.ErrorMsg("There was a problem opening Scope.")
        End Try
    End Sub
    Private Sub timerOneShot_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerOneShot.Tick
        Try
            ' Disabling first makes the timer fire once, even if Present takes longer than the
            ' interval.
            timerOneShot.Enabled = False

            Dim pd As PresentDelegate = AddressOf Me.Present
            Dim args(0) As Object
            args(0) = msPresentFile
            ' The Tick handler already runs on the form's thread, so Invoke runs Present
            ' synchronously with msPresentFile as its only argument.
            Me.Invoke(pd, args)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "timerOneShot_Tick")
        End Try
    End Sub
    ''' <summary>
    ''' A giCmd of 0 or more means a command is pending. It points gSpchGate at this window,
    ''' sets the engine type, passes the command to ShowWithHelp, then sets giCmd and giCmdType
    ''' to -1. For example, giCmd 3 runs once, and later calls do nothing until giCmd is set
    ''' again.
    ''' </summary>
    Private Sub CheckRunSpeechGate()
        Try
            If giCmd >= 0 Then
                gSpchGate.hWnd = Me.Handle.ToInt32()
                gSpchGate.EngineType = SpchGateLib.eEngineType.EngineType_DragonNaturallySpeaking
                ShowWithHelp((Not (giCmdType = Options.CmdType.None)), giCmd, Nothing, Nothing)
                giCmd = -1
                giCmdType = Options.CmdType.None
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "CheckRunSpeechGate")
        End Try
    End Sub
    Private Sub ShowFiles()
        Dim sFile As String
        Dim frm As ShowFiles

        ' Shows the selected job's files in a modal dialog, then frees gMemory once the dialog
        ' has closed.
        Try

            sFile = Nothing
            If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then
                mStatus.ErrorMsg("Please select a job to show files.")
                Exit Sub
            End If

            HandleSecureCase(sFile)
            Me.Cursor = Cursors.WaitCursor
            frm = New ShowFiles(sFile)
            Me.Cursor = Cursors.Default
            Me.Visible = False

            Try
                frm.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "JobMgr", "ShowFiles")
            End Try

            Me.Visible = True
            frm.Dispose()

            gMemory.Free()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "ShowFiles")
            mStatus.ErrorMsg("There was a problem showing files.")
        End Try
    End Sub
    ' ======================================================================
    ' Method: DataSrcSet
    ' Usage: Sets the data source for the grid on this summary.
    ' ======================================================================
    Public Overrides Sub DataSrcSet()
        Try
            ' DataBind makes the grid reread the array, so later changes to mJobs appear only
            ' after this runs again.
            grdFiles.DataSource = mJobs
            grdFiles.DataBind()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "DataSrcSet")
        End Try
    End Sub
    ' ======================================================================
    ' Method: SummaryClear
    ' Usage: Frees up the memory used by the summary array of displayed
    '        jobs.  This is called just before the summary array is
    '        redimensioned becoming larger in memory.
    ' ======================================================================
    Public Overrides Sub SummaryClear()
        ' After this, the next SummaryAddFile starts at slot 0 with a new array and resets
        ' mJobFieldDisplayInfo.
        Try
            mJobs = Nothing
            miCount = 0
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "SummaryClear")
        End Try
    End Sub
    ' ======================================================================
    ' Method: SummarySetUpperBound
    ' Usage: Sizes the summary array of displayed jobs.
    ' ======================================================================
    Public Overrides Sub SummarySetUpperBound(ByVal iUpperBound As Integer)
        Try
            ' ReDim without Preserve drops any jobs already stored and leaves miCount
            ' unchanged. An argument of 9 gives 10 empty slots, indexes 0 through 9.
            ReDim mJobs(iUpperBound)
        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "SummarySetUpperBound")
            mStatus.ErrorMsg("There was a problem opening the case editor.")
        End Try
    End Sub
    ' ======================================================================
    ' Method: SummaryAddFile
    ' Usage: Adds a displayed job to the summary array of displayed jobs.
    ' ======================================================================
    Public Overrides Sub SummaryAddFile(ByVal sFile As String)
        Try
            ' The array grows by one slot with Preserve when it is full. After SummaryClear it
            ' is Nothing and becomes one slot. After SummarySetUpperBound(1), the third add
            ' finds miCount 2 above bound 1 and grows the array to three slots.
            If mJobs Is Nothing OrElse miCount > mJobs.GetUpperBound(0) Then ReDim Preserve mJobs(miCount)
            mJobs(miCount) = New DisplayedJob(sFile, False)
            ' The first job after a clear resets the display info and each later job updates
            ' it, so the order of adds matters.
            If miCount = 0 Then
                mJobFieldDisplayInfo.Reset(mJobs(miCount))
            Else
                mJobFieldDisplayInfo.NextJob(mJobs(miCount))
            End If
            miCount += 1
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "SummaryAddFile")
        End Try
    End Sub
    ' ======================================================================
    ' Method: EditCases
    ' Usage: Shows the case maintenance dialog.
    ' ======================================================================
    Private Sub EditCases()
        ' Shows the case editor modally while the manager is hidden. Dialog errors are logged
        ' and the manager is always shown again.
        Dim frm As CaseMgr

        Try
            Me.Cursor = Cursors.WaitCursor
            frm = New CaseMgr
            Me.Cursor = Cursors.Default

            Me.Visible = False
            Try
                frm.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "JobMgr", "EditCases2")
            End Try
            Me.Visible = True
            frm.Dispose()

        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "EditCases")
            mStatus.ErrorMsg("There was a problem editing cases.")
        End Try
    End Sub
    ' ======================================================================
    ' Method: EditStyles
    ' Usage: Shows the style maintenance dialog.
    ' ======================================================================
    Private Sub EditStyles()
        ' Same pattern as EditCases, but for the style editor.
        Dim frm As StyleMgr

        Try
            Me.Cursor = Cursors.WaitCursor
            frm = New StyleMgr
            Me.Cursor = Cursors.Default

            Me.Visible = False
            Try
                frm.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "JobMgr", "EditStyles2")
            End Try
            Me.Visible = True

        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "EditStyles")
            mStatus.ErrorMsg("There was a problem editing styles.")
        End Try
    End Sub

End Class
