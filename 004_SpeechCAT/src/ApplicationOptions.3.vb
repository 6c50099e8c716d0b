Partial Public Class ApplicationOptions
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies every dialog control into the global option objects (gAppAppearance, gOptions,
    ''' gOptionsStream, gOptionsSpeechGate, gOptionsRecorder) and checks the custom audio and video
    ''' folders along the way. It then runs the brief-form, word-swap and conflicts managers' own
    ''' Apply. An exception stops the copy at that point and is logged. The flush and cursor reset
    ''' placed after the Try still run, so settings assigned before the failure are kept.
    ''' </summary>
    Private Sub Apply()

        ' The wait cursor is reset after the Try block, so it is restored even when a step throws.
        Me.Cursor = Cursors.WaitCursor
        Try

            'so that blocked writes go to the right file
            gMemory.BlockedWritesFile = gOptions.File

            If gfLogState Then gLogger.WriteTicks("Application Options Apply Starts")

            ' SpeechGate command-and-control is set here, apart from the other SpeechGate options
            ' that are written near the end of the method.
            gOptionsSpeechGate.CommandAndControl = chkCommandAndControl.Checked

            With gAppAppearance
                .ColorGrid1 = colorGrid1.Color
                .ColorGrid2 = colorGrid2.Color
                .ColorHistory1 = colorHistory1.Color
                .ColorHistory2 = colorHistory2.Color
                .ColorCourtroom1 = colorCourtroom1.Color
                .ColorCourtroom2 = colorCourtroom2.Color
                .ColorGridGradient = colorGradient.Color
            End With

            With gOptions
                .MuteDefaultCaptureDevice = chkMuteDefaultCaptureDevice.Checked
                .AsynchronousOpening = chkAsyncEngineOpen.Checked
                .KillDragonUIProcess = chkKillDragonUIProcess.Checked
                .OldRealtimeRulesHotkeys = chkOldRealtimeRulesHotkeys.Checked
                .DropboxFolder = txtDropboxFolderName.Text
                .PromptToSaveSpeechFiles = chkPromptToSaveSpeechFiles.Checked
                .JobSpeakersUpdateCase = chkJobSpeakersUpdateCase.Checked
                .UntransSpacesAutoFormatted = chkUntransSpaces.Checked
                ' Each sizing radio button is stored as its own Boolean flag rather than as one
                ' choice value.
                .SizeDocumentToScreen = rbSizeDocumentToScreen.Checked
                .SizeDocumentToDisplaySet = rbSizeDocumentToDisplaySet.Checked
                .IgnoreDocumentSizing = rbIgnoreDocumentSizing.Checked
                .RealtimeBacksUpAsScope = chkRealtimeBacksUpAsScope.Checked
                .DisallowLargeDeletions = chkDisallowLargeDeletions.Checked
                .Autobackup = AutobackupCheckbox.Checked
                .Office2013 = chkNewerOffice.Checked
                .WordEarlyBinding = chkEarlyBinding.Checked
                .WarnToPreserveVoiceData = chkWarnToPreserveVoiceData.Checked
                .AutoOpenViewAndPlacement = chkAutoOpenViewAndPlacement.Checked
                .CaptioningUsesPresent = chkCaptioningUsesPresent.Checked
                .CARTUsesPresent = chkCARTUsesPresent.Checked
                .PromptToSaveVoiceData = chkPromptToSaveVoiceData.Checked
                .CheckAsYouType = chkSpellCheckAsYouType.Checked
                .NoPresentSet = chkNoPresentSet.Checked
                .PageViewHomework = chkPageViewHomework.Checked
                .PageViewRealtime = chkPageViewRealtime.Checked
                .PageViewReceiveRealtimeFeed = chkPageViewReceiveRealtimeFeed.Checked
                .PageViewScope = chkPageViewScope.Checked
                .PageViewScratchPad = chkPageViewScratchPad.Checked
                ' The flag is inverted: UseOldComPort is True exactly when the Bluetooth box is
                ' unchecked.
                .UseOldComPort = Not chkRealtimeSupportsBluetooth.Checked
                .LargeDeletionAmount = SafeCInt(txtLargeDeletionAmount.Text, False)
                ' Any result of zero or below, such as 0 or -20, is replaced by 6500. The text box
                ' is rewritten so the dialog shows the value actually stored.
                If .LargeDeletionAmount <= 0 Then .LargeDeletionAmount = 6500 : txtLargeDeletionAmount.Text = 6500
                ' No range check follows, so whatever SafeCInt returns, including zero, is stored
                ' as the delay.
                .SlowModemDelay = SafeCInt(txtSlowModemDelay.Text, False)
                .UseSlowMethod = chkSlowMethod.Checked
                .EjectMedia = chkEjectMedia.Checked
                .ClearClipboard = chkClearClipboard.Checked
                .StitchCapsWord = chkStitchCapsWord.Checked
                .WarnOnLargeDeletions = chkWarnOnLargeDeletions.Checked
                .ShowConflicts = chkShowConflicts.Checked
                .CreateHomeworkFilesBeforeScoping = chkCreateHomeworkFilesBeforeScoping.Checked
                .BustoutCropIsSeconds = chkBustOutCropIsSeconds.Checked
                .NoSpeechGATEDisconnect = chkNoSpeechGATEDisconnect.Checked
                .ASCIIProgramName = txtASCIIName.Text
                .ASCIIProgramPath = txtASCIIPath.Text
                .MirrorWaveFiles = chkMirrorWaveFiles.Checked
                .BriefFormsAreCaseSensitive = chkBriefFormsAreCaseSensitive.Checked
                .UseLineNumbers = chkUseLineNumbers.Checked
                .StopSymantec = chkStopSymantec.Checked
                .CaptioningAllowCorrection = chkCaptioningAllowCorrection.Checked
                .FeedAlwaysAllowSave = chkAlwaysAllowSave.Checked
                .OpenForReadbackAllowsEdits = chkOpenForReadbackAllowsEdits.Checked
                .GrowLog = chkGrowProgramLog.Checked
                .UseSecureCase = chkUseSecureCase.Checked
                ' NumericUpDown.Value is a Decimal, and Convert.ToInt32 rounds a fraction to the
                ' nearest whole number (ties to even) rather than truncating it.
                .JobAmountLimit = Convert.ToInt32(nudLoadedJobCount.Value)
                .LoadAllJobs = chkLoadAllJobs.Checked
                ' A blank letter box stores an empty SecureCaseDrive instead of keeping the
                ' previous letter.
                If cboSecureLetter.Text.Length > 0 Then
                    .SecureCaseDrive = cboSecureLetter.Text
                Else
                    .SecureCaseDrive = ""
                End If

                ' These two names have no leading dot, so they are not gOptions members.
                ' CustomDataDrive is the value that PopulateDrives2 reads back to fill and select
                ' cboDataLetter.
                UseCustomDataDrive = chkUseDataDrive.Checked
                If cboDataLetter.Text.Length > 0 Then
                    CustomDataDrive = cboDataLetter.Text
                Else
                    CustomDataDrive = ""
                End If


                .SetVRtoRoom1 = chkVRTrackIsSetToRoom1.Checked
                .ConflictsResolutionMovesToNext = chkConflictsResolutionMovesToNext.Checked
                .ArchiveCheck = chkArchiveCheck.Checked
                .LogState = chkLogState.Checked
                .ScopeLogsForStream = chkScopeLogsForStream.Checked
                .UseBriefFormsInCorrectionMode = chkUseBriefFormsInCorrectionMode.Checked
                ' CaptionEditorWordCount and ZoomFactor below are stored straight from SafeCInt
                ' with no range check.
                .CaptionEditorWordCount = SafeCInt(txtCaptionEditorWordCount.Text, False)
                .IgnoreDuplicateNotes = chkIgnoreDuplicateNotes.Checked
                .AutoPlaybackOnCorrection = chkAutoPlaybackOnCorrection.Checked
                .PromptForNewCase = chkPromptNewCase.Checked
                .DualMicControl = chkDualMicControl.Checked
                .UseFeedGovernorInAllScreens = chkUseFeedGovernorEverywhere.Checked
                .DefaultUnperformedCorrections = chkDefaultUnperformedCorrections.Checked
                .ShowUnperformedCorrectionsOption = chkShowUnperformedCorrectionsOption.Checked
                .ReplaceAllWarnsAtEnd = chkReplaceAllWarnsAtEnd.Checked
                .ReplaceAllStopsAtEnd = chkReplaceAllStopsAtEnd.Checked
                .ReplaceAllStartsAtBeginning = chkReplaceAllStartsAtBeginning.Checked
                .AdjustScreenSizes = chkAdjustScreenSizes.Checked
                .MP3sAreTwoChannel = chkMP3sAreTwoChannel.Checked
                .AutoSaveSeconds = numAutoSaveSeconds.Value
                ' Order matters: the default box is cleared here before AutoSaveDefault is read
                ' two lines below, so a zero interval is never saved with AutoSaveDefault = True.
                If .AutoSaveSeconds = 0 Then chkAutoSaveDefault.Checked = False 'can't autosavedefault(every 0 seconds)
                .UseLogin = chkUseLogin.Checked
                .AutoSaveDefault = chkAutoSaveDefault.Checked
                .AutoSaveSeconds = numAutoSaveSeconds.Value
                .NeverLoadSpeechEngineWhenScoping = chkNeverLoadSpeechEngineWhenScoping.Checked
                .PromptToOpenSpeechEngineWhenScoping = chkPromptToOpenSpeechEngineWhenScoping.Checked
                .UseDisplaySetFromStyle = chkUseDisplaySetFromStyle.Checked
                .OpenInCourtroom = chkOpenInCourtroom.Checked
                .DefaultOpenMediaController = chkDefaultOpenMediaController.Checked
                .ShowOpenMediaController = chkShowOpenMediaController.Checked
                .NumericKeypadQAInsertsMacro = chkKeyPadQAInsertsMacro.Checked
                .ColonActsLikePeriod = chkColonActsLikePeriod.Checked
                .AutoHideFindBox = chkAutoHideFindBox.Checked
                .ShowDebugTools = chkShowDebugTools.Checked

                .ZoomFactor = SafeCInt(txtZoomFactor.Text, False)

                .ExportJobsIncludeAudio = chkExportJobsIncludeAudio.Checked

                .MultipleJobDeletion = chkMultipleJobDeletion.Checked

                ' The trailing slash is added before the existence checks and before the text is
                ' used as the base for the Audio\ and Acquire\ subfolders.
                If txtNewAudioPath.Text.Length > 0 Then
                    AddTrailingSlash(txtNewAudioPath.Text)
                End If
                ' With the standard path off, a missing typed folder may be created on request.
                ' The folder is then checked again, and if it is still missing (declined, creation
                ' failed, or left blank) the dialog falls back to the standard path. Example:
                ' "D:\Rec\" missing and Cancel chosen gives UseStandardAudioPath = True and
                ' NewAudioPath = "".
                If chkUseStandardAudioPath.Checked = False Then
                    If txtNewAudioPath.Text.Length > 0 Then
                        'check to see if new audio path exists.  If not, see if they want to create it.
                        If Not IO.Directory.Exists(txtNewAudioPath.Text) Then
                            If MsgBox("The chosen Audio folder does not exist.  Because Use Standard Audio Path is not checked, " & _
                                        "the New Audio Path must exist.  Create it now?", _
                                        MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Create New Audio Path?") = MsgBoxResult.Ok Then
                                Try
                                    ' CreateDirectory builds every missing parent, so creating
                                    ' these subfolders also creates the chosen folder itself,
                                    ' which is what lets the recheck below pass.
                                    System.IO.Directory.CreateDirectory(txtNewAudioPath.Text & "Audio\")
                                    System.IO.Directory.CreateDirectory(txtNewAudioPath.Text & "Acquire\")
                                Catch ex As Exception
                                    gLogger.WriteException(ex, "ApplicationOptions", "Apply-CreateDirectory")
                                End Try
                            End If
                        End If
                    End If

                    'if audio path doesn't exist, use standard audio path
                    If IO.Directory.Exists(txtNewAudioPath.Text) = False Then
                        ' Directory.Exists returns False for an empty string, so a blank custom
                        ' path also reaches this fallback.
                        chkUseStandardAudioPath.Checked = True
                        txtNewAudioPath.Text = ""
                        MsgBox("The New Audio Path does not exist.  The standard audio path will be used instead.", MsgBoxStyle.Information, "Using Standard Audio Path")
                    End If

                End If

                If txtNewVideoPath.Text.Length > 0 Then
                    AddTrailingSlash(txtNewVideoPath.Text)
                End If
                ' The same flow as for audio, except that only the chosen folder itself is
                ' created, with no subfolders.
                If chkUseStandardVideoPath.Checked = False Then
                    If txtNewVideoPath.Text.Length > 0 Then
                        'check to see if new video path exists.  If not, see if they want to create it.
                        If Not IO.Directory.Exists(txtNewVideoPath.Text) Then
                            If MsgBox("The chosen Video folder does not exist.  Because Use Standard Video Path is not checked, " & _
                                        "the New Video Path must exist.  Create it now?", _
                                        MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Create New Video Path?") = MsgBoxResult.Ok Then
                                Try
                                    System.IO.Directory.CreateDirectory(txtNewVideoPath.Text)
                                Catch ex As Exception
                                    gLogger.WriteException(ex, "ApplicationOptions", "Apply-CreateDirectory2")
                                End Try
                            End If
                        End If
                    End If

                    'if video path doesn't exist, use standard video path
                    If IO.Directory.Exists(txtNewVideoPath.Text) = False Then
                        ' The box is checked and the text cleared before the options below are
                        ' stored, so the fallback is what gets saved.
                        chkUseStandardVideoPath.Checked = True
                        txtNewVideoPath.Text = ""
                        MsgBox("The New Video Path does not exist.  The standard vidoe path will be used instead.", MsgBoxStyle.Information, "Using Standard Video Path")
                    End If
                End If

                ' These path options are stored only after the checks above, so they hold the
                ' fallback values when a folder was missing. The mirror path and its checkbox are
                ' stored as typed, with no existence check in this method.
                .UseStandardVideoPath = chkUseStandardVideoPath.Checked
                .NewVideoPath = txtNewVideoPath.Text
                .UseStandardMirrorPath = chkUseStandardMirrorPath.Checked
                .NewMirrorPath = txtNewMirrorPath.Text
                .UseStandardAudioPath = chkUseStandardAudioPath.Checked
                .NewAudioPath = txtNewAudioPath.Text

                ' Runs after the four path options are stored, so it works from the new audio
                ' settings.
                gProduct.SetAudioAndAcquirePaths()


            End With

            ' The managers apply their own pages only after gOptions is filled. Each step is
            ' bracketed by a tick line when gfLogState is set, which gives per-step timings in the
            ' log.
            If gfLogState Then gLogger.WriteTicks("Brief Forms Apply Starts")
            BriefFormsMgr.Apply()
            If gfLogState Then gLogger.WriteTicks("Word Swap Apply Starts")
            WordSwapMgr.Apply()
            If gfLogState Then gLogger.WriteTicks("Conflicts Apply Starts")
            ConflictsMgr.Apply()
            If gfLogState Then gLogger.WriteTicks("Conflicts Apply Ends")

            With gOptionsStream
                .LogState = chkLogStreamState.Checked
                .GrowLog = chkGrowStreamLog.Checked
                .StripCorrectedCRLF = chkStripCorrectedCRLF.Checked
            End With

            With gOptionsSpeechGate
                .SuppressStateWarnings = chkSuppressStateWarnings.Checked
                .LogState = chkLogSpeechState.Checked
                .GrowLog = chkGrowSpeechLog.Checked
            End With

            With gOptionsRecorder
                .LogState = chkLogRecorderState.Checked
                .GrowLog = chkGrowRecorderLog.Checked
                .MicShortcutIsEnabled = MicShortcutCheckbox.Checked
            End With

            If gfLogState Then gLogger.WriteTicks("Application Options Apply Ends")

        Catch ex As Exception

            ' The remaining assignments in the Try are skipped, but the values already set stay in
            ' the global objects.
            gLogger.WriteException(ex, "ApplicationOptions", "Apply")

        End Try

        ' Runs outside the Try, so writes blocked since the start of Apply reach gOptions.File
        ' even when a step threw.
        gMemory.WriteAndClearBlockedFile()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Apply leaves the dialog open.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Apply()
    End Sub

    ''' <summary>
    ''' OK runs the same Apply as the Apply button.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Apply()
    End Sub

    ''' <summary>
    ''' Toggling the box enables or disables the custom audio path controls through
    ''' EnableDisableAudioPath.
    ''' </summary>
    Private Sub chkUseStandardAudioPath_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseStandardAudioPath.CheckedValueChanged
        EnableDisableAudioPath()
    End Sub

    Private Sub btnBrowseAudioPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseAudioPath.Click
        BrowseForFolder(Me, txtNewAudioPath.Text)
    End Sub

    Private Sub chkUseStandardMirrorPath_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseStandardMirrorPath.CheckedValueChanged
        EnableDisableMirrorPath()
    End Sub

    Private Sub btnBrowseMirrorPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseMirrorPath.Click
        BrowseForFolder(Me, txtNewMirrorPath.Text)
    End Sub

    ''' <summary>
    ''' One handler guards every logging, diagnostic and SpeechGate checkbox listed in Handles.
    ''' Checking any of them requires GetPassword to return True; otherwise the new state is forced
    ''' back to Unchecked before it takes effect. Unchecking never asks for a password.
    ''' </summary>
    Private Sub chk_ValidateCheckState(ByVal sender As Object, ByVal e As Infragistics.Win.ValidateCheckStateEventArgs) Handles chkGrowProgramLog.ValidateCheckState, chkGrowRecorderLog.ValidateCheckState, chkGrowSpeechLog.ValidateCheckState, chkGrowStreamLog.ValidateCheckState, chkLogSpeechState.ValidateCheckState, chkLogState.ValidateCheckState, chkSuppressStateWarnings.ValidateCheckState, chkLogStreamState.ValidateCheckState, chkLogRecorderState.ValidateCheckState, chkMuteDefaultCaptureDevice.ValidateCheckState, chkScopeLogsForStream.ValidateCheckState, chkNoPresentSet.ValidateCheckState, chkNoSpeechGATEDisconnect.ValidateCheckState

        If e.NewCheckState = CheckState.Checked Then

            If ApplicationOptionsDTLite.GetPassword() = False Then

                e.NewCheckState = CheckState.Unchecked

            End If

        End If

    End Sub

    Private Sub chkUseSecureCase_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseSecureCase.CheckedValueChanged

        Try

            ' Enabling the secure-case option fills the letter list from the current drives;
            ' disabling it empties the list and locks the box.
            If chkUseSecureCase.Checked Then
                cboSecureLetter.Enabled = True
                PopulateDrives()
            Else
                cboSecureLetter.Items.Clear()
                cboSecureLetter.Enabled = False
            End If

        Catch ex As Exception

            gLogger.WriteException(ex, "ApplicationOptions", "chkUseSecureCase_CheckedValueChanged")

        End Try

    End Sub

    ''' <summary>
    ''' Fills cboSecureLetter with one upper-case letter per logical drive and selects the saved
    ''' SecureCaseDrive. Example: drives "C:\" and "D:\" with a saved "e" give the items C, D, E and
    ''' select E. A saved drive that is not present now still shows and survives Apply.
    ''' </summary>
    Private Sub PopulateDrives()
        Try

            Dim aDrives As String()
            Dim bRepeating As Boolean

            aDrives = IO.Directory.GetLogicalDrives

            cboSecureLetter.Items.Clear()
            For idx As Integer = 0 To aDrives.GetUpperBound(0)
                cboSecureLetter.Items.Add(Microsoft.VisualBasic.Left(aDrives(idx), 1).ToUpper)
                ' bRepeating turns True when the saved letter matches a drive just added, which
                ' stops the letter being added a second time below.
                If gOptions.SecureCaseDrive.ToUpper = cboSecureLetter.Items(cboSecureLetter.Items.Count - 1) Then bRepeating = True
            Next
            If gOptions.SecureCaseDrive.Length > 0 Then
                If bRepeating = False Then cboSecureLetter.Items.Add(gOptions.SecureCaseDrive.ToUpper)
                cboSecureLetter.Text = gOptions.SecureCaseDrive.ToUpper
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "ApplicationOptions", "PopulateDrives")
        End Try
    End Sub

    Private Sub chkUseDataDrive_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseDataDrive.CheckedValueChanged

        Try

            If chkUseDataDrive.Checked Then
                cboDataLetter.Enabled = True
                PopulateDrives2()
            Else
                cboDataLetter.Items.Clear()
                cboDataLetter.Enabled = False
            End If

        Catch ex As Exception

            gLogger.WriteException(ex, "ApplicationOptions", "chkUseDataDrive_CheckedValueChanged")

        End Try
    End Sub

    ''' <summary>
    ''' Works like PopulateDrives, but fills cboDataLetter and matches against CustomDataDrive
    ''' instead of SecureCaseDrive.
    ''' </summary>
    Private Sub PopulateDrives2()
        Try

            Dim aDrives As String()
            Dim bRepeating As Boolean

            aDrives = IO.Directory.GetLogicalDrives

            cboDataLetter.Items.Clear()
            For idx As Integer = 0 To aDrives.GetUpperBound(0)
                cboDataLetter.Items.Add(Microsoft.VisualBasic.Left(aDrives(idx), 1).ToUpper)
                If CustomDataDrive.ToUpper = cboDataLetter.Items(cboDataLetter.Items.Count - 1) Then bRepeating = True
            Next
            If CustomDataDrive.Length > 0 Then
                If bRepeating = False Then cboDataLetter.Items.Add(CustomDataDrive.ToUpper)
                cboDataLetter.Text = CustomDataDrive.ToUpper
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "ApplicationOptions", "PopulateDrives2")
        End Try
    End Sub

    ''' <summary>
    ''' The picker opens in the folder of the current ASCII viewer path when that folder exists, for
    ''' example "C:\Tools" for "C:\Tools\viewer.exe"; otherwise it opens in C:\Program Files\.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        Try

            Dim sDir As String = "C:\Program Files\"
            If txtASCIIPath.Text.Length <> 0 AndAlso System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(txtASCIIPath.Text)) Then sDir = System.IO.Path.GetDirectoryName(txtASCIIPath.Text)
            Dim sASCIIPath As String = Nothing
            ' The text box is replaced only when BrowseForFile returns True.
            If BrowseForFile(Me, sDir, "ASCII Viewer", sASCIIPath, True, False, True, "") Then

                txtASCIIPath.Text = sASCIIPath

            End If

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

    Private Sub chkWarnOnLargeDeletions_CheckedValueChanged(sender As Object, e As EventArgs) Handles chkWarnOnLargeDeletions.CheckedValueChanged

        ' The amount can be edited only while the warning is on, but Apply still reads and stores
        ' the box either way.
        txtLargeDeletionAmount.Enabled = chkWarnOnLargeDeletions.Checked

    End Sub

    ''' <summary>
    ''' Opens prefixes.txt from gProduct.PathHardCodedData through ShowInNotepad; the suffixes
    ''' handler below does the same for suffixes.txt.
    ''' </summary>
    Private Sub btnEditPrefixes_Click(sender As System.Object, e As System.EventArgs)

        ShowInNotepad(gProduct.PathHardCodedData & "prefixes.txt", mStatus)

    End Sub

    Private Sub btnEditSuffixes_Click(sender As System.Object, e As System.EventArgs)

        ShowInNotepad(gProduct.PathHardCodedData & "suffixes.txt", mStatus)

    End Sub

    ''' <summary>
    ''' The message is advice only: the handler never changes e.NewCheckState, so the box stays
    ''' checked.
    ''' </summary>
    Private Sub chkSpellCheckAsYouType_ValidateCheckState(sender As Object, e As Infragistics.Win.ValidateCheckStateEventArgs) Handles chkSpellCheckAsYouType.ValidateCheckState

        If e.NewCheckState = CheckState.Checked Then

            MsgBox("Spell Check As You Type is not recommended.  This option causes portions of the document to flash when editing text.  This flashing is especially obvious when doing Ctrl + K Correction.  Our Spell Check Vendor is aware of the issue and will be providing an upgrade to BririZo as soon as one is available.  Until then, you may use this feature, but you may not like the flashing that happens during typing.", _
                   MsgBoxStyle.Information, "Spell Check As You Type Is NOT Recommended")

        End If

    End Sub

    ''' <summary>
    ''' Opens carlin.txt with the program Windows associates with its extension, because
    ''' Process.Start uses the shell by default on .NET Framework. It then blocks until that program
    ''' exits, so the dialog does not respond while the file is open.
    ''' </summary>
    Private Sub btnEditCarlin_Click(sender As System.Object, e As System.EventArgs) Handles btnEditCarlin.Click

        Try

            Dim sFile As String
            Dim p As Process

            sFile = gProduct.PathHardCodedData & "carlin.txt"
            p = New Process
            Using p
            With p
                With .StartInfo
                    .FileName = sFile
                End With
                .Start()
                .WaitForExit()
            End With
            End Using

            ' gCarlin is rebuilt only after WaitForExit, so it is read from the file after the
            ' user has closed the editor and the edits take effect at once.
            gCarlin = New Carlin(sFile)

        Catch ex As Exception

            gLogger.WriteException(ex, "ApplicationOptions", "btnEditCarlin_Click")

        End Try

    End Sub

    Private Sub PageCalcUtilButton_Click(sender As Object, e As EventArgs) Handles PageCalcUtilButton.Click
        calculateAllJobPages()
    End Sub

    Private Sub chkLoadAllJobs_CheckedChanged(sender As System.Object, e As System.EventArgs)

        lblLoadedJobCount.Enabled = Not chkLoadAllJobs.Checked
        nudLoadedJobCount.Enabled = Not chkLoadAllJobs.Checked

    End Sub

    ''' <summary>
    ''' Both this and the RTF transfer form open modally, so the options dialog waits until they are
    ''' closed.
    ''' </summary>
    Private Sub btnOpenUserManagement_Click(sender As Object, e As EventArgs) Handles btnOpenUserManagement.Click
        Dim OpenNuanceForm As OpenNuanceManager
        OpenNuanceForm = New OpenNuanceManager()
        OpenNuanceForm.ShowDialog()

    End Sub

    Private Sub btnTransferRTFFiles_Click(sender As Object, e As EventArgs) Handles btnTransferRTFFiles.Click
        Dim transferRTFFilesForm = New TransferRTFFiles()
        transferRTFFilesForm.ShowDialog()

    End Sub

    Private Sub ApplicationOptions_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        OpenPreferencesHelpPDF()

    End Sub

    Private Sub btnReloadNonCase_Click(sender As Object, e As EventArgs) Handles btnReloadNonCase.Click
        ReloadNoneCase()
    End Sub

    Private Sub btnReloadBasicStyle_Click(sender As Object, e As EventArgs) Handles btnReloadBasicStyle.Click
        ReloadBasicStyle()
    End Sub

    Private Sub ApplicationOptions_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
    End Sub

    Private Sub ApplicationOptions_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub chkAutoSaveDefault_MouseHover(sender As Object, e As System.EventArgs) Handles chkAutoSaveDefault.MouseHover
    End Sub

    Private Sub btnCreateshortcuts_Click(sender As System.Object, e As System.EventArgs) Handles btnCreateshortcuts.Click
        CreateDesktopShortcuts()
    End Sub

    ''' <summary>
    ''' The loaded-job count can be edited only while Load All Jobs is off, and the label follows
    ''' the spinner's enabled state.
    ''' </summary>
    Private Sub chkLoadAllJobs_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkLoadAllJobs.CheckedChanged
        nudLoadedJobCount.Enabled = Not chkLoadAllJobs.Checked
        lblLoadedJobCount.Enabled = nudLoadedJobCount.Enabled
    End Sub
End Class
