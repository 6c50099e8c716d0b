Imports System.IO
Imports System.Management

Imports Microsoft.VisualBasic.MsgBoxResult

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors

Partial Public Class JobMgr
    Inherits FileMgr

#Region " Menu Methods "

    '****************************************
    ' Function:  Present
    '
    ' Purpose:   Display presented version of selected file
    '            prompt about MediaController
    '****************************************
    Protected Sub Present(ByVal sFile As String)
        ' Present picks its job from the argument or, when that is Nothing, from the grid
        ' selection. It moves secure cases into place and runs the archive check. It then settles
        ' whether the media controller will follow, and presents the job through Main. After that
        ' it marks the job as presented. GarrozoLite opens the present file in an editor, and the
        ' media controller opens only if it was chosen and the job has audio. Any exception is
        ' logged and turned into a generic status error.
        Try
            Dim fMC As Boolean

            ' fMC starts from the saved default, and the archive and print set checks below can
            ' still turn it off.
            fMC = gOptions.DefaultOpenMediaController

            If sFile Is Nothing Then
                ' GetSelectedValue fills sFile by reference from the grid's File column and
                ' returns False when nothing is selected. The wording of the message differs
                ' because the MediaController product opens jobs rather than presenting them.
                If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then

                    ' handle error
                    If gProduct.MediaController Then
                        mStatus.ErrorMsg("Please select a job to open.")
                    Else
                        mStatus.ErrorMsg("Please select a job to present.")
                    End If
                    Exit Sub

                End If
            End If

            ' Added so SecureCases get to their proper location
            HandleSecureCase(sFile)

            ' The Job is built only after HandleSecureCase has run on the same path.
            Dim oJob As Job = New Job(sFile)

            ' A True result from the archive check ends Present before any presentation or prompt.
            If PresentArchiveCheck(oJob, Me, mStatus) Then
                Exit Sub
            End If

            ' Some jobs cannot be opened with MC.
            If oJob.ArchivedJob _
                    OrElse oJob.ArchivedAudio Then
                ' Archived text or archived audio rules out the media controller even when the
                ' saved default asks for it.
                fMC = False
            End If

            Dim oStyle As Style = New Style(oJob.StyleFile)
            ' The media controller prompt appears only when the style's print set file does not
            ' exist, and only if ShowOpenMediaController is on. If the user leaves that prompt
            ' without OK, Present stops. When the print set file exists, fMC is always forced off.
            ' For example, an unarchived job whose print set exists is never shown the media
            ' controller, whatever the default is.
            If Not System.IO.File.Exists(oStyle.PrintSetFile) Then
                If gOptions.ShowOpenMediaController Then
                    Dim prompt As New PromptOpenMediaController
                    prompt.OpenMediaController = fMC
                    If prompt.ShowDialog(Me) <> DialogResult.OK Then
                        Exit Sub
                    End If
                    fMC = prompt.OpenMediaController
                    prompt = Nothing
                End If
            Else
                fMC = False

            End If

            Cursor = Cursors.WaitCursor

            ' Move the message about the Present
            ' up out of the presentation function, so that it
            ' can be overridden by an Appliance or Libra and not
            ' be used.
            If Not gProduct.MediaController Then
                ' The MediaController product shows no progress text here and only clears the
                ' status.
                mStatus.AttentionMsg("Presenting, please wait...")
            Else
                mStatus.Reset()
            End If
            ' Refresh the status bar, because the Main's PresentJob routine is 
            ' synchronous and puts up a modal dialog after acknowledging a conversion, 
            ' and the previous message that was posted remained text sticky on the status
            ' bar after the conversion was acknowledged and the modal disappeared. 
            Status.Refresh()
            ' AndAlso short-circuits, so GarrozoLite and MediaController products never call
            ' Main.PresentJob and go straight to the Else branch. Other products reach the cancel
            ' message only when PresentJob returns False.
            If Not gProduct.GarrozoLite _
                    AndAlso Not gProduct.MediaController _
                    AndAlso Not Main.PresentJob(sFile, Me, txtWords, txtLinesPerPage) Then
                mStatus.ErrorMsg("Presenting was canceled.")
                Cursor = Cursors.Default
            Else

                ' Every path that reaches this branch sets the status to presented, including the
                ' two products that skipped PresentJob. The status is set on a new Job built from
                ' the same path.
                Dim oJobTemp As Job = New Job(sFile)
                oJobTemp.Status = Product.StatusPresented

                If Not gProduct.MediaController Then
                    mStatus.GoodMsg("Presented.", "Msg")
                End If
                Cursor = Cursors.Default

                ' If GarrozoLite has no present file recorded, it first tries to build one from
                ' the tag file. It opens the present file only if that file exists on disk.
                If gProduct.GarrozoLite Then
                    If oJobTemp.PresentFile.Length = 0 Then
                        If IO.File.Exists(oJobTemp.TagFile) Then
                            ' Try to create the 
                            oJobTemp.PresentFile = Main.CreatePresentFromTag(oJobTemp.TagFile)
                        End If
                    End If
                    If IO.File.Exists(oJobTemp.PresentFile) Then
                        Dim fStarted As Boolean = False
                        Try
                            ' OpenNotesWith chooses the launcher. Notepad and WordPad use fixed
                            ' Windows paths, and Word is searched for under the Office folder.
                            ' System Defined uses the shell file association. Any other value
                            ' searches for wpwin???.exe, first under Program Files (x86) and then
                            ' under Program Files. fStarted records whether any launch actually
                            ' happened.
                            If gOptions.OpenNotesWith = "Notepad" Then
                                Process.Start("C:\Windows\System32\notepad.exe", oJobTemp.PresentFile)
                                fStarted = True
                            ElseIf gOptions.OpenNotesWith = "WordPad" Then
                                Process.Start("C:\Program Files\Windows NT\Accessories\wordpad.exe", oJobTemp.PresentFile)
                                fStarted = True
                            ElseIf gOptions.OpenNotesWith = "Word" Then
                                Dim sWord As String = Utils.FindFile("C:\Program Files\Microsoft Office", "WINWORD.EXE")
                                ' A null or blank result from FindFile means the executable was
                                ' not found, so fStarted stays False and the fallback below takes
                                ' over.
                                If Not String.IsNullOrWhiteSpace(sWord) Then
                                    Process.Start(sWord, oJobTemp.PresentFile)
                                    fStarted = True
                                End If
                            ElseIf gOptions.OpenNotesWith = "System Defined" Then
                                Process.Start(oJobTemp.PresentFile)
                                fStarted = True
                            Else
                                ' 7.14  Handle 32 bit and 64 bit versions of Windows
                                ' check for a 64 bit version first as a 64 bit
                                ' machine can have a 32 bit version running as well
                                Dim sWord As String = Utils.FindFile("C:\Program Files (x86)\Corel", "wpwin???.exe")
                                If Not String.IsNullOrWhiteSpace(sWord) Then
                                    Process.Start(sWord, oJobTemp.PresentFile)
                                    fStarted = True
                                Else
                                    ' it is possible that a 64 bit machine is only running
                                    ' 32 bit applications
                                    sWord = Utils.FindFile("C:\Program Files\Corel", "wpwin???.exe")
                                    If Not String.IsNullOrWhiteSpace(sWord) Then
                                        Process.Start(sWord, oJobTemp.PresentFile)
                                        fStarted = True
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            ' A launch that threw counts as not started, so the fallback below
                            ' still gets a chance.
                            fStarted = False
                            Main.gLogger.WriteException(ex, "Present, DTLite", $"Could Not Open with Option {gOptions.OpenNotesWith} {oJobTemp.PresentFile}")
                        End Try
                        ' The fallback opens the file through its shell association. It is skipped
                        ' when the option was already System Defined, because that same attempt
                        ' has just been made.
                        If Not fStarted Then
                            If gOptions.OpenNotesWith <> "System Defined" Then
                                Try
                                    Process.Start(oJobTemp.PresentFile)
                                Catch ex As Exception
                                    Main.gLogger.WriteException(ex, "Present, DTLite", "Could Not Start: " & oJobTemp.PresentFile)
                                End Try
                            End If
                        End If
                    End If

                End If
                If fMC Then

                    ' A job counts as having no audio only when both the acquired file count and
                    ' the wave file count are zero. The user is told both in the status bar and in
                    ' a message box.
                    If oJobTemp.AcquiredFileCount = 0 AndAlso oJobTemp.WaveFileCount = 0 Then
                        mStatus.WarningMsg("This job has no audio.")
                        MsgBox("This job has no audio.", MsgBoxStyle.Information, "This Job Has No Audio")
                    Else
                        ' The job manager stays hidden while the modal media controller is open.
                        ' The inner Try makes sure Visible is restored even if the dialog throws.
                        Visible = False
                        Try

                            Dim omp As OnlyMediaController = New OnlyMediaController(sFile, False)
                            omp.TopMost = True
                            omp.ShowDialog(Me)
                            omp = Nothing
                        Catch ex As Exception
                            Main.gLogger.WriteException(ex, "JobMgr", "Present2")
                        End Try
                        Visible = True
                    End If

                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "Present")
            mStatus.ErrorMsg("There was a problem performing this task.")
        End Try

        ' The cursor is reset here again, so an exception caught above cannot leave the wait
        ' cursor showing.
        Cursor = Cursors.Default

    End Sub

    '****************************************
    ' Function:  OpenNotesInNotepad
    '
    ' Purpose:   Open the selected notes
    '            in notepad
    '****************************************
    Protected Sub OpenNotesInNotepad()
        ' Notes are opened only from the grid selection, after the secure case has been relocated.
        ' An empty TagFile path and a path to a missing file give different warnings. Exceptions
        ' here are only logged and never reach the status bar.
        Try
            ' Get the selected job
            Dim sFile As String = Nothing
            If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then

                ' handle error
                If gProduct.MediaController Then
                    mStatus.ErrorMsg("Please select a Note set to open.")
                Else
                    mStatus.ErrorMsg("Please select a Note set to present.")
                End If
                Exit Sub

            End If

            ' The earlier status is cleared, so a successful open leaves no stale message behind.
            mStatus.Reset()

            ' Added so SecureCases get to their proper location
            HandleSecureCase(sFile)

            Dim oJob As Job
            oJob = New Job(sFile)

            If oJob.TagFile.Length = 0 Then
                mStatus.WarningMsg("The job didn't have a notes file.")
            Else
                If IO.File.Exists(oJob.TagFile) Then

                    ' Open the file in note pad.
                    Utils.ShowInNotepad(oJob.TagFile, mStatus)

                Else
                    mStatus.WarningMsg(String.Format("The notes file: {0} did not exist.", oJob.TagFile))
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "DisplayGarrozoNotes")
        End Try
    End Sub

    ''' <summary>
    ''' Defaults shows the options dialog and then reapplies the settings that depend on it. The
    ''' active tab is switched again through SwitchTab, and the Secure tab's visibility is
    ''' recalculated. The log state is copied into gfLogState and pushed to gSpchGate when one
    ''' exists. The method is Overridable, so derived windows may change this sequence.
    ''' </summary>
    Protected Overridable Sub Defaults()
        Try
            Main.ShowOptions(Me)

            ' ActiveTab can be Nothing, and in that case no tab is switched.
            If Not Me.UltraTabStripControl.ActiveTab Is Nothing Then SwitchTab(Me.UltraTabStripControl.ActiveTab.Key)

            ' The Secure tab shows only when all three hold together: the SpeechCATPro product,
            ' UseSecureCase, and the court reporting view.
            Me.UltraTabStripControl.Tabs("Secure").Visible = gProduct.SpeechCATPro _
                AndAlso gOptions.UseSecureCase _
                AndAlso gOptions.ViewIs(Options.View.CourtReporting, True)

            gfLogState = gOptions.LogState
            ' This comparison means gSpchGate is not Nothing, so the log state is pushed only to
            ' an existing gate.
            If gSpchGate Is Nothing = False Then
                gSpchGate.SetLogState()
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "Defaults")
            mStatus.ErrorMsg("There was a problem viewing options.")
        End Try
    End Sub

    '*********************************************
    ' Function:  Analysis
    '
    ' Purpose:   Display analysis of the selected file
    '*********************************************
    Private Sub Analysis()

        ' The accuracy question is asked only for jobs that use a stream. Every other job keeps
        ' the preset No, so Analysis2 receives False. Cancel aborts the analysis, and only Yes
        ' passes True for accuracy data.
        Try
            ' Get the selected job
            Dim sFile As String = Nothing
            If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then

                ' handle error
                mStatus.ErrorMsg("Please select a job for analysis.")
                Exit Sub

            End If
            'Brings up a dialogue box asking if they want the accuracy information.

            Dim eAnswer As MsgBoxResult

            Dim objJob As New Job(sFile)
            eAnswer = MsgBoxResult.No
            If objJob.UseStream Then
                eAnswer = MsgBox("Would you like to see accuracy information for this job?  Accuracy Information is only relavent for jobs that have been voice corrected.", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "View Accuracy Information?")

                If eAnswer = MsgBoxResult.Cancel Then Exit Sub
            End If

            Dim oAnalysis As Analysis2
            oAnalysis = New Analysis2(sFile, eAnswer = MsgBoxResult.Yes)

            oAnalysis.ShowDialog(Me)

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "Analysis")
            mStatus.ErrorMsg("There was a problem drawing that analysis.")
        End Try
    End Sub

    '*********************************************
    ' Function:  SoundSetup
    '
    ' Purpose:   Present Sound Setup  
    '*********************************************
    Private Sub SoundSetup()
        ' When both login and the configuration list are enabled, the room configuration is stored
        ' for Garrozo before the dialog opens, the same step Record takes. The wait cursor covers
        ' only the construction of SoundSetup and is reset before the modal dialog shows. The
        ' Catch also resets it in case the constructor threw.
        Try
            If gOptions.UseLogin _
                    AndAlso gOptions.UseConfigurationList Then
                SoundSetupPersist.StoreConfigurationForGarrozo(gOptions.Room)
            End If

            Cursor = Cursors.WaitCursor
            Dim oSS As SoundSetup = New SoundSetup
            Cursor = Cursors.Default
            oSS.ShowDialog(Me)
        Catch ex As Exception
            mStatus.ErrorMsg("Problem opening Sound Setup.")
            gLogger.WriteException(ex, "JobMgr", "SoundSetup")
            Cursor = Cursors.Default
        End Try
    End Sub

    '****************************************
    ' Function:  Record
    '
    ' Purpose:   Record selected file in Garrozo
    '****************************************
    Private Sub Record(Optional ByVal sFile As String = Nothing)

        ' The steps run in this order: select the job, relocate any secure case, collect garbage,
        ' and store the room configuration. Next come the job checks and the check for a running
        ' Garrozo. Then Garrozo runs in Record mode and blocks this window. Afterwards the
        ' window is restored, the options file is reloaded, and the job is marked recorded if time
        ' was captured.
        Try
            Dim oJob As Job

            If sFile Is Nothing Then
                If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then

                    ' handle error
                    mStatus.ErrorMsg("Please select a job to record.")
                    Exit Sub

                End If
            End If

            ' Added so SecureCases get to their proper location
            HandleSecureCase(sFile)

            ' clean up before passing focus to Garrozo
            GC.Collect()

            If gOptions.UseLogin _
                    AndAlso gOptions.UseConfigurationList Then
                SoundSetupPersist.StoreConfigurationForGarrozo(gOptions.Room)
            End If

            oJob = New Job(sFile)

            ' The three guards are tested in order, and only the first one that fails is reported.
            ' For example, a job that both did not close properly and has a rich text file gets
            ' only the close-properly message, in the status bar and in a message box. Compressed
            ' files and an existing dictation file each block recording.
            If Not oJob.ClosedProperly Then
                mStatus.ErrorMsg("This job did not close properly.  To continue recording, please start a new job.  The repair utility may be necessary for this job.  Use Scope to open the job and verify the audio.")
                MsgBox("This job did not close properly.  To continue recording, please start a new job.  The repair utility may be necessary for this job.  Use Scope to open the job and verify the audio.", MsgBoxStyle.Information, "Do Not Add To This Job, It Did Not Close Properly")
                Exit Sub
            ElseIf CompressedFilesCheck(oJob) Then
                mStatus.ErrorMsg("This job has compressed files.  It can only be opened in Scope or Present.")
                Exit Sub
            ElseIf IO.File.Exists(oJob.RichTextFile) Then
                mStatus.ErrorMsg("This job cannot be opened with Record because it has a dictation file.")
                Exit Sub
            End If

            ' Check to see if Garrozo is already running.
            ' If it is, display a note telling the customer to close garrozo
            If gSGUtil.IsProcessRunning("garrozo.exe") = True Then
                MsgBox("Garrozo is already running.  To use Record, close Garrozo first." & Environment.NewLine & Environment.NewLine & "Garrozo may be closed by selecting the Garrozo window and then selecting Job -> Exit from the menu." & Environment.NewLine & Environment.NewLine & "Alternatively, Garrozo may be closed by using the task bar.  Look on the task bar for Garrozo's green icon.  Right-click that icon and select Close window.", MsgBoxStyle.Information, "Close Garrozo First")
                Exit Sub
            End If

            ' The job path is placed in gMemory.DiskOnlyFile only while the external program runs.
            ' Afterwards it is cleared and gOptions.File is reloaded.
            gMemory.DiskOnlyFile = sFile
            Visible = False
            Try
                ' Shell is called with Wait set to True, so this thread blocks until Garrozo
                ' exits, and the lines below run only after recording ends. The arguments are the
                ' quoted job path (quoted so spaces survive), this window's handle, the mode
                ' Record, the secure path flag, the inverse of GarrozoLite, and true. If the
                ' launch throws, the exception is logged and the window is still shown again.
                Shell(gProduct.PathBinary & "Garrozo\Garrozo.exe """ & sFile & """ " & Me.Handle.ToString _
                      & " Record " & gProduct.UseSecurePath.ToString & " " & (Not gProduct.GarrozoLite).ToString _
                      & " true", AppWinStyle.NormalFocus, True)

            Catch ex As Exception
                Main.gLogger.WriteException(ex, "Record2", "JobMgr")
            End Try

            Visible = True
            gMemory.ClearDiskOnlyFile()
            gMemory.ReloadFile(gOptions.File)

            ' The status becomes Recorded only when RecordTime is non-empty and not 00:00:00. For
            ' example, a session that captured no time leaves the status unchanged.
            If oJob.RecordTime.Length > 0 _
                    AndAlso oJob.RecordTime <> "00:00:00" Then
                oJob.Status = "Recorded"
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Record", "JobMgr")
            mStatus.ErrorMsg("There was a problem with record.")
        End Try

    End Sub

    ''' <summary>
    ''' The manager is built under the wait cursor, and the cursor is reset before the modal dialog
    ''' opens. The job manager is hidden while the dialog shows. The inner Try restores Visible even
    ''' if the dialog throws.
    ''' </summary>
    Private Sub EditDisplaySets()
        Try

            Cursor = Cursors.WaitCursor
            Dim mgr As DisplaySetMgr = New DisplaySetMgr
            Cursor = Cursors.Default

            Visible = False
            Try
                mgr.ShowDialog(Me)
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "JobMgr", "EditDisplaySets2")
            End Try
            Visible = True

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "EditDisplaySets")
            mStatus.ErrorMsg("There was a problem editing display sets.")
        End Try
    End Sub

    ''' <summary>
    ''' Print sets follow the same construct, hide, show, and restore sequence as EditDisplaySets.
    ''' </summary>
    Private Sub EditPrintSets()
        Try

            Cursor = Cursors.WaitCursor
            Dim mgr As PrintSetMgr = New PrintSetMgr
            Cursor = Cursors.Default

            Visible = False
            Try
                mgr.ShowDialog(Me)
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "JobMgr", "EditPrintSets2")
            End Try
            Visible = True

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "EditPrintSets")
            mStatus.ErrorMsg("There was a problem editing print sets.")
        End Try
    End Sub

    Private Sub SendToSupport()
        ' Sending to support needs a selected job, whose path is handed to the SendToSupport form.
        ' The cursor reset after the Try covers an exception thrown while the form is being
        ' constructed. Exceptions are logged only.
        Try
            Dim sFile As String = Nothing
            If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then
                mStatus.ErrorMsg("Please select a job to send to support.")
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor
            Dim form As SendToSupport
            form = New SendToSupport(sFile)
            Cursor = Cursors.Default

            form.ShowDialog(Me)

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "SendToSupport")
        End Try
        Cursor = Cursors.Default
    End Sub

    '*********************************************
    ' Function:  PresentCheck
    '
    ' Purpose:   Check the job for present archived 
    '            case and open file if possible
    '*********************************************
    Private Function PresentCheck(ByVal oJob As Job) As Boolean
        ' PresentCheck returns True for any presented job, whether the user answers Yes or No, so
        ' the caller goes no further. It returns False for jobs that are not presented, and also
        ' when an exception is caught. On Yes, the archive check runs first, and then the present
        ' file opens through its shell association if it exists.
        Try
            If oJob.Presented Then
                If MsgBox("This job has been presented already.  Would you like to open it in the word processor?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Open This Presented Job In Word Processor?") = MsgBoxResult.Yes Then
                    If PresentArchiveCheck(oJob, Me, mStatus) Then
                        Return True
                    End If
                    If IO.File.Exists(oJob.PresentFile) Then
                        Process.Start(oJob.PresentFile)
                    Else
                        mStatus.ErrorMsg("The present file: '" & oJob.PresentFile & "' was not found!")
                    End If
                End If

                Return True
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "PresentCheck")
            mStatus.ErrorMsg("There was a problem checking on present.")
        End Try
        Return False
    End Function

    '********************************
    ' Function:  HomeworkArchiveCheckVoiceData
    '
    ' Purpose:   Rename and relocate the files in the selected job
    '            for VoiceData file
    '********************************
    Private Function HomeworkArchiveCheckVoiceData(ByVal oJob As Job) As Boolean
        ' Only archived jobs, by text or by audio, are checked. The voice data file is checked
        ' first, and the word list only when voice data is not missing. A file counts as missing
        ' only when its path is non-empty, GetSetName accepts it against PathAudio, and the file
        ' does not exist. The result is False to proceed and True to stop, and an exception also
        ' returns True.
        Try
            Dim fResult As Boolean = False

            ' Added so that if the text is archived, audio is archived
            If oJob.ArchivedJob _
                    OrElse oJob.ArchivedAudio Then

                ' Only the Boolean result of GetSetName is used here. The set directory and set
                ' name it returns are ignored.
                Dim sSetDir, sSetName As String

                Dim fAudio As Boolean = False
                If oJob.VoiceDataFile.Length > 0 Then
                    If GetSetName(oJob.VoiceDataFile, gProduct.PathAudio, sSetDir, sSetName) Then
                        fAudio = Not IO.File.Exists(oJob.VoiceDataFile)
                    End If
                End If

                Dim fWordList As Boolean = False
                If Not fAudio Then
                    If oJob.ASWordListFile.Length > 0 Then
                        If GetSetName(oJob.ASWordListFile, gProduct.PathAudio, sSetDir, sSetName) Then
                            fWordList = Not IO.File.Exists(oJob.ASWordListFile)
                        End If
                    End If
                End If

                If fAudio OrElse fWordList Then
                    fResult = True

                    Dim oForm As PromptSetName = New PromptSetName
                    oForm.Status = mStatus
                    oForm.Job = oJob
                    If fAudio Then
                        oForm.TestFile = oJob.VoiceDataFile
                    Else
                        oForm.TestFile = oJob.ASWordListFile
                    End If
                    ' Cancel keeps the result True, and any other close returns the opposite of
                    ' Success. For example, if voice data is missing and the user relocates it
                    ' with Success True, the function returns False and the caller proceeds.
                    If oForm.ShowDialog(Me) <> DialogResult.Cancel Then
                        fResult = Not oForm.Success
                    End If
                    oForm.Dispose()
                    oForm = Nothing
                End If
            End If

            ' The status is reset on every path that does not throw, whether or not a prompt was
            ' shown.
            mStatus.Reset()
            HomeworkArchiveCheckVoiceData = fResult

        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "HomeworkArchiveCheckVoiceData")
            HomeworkArchiveCheckVoiceData = True
        End Try
    End Function

    ''' <summary>
    ''' Clearing the registration takes two confirmations, and both default to No through
    ''' DefaultButton2. Once it is cleared, the user is told and the application exits, so nothing
    ''' runs after this. Exceptions are only logged.
    ''' </summary>
    Private Sub ClearRegistration()
        'Clears Registration
        Try
            If MsgBox("Do you want to clear the current registration?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, "Clear Registration") = MsgBoxResult.Yes Then
                If MsgBox("Are you sure?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, "Clear Registration") = MsgBoxResult.Yes Then
                    Sharp.Registration.Clear(gProduct.ProductPKID)
                    MsgBox(gProduct.ProductName & " is closing.  If you wish to re-register, start the software again and say yes to running the registration utility.")
                    Application.Exit()
                End If
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "ClearRegistration")
        End Try

    End Sub


    '********************************
    ' Function:  HomeworkArchiveCheckText
    '
    ' Purpose:   Rename and relocate the files in the selected job
    '            for Text data
    '********************************
    Private Function HomeworkArchiveCheckText(ByVal oJob As Job) As Boolean
        ' The text check mirrors HomeworkArchiveCheckVoiceData, but it tests the rich text file
        ' and then, only if that is not missing, the stream file. It keeps the same meaning: False
        ' lets the caller proceed, True stops it, and an exception returns True.
        Try
            Dim fResult As Boolean = False

            ' Added so that if the text is archived, audio is archived
            If oJob.ArchivedJob _
                    OrElse oJob.ArchivedAudio Then

                Dim sSetDir, sSetName As String

                Dim fText As Boolean = False
                If oJob.RichTextFile.Length > 0 Then
                    If GetSetName(oJob.RichTextFile, gProduct.PathAudio, sSetDir, sSetName) Then
                        fText = Not IO.File.Exists(oJob.RichTextFile)
                    End If
                End If

                Dim fStream As Boolean = False
                If Not fText Then
                    If oJob.StreamFile.Length > 0 Then
                        If GetSetName(oJob.StreamFile, gProduct.PathAudio, sSetDir, sSetName) Then
                            fStream = Not IO.File.Exists(oJob.StreamFile)
                        End If
                    End If
                End If

                If fText OrElse fStream Then
                    fResult = True

                    Dim oForm As PromptSetName = New PromptSetName
                    oForm.Status = mStatus
                    oForm.Job = oJob
                    If fText Then
                        oForm.TestFile = oJob.RichTextFile
                    Else
                        oForm.TestFile = oJob.StreamFile
                    End If
                    If oForm.ShowDialog(Me) <> DialogResult.Cancel Then
                        fResult = Not oForm.Success
                    End If
                    oForm.Dispose()
                    oForm = Nothing
                End If
            End If

            mStatus.Reset()
            HomeworkArchiveCheckText = fResult

        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "HomeworkArchiveCheck")
            HomeworkArchiveCheckText = True
        End Try
    End Function

    ''' <summary>
    ''' The files are checked in priority order: the present file (only for presented jobs), the
    ''' rich text file, the tag file, and then the first sound file (only when fCheckAudio is set).
    ''' Each later check is skipped once an earlier file is found missing, so at most one file is
    ''' offered in PromptSetName. For example, if a presented job's present file is missing, the
    ''' TestFile is the present file and the other files are never checked.
    ''' </summary>
    Private Function ScopeArchiveCheck(ByVal fAllowAudioOnly As Boolean, _
                                       ByVal oJob As Job, _
                                       ByRef fAudio As Boolean, _
                                       Optional ByVal fCheckAudio As Boolean = True, _
                                       Optional ByRef fCancel As Boolean = False, _
                                       Optional ByVal fAllowBrowseForFolder As Boolean = False) As Boolean
        Try
            Dim sSetDir, sSetName As String

            Dim fPresent As Boolean = False
            If oJob.Presented _
                    AndAlso oJob.PresentFile.Length > 0 Then
                If GetSetName(oJob.PresentFile, gProduct.PathAudio, sSetDir, sSetName) Then
                    fPresent = Not IO.File.Exists(oJob.PresentFile)
                End If
            End If

            Dim fText As Boolean = False
            If Not fPresent _
                    AndAlso oJob.RichTextFile.Length > 0 Then
                If GetSetName(oJob.RichTextFile, gProduct.PathAudio, sSetDir, sSetName) Then
                    fText = Not IO.File.Exists(oJob.RichTextFile)
                End If
            End If

            Dim fTag As Boolean = False
            If Not fText _
                    AndAlso Not fPresent _
                    AndAlso oJob.TagFile.Length > 0 Then
                If GetSetName(oJob.TagFile, gProduct.PathAudio, sSetDir, sSetName) Then
                    fTag = Not IO.File.Exists(oJob.TagFile)
                End If
            End If

            Dim fSnd As Boolean = False
            If fCheckAudio _
                    AndAlso Not fText _
                    AndAlso Not fPresent _
                    AndAlso Not fTag _
                    AndAlso oJob.WaveFile(0).Length > 0 Then
                If GetSetName(oJob.WaveFile(0), gProduct.PathAudio, sSetDir, sSetName) Then
                    fSnd = Not IO.File.Exists(oJob.WaveFile(0))
                End If
            End If

            ' fAudio first reports whether the sound file was the missing one. A non-cancelled
            ' prompt then replaces it with the user's OpenWithoutAudio choice.
            fAudio = fSnd

            If fPresent _
                    OrElse fText _
                    OrElse fTag _
                    OrElse fSnd Then
                Dim fResult As Boolean = False

                Dim oForm As PromptSetName = New PromptSetName
                ' The browse-for-folder button appears only when the caller passes
                ' fAllowBrowseForFolder.
                oForm.btnBrowseForFolder.Visible = fAllowBrowseForFolder
                oForm.Status = mStatus
                oForm.Job = oJob

                ' The open-without-audio choice is offered only when audio-only opening is allowed
                ' and audio is being checked.
                If fAllowAudioOnly _
                        AndAlso fCheckAudio Then
                    oForm.ShowOpenWithoutAudio = True
                End If

                If fPresent Then
                    oForm.TestFile = oJob.PresentFile
                ElseIf fText Then
                    oForm.TestFile = oJob.RichTextFile
                ElseIf fTag Then
                    oForm.TestFile = oJob.TagFile
                Else
                    oForm.TestFile = oJob.WaveFile(0)
                End If

                ' Cancel sets fCancel but leaves fResult False, so the function returns False in
                ' that case too. Callers therefore need fCancel to tell a cancel apart from a
                ' successful relocation. Any other close returns the opposite of Success.
                If oForm.ShowDialog(Me) <> DialogResult.Cancel Then
                    fResult = Not oForm.Success
                    fAudio = oForm.OpenWithoutAudio
                Else
                    fCancel = True
                End If

                oForm.Dispose()
                oForm = Nothing

                ScopeArchiveCheck = fResult

                Exit Function
            End If

            mStatus.Reset()
            ' No missing file means the caller may proceed, and the status is cleared.
            ScopeArchiveCheck = False

        Catch ex As Exception
            gLogger.WriteException(ex, Me.Name, "ScopeArchiveCheck")
            ' An exception is logged under this form's name and reported as True, which tells the
            ' caller to stop.
            ScopeArchiveCheck = True
        End Try
    End Function

    Private Function IsDragonInstalled() As Boolean
        Try
            IsDragonInstalled = True
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "ScopeArchiveCheck")
            IsDragonInstalled = True
        End Try
    End Function


    ''' <summary>
    ''' The scratch pad gets a temporary job at a unique path under PathTemp. That job carries a
    ''' title, a display set, the scratchpad case and style files, and an engine type. If the user
    ''' cancels the engine prompt, nothing is shown. After the scratch pad closes, the hide-speakers
    ''' option is restored and the SpeechGATE connection is dropped and rechecked.
    ''' </summary>
    Private Sub OpenScratchPad()
        Try
            If IsDragonInstalled() = False Then Exit Sub

            ' New scratch pad utility. 

            ' Create a psuedo job solely to hold the engineType
            ' When ScratchPad is run, it will create its own job file again, rather 
            ' than sharing one with the job manager

            Dim sTempJobFile = UniqueNewFileName(gProduct.PathTemp)
            Dim fTempJob As Job = New Job(sTempJobFile)

            ' The hide-speakers option is saved before the scratch pad opens, because the scratch
            ' pad may change it.
            Dim fHideSpeakers As Boolean = gOptions.HideSpeakersAndUntranslates

            ' An empty scratch pad display set falls back to the last display set used. Because
            ' the value is written into gOptions, the fallback persists beyond this call.
            If gOptions.ScratchPadDisplaySetFile.Length = 0 Then
                gOptions.ScratchPadDisplaySetFile = gOptions.LastDisplaySetFile
            End If

            fTempJob.Title = "Scratch Pad"
            fTempJob.DisplaySetFile = gOptions.ScratchPadDisplaySetFile
            fTempJob.CaseFile = gProduct.PathCase & "scratchpad.case"
            fTempJob.StyleFile = gProduct.PathStyle & "scratchpad.style"


            ' The engine prompt appears only when more than one engine exists, and it starts on
            ' the default engine. With a single engine, the default is used without asking.
            If gOptions.EngineCount > 1 Then
                Dim form As New PromptEngine
                form.SpeechEngine = gOptions.EngineDefault
                If form.ShowDialog() = DialogResult.Cancel Then Exit Sub
                fTempJob.EngineType = form.SpeechEngine
                form = Nothing
            Else
                fTempJob.EngineType = gOptions.EngineDefault
            End If

            GC.Collect()
            ' The wait cursor covers only the construction of ScratchPad and is reset before the
            ' modal dialog opens.
            Cursor = Cursors.WaitCursor

            Dim dlg As ScratchPad
            dlg = New ScratchPad(sTempJobFile, "")
            Cursor = Cursors.Default
            Visible = False
            Try

                ' Dispose runs only when ShowDialog returns normally. If the dialog throws, the
                ' window is still made visible again below.
                dlg.ShowDialog(Me)
                dlg.Dispose()
                dlg = Nothing

            Catch ex As Exception
                Main.gLogger.WriteException(ex, Me.Name, "OpenScratchPad2")
            End Try
            Visible = True

            ' Reset HideSpeakersAndUntranslates 
            ' Possibly altered from within an alternate view
            gOptions.HideSpeakersAndUntranslates = fHideSpeakers
            ' Disconnecting comes before CheckRunSpeechGate, so the gate's state is checked afresh
            ' after the scratch pad session.
            SpeechGATEDisconnect()
            CheckRunSpeechGate()

        Catch ex As Exception
            Main.gLogger.WriteException(ex, Me.Name, "OpenScratchPad")
            mStatus.ErrorMsg("There was a problem running Scratch Pad.")
        End Try

    End Sub

#End Region

End Class
