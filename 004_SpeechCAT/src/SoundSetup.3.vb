Partial Public Class SoundSetup
    Inherits System.Windows.Forms.Form

#Region "Private Members Data"

#End Region

#Region "Private Controls to play with"
#End Region

#Region " Private Disposables "
#End Region

#Region "Private Methods"

    Private Sub StopRecord()
        mRecorder.StopRecord()
    End Sub
    Private Sub StopPlayback()
        mRecorder.StopPlayback()
    End Sub

    ''' <summary>
    ''' Closing is refused while a test recording is running, so the user has to stop it first.
    ''' Otherwise the recorder session is closed. An exception is only logged and does not cancel
    ''' the close.
    ''' </summary>
    Private Sub SoundSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If mRecorder.Recording Then
                e.Cancel = True
                MsgBox("Please stop recording first", MsgBoxStyle.Information, "Stop Recording First")
            Else
                mRecorder.CloseSession()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "Form closing")
        End Try
    End Sub
    ''' <summary>
    ''' Looks for sDevice among the combo's items. It returns the first matching index and clears
    ''' fDeviceNotFound. If nothing matches, or the search throws, it returns -1 and sets
    ''' fDeviceNotFound, and assigning -1 to SelectedIndex leaves the combo with no selection.
    ''' </summary>
    Private Function WaveInIndex(ByVal cboWaveIn As ComboBox, ByVal sDevice As String, ByRef fDeviceNotFound As Boolean) As Integer
        Try
            For i As Integer = 0 To cboWaveIn.Items.Count - 1
                If cboWaveIn.Items(i) = sDevice Then
                    fDeviceNotFound = False
                    Return i
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "WaveInIndex")
        End Try
        fDeviceNotFound = True
        Return -1
    End Function
    ''' <summary>
    ''' Copies the recorder's current tracks onto the on-screen channels. iControl starts at 0 and
    ''' moves one control per mono track and two per stereo track. For example, recorder tracks
    ''' stereo then mono fill controls 0 and 1, then control 2, so the channel count becomes 3.
    ''' </summary>
    Private Sub SetToLastSavedDevices()
        Try
            With mRecorder
                Dim iControl As Integer
                Dim fDeviceNotFound As Boolean
                For iChannel As Integer = 0 To .TrackCount - 1
                    mcboWaveIns(iControl).SelectedIndex = WaveInIndex(mcboWaveIns(iControl), .WaveIn(iChannel), fDeviceNotFound)
                    mlblDeviceNotFound(iControl).Visible = fDeviceNotFound
                    mtbVolume(iControl).Value = .LeftVolume(iChannel)
                    mtbGain(iControl).Value = .LeftGain(iChannel)
                    ' A track counts as stereo when its format text contains "STEREO" in any case.
                    ' SaveDevices uses the same test when it writes the track.
                    If InStr(.Format(iChannel).ToUpper, "STEREO") > 0 Then
                        ' For a stereo track SaveDevices stores the name as the left and right
                        ' channel names joined by " / ". Here the left control takes the value
                        ' from FirstChannel and the right control the value from SecondChannel.
                        mcboNames(iControl).SelectedItem = MultiTrackRecorder.FirstChannel(.Name(iChannel), False)
                        mcboFormats(iControl).SelectedIndex = 1
                        iControl += 1
                        ' The right half of a stereo pair records from the same device as the left
                        ' half, so it copies the left control's selection rather than searching
                        ' again.
                        mcboWaveIns(iControl).SelectedIndex = mcboWaveIns(iControl - 1).SelectedIndex
                        mcboNames(iControl).SelectedItem = MultiTrackRecorder.SecondChannel(.Name(iChannel), False)
                        mcboFormats(iControl).SelectedIndex = 1
                        mtbVolume(iControl).Value = .RightVolume(iChannel)
                        mtbGain(iControl).Value = .RightGain(iChannel)
                    Else
                        mcboFormats(iControl).SelectedIndex = 0
                        mcboNames(iControl).SelectedItem = .Name(iChannel)
                    End If
                    iControl += 1
                Next
                numChannelCount.Value = iControl
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "SetToLastSavedDevices")
        End Try
    End Sub
    ''' <summary>
    ''' The order matters. The recorder must exist before SetToLastSavedDevices reads its tracks.
    ''' GetWaveIns must fill the combos before any device can be selected. LoadDevices relies on the
    ''' track count already on the recorder.
    ''' </summary>
    Private Sub SoundSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mRecorder = New MultiTrackRecorder(timerPlayback, lblPlaybackCounter, lblRecordCounter, lblPlaying, lblRecording)

            GetWaveIns()

            SetToLastSavedDevices()

            LoadDevices()

            EnableDisableChannels()

            ' Set last so that the events raised while the controls were filled above do not mark
            ' the settings as changed.
            mfFormIsOn = True
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "SoundSetup_Load")
        End Try
    End Sub
    Private Sub GetWaveIns()
        ' The array gets one slot per wave-in combo, so with six combos its upper bound is 5.
        ReDim _recordingDevices(mcboWaveIns.Count - 1)
        For iX As Integer = 0 To _recordingDevices.GetUpperBound(0)
            _recordingDevices(iX) = New AudioScribeRecorder.RecordingDevices
            mcboWaveIns.Item(iX).DataSource = _recordingDevices(iX)._devices
        Next
    End Sub
    Private Sub numChannelCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numChannelCount.ValueChanged
        EnableDisableChannels()

        EnableOKandApply(True, False)
    End Sub
    ''' <summary>
    ''' Enables the panels below the channel count and disables the rest. For example, a count of 3
    ''' enables panels 0 to 2 and disables 3 to 5.
    ''' </summary>
    Private Sub EnableDisableChannels()
        For i As Integer = 0 To mcboWaveIns.Count - 1
            mpnlChannels(i).Enabled = i < numChannelCount.Value
        Next
    End Sub
    ''' <summary>
    ''' Runs only after loading has finished. Enabling acts only when OK is currently disabled, so
    ''' only the first change after an apply relabels the setup and stops playback. Disabling acts
    ''' only when OK is enabled. It turns Cancel into Close and gives it focus.
    ''' </summary>
    Private Sub EnableOKandApply(ByVal fEnabled As Boolean, Optional ByVal fIsGainOrVolume As Boolean = False)
        If mfFormIsOn Then
            Try
                mStatus.Reset()
                If fEnabled Then
                    If Not btnOK.Enabled Then
                        lblConfiguration.Text = "Custom Settings"
                        ' Gain and volume changes are already sent live to the recorder, so the
                        ' test recording or playback keeps running. Any other change stops both,
                        ' because the current session no longer matches the settings.
                        If Not fIsGainOrVolume Then
                            StopRecord()
                            StopPlayback()
                        End If
                        btnOK.Enabled = True
                        btnApply.Enabled = True
                        btnCancel.Text = "Cancel"
                    End If
                Else
                    If btnOK.Enabled Then
                        btnOK.Enabled = False
                        btnApply.Enabled = False
                        With btnCancel
                            .Text = "Close"
                            .Select()
                        End With
                    End If
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "SoundSetup", "EnableOkAndApply")
            End Try
        End If
    End Sub
    Private Sub cboAllOfThem_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboName1.SelectedValueChanged, cboFormat1.SelectedValueChanged, cboWaveIn1.SelectedValueChanged, cboName2.SelectedValueChanged, cboFormat2.SelectedValueChanged, cboWaveIn2.SelectedValueChanged, cboName3.SelectedValueChanged, cboFormat3.SelectedValueChanged, cboWaveIn3.SelectedValueChanged, cboName4.SelectedValueChanged, cboFormat4.SelectedValueChanged, cboWaveIn4.SelectedValueChanged, cboName5.SelectedValueChanged, cboFormat5.SelectedValueChanged, cboWaveIn5.SelectedValueChanged, cboName6.SelectedValueChanged, cboFormat6.SelectedValueChanged, cboWaveIn6.SelectedValueChanged
        EnableOKandApply(True)
    End Sub
    ''' <summary>
    ''' Each track bar's Tag holds its channel index. The bar's name prefix "tbG" marks a gain bar,
    ''' and every other bar is treated as volume. The value goes straight to the recorder before the
    ''' change is flagged.
    ''' </summary>
    Private Sub tbGainsAndVolumes_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbGain1.ValueChanged, tbGain2.ValueChanged, tbGain5.ValueChanged, tbGain4.ValueChanged, tbGain3.ValueChanged, tbGain0.ValueChanged, tbVolume5.ValueChanged, tbVolume4.ValueChanged, tbVolume3.ValueChanged, tbVolume2.ValueChanged, tbVolume1.ValueChanged, tbVolume0.ValueChanged
        Try
            If gfLogState Then gLogger.Write(sender.Tag.ToString & ": " & sender.Value.ToString)
            If Strings.Left(sender.Name, 3) = "tbG" Then
                mRecorder.Gain(sender.Tag) = sender.Value
            Else
                mRecorder.Volume(sender.Tag) = sender.Value
            End If
            EnableOKandApply(True, True)
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "tbGainsAndVolumes_ValueChanged")
        End Try
    End Sub
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            ' Stops at the editor's MaxValue, so the click never pushes the value past the range.
            If numChannelCount.Value + 1 > numChannelCount.MaxValue Then Exit Sub
            numChannelCount.Value += 1
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "btnUp_click")
        End Try
    End Sub
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            ' Stops at zero, so the count never goes negative.
            If numChannelCount.Value - 1 < 0 Then Exit Sub
            numChannelCount.Value -= 1
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "btnDown_click")
        End Try
    End Sub
    ''' <summary>
    ''' Checks the on-screen channels and then writes them to the recorder as tracks. It returns
    ''' False with a status message at the first rule broken. Nothing reaches the recorder unless
    ''' every check passes. An exception is logged, and the function then returns the default False.
    ''' </summary>
    Private Function SaveDevices() As Boolean
        Try
            For ib As Integer = 0 To mlblDeviceNotFound.Count - 1
                mlblDeviceNotFound(ib).Visible = False
            Next
            mStatus.Reset()
            ' With only one channel the pair loop below never runs, so a single stereo channel has
            ' to be caught here.
            If numChannelCount.Value = 1 AndAlso InStr(mcboFormats(0).Text.ToUpper(), "STEREO") > 0 Then
                mStatus.ErrorMsg("The format for " & mlblChannelName(0).Text & " is Stereo, but there is only one channel.  For a track to be stereo, there must be two channels.")
                Return False
            End If
            Dim fLastStereo As Boolean
            Dim fThisStereo As Boolean
            Dim i As Integer
            ' Walks the channels in pairs. After a stereo channel, i is bumped past its partner,
            ' so the next comparison starts a new track. A stereo channel followed by a mono one
            ' is rejected.
            For i = 0 To numChannelCount.Value - 2
                fLastStereo = InStr(mcboFormats.Item(i).Text.ToUpper(), "STEREO") > 0
                fThisStereo = InStr(mcboFormats.Item(i + 1).Text.ToUpper(), "STEREO") > 0
                If fLastStereo AndAlso Not fThisStereo Then
                    mStatus.ErrorMsg("The format for " & mlblChannelName(i).Text & " is Stereo, but the format for " & mlblChannelName(i + 1).Text & " is Mono.  " & mlblChannelName(i + 1).Text & " should be Stereo.")
                    Return False
                End If
                If fLastStereo Then
                    i += 1
                End If
            Next
            ' i is left at the count only when the loop ended by skipping the partner of a final
            ' stereo pair. For example, with three channels where the first is mono and the last
            ' two are stereo, i ends at 3, which passes. With three stereo channels i ends at 2,
            ' so channel 3 has no partner and is rejected.
            If numChannelCount.Value >= 2 AndAlso InStr(mcboFormats.Item(numChannelCount.Value - 1).Text.ToUpper(), "STEREO") > 0 AndAlso i <> numChannelCount.Value Then
                mStatus.ErrorMsg("The format for " & mlblChannelName(numChannelCount.Value - 1).Text & " is Stereo, but there would need to be an additional channel to make this a Stereo track.")
                Return False
            End If
            'check for duplicate wave in devices assigned to mono tracks, 
            For iTrack As Integer = 0 To numChannelCount.Value - 1
                ' Every active channel must have a format and a name selected before the pairwise
                ' comparison.
                If mcboFormats.Item(iTrack).SelectedIndex = -1 Then
                    mStatus.ErrorMsg("The format (Mono or Stereo) is not set for " & mlblChannelName(iTrack).Text & ".")
                    Return False
                End If
                If mcboNames.Item(iTrack).SelectedIndex = -1 Then
                    mStatus.ErrorMsg("The Channel Name is not set for " & mlblChannelName(iTrack).Text & ".")
                    Return False
                End If
                ' Compares every active channel with every other one. Two channels may share a
                ' device only when the channel being checked is not mono. Channel names must
                ' always differ.
                For i = 0 To numChannelCount.Value - 1
                    If iTrack <> i Then
                        If mcboWaveIns.Item(iTrack).Text = mcboWaveIns.Item(i).Text Then
                            If InStr(mcboFormats.Item(iTrack).Text.ToUpper(), "MONO") > 0 Then
                                mStatus.ErrorMsg("The Wave In Device must be different for " & mlblChannelName(iTrack).Text & " and " & mlblChannelName(i).Text & ", or if you intend this to be a Stereo track, the formats must both be Stereo.")
                                Return False
                            End If
                        End If
                        If mcboNames.Item(iTrack).Text = mcboNames.Item(i).Text Then
                            mStatus.ErrorMsg("The Channel Name must be different for " & mlblChannelName(iTrack).Text & " and " & mlblChannelName(i).Text & ".")
                            Return False
                        End If
                    End If
                Next
            Next
            ' Counts recorder tracks, with a stereo pair counted once. For example, stereo,
            ' stereo, mono, mono gives tracks at channels 0 and 2, then 3, so there are 3 tracks.
            Dim iRecorderTrack As Integer = 0
            For iGuiTrack As Integer = 0 To numChannelCount.Value - 1
                iRecorderTrack += 1
                If InStr(mcboFormats.Item(iGuiTrack).Text.ToUpper(), "STEREO") > 0 Then iGuiTrack += 1
            Next
            With mRecorder
                ' TrackCount is set before the per-track values are written into it.
                ' iRecorderTrack is then reset and reused as the write position.
                .TrackCount = iRecorderTrack
                iRecorderTrack = 0
                For iGuiTrack As Integer = 0 To numChannelCount.Value - 1
                    Dim fStereo As Boolean = InStr(mcboFormats.Item(iGuiTrack).Text.ToUpper(), "STEREO") > 0
                    If fStereo Then
                        ' A stereo track's name joins the two channel names with " / ". Its
                        ' device, format, left volume and left gain come from the left channel.
                        .Name(iRecorderTrack) = mcboNames(iGuiTrack).Text & " / " & mcboNames(iGuiTrack + 1).Text
                    Else
                        .Name(iRecorderTrack) = mcboNames(iGuiTrack).Text
                    End If
                    .WaveIn(iRecorderTrack) = mcboWaveIns.Item(iGuiTrack).Text
                    .Format(iRecorderTrack) = mcboFormats.Item(iGuiTrack).Text
                    .LeftVolume(iRecorderTrack) = mtbVolume.Item(iGuiTrack).Value
                    .LeftGain(iRecorderTrack) = mtbGain.Item(iGuiTrack).Value
                    ' The right volume and gain come from the partner channel. The loop counter is
                    ' bumped so that the partner is not written again as a track of its own.
                    If fStereo Then
                        iGuiTrack += 1
                        .RightVolume(iRecorderTrack) = mtbVolume.Item(iGuiTrack).Value
                        .RightGain(iRecorderTrack) = mtbGain.Item(iGuiTrack).Value
                    End If
                    iRecorderTrack += 1
                Next
            End With
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "Save")
        End Try
    End Function
    ''' <summary>
    ''' Gives each track a temporary wave file, then lets the recorder load. With no tracks it exits
    ''' at once and returns the default False.
    ''' </summary>
    Private Function LoadDevices() As Boolean
        Try
            If mRecorder.TrackCount <= 0 Then Exit Function
            ' The current millisecond, 0 to 999, goes into every file name in this batch. For
            ' example, track 1 at 437 ms becomes "SoundSetup1-437.wav" under the temp path.
            Dim sTime As String = Now.Millisecond.ToString

            ReDim mRecorder.waveFileName(mRecorder.TrackCount - 1)
            For iTrack As Integer = 0 To mRecorder.TrackCount - 1
                mRecorder.waveFileName(iTrack) = gProduct.PathTemp & "SoundSetup" & iTrack.ToString & "-" & sTime & ".wav"
            Next
            Return mRecorder.Load()
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "LoadDevices")
        End Try
    End Function
    ''' <summary>
    ''' Stops and closes the current session and builds a fresh recorder with a new one-second
    ''' timer. The new recorder then gets the validated settings and its files. The configuration
    ''' label and channel count are stored in the options only if both steps succeed.
    ''' </summary>
    Private Function Apply() As Boolean
        Try
            If Not mRecorder Is Nothing Then
                mRecorder.StopRecord()
                mRecorder.CloseSession()
                ' Replacing the timer and recorder means the GUI values are written to a recorder
                ' that starts from an empty state.
                timerPlayback = New Timer()
                timerPlayback.Enabled = False
                timerPlayback.Interval = 1000
                mRecorder = New MultiTrackRecorder(timerPlayback, lblPlaybackCounter, lblRecordCounter, lblPlaying, lblRecording)
                lblPlaybackCounter.Text = "00:00:00"
            End If
            If SaveDevices() AndAlso LoadDevices() Then
                mStatus.Reset()
                gOptions.SoundSetupConfiguration = lblConfiguration.Text
                gOptions.ExpectedChannelCount = numChannelCount.Value
                Return True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "Apply")
        End Try
    End Function
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' After a successful apply, OK and Apply are disabled. The save-configuration commands
        ' require this.
        If Apply() Then EnableOKandApply(False)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Apply has already stopped recording, so the closing handler will not refuse, and the
        ' form closes.
        If Apply() Then
            EnableOKandApply(False)
            Me.Close()
        End If
    End Sub
#End Region


#Region " Recorder events "
    ''' <summary>
    ''' The channel number from the recorder indexes the control arrays directly. An index outside
    ''' them raises an exception, which is logged.
    ''' </summary>
    Private Sub mRecorder_GainChanged(ByVal channel As Integer, ByVal gain As Integer) Handles mRecorder.GainChanged
        Try
            mtbGain(channel).Value = gain
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "GainChanged")
        End Try
    End Sub

    Private Sub mRecorder_RecordingLevelChanged(ByVal channel As Integer, ByVal level As Integer) Handles mRecorder.RecordingLevelChanged
        Try
            mMeters(channel).LevelValue = level
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "mRecorder_RecordingLevelChanged")
        End Try
    End Sub

    Private Sub mRecorder_VolumeChanged(ByVal channel As Integer, ByVal volume As Integer) Handles mRecorder.VolumeChanged
        Try
            mtbVolume(channel).Value = volume
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "mRecorder_VolumeChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Toggles on the recorder's own Recording state, not on the check box's Checked value.
    ''' </summary>
    Private Sub chkRecord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRecord.CheckedChanged
        Try
            If Not mRecorder.Recording Then
                mRecorder.StartRecord()
            Else
                mRecorder.StopRecord()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "Record")
        End Try
    End Sub

    Private Sub chkRewind_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRewind.CheckedChanged
        Try
            If Not chkRewind.Checked Then Exit Sub
            ' The box is set back to unchecked so that each click acts like a button press.
            chkRewind.Checked = False
            mRecorder.PlaybackRewind()
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "CheckRewind")
        End Try
    End Sub

    Private Sub chkFastForward_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFastForward.CheckedChanged
        Try
            If Not chkFastForward.Checked Then Exit Sub
            chkFastForward.Checked = False
            mRecorder.PlaybackFastForward()
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "CheckFF")
        End Try
    End Sub

    ''' <summary>
    ''' Each Play box's Tag chooses the playback channel. The click then starts playback, or stops
    ''' it if playback is already running.
    ''' </summary>
    Private Sub chkPlay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPlay0.CheckedChanged, chkPlay1.CheckedChanged, chkPlay2.CheckedChanged, chkPlay3.CheckedChanged, chkPlay4.CheckedChanged, chkPlay5.CheckedChanged
        mRecorder.PlaybackChannel = CInt(sender.Tag)
        If Not mRecorder.Playing Then
            mRecorder.StartPlayback()
        Else
            mRecorder.StopPlayback()
        End If
    End Sub
#End Region

#Region " Button Code "
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            ' The toolbar tool keys must match these strings exactly. An unknown key does nothing.
            Select Case e.Tool.Key
                Case "Save As New Configuration"
                    SaveAsNewConfiguration()

                Case "Save As Existing Configuration"
                    SaveAsExistingConfiguration()

                Case "Load From Configuration"
                    LoadConfiguration()

                Case "Delete Configuration"
                    DeleteConfiguration()

            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "UltraToolbarsManager_ToolClick")
        End Try
    End Sub
    ''' <summary>
    ''' Saving is refused while OK is enabled, so a stored setup always reflects what has been
    ''' applied. A new entry is written with index -1 and becomes the current configuration unless
    ''' the prompt is cancelled.
    ''' </summary>
    Private Sub SaveAsNewConfiguration()
        If btnOK.Enabled Then
            mStatus.WarningMsg("Before saving a configuration, Apply your changes!")
        Else
            Dim dlgNewConfig As New PromptText("New Configuration", "Configuration Name", "", True, "Enter the name for this new sound setup configuration.", "OK")
            mStatus.Reset()
            With dlgNewConfig
                If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.Cancel Then
                    WriteConfiguration(.LastNewText, -1)
                    gOptions.SoundSetupConfiguration = .LastNewText
                    lblConfiguration.Text = .LastNewText
                End If
            End With
            dlgNewConfig.Dispose()
        End If
    End Sub

    Private Sub SaveAsExistingConfiguration()
        If btnOK.Enabled Then
            mStatus.WarningMsg("Before saving a configuration, Apply your changes!")
        Else
            ' With no stored setups there is nothing to overwrite, so it falls back to naming a
            ' new one.
            If mPersist.ConfigurationCount = 0 Then
                mStatus.WarningMsg("No configurations exist.  Please name this configuration.")
                SaveAsNewConfiguration()
            Else
                mStatus.Reset()
                Dim dlgLoadList As New PromptConfig
                dlgLoadList.GoButtonText = "Save"
                If dlgLoadList.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' Overwrites the entry picked in the list at its index and makes its name
                    ' current.
                    WriteConfiguration(dlgLoadList.SelectedName, dlgLoadList.SelectedIndex)
                    gOptions.SoundSetupConfiguration = dlgLoadList.SelectedName
                    lblConfiguration.Text = dlgLoadList.SelectedName
                End If
                dlgLoadList.Dispose()
            End If
        End If
    End Sub

    Private Sub LoadConfiguration()
        Try
            mStatus.Reset()
            If mPersist.ConfigurationCount > 0 Then
                Dim dlgLoadList As New PromptConfig
                dlgLoadList.GoButtonText = "Load"
                If dlgLoadList.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' The wait cursor is shown only while the chosen setup is read.
                    Cursor = Cursors.WaitCursor
                    ReadConfiguration(dlgLoadList.SelectedIndex)
                    lblConfiguration.Text = dlgLoadList.SelectedName
                    gOptions.SoundSetupConfiguration = dlgLoadList.SelectedName
                    Cursor = Cursors.Default
                End If
                dlgLoadList.Dispose()
            Else
                mStatus.WarningMsg("There are no saved configurations to load.")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            gLogger.WriteException(ex, "SoundSetup", "LoadConfiguration")
        End Try
    End Sub

    Private Sub DeleteConfiguration()
        Try
            Dim dlgLoadList As New PromptConfig
            mStatus.Reset()
            If mPersist.ConfigurationCount = 0 Then
                mStatus.WarningMsg("There are no configurations to delete.")
            Else
                With dlgLoadList
                    .GoButtonText = "Delete"
                    If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        ' Deletes by moving every later entry down one slot and then reducing the
                        ' count. For example, with 4 setups and index 1 picked, entries 2 and 3
                        ' move to 1 and 2 and the count becomes 3. Picking the last entry only
                        ' reduces the count.
                        Dim iIndex As Integer = .SelectedIndex + 1
                        With mPersist
                            Dim j As Integer
                            For i As Integer = iIndex To .ConfigurationCount - 1
                                .ChannelCount(i - 1) = .ChannelCount(i)
                                .ConfigurationName(i - 1) = .ConfigurationName(i)
                                ' Only the moved entry's own channel count of channels is copied.
                                For j = 0 To .ChannelCount(i) - 1
                                    .Name(i - 1, j) = .Name(i, j)
                                    .WaveIn(i - 1, j) = .WaveIn(i, j)
                                    .Type(i - 1, j) = .Type(i, j)
                                    .Format(i - 1, j) = .Format(i, j)
                                    .Volume(i - 1, j) = .Volume(i, j)
                                    .Gain(i - 1, j) = .Gain(i, j)
                                Next
                            Next
                            .ConfigurationCount -= 1
                        End With
                    End If
                End With
            End If
            dlgLoadList.Dispose()
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "DeleteConfiguration")
        End Try
    End Sub
#End Region

End Class
