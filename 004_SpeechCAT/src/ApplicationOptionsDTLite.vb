Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win

''' <summary>
''' Fills every control from the shared option objects when the form loads and writes the values
''' back only when OK is clicked. Cancel closes the form through its DialogResult, so no stored
''' setting is changed.
''' </summary>
Public Class ApplicationOptionsDTLite

    ''' <summary>
    ''' Any exception is logged, and the form still opens with whatever controls were filled before
    ''' the failure.
    ''' </summary>
    Private Sub ApplicationOptionsDTLite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim lopts As Options = gOptions

            ' A stored value that matches none of these five strings leaves every radio button
            ' unchecked. Apply would then save "Word Perfect" through its Else branch.
            Select Case Main.gOptions.OpenNotesWith
                Case "Notepad"
                    rdoNotepad.Checked = True
                Case "WordPad"
                    rdoWordPad.Checked = True
                Case "Word Perfect"
                    rdoWordPerfect.Checked = True
                Case "System Defined"
                    rdoSystem.Checked = True
                Case "Word"
                    rdoWord.Checked = True
                Case Else
                    'Do nothing.
            End Select

            chkDefaultOpenMediaController.Checked = lopts.DefaultOpenMediaController
            chkShowOpenMediaController.Checked = lopts.ShowOpenMediaController
            chkMultipleJobDeletion.Checked = lopts.MultipleJobDeletion
            chkEjectMedia.Checked = lopts.EjectMedia
            chkExportJobsIncludeAudio.Checked = lopts.ExportJobsIncludeAudio
            chkStopSymantec.Checked = lopts.StopSymantec
            chkUseLogin.Checked = lopts.UseLogin
            chkUseConfigurationList.Checked = lopts.UseConfigurationList
            chkAdjustScreenSizes.Checked = lopts.AdjustScreenSizes

            ' Program logging switches live on the main options object. The recorder and
            ' SpeechGate switches below come from their own global option objects.
            chkLogState.Checked = lopts.LogState
            chkGrowProgramLog.Checked = lopts.GrowLog
            lopts = Nothing

            chkSuppressStateWarnings.Checked = gOptionsSpeechGate.SuppressStateWarnings

            Dim rop As OptionsRecorder = gOptionsRecorder
            chkLogRecorderState.Checked = rop.LogState
            chkGrowRecorderLog.Checked = rop.GrowLog
            MicShortcutCheckbox.Checked = rop.MicShortcutIsEnabled
            rop = Nothing

            Dim op As Options = Main.gOptions

            chkIgnoreDuplicateNotes.Checked = op.IgnoreDuplicateNotes
            chkUseStandardVideoPath.Checked = op.UseStandardVideoPath
            txtNewVideoPath.Text = op.NewVideoPath
            ' This is called directly because CheckedValueChanged does not fire when the loaded
            ' value equals the checkbox's current state. Without it, the path controls could be
            ' enabled or disabled out of step with the checkbox.
            EnableDisableVideoPath()

            chkUseStandardAudioPath.Checked = op.UseStandardAudioPath
            txtNewAudioPath.Text = op.NewAudioPath
            EnableDisableAudioPath()

            chkMirrorWaveFiles.Checked = op.MirrorWaveFiles
            chkUseStandardMirrorPath.Checked = op.UseStandardMirrorPath
            txtNewMirrorPath.Text = op.NewMirrorPath
            EnableDisableMirrorPath()
            op = Nothing

            ' Centres the button in its tab page. With the designer sizes 718x273 and 182x70, this
            ' gives (718-182)/2 = 268 and (273-70)/2 = 101.5. The Double is converted to an
            ' Integer for Point, which rounds 101.5 to 102.
            PageCalcUtilButton.Location = New Point((PageCalcUtilButton.Parent.Width - PageCalcUtilButton.Width) / 2, (PageCalcUtilButton.Parent.Height - PageCalcUtilButton.Height) / 2)
            ' The brief forms manager loads its own data here, and Apply later hands it the edits.
            BriefFormsMgr.Initialize()
        Catch ex As Exception
            gLogger.WriteException(ex, "ApplicationOptionsDTLite", "ApplicationOptionsDTLite_Load")
        End Try
    End Sub

    ''' <summary>
    ''' When the standard audio path is in use, the custom path text, its label and its Browse
    ''' button are all greyed out together.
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

    Private Sub chkUseStandardAudioPath_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseStandardAudioPath.CheckedValueChanged
        EnableDisableAudioPath()
    End Sub

    ''' <summary>
    ''' Opens the folder browser starting from the current text of the audio path box.
    ''' </summary>
    Private Sub btnBrowseAudioPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseAudioPath.Click
        With txtNewAudioPath
            Utils.BrowseForFolder(Me, .Text)
        End With
    End Sub

    Private Sub chkUseStandardMirrorPath_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseStandardMirrorPath.CheckedValueChanged
        EnableDisableMirrorPath()
    End Sub

    Private Sub btnBrowseMirrorPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseMirrorPath.Click
        With txtNewMirrorPath
            Utils.BrowseForFolder(Me, .Text)
        End With
    End Sub

    Private Sub btnBrowseVideoPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseVideoPath.Click
        With txtNewVideoPath
            Utils.BrowseForFolder(Me, .Text)
        End With
    End Sub

    Private Sub chkUseStandardVideoPath_CheckedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseStandardVideoPath.CheckedValueChanged
        EnableDisableVideoPath()
    End Sub

    ''' <summary>
    ''' Runs before any of the five support logging checkboxes changes state. Only a change to
    ''' Checked asks for the password. Unchecking is always allowed, so support switches can be
    ''' turned off without one.
    ''' </summary>
    Private Sub chk_ValidateCheckState(ByVal sender As Object, ByVal e As Infragistics.Win.ValidateCheckStateEventArgs) _
Handles _
chkSuppressStateWarnings.ValidateCheckState, _
chkLogState.ValidateCheckState, _
chkLogRecorderState.ValidateCheckState, _
chkGrowProgramLog.ValidateCheckState, _
chkGrowRecorderLog.ValidateCheckState

        If e.NewCheckState = CheckState.Checked Then
            ' If the password dialog is cancelled, the password is wrong, or an error occurs, the
            ' new state is replaced with Unchecked and the box stays off.
            If GetPassword() = False Then
                e.NewCheckState = CheckState.Unchecked
            End If
        End If
    End Sub

    'Gets password from user and compares it with the running password.
    '  If there is a match return True, else return False
    ' The other editions' options dialogs ask for the same support password through it.
    Friend Shared Function GetPassword() As Boolean
        Try
            Dim pg As New PasswordGenerator()
            ' The support password is typed into a PromptText dialog and read back from
            ' LastNewText.
            Dim PasswordDialog As New PromptText("", "Support Password", "", True, "Please enter the support password", "OK")
            If PasswordDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The entry is accepted if it equals the value produced by PasswordGenerator or
                ' the fixed master string. Any other text, including an empty entry, falls through
                ' to False.
                If PasswordDialog.LastNewText = pg.GetPassword OrElse PasswordDialog.LastNewText = "<SUPPORT_MASTER_PASSWORD>" Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            ' Errors from building or showing the dialog are logged and treated as a failed
            ' password.
            gLogger.WriteException(ex, "ApplicationOptionsDTLite", "GetPassword")
            Return False
        End Try
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Apply()
    End Sub

    ''' <summary>
    ''' Writes the controls back into the global option objects in the same groups that Load read
    ''' them. A failure partway through is logged, and every setting after that point, including the
    ''' brief forms, is left unsaved.
    ''' </summary>
    Private Sub Apply()
        Try
            Dim ops As Options = gOptions

            ' The first checked button wins, tested in this order. If none is checked, the result
            ' is "Word Perfect".
            If rdoNotepad.Checked Then
                ops.OpenNotesWith = "Notepad"
            ElseIf rdoWord.Checked Then
                ops.OpenNotesWith = "Word"
            ElseIf rdoWordPad.Checked Then
                ops.OpenNotesWith = "WordPad"
            ElseIf rdoSystem.Checked Then
                ops.OpenNotesWith = "System Defined"
            Else
                ops.OpenNotesWith = "Word Perfect"
            End If

            ops.DefaultOpenMediaController = chkDefaultOpenMediaController.Checked
            ops.ShowOpenMediaController = chkShowOpenMediaController.Checked
            ops.MultipleJobDeletion = chkMultipleJobDeletion.Checked
            ops.EjectMedia = chkEjectMedia.Checked
            ops.ExportJobsIncludeAudio = chkExportJobsIncludeAudio.Checked
            ops.StopSymantec = chkStopSymantec.Checked
            ops.UseLogin = chkUseLogin.Checked
            ops.UseConfigurationList = chkUseConfigurationList.Checked
            ops.AdjustScreenSizes = chkAdjustScreenSizes.Checked

            ops.LogState = chkLogState.Checked
            ops.GrowLog = chkGrowProgramLog.Checked
            ops = Nothing

            ' This is the only value written to the SpeechGate options, so a password-approved
            ' check here turns state warnings off for that component.
            gOptionsSpeechGate.SuppressStateWarnings = chkSuppressStateWarnings.Checked

            Dim rop As OptionsRecorder = gOptionsRecorder
            rop.LogState = chkLogRecorderState.Checked
            rop.GrowLog = chkGrowRecorderLog.Checked
            rop.MicShortcutIsEnabled = MicShortcutCheckbox.Checked

            Dim op As Options = gOptions

            op.IgnoreDuplicateNotes = chkIgnoreDuplicateNotes.Checked
            op.UseStandardVideoPath = chkUseStandardVideoPath.Checked
            ' Custom paths are saved as typed, even when the matching Use Standard box is checked
            ' and the text box is disabled.
            op.NewVideoPath = txtNewVideoPath.Text
            op.UseStandardAudioPath = chkUseStandardAudioPath.Checked
            op.NewAudioPath = txtNewAudioPath.Text
            op.MirrorWaveFiles = chkMirrorWaveFiles.Checked
            op.UseStandardMirrorPath = chkUseStandardMirrorPath.Checked
            op.NewMirrorPath = txtNewMirrorPath.Text
            ' Brief form edits are applied last, after every plain option has been written.
            BriefFormsMgr.Apply()
        Catch ex As Exception
            gLogger.WriteException(ex, "ApplicationOptionsDTLite", "Apply")
        End Try
    End Sub

    Private Sub PageCalcUtilButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageCalcUtilButton.Click
        ' Recounts pages for all jobs at once. It runs immediately when clicked and does not wait
        ' for OK.
        Utils.calculateAllJobPages()
    End Sub

End Class
