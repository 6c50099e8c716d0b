Partial Public Class ApplicationOptionsCART
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once as the form loads; every later step depends on gProduct, so a missing product
    ''' object leaves all controls at their designer defaults.
    ''' </summary>
    Private Sub ApplicationOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Exiting here also skips the three Initialize calls at the end, so the word-list
            ' managers stay uninitialised.
            If (gProduct Is Nothing) Then Exit Sub

            ' Set well before ConflictsMgr.Initialize at the end, so the flag is already in place
            ' when that manager initialises.
            Me.ConflictsMgr.Conflicts = True

            'capture engine count here
            If gOptions.EngineCount = 0 Then
                ' With no engines the engine-related tabs are hidden by key; the Transcriptionist
                ' block below can hide Captioning again, which is harmless.
                Me.tabDefaults.Tabs("Captioning").Visible = False
                Me.tabDefaults.Tabs("Realtime").Visible = False
                Me.tabDefaults.Tabs("SRE").Visible = False
            End If

            ' Both checks can apply: with two engines and a Transcriptionist edition, Captioning
            ' is hidden and Realtime stays visible but is retitled "Dictate".
            If gProduct.Transcriptionist Then
                Me.tabDefaults.Tabs("Realtime").Text = "Dictate"
                Me.tabDefaults.Tabs("Captioning").Visible = False

                Me.tabDefaults.Tabs("Recording").Visible = False   'not the same as APPLICATION OPTIONS PROGRAM'
                Me.grpASCII.Visible = False

                Me.chkAlwaysAllowSave.Visible = False
            End If

            'output any changes to AppAppearance
            With gAppAppearance

                'grid colors
                Me.colorGrid1.Color = .ColorGrid1
                ' Each pair of pickers is loaded from its own pair of appearance colours; the
                ' gradient picker below takes a single colour.
                Me.colorGrid2.Color = .ColorGrid2

                'history colors
                Me.colorHistory1.Color = .ColorHistory1
                Me.colorHistory2.Color = .ColorHistory2

                'courtroom colors
                Me.colorCourtroom1.Color = .ColorCourtroom1
                Me.colorCourtroom2.Color = .ColorCourtroom2

                'gradient
                Me.colorGradient.Color = .ColorGridGradient

            End With

            'output any changes to OptionsStream
            With gOptionsStream
                ' The stream, speech-gate and recorder objects each keep their own LogState and
                ' GrowLog flags, so each subsystem's logging has separate check boxes; the
                ' program-wide flags come from gOptions further down.
                Me.chkLogStreamState.Checked = .LogState
                Me.chkGrowStreamLog.Checked = .GrowLog
                Me.chkStripCorrectedCRLF.Checked = .StripCorrectedCRLF
            End With

            'output any changes to OptionsSpeechGate
            With gOptionsSpeechGate
                Me.chkLogSpeechState.Checked = .LogState
                Me.chkGrowSpeechLog.Checked = .GrowLog
                ' SuppressStateWarnings lives on the speech-gate object, not on gOptions.
                Me.chkSuppressStateWarnings.Checked = .SuppressStateWarnings
            End With

            'output any changes to OptionsRecorder
            With gOptionsRecorder
                Me.chkLogRecorderState.Checked = .LogState
                Me.chkGrowRecorderLog.Checked = .GrowLog
            End With

            'output any changes to Options
            With gOptions
                Me.chkKillDragonUIProcess.Checked = .KillDragonUIProcess
                Me.chkOldRealtimeRulesHotkeys.Checked = .OldRealtimeRulesHotkeys
                Me.txtDropboxFolderName.Text = .DropboxFolder
                Me.chkPromptToSaveSpeechFiles.Checked = .PromptToSaveSpeechFiles
                Me.chkJobSpeakersUpdateCase.Checked = .JobSpeakersUpdateCase
                Me.chkSizeDocumentToScreen.Checked = .SizeDocumentToScreen
                Me.chkRealtimeBacksUpAsScope.Checked = .RealtimeBacksUpAsScope
                Me.chkDisallowLargeDeletions.Checked = .DisallowLargeDeletions
                Me.chkWarnToPreserveVoiceData.Checked = .WarnToPreserveVoiceData
                Me.chkSlowMethod.Checked = .UseSlowMethod
                Me.chkCaptioningUsesPresent.Checked = .CaptioningUsesPresent
                Me.chkCARTUsesPresent.Checked = .CARTUsesPresent
                Me.chkSpellCheckAsYouType.Checked = .CheckAsYouType
                Me.chkPageViewRealtime.Checked = .PageViewRealtime
                Me.chkPageViewScope.Checked = .PageViewScope
                Me.chkPageViewScratchPad.Checked = .PageViewScratchPad
                Me.chkPromptToSaveVoiceData.Checked = .PromptToSaveVoiceData
                Me.chkNoPresentSet.Checked = .NoPresentSet
                Me.chkUseUniversalKeys.Checked = .UseUniversalKeys
                Me.txtSlowModemDelay.Text = .SlowModemDelay.ToString
                Me.chkEncoderBackup.Checked = .EncoderBackup
                Me.chkCopySpeakersFromCase.Checked = .CopySpeakersFromCase
                Me.chkCopyUntranslatesFromCase.Checked = .CopyUntranslatesFromCase
                Me.chkUseLineNumbers.Checked = .UseLineNumbers
                Me.chkUseLogin.Checked = .UseLogin
                ' Assigned without ToString, unlike SlowModemDelay and CaptionEditorWordCount.
                Me.txtLargeDeletionAmount.Text = .LargeDeletionAmount
                Me.chkClearClipboard.Checked = .ClearClipboard
                Me.chkStitchCapsWord.Checked = .StitchCapsWord
                Me.chkConflictsResolutionMovesToNext.Checked = .ConflictsResolutionMovesToNext
                Me.chkShowConflicts.Checked = .ShowConflicts
                Me.txtASCIIName.Text = .ASCIIProgramName
                Me.txtASCIIPath.Text = .ASCIIProgramPath
                Me.chkUseBriefFormsInCorrectionMode.Checked = .UseBriefFormsInCorrectionMode
                Me.chkBriefFormsAreCaseSensitive.Checked = .BriefFormsAreCaseSensitive
                Me.chkMP3sAreTwoChannel.Checked = .MP3sAreTwoChannel
                Me.chkIgnoreSREs.Checked = .IgnoreSREs
                Me.chkSeparateSettings.Checked = .SeparateSettings
                Me.chkCaptioningAllowCorrection.Checked = .CaptioningAllowCorrection
                Me.chkAlwaysAllowSave.Checked = .FeedAlwaysAllowSave

                ' CustomDataDrive, DataShowAllDrives and UseCustomDataDrive have no leading dot,
                ' so they come from the enclosing scope rather than gOptions; an empty letter
                ' leaves the combo box's text unchanged.
                If CustomDataDrive.Length > 0 Then Me.cboDataLetter.Text = CustomDataDrive & ":\"
                Me.chkDataShowAllDrives.Checked = DataShowAllDrives
                Me.chkUseDataDrive.Checked = UseCustomDataDrive

                ' Program-wide log growth, separate from the subsystem GrowLog flags loaded above.
                Me.chkGrowProgramLog.Checked = .GrowLog

                Me.chkReplaceAllStartsAtBeginning.Checked = .ReplaceAllStartsAtBeginning
                Me.chkReplaceAllWarnsAtEnd.Checked = .ReplaceAllWarnsAtEnd
                Me.chkReplaceAllStopsAtEnd.Checked = .ReplaceAllStopsAtEnd

                Me.chkAdjustScreenSizes.Checked = .AdjustScreenSizes

                Me.chkStreamBackup.Checked = .StreamBackup
                Me.txtCaptionEditorWordCount.Text = .CaptionEditorWordCount.ToString
                Me.chkIgnoreDuplicateNotes.Checked = .IgnoreDuplicateNotes
                Me.chkAutoPlaybackOnCorrection.Checked = .AutoPlaybackOnCorrection

                'capture connectivity method
                Me.chkLogState.Checked = .LogState
                ' Inverted mapping: UseOldComPort False gives a checked Bluetooth box, True gives
                ' a cleared one.
                Me.chkRealtimeSupportsBluetooth.Checked = Not .UseOldComPort
                Me.chkScopeLogsForStream.Checked = .ScopeLogsForStream
                Me.chkAutoOpenViewAndPlacement.Checked = .AutoOpenViewAndPlacement

                'capture commandandcontrol
                Me.chkCommandAndControl.Checked = gOptionsSpeechGate.CommandAndControl

                ' Unlike CommandAndControl just above, which is read from gOptionsSpeechGate, this
                ' flag comes from gOptions.
                Me.chkNoSpeechGATEDisconnect.Checked = .NoSpeechGATEDisconnect
                Me.chkWarnOnLargeDeletions.Checked = .WarnOnLargeDeletions

                ' The With block addresses the same check box both with and without the Me prefix.
                With chkPromptNewCase
                    'prompt string gets the Case name captured from the option object
                    .Text &= gOptions.CaseIsCalled
                    ' The caption grows by concatenation: the designer text is kept and
                    ' CaseIsCalled is appended directly after it, so any spacing must already be
                    ' in one of the two parts.
                    Me.chkPromptNewCase.Checked = gOptions.PromptForNewCase
                    ' Media-controller editions get this box disabled here and again in the block
                    ' after the settings.
                    chkPromptNewCase.Enabled = Not gProduct.MediaController

                End With

                Me.chkDefaultUnperformedCorrections.Checked = .DefaultUnperformedCorrections
                Me.chkShowUnperformedCorrectionsOption.Checked = .ShowUnperformedCorrectionsOption

                Me.chkAutoSaveDefault.Checked = .AutoSaveDefault
                Me.numAutoSaveSeconds.Value = .AutoSaveSeconds

                Me.chkNeverLoadSpeechEngineWhenScoping.Checked = .NeverLoadSpeechEngineWhenScoping
                ' If(cond, True, False) yields cond itself, so the box is enabled only for the
                ' four listed editions; the saved value is still loaded, so other editions see it
                ' greyed out.
                chkNeverLoadSpeechEngineWhenScoping.Enabled = _
                    If(gProduct.Transcriptionist OrElse gProduct.SpeechCATPro OrElse gProduct.LegalPro OrElse _
                    gProduct.GarrozoPro, True, False)

                Me.chkPromptToOpenSpeechEngineWhenScoping.Checked = .PromptToOpenSpeechEngineWhenScoping
                ' Same edition rule as the never-load option above; the two settings are shown and
                ' locked together.
                chkPromptToOpenSpeechEngineWhenScoping.Enabled = _
                    If(gProduct.Transcriptionist OrElse gProduct.SpeechCATPro OrElse gProduct.LegalPro OrElse _
                    gProduct.GarrozoPro, True, False)

                Me.chkUseDisplaySetFromStyle.Checked = .UseDisplaySetFromStyle

                ' Checked only when the edition qualifies and the saved flag is True; for example,
                ' a LegalPro edition with OpenInCourtroom True shows a cleared, disabled box, so
                ' the saved True is not displayed.
                Me.chkOpenInCourtroom.Checked = _
                    If((gProduct.SpeechCATPro OrElse gProduct.Transcriptionist) AndAlso (.OpenInCourtroom), True, False)
                Me.chkOpenInCourtroom.Enabled = (gProduct.SpeechCATPro OrElse gProduct.Transcriptionist)

                Me.chkShowOpenMediaController.Checked = .ShowOpenMediaController
                Me.chkColonActsLikePeriod.Checked = .ColonActsLikePeriod
                Me.chkAutoHideFindBox.Checked = .AutoHideFindBox
                Me.chkShowDebugTools.Checked = .ShowDebugTools

                ' ZoomFactor is put into the text box without any formatting or range check.
                Me.txtZoomFactor.Text = .ZoomFactor

                Me.chkUseSRETimesForDictatedMarkers.Checked = .UseSRETimesForDictatedMarkers

                Me.chkExportJobsIncludeAudio.Checked = .ExportJobsIncludeAudio

                Me.chkMultipleJobDeletion.Checked = .MultipleJobDeletion

                'tabtstyle options
                Me.chkUseStandardVideoPath.Checked = .UseStandardVideoPath
                ' The path is loaded before the helper runs, so a disabled text box still shows
                ' the saved custom path.
                Me.txtNewVideoPath.Text = .NewVideoPath
                ' Must follow the Checked assignment above, because the helper decides from the
                ' box's current state.
                EnableDisableVideoPath()

                Me.chkUseStandardAudioPath.Checked = .UseStandardAudioPath
                Me.txtNewAudioPath.Text = .NewAudioPath
                ' Same ordering rule as the video path: set the check box, then the path, then
                ' update the dependent controls.
                EnableDisableAudioPath()

            End With

            ' Runs after every value is loaded, so for media-controller editions these Enabled
            ' settings override the ones made above while the loaded values stay visible.
            If gProduct.MediaController Then
                ' Only the check box is disabled; the audio path text box, label and browse button
                ' keep the state EnableDisableAudioPath gave them above, and the video path
                ' controls are not touched here.
                chkUseStandardAudioPath.Enabled = False
                chkUseSRETimesForDictatedMarkers.Enabled = False
                chkReplaceAllStopsAtEnd.Enabled = False
                chkReplaceAllWarnsAtEnd.Enabled = False
                chkReplaceAllStartsAtBeginning.Enabled = False
                chkAutoPlaybackOnCorrection.Enabled = False
                chkPromptNewCase.Enabled = False
                chkShowUnperformedCorrectionsOption.Enabled = False
                ' The auto-save label, check box, seconds label and numeric box are disabled as a
                ' group so the whole auto-save row reads as unavailable.
                lblAutoSave.Enabled = False
                chkAutoSaveDefault.Enabled = False
                lblSeconds.Enabled = False
                numAutoSaveSeconds.Enabled = False
                chkUseDisplaySetFromStyle.Enabled = False
                chkShowDebugTools.Enabled = False
                chkShowOpenMediaController.Enabled = False
                chkDefaultUnperformedCorrections.Enabled = False
                chkColonActsLikePeriod.Enabled = False
                chkAutoHideFindBox.Enabled = False
                lblZoomFactor.Enabled = False
                txtZoomFactor.Enabled = False
                chkExportJobsIncludeAudio.Enabled = False
                chkIgnoreDuplicateNotes.Enabled = False

                'tabRealtimeFeed
                tabDefaults.Tabs(0).Visible = False
                tabDefaults.Tabs(1).Visible = False
                tabDefaults.Tabs(2).Visible = False
            End If

            ' Reached only when nothing above threw; ConflictsMgr is initialised after its
            ' Conflicts flag was set at the start of the load.
            Me.BriefFormsMgr.Initialize()
            Me.WordSwapMgr.Initialize()
            Me.ConflictsMgr.Initialize()

        Catch ex As Exception
            ' The exception is logged with the class and method names and not rethrown, so the
            ' dialog still opens with whatever was filled in before the failure and the managers
            ' possibly uninitialised.
            gLogger.WriteException(ex, "ApplicationOptionsCART", "ApplicationOptions_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Disables the custom audio path text box, its label and its browse button when the standard
    ''' path is chosen, and enables all three otherwise; it recomputes from the current check state
    ''' each time, so repeated calls give the same result.
    ''' </summary>
    Private Sub EnableDisableAudioPath()
        If chkUseStandardAudioPath.Checked = True Then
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
    ''' Mirrors the audio helper for video: a checked standard-path box disables the custom path
    ''' text box, label and browse button, and a cleared one enables them, with no other state read
    ''' or changed.
    ''' </summary>
    Private Sub EnableDisableVideoPath()
        If chkUseStandardVideoPath.Checked = True Then
            txtNewVideoPath.Enabled = False
            lblNewVideoPath.Enabled = False
            btnBrowseVideoPath.Enabled = False
        Else
            txtNewVideoPath.Enabled = True
            lblNewVideoPath.Enabled = True
            btnBrowseVideoPath.Enabled = True
        End If
    End Sub

End Class
