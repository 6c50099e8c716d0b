Option Strict Off
Option Explicit On

''' <summary>
''' Drives one AudioScribeRecorder.Recorder per configured track and one PlaybackSharp (or, given
''' a VLC control, PlaybackVLC) player.
''' Tracks are indexed 0 to TrackCount - 1, while channels number the audio sides across all tracks,
''' with a stereo track taking two consecutive channel numbers. Load must run before recording,
''' level or playback calls do anything useful, and waveFileName must hold a path for each track
''' before Load.
''' </summary>
Public Class MultiTrackRecorder
    Inherits GarrozoBase

    ''' <summary>
    ''' One recorder per track, allocated by Load. It stays Nothing before Load, and the slots after
    ''' a track whose device was not found also stay Nothing.
    ''' </summary>
    Dim _recorder() As AudioScribeRecorder.Recorder
    ''' <summary>
    ''' The single player shared by all channels; it is created in the constructor and never
    ''' replaced.
    ''' </summary>
    Dim _playback As Playback
    ''' <summary>
    ''' Resolves configured device names to device numbers in Load.
    ''' </summary>
    Dim _devices As New AudioScribeRecorder.RecordingDevices
    ''' <summary>
    ''' Wave file path per track, indexed by track rather than channel. Load passes each path to its
    ''' recorder, and getWaveByChannel returns them for playback.
    ''' </summary>
    Dim _waveFileName() As String
    ''' <summary>
    ''' Total channel count, set only when Load finishes all tracks.
    ''' </summary>
    Dim _channelCount As Integer
    Dim _lblRecordTime As Label
    Dim _lblRecording As Label
    Dim _lblDiskTime As Label

    ''' <summary>
    ''' Set once a device error message has been shown, so later recorder errors are only logged.
    ''' </summary>
    Private _exceptionHappened As Boolean
    ''' <summary>
    ''' The first track recorded: 1 when Load leaves the voice track to the speech engine.
    ''' </summary>
    Private _first As Integer

    ''' <summary>
    ''' Channel number, not track number, that StartPlayback plays. It is not checked until
    ''' StartPlayback maps it to a wave file.
    ''' </summary>
    Private _playbackChannel As Integer
    Public Property PlaybackChannel() As Integer
        Get
            Return _playbackChannel

        End Get
        Set(ByVal Value As Integer)
            _playbackChannel = Value

        End Set
    End Property

    ''' <summary>
    ''' Hooked only to track 0's Stopped event, so the recording indicator hides when that track
    ''' stops.
    ''' </summary>
    Private Sub RecordingStopped(ByVal sender As Object, ByVal e As EventArgs)
        Try
            _lblRecording.Visible = False

        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "RecordingStopped")
        End Try
    End Sub


    ''' <summary>
    ''' Seconds recorded as reported by track 0 at its last time tick. PlayFromEnd,
    ''' SetPlaytimeFromSeconds and PlaybackFastForward use it as the length of the recording.
    ''' </summary>
    Dim _secondsRecorded As Integer
    ''' <summary>
    ''' Only track 0 raises this, so its clock stands for all tracks.
    ''' </summary>
    Private Sub recorder_RecordTimeChangedEvent(ByVal sender As Object)
        Try
            _secondsRecorded = _recorder(0).RecordedTime
            ' Adds the seconds to midnight and prints only the time of day, so 3725 seconds shows
            ' 01:02:05. Past 24 hours the hours start again from 00.
            _lblRecordTime.Text = _
                Strings.Format(DateAdd(DateInterval.Second, _secondsRecorded, CDate("00:00:00")), "HH:mm:ss")
            If Recording Then
                ' Toggling on every tick makes the indicator blink while recording.
                _lblRecording.Visible = Not _lblRecording.Visible
            Else
                _lblRecording.Visible = False

            End If
            ' While recording, StartRecord has switched the playback timer off, so this tick is
            ' what refreshes the play time.
            _playback.SetPlayTime()
            ShowDiskTime()

            RaiseEvent RecordTimeChanged()

        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "recorder_RecordTimeChangedEvent")
        End Try
    End Sub

    ''' <summary>
    ''' Returns whatever the last time tick wrote to the label.
    ''' </summary>
    Public ReadOnly Property RecordTime() As String
        Get
            Return _lblRecordTime.Text
        End Get
    End Property

    ''' <summary>
    ''' The timer and the play labels go to the player; the recorder array stays Nothing until Load.
    ''' </summary>
    Sub New(ByVal timerPlayback As Timer, ByVal lblPlayTime As Label, ByVal lblRecordTime As Label, ByVal lblPlaying As Label, ByVal lblRecording As Label)
        MyBase.New()
        _playback = New PlaybackSharp(timerPlayback, lblPlayTime, lblPlaying)
        _lblRecordTime = lblRecordTime
        _lblRecording = lblRecording
    End Sub

    ''' <summary>
    ''' Plays through the VLC control, and shows on lblDiskTime how long the drive can still record.
    ''' </summary>
    Sub New(ByVal VLC As AxAXVLC.AxVLCPlugin2, ByVal timerPlayback As Timer, ByVal lblPlayTime As Label, ByVal lblRecordTime As Label, ByVal lblPlaying As Label, ByVal lblRecording As Label, ByVal lblDiskTime As Label)
        MyBase.New()
        ' Only one player may hold the timer, since each one handles its ticks.
        _playback = New PlaybackVLC(VLC, timerPlayback, lblPlayTime, lblPlaying)
        _lblRecordTime = lblRecordTime
        _lblRecording = lblRecording
        _lblDiskTime = lblDiskTime
    End Sub

    ''' <summary>
    ''' The recording time left on the drive of the first wave file, for all channels at 16 bits.
    ''' </summary>
    Private Sub ShowDiskTime()
        Try
            If _lblDiskTime Is Nothing OrElse _waveFileName Is Nothing OrElse String.IsNullOrEmpty(_waveFileName(0)) Then Return
            Dim lFree As Long = New IO.DriveInfo(IO.Path.GetPathRoot(IO.Path.GetFullPath(_waveFileName(0)))).AvailableFreeSpace
            Dim lSeconds As Long = lFree \ (AudioScribeRecorder.Recorder.SampleRate * 2 * Math.Max(_channelCount, 1))
            _lblDiskTime.Text = Strings.Format(lSeconds \ 3600, "00") & Strings.Format(DateAdd(DateInterval.Second, lSeconds Mod 3600, CDate("00:00:00")), ":mm:ss")
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "ShowDiskTime")
        End Try
    End Sub

    ''' <summary>
    ''' Records each track into the file name kept for it in the settings (FileName).
    ''' </summary>
    Public Sub UsePersistedFileNames()
        ReDim _waveFileName(Math.Max(TrackCount - 1, 0))
        For i As Integer = 0 To TrackCount - 1
            _waveFileName(i) = FileName(i)
        Next
    End Sub

    ''' <summary>
    ''' VolumeChanged and GainChanged are raised only from Load, once per channel, so a listener
    ''' learns the starting settings.
    ''' </summary>
    Public Event VolumeChanged(ByVal channel As Integer, ByVal volume As Integer)
    Public Event GainChanged(ByVal channel As Integer, ByVal gain As Integer)
    Public Event RecordingLevelChanged(ByVal channel As Integer, ByVal level As Integer)
    Public Event RecordTimeChanged()
    ''' <summary>
    ''' Raised by StartRecord for each wave file that already holds sound, which the new recording
    ''' is appended to, then DoneAppending once all tracks have started.
    ''' </summary>
    Public Event AppendingFile(ByVal fileName As String, ByVal percent As Integer)
    Public Event DoneAppending(ByVal appendError As Boolean)

    ''' <summary>
    ''' Returns False if Load has not built the recorders or if starting any track throws. In the
    ''' second case, the tracks before the failing one are already recording.
    ''' </summary>
    Public Function StartRecord() As Boolean
        Dim fAppending As Boolean
        Try
            If _recorder Is Nothing Then Return False

            ' Hands play-time updates to the record tick while recording runs.
            _playback.UsePlaybackTimer = False
            For i As Integer = 0 To _recorder.GetUpperBound(0)
                If IO.File.Exists(_waveFileName(i)) AndAlso FileLen(_waveFileName(i)) > 44 Then fAppending = True : RaiseEvent AppendingFile(_waveFileName(i), 100 * i \ (_recorder.GetUpperBound(0) + 1))
                _recorder(i).BeginRecording()
            Next

            If fAppending Then RaiseEvent DoneAppending(False)
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "StartRecord")
            If fAppending Then RaiseEvent DoneAppending(True)
        End Try
    End Function

    ''' <summary>
    ''' Skips Nothing slots, which remain when Load stopped at a missing device.
    ''' </summary>
    Private Sub StopAllChannels()
        Try
            If _recorder Is Nothing Then Return
            For i As Integer = 0 To _recorder.GetUpperBound(0)
                If Not _recorder(i) Is Nothing Then
                    _recorder(i).Stop()
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "StopRecord")
        End Try
    End Sub
    Public Sub StopRecord()
        Try
            StopAllChannels()

            ' Recording has stopped, so the record tick no longer refreshes play time; the
            ' playback timer takes this over again if something is still playing.
            If _playback.Playing Then
                _playback.UsePlaybackTimer = True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "StopRecord")
        End Try
    End Sub


    ''' <summary>
    ''' Returns the wave path of the track that holds the channel. The ByRef flags report whether
    ''' that track is stereo and whether the channel is its left side. Returns Nothing when the
    ''' channel maps past the known files.
    ''' </summary>
    Private Function getWaveByChannel(ByVal channel As Integer, ByRef fIsStereo As Boolean, ByRef fUseLeft As Boolean) As String
        Try
            Dim track As Integer = ChannelToTrack(channel, fUseLeft, fIsStereo)

            If _waveFileName IsNot Nothing AndAlso track < _waveFileName.GetLength(0) AndAlso _waveFileName(track) IsNot Nothing Then
                Return _waveFileName(track)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "getWaveByChannel")
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Default property, so recorder(3) reads or writes the gain of channel 3. A left or mono
    ''' channel uses the recorder's Gain and a right channel uses its Gain2. Out-of-range channels
    ''' read as 0 and writes to them are ignored.
    ''' </summary>
    Default Public Property Gain(ByVal channel As Integer) As Integer
        Get
            Try
                ' Before Load there are no recorders, so every channel reads 0.
                If _recorder Is Nothing Then Return 0

                Dim fIsStereo As Boolean
                Dim fUseLeft As Boolean
                Dim track As Integer = ChannelToTrack(channel, fUseLeft, fIsStereo)

                ' ChannelToTrack returns one past the last track when the channel is too high, and
                ' this check rejects that value.
                If track > _recorder.GetUpperBound(0) Then Return 0

                If fUseLeft Then
                    Return _recorder(track).Gain
                Else
                    Return _recorder(track).Gain2
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "MultiTrackRecorder", "Gain_get")
            End Try
        End Get
        Set(ByVal Value As Integer)
            Dim fIsStereo As Boolean
            Dim fUseLeft As Boolean
            Try
                If _recorder Is Nothing Then Return

                ' The branch below writes Gain for a left or mono channel and Gain2 for a right
                ' channel.
                Dim track As Integer = ChannelToTrack(channel, fUseLeft, fIsStereo)

                If track > _recorder.GetUpperBound(0) Then Return

                If fUseLeft Then
                    _recorder(track).Gain = Value
                Else
                    _recorder(track).Gain2 = Value
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "MultiTrackRecorder", "Gain_get")
            End Try
        End Set
    End Property


    ''' <summary>
    ''' Volume is a single MicrophoneLevel per track, so both channels of a stereo track share it.
    ''' </summary>
    Public Property Volume(ByVal channel As Integer) As Integer

        Get
            Try
                If _recorder Is Nothing Then Return 0

                Dim fIsStereo As Boolean
                Dim fUseLeft As Boolean
                Dim track As Integer = ChannelToTrack(channel, fUseLeft, fIsStereo)

                If track > _recorder.GetUpperBound(0) Then Return 0

                Return _recorder(track).MicrophoneLevel

            Catch ex As Exception
                gLogger.WriteException(ex, "MultiTrackRecorder", "Volume - Get")
            End Try
        End Get
        Set(ByVal Value As Integer)
            Try
                If _recorder Is Nothing Then Return

                Dim fIsStereo As Boolean
                Dim fUseLeft As Boolean
                Dim track As Integer = ChannelToTrack(channel, fUseLeft, fIsStereo)

                If track > _recorder.GetUpperBound(0) Then Return

                _recorder(track).MicrophoneLevel = Value

            Catch ex As Exception
                gLogger.WriteException(ex, "MultiTrackRecorder", "Volume - Set")
            End Try
        End Set
    End Property


    Public Sub StartPlayback()
        Try

            Dim fIsStereo As Boolean
            Dim fUseLeft As Boolean

            ' Stops any current playback first, so only one channel plays at a time.
            If _playback.Playing Then _playback.StopPlayback()

            Dim wave As String = getWaveByChannel(_playbackChannel, fIsStereo, fUseLeft)

            If wave Is Nothing Then
                ' Reached when the channel maps to no track, or when its track has no wave path.
                MsgBox("Please make sure the channel to play back is set properly.  Please Apply your changes and try again.", MsgBoxStyle.Information, "Playback Channel Not Set")
                gLogger.Write(String.Format("Error: No Exception but Playback Channel Not Found: {0}", _playbackChannel))
                Return
            End If

            ' The stereo and left flags tell the player which side of a two-channel file to play.
            _playback.Play(wave, fIsStereo, fUseLeft)

            ' During recording the record tick drives the play time instead, as set up in
            ' StartRecord.
            If Not Recording Then _playback.UsePlaybackTimer = True

        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "StartPlayback")
        End Try
    End Sub



    ''' <summary>
    ''' Walks the tracks with j holding the first channel number of each, adding 2 for a stereo
    ''' track and 1 otherwise. For tracks mono, stereo, mono: channel 0 gives track 0, channel 1
    ''' gives track 1 left, channel 2 gives track 1 with fUseLeft False, and channel 3 gives track
    ''' 2. A channel past the end returns the loop's exit value, which is the upper bound plus one.
    ''' If _recorder is Nothing, the error is logged and 0 is returned.
    ''' </summary>
    Private Function ChannelToTrack(ByVal iChannel As Integer, ByRef fUseLeft As Boolean, ByRef fIsStereo As Boolean) As Integer
        Try
            ' The callers count the speech engine's voice track as channel 0 when it isn't
            ' recorded here.
            iChannel -= _first
            Dim j As Integer
            Dim i As Integer

            ' Stays True unless the channel is the second side of a stereo track.
            fUseLeft = True

            For i = 0 To _recorder.GetUpperBound(0)

                fIsStereo = _recorder(i).stereo

                If j = iChannel Then
                    Return i
                End If

                If fIsStereo Then
                    If j + 1 = iChannel Then
                        fUseLeft = False
                        Return i
                    End If

                    j = j + 2
                Else
                    j = j + 1
                End If
            Next

            Return i
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "ChannelToTrack")
        End Try
    End Function

    ''' <summary>
    ''' Reflects only track 0's state, and is False on any error.
    ''' </summary>
    Public ReadOnly Property Recording() As Boolean
        Get
            Try
                Return Not (_recorder Is Nothing) AndAlso Not (_recorder(0) Is Nothing) AndAlso _recorder(0).RecordingState = AudioScribeRecorder.RecordingState.Recording
            Catch ex As Exception
                gLogger.WriteException(ex, "MultiTrackRecorder", "Recording")
            End Try
        End Get
    End Property

    Public Sub CloseSession()

        Try
            ' The player is closed first because it exists even if Load never ran, while the
            ' recorders may not.
            _playback.Close()
            If _recorder Is Nothing Then Return

            ' Don't call AudioScribeRecorder.Recorder.playbackSetBalance
            ' if there aren't any devices.
            If (_recorder.GetUpperBound(0) >= 0) Then
                AudioScribeRecorder.Recorder.playbackSetBalance(False, False, True)
            End If

            ' Slots left Nothing by a partial Load are skipped.
            For i As Integer = 0 To _recorder.GetUpperBound(0)
                If Not (_recorder(i) Is Nothing) Then
                    _recorder(i).close()
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "CloseSession")
        End Try
    End Sub

    ''' <summary>
    ''' Must be set before Load with at least TrackCount entries, since Load reads one path per
    ''' track.
    ''' </summary>
    Public Property waveFileName() As String()
        Get
            Return _waveFileName
        End Get

        Set(ByVal Value As String())
            _waveFileName = Value
        End Set
    End Property

    Public ReadOnly Property channelCount() As Integer
        Get
            Return _channelCount
        End Get
    End Property

    Public ReadOnly Property PlayTime() As String
        Get
            If _playback Is Nothing Then
                Return Nothing
            Else
                Return _playback.PlayTime
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds a recorder for each track and starts it monitoring, numbering channels as it goes and
    ''' raising each channel's starting volume and gain. Returns False, after showing a message,
    ''' when a device cannot be found, and also returns False on any exception. Tracks already built
    ''' stay in place.
    ''' </summary>
    Public Function Load(Optional ByVal fVoiceTrackIsSRE As Boolean = False) As Boolean
        Try
            _playback.Reset()

            ' A voice track that goes to the speech engine (track 0) is not recorded here, but in
            ' the six-channel setup: the recorders, channels and wave files then start at track 1.
            _first = If(fVoiceTrackIsSRE AndAlso Not gOptions.SixChannelSoundSetup, 1, 0)
            ' With no tracks, the recorder array and the channel count keep their previous
            ' contents.
            If TrackCount - 1 - _first < 0 Then
                Return True
            End If

            ' Channel number of the current track's first side; at the end it becomes the total
            ' channel count.
            Dim iChannel As Integer = 0
            ' A fresh array of Nothing slots, which discards any earlier recorders.
            ReDim _recorder(TrackCount - 1 - _first)

            For r As Integer = 0 To _recorder.GetUpperBound(0)
                Dim track As Integer = r + _first

                Dim fIsStereo As Boolean = InStr(Format(track).ToUpper(), "STEREO") > 0

                Dim iChannels As Integer
                If fIsStereo Then
                    iChannels = 2
                Else
                    iChannels = 1
                End If

                ' Maps the configured device name to a device number; a negative number means no
                ' such device.
                Dim iDeviceNumber As Integer = _devices.DeviceNumber(WaveIn(track))
                gLogger.Write("Device: " & WaveIn(track) & ", Number: " & iDeviceNumber.ToString())
                If iDeviceNumber < 0 Then
                    gLogger.Write("MultiTrackRecorder, Load, Device Not FOUND.")
                    MsgBox("Device: " & WaveIn(track) & ", Number: " & iDeviceNumber.ToString() & " was not found", MsgBoxStyle.Exclamation, "Device Not Found")
                    Return False
                End If

                ' A stereo track records its two channels into its single wave file.
                _recorder(r) = New AudioScribeRecorder.Recorder(WaveIn(track), iDeviceNumber, waveFileName(r), iChannels, gOptionsRecorder.LogState)

                ' Only track 0 drives the record clock and the stopped indicator, while every
                ' track reports its own errors.
                If r = 0 Then
                    AddHandler _recorder(r).RecordTimeChangedEvent, AddressOf recorder_RecordTimeChangedEvent
                    AddHandler _recorder(r).Stopped, AddressOf RecordingStopped
                End If
                AddHandler _recorder(r).ExceptionHappenedEvent, AddressOf recorder_ExceptionHappenedEvent

                ' Peak handlers are attached before monitoring starts, so the first level events
                ' already have a listener.
                SetUpLevelHandlers(r, iChannel, fIsStereo)

                _recorder(r).Load()     '* New.

                _recorder(r).MicrophoneLevel = LeftVolume(track)

                _recorder(r).Gain = _
                    LeftGain(track)


                RaiseEvent VolumeChanged(iChannel, LeftVolume(track))
                RaiseEvent GainChanged(iChannel, LeftGain(track))

                ' A stereo track's right side takes the next channel number and gets its own
                ' volume report and Gain2.
                If fIsStereo Then
                    iChannel = iChannel + 1

                    RaiseEvent VolumeChanged(iChannel, RightVolume(track))
                    _recorder(r).Gain2 = RightGain(track)
                    RaiseEvent GainChanged(iChannel, RightGain(track))

                End If

                _recorder(r).BeginMonitoring() '* New.

                ' Moves past the last side of this track. For example, a mono track at channel 0
                ' followed by a stereo track gives channels 1 and 2 to the stereo track and leaves
                ' iChannel at 3.
                iChannel = iChannel + 1
            Next

            _channelCount = iChannel
            ShowDiskTime()
            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "Load")
        End Try
    End Function

    ''' <summary>
    ''' Every error is logged. The message box appears at most once per instance and only for the
    ''' two message prefixes below; other errors do not set the flag. Any failure inside this
    ''' handler is swallowed.
    ''' </summary>
    Private Sub recorder_ExceptionHappenedEvent(sender As Object, e As AudioScribeRecorder.ExceptionHappenedEventArgs)
        Try
            gLogger.Write("ERROR: " & e.deviceName & ", " & e.fileName)
            gLogger.WriteException(e.ex, "From Recorder", "ExceptionHappened")
            If Not _exceptionHappened Then
                If e.ex.Message.StartsWith("Non-negative number required.") OrElse e.ex.Message.StartsWith("NoDriver") Then
                    _exceptionHappened = True


                    MsgBox("ERROR: " & e.deviceName & ", " & e.fileName & ".  There may be a problem recording audio.  Please exit this job, then make sure your devices are all fully plugged in, and create a new job.  Do not reenter this job in Realtime or Record!  The wave files may need to be repaired.", MsgBoxStyle.Exclamation)
                    gLogger.Write("Displayed Error msgbox.")
                End If
            End If
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' The recorder peak events carry no channel number, so a fixed per-channel handler is attached
    ''' instead. The first side goes to channel, which must be 0 to 9, and for a stereo track the
    ''' second side goes to channel + 1, which must be 1 to 10. Channels outside these ranges get no
    ''' level events. A stereo track starting at channel 4 sends its sides to channels 4 and 5.
    ''' </summary>
    Private Sub SetUpLevelHandlers(ByVal track As Integer, ByVal channel As Integer, ByVal fUseTwoChannels As Boolean)
        Select Case channel
            Case 0
                AddHandler _recorder(track).PeakHappened1Event, AddressOf channel0_PeakHappened
            Case 1
                AddHandler _recorder(track).PeakHappened1Event, AddressOf channel1_PeakHappened
            Case 2
                AddHandler _recorder(track).PeakHappened1Event, AddressOf channel2_PeakHappened
            Case 3
                AddHandler _recorder(track).PeakHappened1Event, AddressOf channel3_PeakHappened
            Case 4
                AddHandler _recorder(track).PeakHappened1Event, AddressOf channel4_PeakHappened
            Case 5
                AddHandler _recorder(track).PeakHappened1Event, AddressOf channel5_PeakHappened
            Case 6
                AddHandler _recorder(track).PeakHappened1Event, AddressOf channel6_PeakHappened
            Case 7
                AddHandler _recorder(track).PeakHappened1Event, AddressOf channel7_PeakHappened
            Case 8
                AddHandler _recorder(track).PeakHappened1Event, AddressOf channel8_PeakHappened
            Case 9
                AddHandler _recorder(track).PeakHappened1Event, AddressOf channel9_PeakHappened
        End Select


        If fUseTwoChannels Then
            Select Case channel + 1
                Case 1
                    AddHandler _recorder(track).PeakHappened2Event, AddressOf channel1_PeakHappened
                Case 2
                    AddHandler _recorder(track).PeakHappened2Event, AddressOf channel2_PeakHappened
                Case 3
                    AddHandler _recorder(track).PeakHappened2Event, AddressOf channel3_PeakHappened
                Case 4
                    AddHandler _recorder(track).PeakHappened2Event, AddressOf channel4_PeakHappened
                Case 5
                    AddHandler _recorder(track).PeakHappened2Event, AddressOf channel5_PeakHappened
                Case 6
                    AddHandler _recorder(track).PeakHappened2Event, AddressOf channel6_PeakHappened
                Case 7
                    AddHandler _recorder(track).PeakHappened2Event, AddressOf channel7_PeakHappened
                Case 8
                    AddHandler _recorder(track).PeakHappened2Event, AddressOf channel8_PeakHappened
                Case 9
                    AddHandler _recorder(track).PeakHappened2Event, AddressOf channel9_PeakHappened
                Case 10
                    AddHandler _recorder(track).PeakHappened2Event, AddressOf channel10_PeakHappened
            End Select
        End If
    End Sub


    ''' <summary>
    ''' The peak is multiplied by 100 and converted to Integer with banker's rounding under Option
    ''' Strict Off. A peak of 0.456 therefore reports 46, and 0.125 reports 12.
    ''' </summary>
    Private Sub RaiseRecordingLevelChanged(ByVal dPeak As Double, ByVal iChannel As Integer)
        Try
            RaiseEvent RecordingLevelChanged(iChannel, dPeak * 100)
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "RecordingLevelChanged")
        End Try
    End Sub

    Private Sub channel0_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 0)
    End Sub

    Private Sub channel1_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 1)
    End Sub

    Private Sub channel2_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 2)
    End Sub

    Private Sub channel3_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 3)
    End Sub

    Private Sub channel4_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 4)
    End Sub

    Private Sub channel5_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 5)
    End Sub

    Private Sub channel6_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 6)
    End Sub

    Private Sub channel7_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 7)
    End Sub

    Private Sub channel8_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 8)
    End Sub

    Private Sub channel9_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 9)
    End Sub


    Private Sub channel10_PeakHappened(ByVal sender As Object, ByVal e As Double)
        RaiseRecordingLevelChanged(e, 10)
    End Sub
    ''' <summary>
    ''' Needs at least two recorded seconds. With 125 seconds recorded, play is set to 123 with 125
    ''' as the recorded length, and StartPlayback then plays the current PlaybackChannel.
    ''' </summary>
    Public Sub PlayFromEnd()
        Try
            If (_secondsRecorded - 2) >= 0 Then
                _playback.StopPlayback()
                _playback.SetPlaytimeFromSeconds(_secondsRecorded - 2, _secondsRecorded)
                StartPlayback()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "PlayFromEnd")
        End Try
    End Sub

    ''' <summary>
    ''' Splits a track name of the form "Mic A / Mic B" and returns its first part, "Mic A". Without
    ''' the separator, it returns the name itself when fNoLeftRight is True, and otherwise adds the
    ''' prefix "Left: ".
    ''' </summary>
    Public Shared Function FirstChannel(ByVal sTrackName As String, ByVal fNoLeftRight As Boolean) As String
        Dim iAt As Integer

        iAt = InStr(sTrackName, " / ")

        If iAt > 0 Then
            ' InStr is 1-based, so the first iAt - 1 characters are exactly those before the space
            ' of " / ".
            Return Left(sTrackName, iAt - 1)
        End If

        If fNoLeftRight Then
            Return sTrackName
        End If

        Return "Left: " + sTrackName
    End Function

    ''' <summary>
    ''' Returns "Mic B" from "Mic A / Mic B". Otherwise it follows the same rules as FirstChannel,
    ''' using a "Right: " prefix.
    ''' </summary>
    Public Shared Function SecondChannel(ByVal sTrackName As String, ByVal fNoLeftRight As Boolean) As String
        Dim iAt As Integer

        iAt = InStr(sTrackName, " / ")

        If iAt > 0 Then
            ' Skips the three characters of " / ".
            Return Mid(sTrackName, iAt + 3)
        End If

        If fNoLeftRight Then
            Return sTrackName
        End If

        Return "Right: " + sTrackName
    End Function

    ''' <summary>
    ''' Passes the recorded length along with the target seconds, as PlayFromEnd does.
    ''' </summary>
    Public Sub SetPlaytimeFromSeconds(ByVal seconds As Integer)
        Try
            _playback.SetPlaytimeFromSeconds(seconds, _secondsRecorded)
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "SetPlaytimeFromSeconds")
        End Try
    End Sub

    ''' <summary>
    ''' False on any error.
    ''' </summary>
    Public ReadOnly Property Playing() As Boolean
        Get
            Try
                Return _playback.Playing
            Catch ex As Exception
                gLogger.WriteException(ex, "MultiTrackRecorder", "Playing")
            End Try
        End Get
    End Property

    Public Sub StopPlayback()
        Try
            _playback.StopPlayback()
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "StopPlayback")
        End Try
    End Sub

    ''' <summary>
    ''' Fast-forward is given the recorded length, while rewind is passed nothing.
    ''' </summary>
    Public Sub PlaybackFastForward()
        Try
            _playback.PlaybackFastForward(_secondsRecorded)
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "PlaybackFastForward")
        End Try
    End Sub

    Public Sub PlaybackRewind()
        Try
            _playback.PlaybackRewind()
        Catch ex As Exception
            gLogger.WriteException(ex, "MultiTrackRecorder", "PlaybackRewind")
        End Try
    End Sub


End Class
