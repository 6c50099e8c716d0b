Imports Infragistics.Win.UltraWinTabControl
Imports System.Windows.Forms
Imports SpeechCAT.SharedUserClasses
Imports Infragistics.Win
Partial Public Class ApplicationOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the settings dialog from the saved option objects when the form loads, then trims it
    ''' to the licensed edition. Tab visibility is set first from the engine count and the edition
    ''' flags. Next, the colour pickers and the stream, speech-gate and recorder checkboxes are
    ''' loaded, then the large general-options block. In that block each path checkbox drives its
    ''' three path helpers, and a final edition check disables many controls and hides the first
    ''' three tabs. After that the brief-form, word-swap and conflict managers are initialized and
    ''' four utility buttons are centred in their parents, all inside one Try whose Catch only logs,
    ''' so a failure partway leaves every later control at its designer state.
    ''' </summary>
    Private Sub ApplicationOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' With no product object nothing is loaded, and every control keeps its designer
            ' default.
            If gProduct Is Nothing Then Return
            ' Set before anything else that can throw, so it holds even when a later step fails,
            ' and before ConflictsMgr.Initialize runs near the end.
            ConflictsMgr.Conflicts = True ' to show the resolve/conflict log UIs
            With tabDefaults
                ' Without engines, the three engine-related tabs are hidden. A Transcriptionist
                ' edition with no engines still gets the Realtime tab relabelled below, although
                ' that tab stays hidden.
                If gOptions.EngineCount = 0 Then
                    .Tabs("Captioning").Visible = False
                    .Tabs("Realtime").Visible = False
                    .Tabs("SRE").Visible = False
                End If

                ' Tabs are looked up by key here, but the edition check near the end hides tabs by
                ' index, so the two rely on different parts of the designer setup.
                If gProduct.Transcriptionist Then
                    .Tabs("Realtime").Text = "Dictate"
                    .Tabs("Captioning").Visible = False
                    .Tabs("Recording").Visible = False
                    grpASCII.Visible = False
                    chkKeyPadQAInsertsMacro.Visible = False
                    grpSecureCase.Visible = False
                    chkDualMicControl.Visible = False
                    chkAlwaysAllowSave.Visible = False
                End If

            End With

            ' The seven colour controls take the saved appearance colours one for one, including
            ' the grid gradient.
            With gAppAppearance
                colorGrid1.Color = .ColorGrid1
                colorGrid2.Color = .ColorGrid2
                colorHistory1.Color = .ColorHistory1
                colorHistory2.Color = .ColorHistory2
                colorCourtroom1.Color = .ColorCourtroom1
                colorCourtroom2.Color = .ColorCourtroom2
                colorGradient.Color = .ColorGridGradient
            End With

            ' The stream, speech-gate and recorder objects each hold their own LogState and
            ' GrowLog, so each subsystem has its own pair of log checkboxes.
            With gOptionsStream
                chkLogStreamState.Checked = .LogState
                chkGrowStreamLog.Checked = .GrowLog
                chkStripCorrectedCRLF.Checked = .StripCorrectedCRLF
            End With
            With gOptionsSpeechGate
                chkLogSpeechState.Checked = .LogState
                chkGrowSpeechLog.Checked = .GrowLog
                chkSuppressStateWarnings.Checked = .SuppressStateWarnings
            End With
            With gOptionsRecorder
                chkLogRecorderState.Checked = .LogState
                chkGrowRecorderLog.Checked = .GrowLog
                MicShortcutCheckbox.Checked = .MicShortcutIsEnabled
            End With
            With gOptions
                chkAsyncEngineOpen.Checked = .AsynchronousOpening
                chkKillDragonUIProcess.Checked = .KillDragonUIProcess
                chkOldRealtimeRulesHotkeys.Checked = .OldRealtimeRulesHotkeys
                txtDropboxFolderName.Text = .DropboxFolder
                chkPromptToSaveSpeechFiles.Checked = .PromptToSaveSpeechFiles
                chkJobSpeakersUpdateCase.Checked = .JobSpeakersUpdateCase
                chkUntransSpaces.Checked = .UntransSpacesAutoFormatted
                ' These three radio buttons are set one after another. If they share a container
                ' with AutoCheck on, setting one to True clears the others, so when more than one
                ' saved flag is True the last one set stays checked.
                rbSizeDocumentToScreen.Checked = .SizeDocumentToScreen
                rbSizeDocumentToDisplaySet.Checked = .SizeDocumentToDisplaySet
                rbIgnoreDocumentSizing.Checked = .IgnoreDocumentSizing
                chkRealtimeBacksUpAsScope.Checked = .RealtimeBacksUpAsScope
                chkDisallowLargeDeletions.Checked = .DisallowLargeDeletions
                chkUseFeedGovernorEverywhere.Checked = .UseFeedGovernorInAllScreens
                chkNewerOffice.Checked = .Office2013
                chkEarlyBinding.Checked = .WordEarlyBinding
                chkWarnToPreserveVoiceData.Checked = .WarnToPreserveVoiceData
                chkSlowMethod.Checked = .UseSlowMethod
                chkCaptioningUsesPresent.Checked = .CaptioningUsesPresent
                chkCARTUsesPresent.Checked = .CARTUsesPresent
                chkSpellCheckAsYouType.Checked = .CheckAsYouType
                chkPageViewHomework.Checked = .PageViewHomework
                chkPageViewRealtime.Checked = .PageViewRealtime
                chkPageViewReceiveRealtimeFeed.Checked = .PageViewReceiveRealtimeFeed
                chkPageViewScope.Checked = .PageViewScope
                chkPageViewScratchPad.Checked = .PageViewScratchPad
                AutobackupCheckbox.Checked = .Autobackup
                chkPromptToSaveVoiceData.Checked = .PromptToSaveVoiceData
                chkNoPresentSet.Checked = .NoPresentSet
                chkVRTrackIsSetToRoom1.Checked = .SetVRtoRoom1

                ' Numeric options are turned into text for text boxes. The delay and the caption
                ' word count use explicit ToString, while the large-deletion amount and the zoom
                ' factor rely on implicit conversion.
                txtSlowModemDelay.Text = .SlowModemDelay.ToString
                chkUseLineNumbers.Checked = .UseLineNumbers
                chkUseLogin.Checked = .UseLogin
                txtLargeDeletionAmount.Text = .LargeDeletionAmount
                chkEjectMedia.Checked = .EjectMedia
                chkClearClipboard.Checked = .ClearClipboard
                chkStitchCapsWord.Checked = .StitchCapsWord
                chkConflictsResolutionMovesToNext.Checked = .ConflictsResolutionMovesToNext
                chkShowConflicts.Checked = .ShowConflicts
                chkCreateHomeworkFilesBeforeScoping.Checked = .CreateHomeworkFilesBeforeScoping
                chkBustOutCropIsSeconds.Checked = .BustoutCropIsSeconds
                txtASCIIName.Text = .ASCIIProgramName
                txtASCIIPath.Text = .ASCIIProgramPath

                chkUseBriefFormsInCorrectionMode.Checked = .UseBriefFormsInCorrectionMode
                chkMirrorWaveFiles.Checked = .MirrorWaveFiles
                chkBriefFormsAreCaseSensitive.Checked = .BriefFormsAreCaseSensitive
                chkMP3sAreTwoChannel.Checked = .MP3sAreTwoChannel
                chkStopSymantec.Checked = .StopSymantec

                chkCaptioningAllowCorrection.Checked = .CaptioningAllowCorrection

                chkAlwaysAllowSave.Checked = .FeedAlwaysAllowSave
                ' A stored drive letter such as "E" is shown as "E:\". When the stored value is
                ' empty, the combo keeps its designer text.
                If .SecureCaseDrive.Length > 0 Then cboSecureLetter.Text = .SecureCaseDrive & ":\"
                chkUseSecureCase.Checked = .UseSecureCase
                chkLoadAllJobs.Checked = .LoadAllJobs
                ' NumericUpDown.Value throws when the value is outside the control's Minimum and
                ' Maximum. The Catch then logs the exception, and no control after this line is
                ' filled. The same applies to numAutoSaveSeconds further down.
                nudLoadedJobCount.Value = .JobAmountLimit

                ' CustomDataDrive and UseCustomDataDrive are read without a leading dot, so they
                ' are resolved outside the gOptions With block.
                If CustomDataDrive.Length > 0 Then cboDataLetter.Text = CustomDataDrive & ":\"
                chkUseDataDrive.Checked = UseCustomDataDrive

                chkOpenForReadbackAllowsEdits.Checked = .OpenForReadbackAllowsEdits

                chkGrowProgramLog.Checked = .GrowLog

                chkDualMicControl.Checked = .DualMicControl
                ' Enabled only when neither GarrozoPro nor GarrozoLite is set. The
                ' MediaController branch below can still disable it.
                chkDualMicControl.Enabled = Not gProduct.GarrozoPro AndAlso Not gProduct.GarrozoLite

                chkReplaceAllStartsAtBeginning.Checked = .ReplaceAllStartsAtBeginning
                chkReplaceAllWarnsAtEnd.Checked = .ReplaceAllWarnsAtEnd
                chkReplaceAllStopsAtEnd.Checked = .ReplaceAllStopsAtEnd
                chkArchiveCheck.Checked = .ArchiveCheck
                chkAdjustScreenSizes.Checked = .AdjustScreenSizes
                txtCaptionEditorWordCount.Text = .CaptionEditorWordCount.ToString
                chkIgnoreDuplicateNotes.Checked = .IgnoreDuplicateNotes
                chkAutoPlaybackOnCorrection.Checked = .AutoPlaybackOnCorrection
                chkLogState.Checked = .LogState
                ' Inverted mapping: the box is checked when UseOldComPort is False.
                chkRealtimeSupportsBluetooth.Checked = Not .UseOldComPort
                chkScopeLogsForStream.Checked = .ScopeLogsForStream
                chkAutoOpenViewAndPlacement.Checked = .AutoOpenViewAndPlacement
                ' Read from gOptionsSpeechGate, not from the gOptions object this block is built
                ' around.
                chkCommandAndControl.Checked = gOptionsSpeechGate.CommandAndControl
                chkNoSpeechGATEDisconnect.Checked = .NoSpeechGATEDisconnect
                chkWarnOnLargeDeletions.Checked = .WarnOnLargeDeletions
                With chkPromptNewCase
                    ' The case term from CaseIsCalled is appended to the designer text with &=, so
                    ' the label grows each time Load runs on the same form instance.
                    .Text &= gOptions.CaseIsCalled()

                    .Checked = gOptions.PromptForNewCase
                    .Enabled = Not gProduct.MediaController
                End With

                chkDefaultUnperformedCorrections.Checked = .DefaultUnperformedCorrections
                chkShowUnperformedCorrectionsOption.Checked = .ShowUnperformedCorrectionsOption
                chkAutoSaveDefault.Checked = .AutoSaveDefault
                numAutoSaveSeconds.Value = .AutoSaveSeconds
                chkNeverLoadSpeechEngineWhenScoping.Checked = .NeverLoadSpeechEngineWhenScoping
                ' Checkbox and prompt stay enabled only for the Transcriptionist, SpeechCATPro or
                ' GarrozoPro editions. Their saved values are loaded either way.
                chkNeverLoadSpeechEngineWhenScoping.Enabled = gProduct.Transcriptionist OrElse gProduct.SpeechCATPro OrElse gProduct.GarrozoPro
                chkPromptToOpenSpeechEngineWhenScoping.Checked = .PromptToOpenSpeechEngineWhenScoping
                chkPromptToOpenSpeechEngineWhenScoping.Enabled = gProduct.Transcriptionist OrElse gProduct.SpeechCATPro OrElse gProduct.GarrozoPro
                chkUseDisplaySetFromStyle.Checked = .UseDisplaySetFromStyle
                ' Shows checked only when the edition allows courtroom opening and the saved
                ' option is True. Other editions see it unchecked and disabled, whatever was
                ' saved.
                chkOpenInCourtroom.Checked = (gProduct.SpeechCATPro OrElse gProduct.Transcriptionist) AndAlso .OpenInCourtroom
                chkOpenInCourtroom.Enabled = gProduct.SpeechCATPro OrElse gProduct.Transcriptionist
                chkMuteDefaultCaptureDevice.Checked = gOptions.MuteDefaultCaptureDevice
                chkDefaultOpenMediaController.Checked = .DefaultOpenMediaController
                chkShowOpenMediaController.Checked = .ShowOpenMediaController
                chkKeyPadQAInsertsMacro.Checked = .NumericKeypadQAInsertsMacro
                chkColonActsLikePeriod.Checked = .ColonActsLikePeriod
                chkAutoHideFindBox.Checked = .AutoHideFindBox
                chkShowDebugTools.Checked = .ShowDebugTools
                txtZoomFactor.Text = .ZoomFactor
                chkExportJobsIncludeAudio.Checked = .ExportJobsIncludeAudio
                chkMultipleJobDeletion.Checked = .MultipleJobDeletion
                chkUseStandardVideoPath.Checked = .UseStandardVideoPath
                txtNewVideoPath.Text = .NewVideoPath

                ' Runs right after the checkbox is loaded, so the custom-path box, label and
                ' browse button match the saved choice. The audio and mirror calls below follow
                ' the same order.
                EnableDisableVideoPath()

                chkUseStandardAudioPath.Checked = .UseStandardAudioPath
                txtNewAudioPath.Text = .NewAudioPath

                EnableDisableAudioPath()

                chkUseStandardMirrorPath.Checked = .UseStandardMirrorPath
                txtNewMirrorPath.Text = .NewMirrorPath

                EnableDisableMirrorPath()

                ' For the MediaController edition, all these controls are disabled after loading,
                ' so their saved values are shown but cannot be changed. The audio path box, label
                ' and browse button keep the state that EnableDisableAudioPath already gave them.
                If gProduct.MediaController Then
                    chkArchiveCheck.Enabled = False
                    chkUseStandardAudioPath.Enabled = False
                    chkReplaceAllStopsAtEnd.Enabled = False
                    chkReplaceAllWarnsAtEnd.Enabled = False
                    chkReplaceAllStartsAtBeginning.Enabled = False
                    chkDualMicControl.Enabled = False
                    chkAutoPlaybackOnCorrection.Enabled = False
                    chkPromptNewCase.Enabled = False
                    chkShowUnperformedCorrectionsOption.Enabled = False
                    lblAutoSave.Enabled = False
                    chkAutoSaveDefault.Enabled = False
                    lblSeconds.Enabled = False
                    numAutoSaveSeconds.Enabled = False
                    chkUseDisplaySetFromStyle.Enabled = False
                    chkShowDebugTools.Enabled = False
                    chkShowOpenMediaController.Enabled = False
                    chkDefaultUnperformedCorrections.Enabled = False
                    chkDefaultOpenMediaController.Enabled = False
                    chkColonActsLikePeriod.Enabled = False
                    chkAutoHideFindBox.Enabled = False
                    lblZoomFactor.Enabled = False
                    txtZoomFactor.Enabled = False
                    chkExportJobsIncludeAudio.Enabled = False
                    chkKeyPadQAInsertsMacro.Enabled = False
                    chkIgnoreDuplicateNotes.Enabled = False

                    ' Hidden by position, not by key. The tabs affected are whichever sit at
                    ' indexes 0 to 2, in addition to any hidden by key above.
                    tabDefaults.Tabs(0).Visible = False
                    tabDefaults.Tabs(1).Visible = False
                    tabDefaults.Tabs(2).Visible = False

                End If

            End With

            ' The helper lists are prepared only after every option control is filled. If any
            ' earlier step throws, they are skipped.
            BriefFormsMgr.Initialize()
            WordSwapMgr.Initialize()

            ConflictsMgr.Initialize()

            ' Each button is centred in its parent. The / operator yields a Double, which is
            ' converted to Integer with rounding to even. For example, a parent 300 wide and a
            ' button 75 wide give 112.5, which becomes 112.
            PageCalcUtilButton.Location = New System.Drawing.Point((PageCalcUtilButton.Parent.Width - PageCalcUtilButton.Width) / 2, (PageCalcUtilButton.Parent.Height - PageCalcUtilButton.Height) / 2)
            btnTransferRTFFiles.Location = New System.Drawing.Point((btnTransferRTFFiles.Parent.Width - btnTransferRTFFiles.Width) / 2, (btnTransferRTFFiles.Parent.Height - btnTransferRTFFiles.Height) / 2)
            btnReloadBasicStyle.Location = New System.Drawing.Point((btnReloadBasicStyle.Parent.Width - btnReloadBasicStyle.Width) / 2, (btnReloadBasicStyle.Parent.Height - btnReloadBasicStyle.Height) / 2)
            btnReloadNonCase.Location = New System.Drawing.Point((btnReloadNonCase.Parent.Width - btnReloadNonCase.Width) / 2, (btnReloadNonCase.Parent.Height - btnReloadNonCase.Height) / 2)
        Catch ex As Exception
            ' Any exception is only logged. The dialog still opens with whatever was loaded before
            ' the failure.
            gLogger.WriteException(ex, "ApplicationOptions", "ApplicationOptions_Load")
        End Try
    End Sub


    ''' <summary>
    ''' When the standard audio path is used, the custom path text box, its label and its browse
    ''' button are disabled. Otherwise all three are enabled. Load calls this right after loading
    ''' the checkbox.
    ''' </summary>
    Private Sub EnableDisableAudioPath()
        If chkUseStandardAudioPath.Checked Then
            txtNewAudioPath.Enabled = False
            lblNewAudioPath.Enabled = False
            btnBrowseAudioPath.Enabled = False
        Else
            txtNewAudioPath.Enabled = True
            lblNewAudioPath.Enabled = True
            btnBrowseAudioPath.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for video: the standard-path checkbox disables its custom path box, label and
    ''' browse button, and unchecking it enables all three.
    ''' </summary>
    Private Sub EnableDisableVideoPath()
        If chkUseStandardVideoPath.Checked Then
            txtNewVideoPath.Enabled = False
            lblNewVideoPath.Enabled = False
            btnBrowseVideoPath.Enabled = False
        Else
            txtNewVideoPath.Enabled = True
            lblNewVideoPath.Enabled = True
            btnBrowseVideoPath.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule for mirror files: the three custom-path controls are enabled only when the
    ''' standard mirror path checkbox is unchecked.
    ''' </summary>
    Private Sub EnableDisableMirrorPath()
        If chkUseStandardMirrorPath.Checked Then
            txtNewMirrorPath.Enabled = False
            lblNewMirrorPath.Enabled = False
            btnBrowseMirrorPath.Enabled = False
        Else
            txtNewMirrorPath.Enabled = True
            lblNewMirrorPath.Enabled = True
            btnBrowseMirrorPath.Enabled = True
        End If
    End Sub

End Class
