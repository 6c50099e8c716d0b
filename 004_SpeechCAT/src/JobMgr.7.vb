Imports System.IO

Partial Public Class JobMgr
    Inherits FileMgr

    ''' <summary>
    ''' Merge two or more transcripts into one transcript.
    ''' </summary>
    Private Sub MergeTranscripts()
        Try
            Dim sDestFile As String

            ' GetSelectedValue returns False when no row is selected and otherwise fills sDestFile
            ' from the File cell. The selected job becomes the destination that the merge dialog
            ' is built for.
            If Not Utils.GetSelectedValue(grdFiles, "File", sDestFile, Nothing) Then
                mStatus.ErrorMsg("Please select a destination job to merge transcripts.")
            Else
                ' The wait cursor covers only the construction of the form. It is reset before
                ' ShowDialog so the modal form shows the normal cursor.
                Cursor = Cursors.WaitCursor
                Dim frmMerge As New MergeTranscripts(sDestFile)
                Cursor = Cursors.Default
                frmMerge.ShowDialog(Me)
            End If
        Catch oEx As Exception
            ' The exception is logged and reported here instead of being rethrown, so a failure
            ' stays inside this routine.
            Main.gLogger.WriteException(oEx, "JobMgr", "MergeTranscripts")
            mStatus.ErrorMsg("There was a problem with Merge Transcripts.")
        End Try
    End Sub

    ''' <summary>
    ''' Start the SRE run for adding a new user
    ''' </summary>
    Private Sub CreateSREUser()
        ' The speech gateway is disconnected before the engine type changes, and it stays
        ' disconnected even if the user later cancels the engine prompt.
        SpeechGATEDisconnect()
        Try
            ' With one engine the default is used without asking. With two or more, the prompt
            ' starts at the default engine, and Cancel leaves without starting the new-user run.
            If Main.gOptions.EngineCount > 1 Then
                Dim frm As New PromptEngine()
                frm.SpeechEngine = Main.gOptions.EngineDefault
                If frm.ShowDialog() <> DialogResult.Cancel Then
                    gSpchGate.EngineType = frm.SpeechEngine
                    frm = Nothing
                Else
                    Exit Sub
                End If
            Else
                gSpchGate.EngineType = Main.gOptions.EngineDefault
            End If

            ' The window handle is set on the gateway before NewUser(0) is called.
            gSpchGate.hWnd = Handle.ToInt32
            gSpchGate.NewUser(0)
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "CreateSREUser")
            mStatus.ErrorMsg("There was a problem running the SRE.")
        End Try
    End Sub

    ''' <summary>
    ''' Transcribes a sound file.
    ''' </summary>
    Private Sub Transcribe()
        Try
            Dim sJobFile As String
            Dim frmT As Transcribe

            ' Without a selection nothing is deleted or opened.
            If Not Utils.GetSelectedValue(grdFiles, "File", sJobFile, Nothing) Then
                mStatus.ErrorMsg("Please select a job to show job information for.")
                Exit Sub
            End If
            HandleSecureCase(sJobFile)

            Dim oJob As Job = New Job(sJobFile)

            ' If the job already has rich text, the user must confirm with OK. DefaultButton2
            ' makes Cancel the default, so pressing Enter keeps the text.
            If IO.File.Exists(oJob.RichTextFile) Then
                'A choice had been made previously.
                mStatus.WarningMsg("This job has a rich text file.  If you transcribe, that file will be erased!")

                If MsgBox("This job has a rich text file.  If you transcribe, that file will be erased.  Are you sure you want to erase this text and transcribe to create new text?", _
                    MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2, _
                    "Erase Dictation And Transcribe?") = MsgBoxResult.Cancel Then
                    mStatus.Reset()
                    Exit Sub
                End If
            End If

            ' Clears the warning above once the user has agreed, or when no rich text existed.
            mStatus.Reset()

            Cursor = Cursors.WaitCursor
            frmT = New Transcribe(sJobFile, False)
            Cursor = Cursors.Default
            With frmT

                ' Everything below runs only when the dialog isn't cancelled. Cancelling leaves
                ' every job file as it was.
                If .ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
                    ' msTranscribeFile is set only around OpenForScope or OpenFile and is blanked
                    ' right after, so the hook code sees the wave file only during that open.
                    msTranscribeFile = .WaveFile 'Makes the file available to the hook code.
                    oJob.EngineType = .EngineType

                    ' The old rich text, stream and word list files are deleted and their entries
                    ' blanked before the job is opened, so the new transcription starts with no
                    ' earlier text.
                    Utils.SafeDelete(oJob.RichTextFile)
                    oJob.RichTextFile = ""

                    Utils.SafeDelete(oJob.StreamFile)
                    oJob.StreamFile = ""

                    Utils.SafeDelete(oJob.ASWordListFile)
                    oJob.ASWordListFile = ""

                    ' A UseChoice of 0 opens the job through OpenForScope with an empty argument.
                    ' Any other value goes through OpenFile.
                    If .UseChoice = 0 Then
                        OpenForScope("")
                    Else
                        OpenFile()
                    End If
                    msTranscribeFile = ""
                End If

            End With

        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "Transcribe")
            mStatus.ErrorMsg("There was a problem transcribing.")
        End Try
    End Sub

    ''' <summary>
    ''' Handle the bust out of courtroom process.
    ''' </summary>
    Private Sub BustOut()
        Try
            Dim sFile As String
            If Not Utils.GetSelectedValue(grdFiles, "File", sFile, Nothing) Then
                mStatus.ErrorMsg("Please select a job to bust out of courtroom.")
            Else
                HandleSecureCase(sFile)
                Dim oJob As Job = New Job(sFile)

                Cursor = Cursors.WaitCursor
                Dim frmB As New BustOut(sFile)
                Cursor = Cursors.Default

                With frmB
                    ' The view changes only on an OK result. From the Secure Courtroom tab the
                    ' list switches to Secure, and from any other tab to Current. JobInformation
                    ' then shows the file that the dialog reports in .File.
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        If UltraTabStripControl.SelectedTab.Key = "Secure Courtroom" Then
                            UltraTabStripControl.SelectedTab = UltraTabStripControl.Tabs("Secure")
                        Else
                            UltraTabStripControl.SelectedTab = UltraTabStripControl.Tabs("Current")
                        End If
                        JobInformation(.File, True)
                    End If
                End With

            End If
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "BustOut")
            mStatus.ErrorMsg("There was a problem with Bust Out.")
        End Try
    End Sub

    ''' <summary>
    ''' Include directory setup
    ''' </summary>
    Private Sub IncludeDirectorySetup()
        Try

            ' Same pattern as the other setup dialogs: a wait cursor only while the form is
            ' constructed, then a modal dialog owned by this form.
            Cursor = Cursors.WaitCursor
            Dim frmI As New IncludeDirectorySetup()
            Cursor = Cursors.Default
            frmI.ShowDialog(Me)

        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "IncludeDirectorySetup")
            mStatus.ErrorMsg("There was a problem with Include Directory Setup")
        End Try
    End Sub

    ''' <summary>
    ''' Speaker info maintenance.
    ''' </summary>
    Private Sub SpeakerInformationMaintenance()
        Try

            Cursor = Cursors.WaitCursor
            Dim frmS As New SpeakerInformationMaintenance()
            Cursor = Cursors.Default
            frmS.ShowDialog(Me)

        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "SpeakerInformationMaintenance")
            mStatus.ErrorMsg("There was a problem with Speaker Information Maintenance.")
        End Try
    End Sub
    Private Sub ClientMaintenance()
        Try
            ' The wait cursor covers construction only, as in the dialogs above.
            Cursor = Cursors.WaitCursor
            Dim frmC As New ClientMaintenance()
            Cursor = Cursors.Default
            frmC.ShowDialog(Me)

        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "SpeakerInformationMaintenance")
            mStatus.ErrorMsg("There was a problem with Speaker Information Maintenance.")
        End Try
    End Sub

    ''' <summary>
    ''' The View menu's Open ... Folder commands show that data folder in the shell's file browser,
    ''' as Show Files opens the data folder. A failure is logged by OnToolbarClick.
    ''' </summary>
    Private Sub OpenJobFolder()
        Process.Start(gProduct.SetJobPath())
    End Sub
    Private Sub OpenCaseFolder()
        Process.Start(gProduct.PathCase)
    End Sub
    Private Sub OpenStyleFolder()
        Process.Start(gProduct.PathStyle)
    End Sub
    Private Sub OpenDisplaySetFolder()
        Process.Start(gProduct.PathDisplaySet)
    End Sub
    Private Sub OpenPrintSetFolder()
        Process.Start(gProduct.PathPrintSet)
    End Sub

    ''' <summary>
    ''' Checks whether the job has compressed files.  A job with compressed
    ''' files can only be opened in Scope or Present.
    ''' </summary>
    Private Function CompressedFilesCheck(ByVal oJob As Job) As Boolean
        Try
            ' Returns True when the job has compressed files, and also when the check itself
            ' throws, so a failed check counts as blocked. Otherwise the function ends without
            ' Return, and VB yields False.
            If oJob.HasCompressedFiles Then
                mStatus.ErrorMsg("This job has compressed files.  It can only be opened in Scope or Present.")
                Return True
            End If
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "CompressedFilesCheck")
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Opens your default email program and attaches the application log file.
    ''' </summary>
    Private Sub EmailLogFileToSupport()
        ' Copies the application log to a fixed file at the root of drive C. No Try block
        ' surrounds this routine, so an exception from the copy or from Process.Start goes to the
        ' caller.
        Utils.SafeCopyFile(Main.gProduct.FileLog, "C:\AS.LOG", True)

        mStatus.AttentionMsg("The log file has been copied to C:\AS.log.  Please attach the file C:\AS.LOG to the email message created and send.")

        ' A mailto URI only opens a new message with a subject in the default mail program and
        ' cannot attach a file. That is why the status message asks the user to attach the copied
        ' log by hand.
        Process.Start("mailto:support@helpdesk.example?SUBJECT=SpeechCAT7 Log")
    End Sub

    ''' <summary>
    ''' Copy all files and put a new job entry in the .JOB file
    ''' for the new copy.
    ''' </summary>
    Private Sub CopyJob()
        Try
            Dim sFile As String

            ' Jobs on the History tab are refused before any selection is read.
            If Not (UltraTabStripControl.ActiveTab Is Nothing) AndAlso UltraTabStripControl.ActiveTab.Key = "History" Then
                mStatus.ErrorMsg("Can't copy a job that has already been moved to History.")
            Else

                If Not Utils.GetSelectedValue(grdFiles, "File", sFile, Nothing) Then
                    mStatus.ErrorMsg("Please select a job to copy.")
                Else
                    HandleSecureCase(sFile)

                    'Job file name
                    Dim sNewFile As String = Nothing
                    ' The copy goes to the courtroom folder when the active tab is Courtroom List
                    ' or Secure Courtroom, and to the job folder otherwise. UniqueNewFileName
                    ' supplies a name in that folder.
                    If Not (UltraTabStripControl.ActiveTab Is Nothing) AndAlso (UltraTabStripControl.ActiveTab.Key = "Courtroom List" OrElse _
                                                                                UltraTabStripControl.ActiveTab.Key = "Secure Courtroom") Then
                        sNewFile = Utils.UniqueNewFileName(Main.gProduct.PathCourtroom)
                    Else
                        sNewFile = Utils.UniqueNewFileName(Main.gProduct.PathJob)
                    End If

                    'Copy entire .job file
                    Utils.SafeCopyFile(sFile, sNewFile)

                    'Delete the "Indexes" section of the new job file which will force the rich text control
                    'to be initialized.  This is important because the .txt file has NOT been copied and we
                    'have no way of knowing, when starting a Dictation run, if the .txt file can be manipulated
                    'based on what the user asks for.  Initializing the .txt control will get this information.
                    Ini.DeleteSection(sNewFile, "Indexes")

                    'Add the new job file to the List.
                    AddFile(sNewFile)

                    'Now we want to change some information in the newly created .job file.  Change the job
                    'create date, the Title, and the Note.  Both comes from the original file and they should
                    'differentiate.
                    Dim oJob As Job = New Job(sNewFile)

                    'Modify some job file information
                    oJob.Version = Application.ProductVersion
                    ' Every change from here on is made on the copy through oJob, which was built
                    ' from sNewFile. The original job is not touched, and this method makes no
                    ' SafeDelete call, so the entries below are only blanked or reset.
                    oJob.BustOutSecondsStart = 0
                    oJob.RecordTime = ""
                    oJob.DisplayDate = ""

                    'Delete all text output (.txt) files.
                    oJob.RichTextFile = ""
                    oJob.ASWordListFile = ""

                    'Delete all voice data (.tag) files.
                    oJob.StreamFile = ""
                    oJob.TagFile = ""
                    oJob.TurnedOffStream = False
                    oJob.UseStream = True

                    'Delete all .jsf dictation state files.
                    'Also mark this job as closed properly so that
                    'the dictation state won't be loaded.
                    oJob.ClosedProperly = True

                    'Set status to ready
                    oJob.Status = Product.StatusNew

                    'If the original job was redacted in the complete sense, then don't carry over 
                    ''the style file from the current case.
                    If IO.File.Exists(oJob.StyleFileOriginal) AndAlso oJob.CaseTitle.ToUpper = "NONE" Then
                        ' The ASCase is opened from the case file the job names, and its StyleFile
                        ' is set to the job's StyleFileOriginal.
                        Dim oCase As ASCase = New ASCase(oJob.CaseFile)
                        oCase.StyleFile = oJob.StyleFileOriginal
                    End If

                    'Delete all hidden .htx, .hdv, and .hts rich text files.
                    For i As Integer = 0 To oJob.HiddenRichTextFileCount - 1
                        oJob.HiddenRichTextFile(i) = ""
                        oJob.HiddenStreamFile(i) = ""
                        oJob.HiddenVoiceDataFile(i) = ""
                    Next
                    oJob.HiddenRichTextFileCount = 0

                    'Delete all .sg files since unless we bring over the .tag etc files,
                    'these files will not be good.  The .sg files can be re-created.
                    For i As Integer = 0 To oJob.WaveFileCount - 1
                        ' Same blank-then-zero pattern for the wave list.
                        oJob.WaveFile(i) = ""
                    Next
                    oJob.WaveFileCount = 0

                    'Delete all .wav sound files.
                    For i As Integer = 0 To oJob.AcquiredFileCount - 1
                        ' With AcquiredFileCount also 0, Homework on this copy finds no sound
                        ' files to transcribe.
                        oJob.AcquiredFile(i) = ""
                    Next
                    oJob.AcquiredFileCount = 0

                    'Delete all hidden .pfm present files.
                    For i As Integer = 0 To oJob.HiddenPresentFileCount - 1
                        oJob.HiddenPresentFile(i) = ""
                    Next
                    oJob.HiddenPresentFileCount = 0

                    'Delete all hidden sound files.
                    For i As Integer = 0 To oJob.HiddenSoundFileCount - 1
                        oJob.HiddenSoundFile(i) = ""
                    Next
                    oJob.HiddenSoundFileCount = 0
                    ' The flag is cleared along with the count so the two agree.
                    oJob.HasHiddenSoundFile = False

                    'Delete compressed files.
                    oJob.HasCompressedFiles = False

                    'Delete .pfm files and flag as not presented.
                    oJob.Presented = False
                    ' The archive and present entries are reset together so the copy is treated as
                    ' neither archived nor presented.
                    oJob.ArchivedAudio = False
                    oJob.ArchivedJob = False
                    oJob.PresentFile = ""

                    'Flag quik correct as not done.
                    oJob.QuikCorrected = False

                    'Set up defaults for new job.
                    oJob.AllowSRE = True
                    oJob.UseStream = True
                    oJob.TurnedOffStream = False  'Stream was turned off, but shouldn't have been turned off for the duplicate.

                    'Also mark this job as closed properly so that the dictation state won't be loaded.
                    oJob.AutoSavedStream = False
                    oJob.AutoSavedText = False  'Text was auto saved, but shouldn't have been auto saved for duplicate.

                    ' SetTopRow runs after AddFile has put the copy in the grid. JobInformation
                    ' then reloads the panel from the copy's file, with all the changes above
                    ' already made.
                    SetTopRow()

                    'Re-load the information on the panel to reflect
                    'what comes from the job file and not defaults.
                    JobInformation(sNewFile, False, True)

                End If
            End If
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "CopyJob")
            mStatus.ErrorMsg("There was a problem copying that job.")
        End Try
    End Sub

    ''' <summary>
    ''' Returns true/false telling whether the homework files exist.
    ''' </summary>
    Private Function HomeworkCreateIfNotExist(ByVal oJob As Job, Optional ByVal fStatus As Boolean = True) As Boolean
        Try
            ' All four homework files must exist: the word list, the voice data that
            ' CorrespondingVoiceData derives from the word list path and the engine type, the rich
            ' text file and the stream file. If they do, nothing is created. When fStatus is
            ' False, most status messages are not shown.
            If IO.File.Exists(oJob.Homework2AWLFile) AndAlso _
                IO.File.Exists(CorrespondingVoiceData(oJob.Homework2AWLFile, oJob.EngineType)) AndAlso _
                IO.File.Exists(oJob.Homework2RichTextFile) AndAlso _
                IO.File.Exists(oJob.Homework2StreamFile) Then
                If fStatus Then mStatus.GoodMsg("Homework Files exist.")
                Return True
            Else
                'If the job doesn't use voice correction, then exit with false.
                If Not oJob.UseStream Then
                    ' A job that doesn't use the stream has no stream file to copy, so the method
                    ' stops here before creating anything.
                    If fStatus Then mStatus.WarningMsg("Can't create Homework files for this job.  This job doesn't support voice correction.")
                    Return False
                End If

                'Turn on the hour glass cursor.
                Cursor = Cursors.WaitCursor

                'Homework file doesn't exist.  Create them.
                If oJob.Homework2AWLFile.Length = 0 Then
                    'Is the necessary file, ASWordListFile, present?
                    If HomeworkArchiveCheckVoiceData(oJob) Then
                        ' Each early return resets the cursor itself, because returning skips the
                        ' reset at the end.
                        If fStatus Then mStatus.ErrorMsg("Not all Homework files are present, Voice Data")
                        Cursor = Cursors.Default
                        Return False
                    ElseIf Not IO.File.Exists(oJob.ASWordListFile) Then
                        If fStatus Then mStatus.ErrorMsg("Not all Homework files are present.")
                        Cursor = Cursors.Default
                        Return False
                    End If

                    ' The homework word list gets a unique name in the voice folder. Its voice
                    ' data is copied to the path CorrespondingVoiceData derives from that new
                    ' name, so the pair stays matched by name and engine type.
                    oJob.Homework2AWLFile = Utils.UniqueNewFileName(Main.gProduct.PathVoice)
                    mStatus.AttentionMsg("Creating Homework Files, please wait...")
                    Status.Refresh()
                    Utils.SafeCopyFile(oJob.ASWordListFile, oJob.Homework2AWLFile)
                    Utils.SafeCopyFile(CorrespondingVoiceData(oJob.ASWordListFile, oJob.EngineType), CorrespondingVoiceData(oJob.Homework2AWLFile, oJob.EngineType))

                    'Has the homework file been copied successfully
                    If HomeworkArchiveCheckText(oJob) Then
                        mStatus.ErrorMsg("Not all Homework files are present.")
                        ' The voice data path is derived from Homework2AWLFile, so it is deleted
                        ' before that entry is blanked. With the entry empty, the next call tries
                        ' the copy again.
                        Utils.SafeDelete(oJob.Homework2AWLFile)
                        Utils.SafeDelete(CorrespondingVoiceData(oJob.Homework2AWLFile, oJob.EngineType))
                        oJob.Homework2AWLFile = ""
                        Cursor = Cursors.Default
                        Return False
                    End If
                End If

                ' The rich text and stream copies are made together under one check on the rich
                ' text entry, each with a unique name in the text folder. If the rich text path is
                ' already set, neither file is copied again, even when the stream file is missing,
                ' and the final check then returns False.
                If oJob.Homework2RichTextFile.Length = 0 Then
                    'Is the necessary file, RichTextFile, present?
                    If HomeworkArchiveCheckText(oJob) Then
                        mStatus.ErrorMsg("Not all Homework files are present.")
                        Cursor = Cursors.Default
                        Return False
                    End If

                    oJob.Homework2RichTextFile = Utils.UniqueNewFileName(Main.gProduct.PathText, "rtf")
                    Utils.SafeCopyFile(oJob.RichTextFile, oJob.Homework2RichTextFile)

                    oJob.Homework2StreamFile = Utils.UniqueNewFileName(Main.gProduct.PathText)
                    Utils.SafeCopyFile(oJob.StreamFile, oJob.Homework2StreamFile)
                End If
                'Turn off the hour class cursor.
                Cursor = Cursors.Default

                'Did each file get created?
                If (IO.File.Exists(oJob.Homework2AWLFile) AndAlso IO.File.Exists(CorrespondingVoiceData(oJob.Homework2AWLFile, oJob.EngineType)) AndAlso _
                   IO.File.Exists(oJob.Homework2RichTextFile) AndAlso IO.File.Exists(oJob.Homework2StreamFile)) Then
                    ' This repeats the opening test on the paths just filled in. A copy that
                    ' failed quietly shows up here as a missing file.
                    If fStatus Then mStatus.GoodMsg("Homework Files exist.")
                    Return True
                Else

                    ' After this message, control leaves the Try and reaches the cursor reset and
                    ' the False return, the same exit the Catch uses.
                    If fStatus Then mStatus.ErrorMsg("Not all Homework files are present.")
                End If
            End If
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "BririZo", "HomeworkCreateIfNotExist")
            mStatus.ErrorMsg("There was a problem creating Homework files.")
        End Try
        Cursor = Cursors.Default
        Return False
    End Function

    ''' <summary>
    ''' Sets up all of the object for a Homework run and starts it.
    ''' </summary>
    Private Sub Homework()
        Try
            Dim sJobFile, sNewJobFile As String
            Dim oJob, oNewJob As Job
            Dim sNewWaveFile As String
            Dim frmHW As Homework2

            '-------------------------------------
            'Determine the job file to do homework on.
            If Not Utils.GetSelectedValue(grdFiles, "File", sJobFile, Nothing) Then
                mStatus.ErrorMsg("Please select a job to do homework on.")
                Exit Sub
            End If
            HandleSecureCase(sJobFile)
            ' sNewWaveFile stays empty unless the user transcribes below, and Homework2 receives
            ' it either way.
            oJob = New Job(sJobFile)
            sNewWaveFile = ""

            '---------------------------------
            'Does the sound file, text file, and stream file exist.
            'Allow them to transcribe a sound file or quit from this.
            If Not HomeworkCreateIfNotExist(oJob) Then
                ' With neither wave nor acquired sound files there is nothing to transcribe, so
                ' homework ends here. Otherwise the user may transcribe one.
                If oJob.WaveFileCount = 0 AndAlso oJob.AcquiredFileCount = 0 Then
                    mStatus.WarningMsg("Homework files do not exist and this job has no sound files to transcribe.")
                    Exit Sub
                Else
                    mStatus.AttentionMsg("Transcribe an audio file to create the homework files?")
                    If MsgBoxResult.Cancel = MsgBox("This job has sound file(s) but no homework files.  Would you like to transcribe an audio file to use for homework?", _
                        MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Transcribe A File For Homework?") Then
                        mStatus.Reset()
                        Exit Sub
                    Else
                        mStatus.Reset()
                        Cursor = Cursors.WaitCursor
                        ' This Transcribe dialog is built with True, while the Transcribe routine
                        ' builds it with False.
                        Dim frmT As New Transcribe(sJobFile, True)
                        Cursor = Cursors.Default
                        Try
                            With frmT
                                ' Exit Sub inside this inner Try leaves Homework at once. A
                                ' cancelled dialog or a thrown error both end the run before the
                                ' temporary job is built.
                                If .ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                                sNewWaveFile = .WaveFile 'Makes the file available to the hook code.
                                'Homework2 will delete the .JSF and .TXT files made during the transcribe.
                            End With
                        Catch oEx As Exception
                            Main.gLogger.WriteException(oEx, "JobMgr", "Homework")
                            Exit Sub
                        End Try
                    End If
                End If
            End If

            '----------------------------------
            'Create the new Job object, and set up the information.
            sNewJobFile = Utils.UniqueNewFileName(Main.gProduct.PathTemp)
            ' The homework job is a new file in the temp folder. It points at the homework copies
            ' instead of the job's own rich text, word list and stream files, so Homework2 works
            ' on the copies. The title gets " (Homework)" appended, so "Hearing 12" becomes
            ' "Hearing 12 (Homework)".
            oNewJob = New Job(sNewJobFile)

            oNewJob.Title = oJob.Title & " (Homework)"
            oNewJob.CaseFile = oJob.CaseFile
            oNewJob.StyleFile = oJob.StyleFile
            oNewJob.EngineType = oJob.EngineType
            oNewJob.RichTextFile = oJob.Homework2RichTextFile
            oNewJob.ASWordListFile = oJob.Homework2AWLFile
            oNewJob.HomeworkFile = oJob.HomeworkFile
            oNewJob.StreamFile = oJob.Homework2StreamFile
            oNewJob.DidHomework = oJob.DidHomework

            '------------------------------
            'Run the homework function.
            Cursor = Cursors.WaitCursor
            frmHW = New Homework2(oNewJob.File, sNewWaveFile)
            Cursor = Cursors.Default
            ' The job manager is hidden while Homework2 runs modally. The inner Try makes sure an
            ' error from the dialog still reaches Visible = True, and DidHomework is set on the
            ' original job only when the dialog returns without throwing.
            Visible = False
            Try
                frmHW.ShowDialog(Me)

                'Mark this as having been at least opened in homework.
                oJob.DidHomework = True
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "JobMgr", "Homework")
            End Try
            Visible = True
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "Homework")
            mStatus.ErrorMsg("There was a problem doing homework.")
        End Try
    End Sub

    ''' <summary>
    ''' Finds text in the Title and/or Note fields.  If fFindNext
    ''' is true, then the next occurence below the current is found.
    ''' </summary>
    Private Sub Find(ByVal fFindNext As Boolean)
        Try
            ' A new find asks for the text and field through FindJobList and searches only on OK.
            ' Find next reuses the text and field that Search last saved in Main.gOptions.
            If fFindNext = False Then
                Dim frmFindJob As New FindJobList
                If frmFindJob.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Search(frmFindJob.SearchText, frmFindJob.SearchField)
                End If
                frmFindJob = Nothing
            Else
                Search(Main.gOptions.LastFindInJobListText, Main.gOptions.LastFindInJobListField)
            End If
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "Find")
        End Try
    End Sub

    ''' <summary>
    ''' Perform the search on the job list.  DateTime objects don't 
    ''' seem to support the Like function when running on Windows 2000
    ''' so I'll be using the InStr function parameters.
    ''' </summary>
    Private Sub Search(ByVal sText As String, ByVal sField As String)
        Dim fFound As Boolean

        ' The text and field are saved before any check, so even a blank search becomes what Find
        ' next repeats.
        Main.gOptions.LastFindInJobListText = sText
        Main.gOptions.LastFindInJobListField = sField

        If sText.Length = 0 Then
            mStatus.WarningMsg("The text to search for is blank.  Please provide text to search for.")
            Exit Sub
        End If

        ' A grid with rows but no active row is handled like an empty list, because the search
        ' starts from the active row.
        If grdFiles.Rows.Count = 0 OrElse grdFiles.ActiveRow Is Nothing Then
            mStatus.WarningMsg("There are no jobs to search through.")
            Exit Sub
        End If

        mStatus.GoodMsg("Searching for '" & sText & "' in " & IIf(sField = "Both", " both Title and Note fields", " the " & sField & " field."))
        ' The search starts at the active row. If that row is selected, it is unselected and the
        ' start moves one row past it. For example, with 10 rows and row 4 selected, rows 5 to 9
        ' are searched first, and after a miss rows 0 to 4 can be searched once the user agrees.
        Dim iStart As Integer = grdFiles.ActiveRow.Index
        If grdFiles.ActiveRow.Selected Then
            grdFiles.ActiveRow.Selected = False
            iStart += 1
        End If
        fFound = False
        For i As Integer = iStart To grdFiles.Rows.Count - 1
            If sField = "Both" OrElse sField = "Title" Then
                ' Matching is a case-insensitive substring test: both strings are upper-cased, and
                ' InStr returns a 1-based position or 0. Title is tested before Note, and the
                ' first row with a hit becomes the selected active row.
                If InStr(grdFiles.Rows(i).Cells("Title").Text.ToUpper, sText.ToUpper) > 0 Then
                    grdFiles.Rows(i).Selected = True
                    grdFiles.ActiveRow = grdFiles.Rows(i)
                    fFound = True
                    Exit For
                End If
            End If
            If sField = "Both" OrElse sField = "Note" Then
                If InStr(grdFiles.Rows(i).Cells("Note").Text.ToUpper, sText.ToUpper) > 0 Then
                    grdFiles.Rows(i).Selected = True
                    grdFiles.ActiveRow = grdFiles.Rows(i)
                    fFound = True
                    Exit For
                End If
            End If
        Next

        If fFound Then
            mStatus.GoodMsg("Found the text: '" & sText & "'.")
        Else
            ' A search that began at row 0 has covered the whole list, so only the not-found
            ' message is shown and no wrap is offered.
            If iStart = 0 Then
                mStatus.GoodMsg("The text: '" & sText & "' in " & IIf(sField = "Both", " both Title and Note fields", " the " & sField & " field") & " was not found.")
            End If

        End If
        ' A miss that began past row 0 offers to wrap. The second pass covers rows 0 to iStart -
        ' 1, the part the first pass skipped.
        If Not fFound And iStart <> 0 Then
            mStatus.WarningMsg("The text: '" & sText & "' in " & IIf(sField = "Both", " both Title and Note fields", " the " & sField & " field") _
                    & " was not found.  Start search from the beginning?")
            If MsgBox("The text: '" & sText & "' in " & IIf(sField = "Both", " both Title and Note fields", " the " & sField & " field") _
                    & " was not found.  Start search from the beginning?", _
                MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Start Search From Beginning?") = MsgBoxResult.Yes Then

                fFound = False
                For i As Integer = 0 To iStart - 1
                    If sField = "Both" OrElse sField = "Title" Then
                        If InStr(grdFiles.Rows(i).Cells("Title").Text.ToUpper, sText.ToUpper) > 0 Then
                            grdFiles.Rows(i).Selected = True
                            grdFiles.ActiveRow = grdFiles.Rows(i)
                            fFound = True
                            Exit For
                        End If
                    End If
                    If sField = "Both" OrElse sField = "Note" Then
                        If InStr(grdFiles.Rows(i).Cells("Note").Text.ToUpper, sText.ToUpper) > 0 Then
                            grdFiles.Rows(i).Selected = True
                            grdFiles.ActiveRow = grdFiles.Rows(i)
                            fFound = True
                            Exit For
                        End If
                    End If
                Next

                If fFound Then
                    mStatus.GoodMsg("Found the text: '" & sText & "'.")
                Else
                    mStatus.GoodMsg("The text: '" & sText & "' in " & IIf(sField = "Both", " both Title and Note fields", " the " & sField & " field") & " was not found.")
                End If
            Else
                ' Declining the wrap clears the warning shown before the prompt.
                mStatus.Reset()
            End If

        End If

    End Sub

End Class
