Imports System.IO

Partial Public Class ApplicationOptionsCART
	Inherits System.Windows.Forms.Form

#Region " Operations "

    ''' <summary>
    ''' Copies every control on the dialog into the global option objects, in this order: appearance
    ''' colours, then gOptions, including the data-drive migration and the audio and video folder
    ''' checks, then the brief forms, word swap and conflicts managers, and last the stream,
    ''' SpeechGate and recorder options. The Try catches and logs any exception, so values assigned
    ''' before a failure stay applied and later ones are skipped. The blocked-file write and the
    ''' cursor reset run after the Try, so they happen on both success and failure.
    ''' </summary>
    Private Sub Apply()
        Dim iAnswer As MsgBoxResult
        Dim bMovedWithoutError As Boolean
        Dim bDeleteSource As Boolean
        Dim sOldDataDrive As String

        Cursor = Cursors.WaitCursor

        Try
            'set up to log any file deletions that damn Microsoft Word may do on us
            gMemory.BlockedWritesFile = gOptions.File
            ' Timing ticks are written only when gfLogState is set, and the same check guards each
            ' WriteTicks call below.
            If gfLogState Then gLogger.WriteTicks("Application Options Apply Starts")

            gOptionsSpeechGate.CommandAndControl = chkCommandAndControl.Checked

            '========================================================================
            '     app appearance
            '========================================================================
            With gAppAppearance
                .ColorGrid1 = colorGrid1.Color
                .ColorGrid2 = colorGrid2.Color
                .ColorHistory1 = colorHistory1.Color
                .ColorHistory2 = colorHistory2.Color
                .ColorCourtroom1 = colorCourtroom1.Color
                .ColorCourtroom2 = colorCourtroom2.Color
                .ColorGridGradient = colorGradient.Color
            End With
            '========================================================================
            '     options
            '========================================================================
            With gOptions
                ' Each checkbox maps straight onto one option, and these assignments have no
                ' ordering rules except those noted below.
                .KillDragonUIProcess = chkKillDragonUIProcess.Checked
                .OldRealtimeRulesHotkeys = chkOldRealtimeRulesHotkeys.Checked
                'NEW. - stores the user defined dropbox directory 
                .DropboxFolder = txtDropboxFolderName.Text
                .PromptToSaveSpeechFiles = chkPromptToSaveSpeechFiles.Checked
                .JobSpeakersUpdateCase = chkJobSpeakersUpdateCase.Checked
                .SizeDocumentToScreen = chkSizeDocumentToScreen.Checked
                .RealtimeBacksUpAsScope = chkRealtimeBacksUpAsScope.Checked
                .DisallowLargeDeletions = chkDisallowLargeDeletions.Checked
                .WarnToPreserveVoiceData = chkWarnToPreserveVoiceData.Checked
                .AutoOpenViewAndPlacement = chkAutoOpenViewAndPlacement.Checked
                .CaptioningUsesPresent = chkCaptioningUsesPresent.Checked
                'if ischecked,then the default will be using "present" names in realtime file
                .CARTUsesPresent = chkCARTUsesPresent.Checked
                .PromptToSaveVoiceData = chkPromptToSaveVoiceData.Checked
                .CheckAsYouType = chkSpellCheckAsYouType.Checked
                .NoPresentSet = chkNoPresentSet.Checked
                .PageViewRealtime = chkPageViewRealtime.Checked
                .PageViewScope = chkPageViewScope.Checked
                .PageViewScratchPad = chkPageViewScratchPad.Checked

                .EncoderBackup = chkEncoderBackup.Checked 'no back-end backup if encoder backup is checked
                .CopySpeakersFromCase = chkCopySpeakersFromCase.Checked
                .CopyUntranslatesFromCase = chkCopyUntranslatesFromCase.Checked
                'use serial port 1. 3 pin, not USB
                .UseOldComPort = Not (chkRealtimeSupportsBluetooth.Checked)
                .LargeDeletionAmount = SafeCInt(txtLargeDeletionAmount.Text, False)
                ' A result of 0 or less, for example from the text "0" or "-5", resets the limit
                ' to 6500 and writes 6500 back into the box, so the dialog shows the stored value.
                If .LargeDeletionAmount <= 0 Then
                    .LargeDeletionAmount = 6500
                    txtLargeDeletionAmount.Text = CStr(6500)
                End If
                .SlowModemDelay = SafeCInt(txtSlowModemDelay.Text, False)
                .UseSlowMethod = chkSlowMethod.Checked
                .ClearClipboard = chkClearClipboard.Checked
                .StitchCapsWord = chkStitchCapsWord.Checked
                .WarnOnLargeDeletions = chkWarnOnLargeDeletions.Checked
                .ShowConflicts = chkShowConflicts.Checked
                .NoSpeechGATEDisconnect = chkNoSpeechGATEDisconnect.Checked
                .ASCIIProgramName = txtASCIIName.Text
                .ASCIIProgramPath = txtASCIIPath.Text
                .BriefFormsAreCaseSensitive = chkBriefFormsAreCaseSensitive.Checked
                .UseLineNumbers = chkUseLineNumbers.Checked
                .IgnoreSREs = chkIgnoreSREs.Checked
                .CaptioningAllowCorrection = chkCaptioningAllowCorrection.Checked
                .FeedAlwaysAllowSave = chkAlwaysAllowSave.Checked

                .GrowLog = chkGrowProgramLog.Checked

                ' These three names have no leading dot, so they are not written through gOptions
                ' even though they sit inside the With block.
                UseCustomDataDrive = chkUseDataDrive.Checked
                ' An empty drive box clears CustomDataDrive and no migration prompt appears; a
                ' non-empty box is compared with the previous letter to decide whether to migrate.
                If cboDataLetter.Text.Length > 0 Then
                    sOldDataDrive = CustomDataDrive
                    ' CustomDataDrive takes the new letter before any prompt is shown, so it stays
                    ' changed whatever the user answers below.
                    CustomDataDrive = cboDataLetter.Text
                    If sOldDataDrive <> CustomDataDrive Then
                        gLogger.Write("Migration begun")
                        ' Only Yes starts a migration; No and Cancel both leave the new letter in
                        ' place and move no jobs.
                        iAnswer = MsgBox("The Default Drive letter is being changed, would you like to migrate ALL old jobs to the new drive location?", MsgBoxStyle.YesNoCancel, "Migrate Data")
                        If iAnswer = MsgBoxResult.Yes Then

                            Dim question As MsgBoxResult = MsgBox("Do you want to delete the original files after the transfer is complete?", MsgBoxStyle.YesNoCancel)
                            ' Cancel here stops the transfer entirely, while No still moves the
                            ' jobs but keeps the originals.
                            If question = MsgBoxResult.Cancel Then
                                'added the migration cancelation, since it will merge the data, and we need to prevent that
                                MsgBox("File transfer cancelled")
                            Else
                                bDeleteSource = False
                                If question = vbYes Then
                                    bDeleteSource = True
                                Else
                                    bDeleteSource = False
                                End If
                                ' MoveDirectoryTest receives the old and new drive and the delete
                                ' flag, and its Boolean result picks the success or error message.
                                ' For example, an old drive of D, a new drive of E and a Yes
                                ' answer move the jobs from D to E and delete them on D.
                                bMovedWithoutError = MoveDirectoryTest(sOldDataDrive, CustomDataDrive, bDeleteSource)
                                If bMovedWithoutError Then MsgBox("File Transfer successful") Else MsgBox("Error: file transfer process unsuccessful")

                            End If
                        End If
                    End If
                Else
                    CustomDataDrive = ""
                End If
                ' This flag only decides which drives PopulateDrives2 lists. It does not affect
                ' the migration above.
                DataShowAllDrives = chkDataShowAllDrives.Checked

                .SeparateSettings = chkSeparateSettings.Checked
                .UseUniversalKeys = chkUseUniversalKeys.Checked
                .StreamBackup = chkStreamBackup.Checked
                .ConflictsResolutionMovesToNext = chkConflictsResolutionMovesToNext.Checked
                .LogState = chkLogState.Checked
                .ScopeLogsForStream = chkScopeLogsForStream.Checked
                .UseBriefFormsInCorrectionMode = chkUseBriefFormsInCorrectionMode.Checked
                .CaptionEditorWordCount = SafeCInt(txtCaptionEditorWordCount.Text, False)

                .IgnoreDuplicateNotes = chkIgnoreDuplicateNotes.Checked
                .UseSRETimesForDictatedMarkers = chkUseSRETimesForDictatedMarkers.Checked
                .AutoPlaybackOnCorrection = chkAutoPlaybackOnCorrection.Checked
                .PromptForNewCase = chkPromptNewCase.Checked
                .DefaultUnperformedCorrections = chkDefaultUnperformedCorrections.Checked
                .ShowUnperformedCorrectionsOption = chkShowUnperformedCorrectionsOption.Checked
                .ReplaceAllWarnsAtEnd = chkReplaceAllWarnsAtEnd.Checked
                .ReplaceAllStopsAtEnd = chkReplaceAllStopsAtEnd.Checked
                .ReplaceAllStartsAtBeginning = chkReplaceAllStartsAtBeginning.Checked
                .AdjustScreenSizes = chkAdjustScreenSizes.Checked

                .MP3sAreTwoChannel = chkMP3sAreTwoChannel.Checked

                .AutoSaveSeconds = CInt(numAutoSaveSeconds.Value)
                ' Zero seconds unchecks the auto-save default box before AutoSaveDefault reads it,
                ' so a zero interval always stores AutoSaveDefault as False.
                If .AutoSaveSeconds = 0 Then chkAutoSaveDefault.Checked = False

                .UseLogin = chkUseLogin.Checked
                .AutoSaveDefault = chkAutoSaveDefault.Checked
                .AutoSaveSeconds = CInt(numAutoSaveSeconds.Value)
                .NeverLoadSpeechEngineWhenScoping = chkNeverLoadSpeechEngineWhenScoping.Checked
                .PromptToOpenSpeechEngineWhenScoping = chkPromptToOpenSpeechEngineWhenScoping.Checked

                .UseDisplaySetFromStyle = chkUseDisplaySetFromStyle.Checked
                .OpenInCourtroom = chkOpenInCourtroom.Checked
                .ShowOpenMediaController = chkShowOpenMediaController.Checked
                .ColonActsLikePeriod = chkColonActsLikePeriod.Checked
                .AutoHideFindBox = chkAutoHideFindBox.Checked
                .ShowDebugTools = chkShowDebugTools.Checked
                .ZoomFactor = SafeCInt(txtZoomFactor.Text, False)
                .ExportJobsIncludeAudio = chkExportJobsIncludeAudio.Checked

                .MultipleJobDeletion = chkMultipleJobDeletion.Checked

                ' The trailing slash matters because the folder names below are joined to this
                ' text by plain concatenation.
                If txtNewAudioPath.Text.Length > 0 Then _
                    AddTrailingSlash(txtNewAudioPath.Text)

                'if the standard audio path is not used then we will create the new audio 
                'directories if they do not already exist
                If Not chkUseStandardAudioPath.Checked Then

                    ' Only a non-empty path that does not exist triggers the prompt. An empty path
                    ' goes straight to the existence check, and Directory.Exists returns False for
                    ' an empty string, so it falls back to the standard path.
                    If txtNewAudioPath.Text.Length > 0 AndAlso Not Directory.Exists(txtNewAudioPath.Text) Then
                        iAnswer = MsgBox("The chosen Audio folder does not exist.  Because Use Standard Audio Path is not checked, the New Audio Path must exist.  Create it now?", _
                            MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Create New Audio Path?")
                        If iAnswer = MsgBoxResult.Ok Then
                            'Create directories here
                            Try
                                ' Creating the two subfolders also creates the chosen folder
                                ' itself. For example, "D:\Rec\" yields D:\Rec\Audio\ and
                                ' D:\Rec\Acquire\. A failure is only logged, and the existence
                                ' check that follows decides what happens next.
                                Directory.CreateDirectory(txtNewAudioPath.Text & "Audio\")
                                Directory.CreateDirectory(txtNewAudioPath.Text & "Acquire\")
                            Catch ex As Exception
                                gLogger.WriteException(ex, "ApplicationOptions", "Apply-CreateDirectory")
                            End Try
                        End If
                    End If

                    'Check to see that the new audio path exists and if it doesn't use the standard audio path
                    If Not Directory.Exists(txtNewAudioPath.Text) Then
                        ' If the user cancelled or creation failed, the dialog is switched back to
                        ' the standard path and the box is cleared, so the values stored below
                        ' match what the user sees.
                        chkUseStandardAudioPath.Checked = True
                        txtNewAudioPath.Text = ""
                        MsgBox("The New Audio Path does not exist.  The standard audio path will be used instead.", MsgBoxStyle.Information, "Using Standard Audio Path")
                    End If
                End If

                If txtNewVideoPath.Text.Length > 0 Then _
                    AddTrailingSlash(txtNewVideoPath.Text)

                If Not chkUseStandardVideoPath.Checked Then

                    ' Unlike the audio branch, only the chosen folder itself is created here, with
                    ' no subfolders.
                    If txtNewVideoPath.Text.Length > 0 AndAlso Not Directory.Exists(txtNewVideoPath.Text) Then
                        iAnswer = MsgBox("The chosen Video folder does not exist.  Because Use Standard Video Path is not checked, the New Video Path must exist.  Create it now?", _
                            MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Create New Video Path?")

                        If iAnswer = MsgBoxResult.Ok Then
                            'Create directories here

                            Try
                                Directory.CreateDirectory(txtNewVideoPath.Text)
                            Catch ex As Exception
                                gLogger.WriteException(ex, "ApplicationOptions", "Apply-CreateDirectory2")
                            End Try
                        End If
                    End If

                    'Check to see that the new video path exists and if it doesn't use the standard video path
                    If Not Directory.Exists(txtNewVideoPath.Text) Then
                        ' The same fallback as for audio: standard video path on, text cleared,
                        ' and an information box shown.
                        chkUseStandardVideoPath.Checked = True
                        txtNewVideoPath.Text = ""
                        MsgBox("The New Video Path does not exist.  The standard vidoe path will be used instead.", MsgBoxStyle.Information, "Using Standard Video Path")
                    End If
                End If

                ' These four values are stored only after the checks above, so they reflect any
                ' fallback to the standard path.
                .UseStandardVideoPath = chkUseStandardVideoPath.Checked

                .NewVideoPath = txtNewVideoPath.Text

                .UseStandardAudioPath = chkUseStandardAudioPath.Checked

                .NewAudioPath = txtNewAudioPath.Text

                ' This runs after NewAudioPath and UseStandardAudioPath are stored, so it works
                ' from the values just applied.
                gProduct.SetAudioAndAcquirePaths()

                If gfLogState Then gLogger.WriteTicks("Brief Forms Apply Starts")
                ' The three managers are applied after all gOptions values are set, each one
                ' bracketed by a timing tick when state logging is on.
                BriefFormsMgr.Apply()
                If gfLogState Then gLogger.WriteTicks("Word Swap Apply Starts")
                WordSwapMgr.Apply()

                If gfLogState Then gLogger.WriteTicks("Conflicts Apply Starts")
                ConflictsMgr.Apply()

                If gfLogState Then gLogger.WriteTicks("Conflicts Apply Ends")


            End With

            '========================================================================
            '     options stream
            '========================================================================
            With gOptionsStream
                ' The stream, SpeechGate and recorder sections each take their own log-state and
                ' grow-log checkboxes, separate from the program-wide ones in gOptions.
                .LogState = chkLogStreamState.Checked
                .GrowLog = chkGrowStreamLog.Checked
                .StripCorrectedCRLF = chkStripCorrectedCRLF.Checked
            End With

            '========================================================================
            '     options speechgate
            '========================================================================
            With gOptionsSpeechGate
                .SuppressStateWarnings = chkSuppressStateWarnings.Checked
                .LogState = chkLogSpeechState.Checked
                .GrowLog = chkGrowSpeechLog.Checked
            End With

            '========================================================================
            '     options recorder
            '========================================================================
            With gOptionsRecorder
                .LogState = chkLogRecorderState.Checked
                .GrowLog = chkGrowRecorderLog.Checked
            End With

            If gfLogState Then gLogger.WriteTicks("Application Options Apply Ends")
        Catch ex As Exception
            gLogger.WriteException(ex, "ApplicationOptions", "Apply")
        End Try

        ' This runs even if an exception was caught above, so the blocked-writes record is always
        ' flushed and cleared.
        gMemory.WriteAndClearBlockedFile()
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Apply and OK both run the same Apply method.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Apply()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Apply()
    End Sub

#End Region

    ''' <summary>
    ''' Enabling or disabling the custom audio path controls is left to EnableDisableAudioPath
    ''' whenever the checkbox flips.
    ''' </summary>
    Private Sub chkUseStandardAudioPath_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseStandardAudioPath.CheckedValueChanged
        EnableDisableAudioPath()
    End Sub

    Private Sub btnBrowseAudioPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseAudioPath.Click
        BrowseForFolder(Me, txtNewAudioPath.Text)
    End Sub

    ''' <summary>
    ''' Turning on program log growth needs a password. If GetPassword fails, the new state is
    ''' forced back to unchecked before the checkbox changes, and turning the option off needs no
    ''' password.
    ''' </summary>
    Private Sub chk_ValidateCheckState(ByVal sender As Object, ByVal e As Infragistics.Win.ValidateCheckStateEventArgs) Handles chkGrowProgramLog.ValidateCheckState

        If e.NewCheckState = CheckState.Checked Then
            If ApplicationOptionsDTLite.GetPassword() = False Then e.NewCheckState = CheckState.Unchecked
        End If

    End Sub

    Private Sub chkUseDataDrive_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseDataDrive.CheckedValueChanged
        Try
            ' Checking the box enables the drive list and refills it. Unchecking it empties and
            ' disables the list along with the show-all checkbox.
            If chkUseDataDrive.Checked = True Then
                cboDataLetter.Enabled = True
                chkDataShowAllDrives.Enabled = True
                PopulateDrives2()
            Else
                cboDataLetter.Items.Clear()
                cboDataLetter.Enabled = False
                chkDataShowAllDrives.Enabled = False
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ApplicationOptions", "chkUseDataDrive_CheckedValueChanged")
        End Try
    End Sub

    Private Sub chkDataShowAllDrives_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDataShowAllDrives.CheckedValueChanged
        PopulateDrives2()
    End Sub

    ''' <summary>
    ''' Refills the data drive list from the logical drives. Unless show-all is checked, only fixed
    ''' drives (GetDriveType 3) other than C are listed, each reduced to its upper-case letter. For
    ''' example, with C:\ fixed, D:\ fixed and E:\ a CD drive, the list holds only "D". A current
    ''' custom drive that the filter leaves out is appended and selected anyway, so a stored "e"
    ''' still appears as "E".
    ''' </summary>
    Private Sub PopulateDrives2()
        'NOTE:
        'Valid values that GetDriveType can return (from MSDN Platform SDK)
        'UNKNOWN              - 0 The drive type cannot be determined.
        'DRIVE_NO_ROOT_DIR	 - 1 The root directory does not exist.
        'DRIVE_REMOVABLE      - 2 The disk can be removed from the drive.4"Removable"
        'DRIVE_FIXED          - 3 The disk cannot be removed from the drive."Fixed"
        'DRIVE_REMOTE         - 4 The drive is a remote (network) drive.
        'DRIVE_CDROM          - 5 The drive is a CD-ROM drive.
        'DRIVE_RAMDISK        - 6 The drive is a RAM disk.

        Try
            Dim bAlreadyInList As Boolean
            Dim asDrives As String()
            Dim i As Integer

            asDrives = System.IO.Directory.GetLogicalDrives

            ' Clearing first keeps repeated calls, which happen on each checkbox toggle, from
            ' adding duplicate letters.
            cboDataLetter.Items.Clear()

            For i = 0 To asDrives.GetUpperBound(0)
                If chkDataShowAllDrives.Checked OrElse _
                  (Win32API.GetDriveType(asDrives(i)) = Win32API.DriveType.Fixed AndAlso asDrives(i).ToUpper <> "C:\") Then
                    cboDataLetter.Items.Add(Microsoft.VisualBasic.Left(asDrives(i), 1).ToUpper) 'made letters uppercase
                    ' The comparison is against the item just added, so the flag is set only when
                    ' the current custom drive passed the filter.
                    If CustomDataDrive.ToUpper = cboDataLetter.Items(cboDataLetter.Items.Count - 1) Then bAlreadyInList = True
                End If
            Next

            ' With no custom drive stored, nothing is appended or selected, and the box keeps
            ' whatever text it had.
            If CustomDataDrive.Length > 0 Then
                If Not bAlreadyInList Then cboDataLetter.Items.Add(CustomDataDrive.ToUpper) 'made letters uppercase
                cboDataLetter.Text = CustomDataDrive.ToUpper() 'upper case
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ApplicationOptions", "PopulateDrives2")
        End Try
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim sDefaultPath As String
        Dim sPath As String

        Try
            ' The start folder for the file picker defaults to Program Files. When the ASCII path
            ' box holds a file whose folder exists, that folder is used instead. For example,
            ' "notepad.exe" has an empty directory name, which does not exist, so the default
            ' stays.
            sDefaultPath = "C:\Program Files\" 'Changed from C:\
            If txtASCIIPath.Text.Length <> 0 AndAlso Directory.Exists(Path.GetDirectoryName(txtASCIIPath.Text)) Then _
                sDefaultPath = Path.GetDirectoryName(txtASCIIPath.Text)

            sPath = Nothing
            ' The box is updated only when BrowseForFile returns True, so a cancelled browse
            ' leaves the old path unchanged.
            If BrowseForFile(Me, sDefaultPath, "ASCII Viewer", sPath, True, False, True) Then _
                txtASCIIPath.Text = sPath 'bug fix, this was setting the Tab Text for No Reason, seet 1.0.15

        Catch ex As Exception
            gLogger.WriteException(ex, "ApplicationOptions", "btnBrowse_Click")
        End Try
    End Sub

    Private Sub btnBrowseVideoPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseVideoPath.Click
        BrowseForFolder(Me, txtNewVideoPath.Text)
    End Sub

    Private Sub chkUseStandardVideoPath_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseStandardVideoPath.CheckedValueChanged
        EnableDisableVideoPath()
    End Sub

    ''' <summary>
    ''' The deletion amount box can be edited only while large-deletion warnings are on.
    ''' </summary>
    Private Sub chkWarnOnLargeDeletions_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWarnOnLargeDeletions.CheckedValueChanged
        txtLargeDeletionAmount.Enabled = chkWarnOnLargeDeletions.Checked
    End Sub

    ''' <summary>
    ''' Opens prefixes.txt from the hard-coded data folder through ShowInNotepad, passing mStatus.
    ''' </summary>
    Private Sub btnEditPrefixes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowInNotepad(gProduct.PathHardCodedData & "prefixes.txt", mStatus)
    End Sub

    Private Sub btnEditSuffixes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowInNotepad(gProduct.PathHardCodedData & "suffixes.txt", mStatus)
    End Sub

    ''' <summary>
    ''' The warning appears only when the option is being turned on, and it does not block the
    ''' change.
    ''' </summary>
    Private Sub chkSpellCheckAsYouType_ValidateCheckState(ByVal sender As Object, ByVal e As Infragistics.Win.ValidateCheckStateEventArgs) Handles chkSpellCheckAsYouType.ValidateCheckState
        If e.NewCheckState = CheckState.Checked Then _
            MsgBox("Spell Check As You Type is not recommended.  This option causes portions of the document to flash when editing text.  This flashing is especially obvious when doing Ctrl + K Correction.  Our Spell Check Vendor is aware of the issue and will be providing an upgrade to BririZo as soon as one is available.  Until then, you may use this feature, but you may not like the flashing that happens during typing.", _
                MsgBoxStyle.Information, "Spell Check As You Type Is NOT Recommended")
    End Sub

    Private Sub btnEditCarlin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCarlin.Click
        ' Process.Start on a .txt file opens it with whatever program the shell associates with
        ' that file type.
        System.Diagnostics.Process.Start(gProduct.PathHardCodedData & "carlin.txt")
    End Sub
End Class
