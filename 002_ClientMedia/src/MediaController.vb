Public Class MediaController

#Region "Events"
  ''' <summary>
  ''' Passes the zero-based channel index and that channel's track name, which is read back from the
  ''' select button's tooltip set in ProcessSoundFile.
  ''' </summary>
  Public Event ChannelChange(ByVal iChannel As Integer, ByVal sChannelName As String)
  Public Event ErrorMsg(ByVal sMesssge As String)
  Public Event TimeChange(ByVal sTime As String)
  Public Event PositionChange()
  Public Event Status(ByVal sMessage As String)
  Public Event Warning(ByVal sMessage As String)
  ''' <summary>
  ''' Raised once by LocalReadyToGo after every channel has been probed, stopped, rewound and given
  ''' its saved volume.
  ''' </summary>
  Public Event ReadyToGo()
#End Region

#Region "Member Variables"

  Private Const mkiMaxChannelCount As Integer = 8

  Private miInitializeCount As Integer
  Private mfNearEnd As Boolean
  ''' <summary>
  ''' Select buttons and multi-play boxes, held in channel order so that index I, the control's Tag
  ''' (0 to 7 in the designer) and mPlayback(I) all refer to the same channel.
  ''' </summary>
  Private mchkSelect As ControlArrayCheck
  Private mchkMulti As ControlArrayCheck
  Private mWMP As ControlArrayMedia
  ''' <summary>
  ''' One entry per channel whose file exists, grown by ReDim Preserve in ProcessSoundFile; it stays
  ''' Nothing when no channel was found.
  ''' </summary>
  Private mPlayback() As Playback
  ''' <summary>
  ''' Zero-based index of the active channel; time display, volume bar and the position copied to
  ''' other channels all come from this entry.
  ''' </summary>
  Private miChannel As Integer
  ''' <summary>
  ''' Index of the first channel built from an acquired file, which equals the number of wave-file
  ''' channels set up before it.
  ''' </summary>
  Private miFirstAcquiredChannel As Integer = -1
  Private miVideoChannel As Integer = -1
  Private miChannelCount As Integer


  Private mJob As Job

  Private mfMP3sAreTwoChannel As Boolean

  ''' <summary>
  ''' Slider position at or below which lblTime uses the small width; see SliderMoved.
  ''' </summary>
  Private Const mkiStatusTimeCutoff As Integer = 147
  Private Const mkiStatusTimeBigWidth As Integer = 230
  Private Const mkiStatusTimeSmallWidth As Integer = 140
  Private Const mkiBalanceLeft As Integer = -100
  Private Const mkiBalanceRight As Integer = 100
  Private Const mkiBalanceCenter As Integer = 0

  ''' <summary>
  ''' Gates the Channel setter, UpdateTimes and the control handlers so they do nothing while
  ''' players are still being loaded and probed.
  ''' </summary>
  Private mfInitialized As Boolean


#End Region

  Public Sub New()
    MyBase.New()

    InitializeComponent()
    Try
      mchkSelect = New ControlArrayCheck(chk1, chk2, chk3, chk4, chk5, chk6, chk7, chk8)
      mchkMulti = New ControlArrayCheck(chkMulti1, chkMulti2, chkMulti3, chkMulti4, chkMulti5, chkMulti6, chkMulti7, chkMulti8)
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "New")
    End Try
  End Sub

#Region "Methods"

  ''' <summary>
  ''' mWMP must be built before SetChannelCount, because ProcessSoundFile binds each new playback to
  ''' mWMP(iChannel). The two-channel MP3 option is read first for the same reason.
  ''' </summary>
  Public Sub Initialize(ByVal sFile As String)
    Try
      mWMP = New ControlArrayMedia(wmp1, wmp2, wmp3, wmp4, wmp5, wmp6, wmp7, wmp8)
      mfMP3sAreTwoChannel = CMMain.gOptions.MP3sAreTwoChannel
      mJob = New Job(sFile)
      SetChannelCount()

      tbStep.Value = CMMain.gOptions.MediaStep()
      ' With no usable file there is nothing to probe, so the control is marked initialized with
      ' mPlayback left as Nothing.
      If miChannelCount = 0 Then
        mfInitialized = True
        Exit Sub
      End If
      SetChannelEndTimes()
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "Initialize")
    End Try
  End Sub

  ''' <summary>
  ''' Plays every channel muted so each player loads its file and reports a duration, then waits
  ''' until all non-empty files have one. It calls LocalReadyToGo whether or not all durations
  ''' arrived.
  ''' </summary>
  Public Sub SetChannelEndTimes()
    Dim fAllGood As Boolean
    Try
      CMMain.gLogger.Write("SetChannelEndTimes STARTS")
      ' Muting first keeps the probing playback silent; LocalReadyToGo unmutes once the players
      ' are stopped and rewound.
      MuteAll(True)
      PlayAll()
      Dim iCount As Integer = 0
      ' Each pass pumps pending window messages, because the players run on this UI thread and a
      ' plain loop would block them. The loop gives up once iCount passes 6000, that is after 6001
      ' passes without success.
      Do
        System.Windows.Forms.Application.DoEvents()
        fAllGood = True
        Dim I As Integer
        For I = 0 To mPlayback.GetUpperBound(0)
          ' Zero-length files are not waited on, since they may never report a duration.
          If Utils.FileSize(mPlayback(I).File) > 0 Then
            If mPlayback(I).TotalSeconds = 0 Then
              fAllGood = False
              Exit For
            End If
          End If
        Next
        If fAllGood Then
          CMMain.gLogger.Write("Media all good, Count is : " & iCount.ToString())
          Exit Do
        End If
        iCount += 1
      Loop Until iCount > 6000

      CMMain.gLogger.Write("Media final count: " & iCount.ToString())
      LocalReadyToGo()

    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "SetChannelEndTimes")
    End Try
  End Sub

  ''' <summary>
  ''' Run when the viewer closes: keeps each channel's volume and the step in the options, under the
  ''' channel index LocalReadyToGo reads them back from, and the speed in the job, then stops.
  ''' </summary>
  Public Sub Terminate()
    Try
      If mPlayback IsNot Nothing Then
        For I As Integer = 0 To mPlayback.GetUpperBound(0)
          CMMain.gOptions(I) = mPlayback(I).Volume
        Next
        StopAll()
      End If
      CMMain.gOptions.MediaStep = tbStep.Value
      mJob.PlaybackSpeed = tbPlaybackSpeed.Value
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "Terminate")
    End Try
  End Sub

  Public Sub StopAll()
    Try
      Dim I As Integer
      For I = 0 To mPlayback.GetUpperBound(0)
        mPlayback(I).StopPlayback()
      Next
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "StopAll")
    End Try

  End Sub


  ''' <summary>
  ''' Runs after probing: stops everything, restores the option volume for each channel index,
  ''' rewinds to zero and unmutes.
  ''' </summary>
  Public Sub LocalReadyToGo()
    Try
      StopAll()

      Dim I As Integer
      For I = 0 To mPlayback.GetUpperBound(0)
        mPlayback(I).Volume = CMMain.gOptions(I)
        mPlayback(I).Position = 0
      Next

      MuteAll(False)

      ' This must come before Channel = 0, because the Channel setter exits while mfInitialized is
      ' False.
      mfInitialized = True
      If miChannelCount > 0 Then
        Channel = 0
      End If
      ' Setting the bar after initialization lets tbPlaybackSpeed_ValueChanged push the job's
      ' speed to every player, provided the value actually changes.
      tbPlaybackSpeed.Value = mJob.PlaybackSpeed
      RaiseEvent ReadyToGo()
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "ReadyToGo")
    End Try

  End Sub

  ''' <summary>
  ''' A missing file is skipped without advancing iChannel, so channels stay contiguous from 0. The
  ''' ByRef counter only moves past a channel that was fully set up; an exception leaves it where it
  ''' was.
  ''' </summary>
  Private Sub ProcessSoundFile(ByRef iChannel As Integer, ByVal fIsStereo As Boolean, _
     ByVal sFileName As String, ByVal sTrackName As String)
    Try
      If Not System.IO.File.Exists(sFileName) Then
        Exit Sub
      End If
      ReDim Preserve mPlayback(iChannel)
      mPlayback(iChannel) = New PlaybackWMP(mWMP(iChannel), Nothing, Nothing, Nothing)
      mPlayback(iChannel).SetLastFile(sFileName, fIsStereo, mJob.DisplayLeft(iChannel))

      ' The tooltip is the only store of the track name; the Channel setter and the volumes dialog
      ' read it back from here.
      ToolTip.SetToolTip(mchkSelect(iChannel), sTrackName)
      mchkMulti(iChannel).Enabled = True
      mchkSelect(iChannel).Enabled = True
      ' Enabling the two controls here is what marks the channel as usable; PlayAll and
      ' linkVolumes_LinkClicked stop at the first disabled one.
      iChannel += 1
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "ProcessSoundFile")
    End Try
  End Sub

  ''' <summary>
  ''' Wave files take the lower channels and acquired files follow, with at most 8 in total. For
  ''' example, 3 wave files with one missing plus 2 acquired files give wave channels 0 and 1,
  ''' miFirstAcquiredChannel 2, acquired channels 2 and 3, and a count of 4.
  ''' </summary>
  Private Sub SetChannelCount()
    Try
      Dim iChannel As Integer
      With mJob
        For I As Integer = 0 To .WaveFileCount - 1
          If iChannel = mkiMaxChannelCount Then Exit For
          ProcessSoundFile(iChannel, .IsStereo(I), .WaveFile(I), .TrackName(I))
        Next
        miFirstAcquiredChannel = iChannel
        For I As Integer = 0 To .AcquiredFileCount - 1
          If iChannel = mkiMaxChannelCount Then Exit For
          ProcessSoundFile(iChannel, .AcquiredIsStereo(I, mfMP3sAreTwoChannel), .AcquiredFile(I), "Acquired File " & (I + 1).ToString())
        Next
      End With

      miChannelCount = iChannel

    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "SetChannelCount")
    End Try

  End Sub

  Public ReadOnly Property ChannelCount() As Integer
    Get
      Return miChannelCount
    End Get
  End Property

  ''' <summary>
  ''' Picks one of two label widths based on the slider position: 147 gives 140 wide, 148 gives 230.
  ''' The width is assigned only when it differs, which avoids relayout on every move.
  ''' </summary>
  Public Sub SliderMoved(ByVal iSliderPosiiton As Integer)

    If iSliderPosiiton <= mkiStatusTimeCutoff Then
      If lblTime.Width <> mkiStatusTimeSmallWidth Then
        lblTime.Width = mkiStatusTimeSmallWidth
      End If
    Else
      If lblTime.Width <> mkiStatusTimeBigWidth Then
        lblTime.Width = mkiStatusTimeBigWidth
      End If

    End If
  End Sub

  Private Function ChannelToTrack(ByVal iChannel As Integer, ByRef fLeft As Boolean) As Integer

    Dim I As Integer
    With mJob
      If iChannel = miVideoChannel Then Return -1

      If iChannel >= miFirstAcquiredChannel Then
        iChannel -= miFirstAcquiredChannel

        For I = 0 To .AcquiredFileCount
          fLeft = True
          If iChannel = 0 Then Return I + miFirstAcquiredChannel
          iChannel -= 1
          If .AcquiredIsStereo(I, mfMP3sAreTwoChannel) Then
            fLeft = False
            If iChannel = 0 Then Return I + miFirstAcquiredChannel
            iChannel -= 1
          End If
        Next
      Else
        iChannel -= 1

        For I = 0 To .WaveFileCount
          fLeft = True
          If iChannel = 0 Then Return I
          iChannel -= 1
          If .IsStereo(I) Then
            fLeft = False
            If iChannel = 0 Then Return I
            iChannel -= 1
          End If
        Next
      End If
    End With

  End Function

  ''' <summary>
  ''' Switching stops whatever was playing, clears all multi-play boxes and carries the old
  ''' channel's position to the new one. If anything was playing, only the new channel restarts.
  ''' </summary>
  Public Property Channel() As Integer
    Get
      Return miChannel
    End Get
    Set(ByVal Value As Integer)
      If Not mfInitialized Then Exit Property
      Dim iMedia As Integer = miChannel
      Dim iPlaybackIndexs() As Integer = Nothing
      ' The list of playing channels and the old position are captured before miChannel changes,
      ' because both refer to the previous channel.
      Dim fPlaying As Boolean = IsPlaying(iPlaybackIndexs)
      Dim dPosition As Double = mPlayback(iMedia).Position
      If Not Me.ParentForm Is Nothing Then
        If Me.ParentForm.Visible Then
          Me.ParentForm.Cursor = Cursors.WaitCursor
        End If
      End If
      miChannel = Value
      ' The ignore flag is set only when Checked will really change, since the handler that clears
      ' it runs only on an actual change.
      If Not mchkSelect(miChannel).Checked Then
        mfIgnoreSelectChanged = True
        mchkSelect(miChannel).Checked = True
      End If
      For iSel As Integer = 0 To miChannelCount - 1
        If iSel <> miChannel AndAlso mchkSelect(iSel).Checked Then
          mchkSelect(iSel).Checked = False
        End If
      Next
      If fPlaying Then
        timerUpdateTimes.Enabled = False
        StopChannels(iPlaybackIndexs)
      End If
      Dim I As Integer
      ' Multi-play selections never survive a channel change, and each programmatic uncheck is
      ' flagged so chkMulti_CheckedChanged skips it.
      For I = 0 To mchkMulti.Count - 1
        With mchkMulti(I)
          If .Checked Then
            mfIgnoreMultiChanged = True
            .Checked = False
          End If
        End With
      Next

      lblPlaybackSpeed.Enabled = True
      tbPlaybackSpeed.Enabled = True
      lblPosition.Enabled = True
      tbPosition.Enabled = True
      lblTime.Enabled = True
      lblVolume.Text = "Volume (CH " & (miChannel + 1).ToString() & "):"
      lblVolume.Enabled = True
      tbVolume.Value = mPlayback(miChannel).Volume
      tbVolume.Enabled = True
      lblChannel.Text = ToolTip.GetToolTip(mchkSelect(miChannel))
      RaiseEvent ChannelChange(miChannel, ToolTip.GetToolTip(mchkSelect(miChannel)))

      With mPlayback(miChannel)
        ' Speed control is disabled for files ending in ASF, and the channel name turns red to
        ' show it.
        If Microsoft.VisualBasic.Right(.FileName(), 3).ToUpper = "ASF" Then
          lblPlaybackSpeed.Enabled = False
          tbPlaybackSpeed.Enabled = False
          lblChannel.ForeColor = Color.Red
        Else
          lblChannel.ForeColor = Color.Black
        End If


        ' The old position is applied only if it lies inside the new file. For example, 200 s
        ' carried to a 150 s file leaves the new channel where it was.
        If .Position <> dPosition AndAlso dPosition > 0 AndAlso dPosition < .TotalSeconds Then
          .Position = dPosition
        End If
        If fPlaying Then
          .PlayLast()
          timerUpdateTimes.Enabled = True
        End If

        ' When the timer is off, nothing else refreshes the display, so it is updated once here.
        If (Not timerUpdateTimes.Enabled) Then
          UpdateTimes()
        End If
      End With
      If Not Me.ParentForm Is Nothing Then
        If Me.ParentForm.Visible Then
          Me.ParentForm.Cursor = Cursors.Default
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Fills iMediaIndexs with the indexes of channels currently playing. The array stays Nothing
  ''' when none are playing, and StopChannels accepts that.
  ''' </summary>
  Private Function IsPlaying(ByRef iMediaIndexs() As Integer) As Boolean
    Dim iPlayableMediaCount As Integer = 0
    Dim I As Integer
    For I = 0 To mPlayback.GetUpperBound(0)
      If mPlayback(I).Playing Then
        ReDim Preserve iMediaIndexs(iPlayableMediaCount)
        iMediaIndexs(iPlayableMediaCount) = I
        iPlayableMediaCount += 1
      End If
    Next
    Return (iPlayableMediaCount > 0)
  End Function

  ''' <summary>
  ''' Stops any playing channels, ticks every enabled multi-play box in order and starts them
  ''' together. The first disabled box ends the scan, which relies on channels being enabled from 0
  ''' upward.
  ''' </summary>
  Public Sub PlayAll()
    Dim I As Integer
    Dim iMediaIndexs() As Integer = Nothing
    RaiseEvent Status("")
    If IsPlaying(iMediaIndexs) Then
      StopChannels(iMediaIndexs)
    End If

    ' Each tick is flagged so chkMulti_CheckedChanged does not start that channel early.
    For I = 0 To mchkMulti.Count - 1

      With mchkMulti(I)
        If Not .Enabled Then
          Exit For
        ElseIf Not .Checked Then
          mfIgnoreMultiChanged = True
          .Checked = True
        End If
      End With
    Next

    Play()
  End Sub

  ''' <summary>
  ''' Starts the active channel plus every multi-checked channel that is not already playing, each
  ''' jumping first to the active channel's position.
  ''' </summary>
  Public Sub Play()
    Try
      If mfInitialized Then
        ' A channel sitting exactly at its end is rewound, so play restarts from 0 instead of
        ' doing nothing.
        If mPlayback(miChannel).Position = mPlayback(miChannel).TotalSeconds Then
          mPlayback(miChannel).Position = 0
        End If
      End If
      Dim iPlayCount As Integer
      Dim I As Integer
      For I = 0 To mPlayback.GetUpperBound(0)
        If mPlayback(I).Playing Then
          Continue For
        Else
          If I <> miChannel AndAlso Not mchkMulti(I).Checked Then
            Continue For
          End If
          ' Every started channel copies the active channel's current position, which keeps them
          ' in step.
          mPlayback(I).Position = mPlayback(miChannel).Position()
          mPlayback(I).PlayLast()
          iPlayCount += 1
        End If

      Next
      ' The timer, at 1000 ms in the designer, drives UpdateTimes only after something actually
      ' started.
      If mfInitialized AndAlso iPlayCount > 0 Then
        timerUpdateTimes.Enabled = True


        If iPlayCount > 1 Then
          RaiseEvent Status("Playing Channels.")
        Else
          RaiseEvent Status("Play Channel " & miChannel.ToString() & ".")
        End If
      End If
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "Play")
      RaiseEvent ErrorMsg("There was a problem playing the channel.")
    End Try

  End Sub

  ''' <summary>
  ''' Chooses between pause and play from the active channel alone. Pause stops every channel, while
  ''' play starts the active one plus the checked ones.
  ''' </summary>
  Public Sub PauseResume()
    If mPlayback(miChannel).Playing Then
      Pause()
    Else

      Play()
    End If
  End Sub


  Public Sub Pause()
    Try
      StopAll()
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "Pause")
    End Try

  End Sub


  ''' <summary>
  ''' Cycles through the channels and wraps. For example, with 3 channels, channel 2 goes to 0.
  ''' </summary>
  Public Sub SwitchChannel()
    Try
      If miChannel + 1 >= miChannelCount Then
        Channel = 0
      Else
        Channel = Channel + 1
      End If
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "SwitchChannel")
      RaiseEvent ErrorMsg("There was a problem switching the channel.")
    End Try
  End Sub

  Private Sub MuteAll(ByVal fMute As Boolean)
    Try
      Dim I As Integer
      For I = 0 To mPlayback.GetUpperBound(0)

        mPlayback(I).Mute = fMute
      Next
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "MuteAll")
    End Try


  End Sub

  ''' <summary>
  ''' Shows the active channel's position and length as HH:mm:ss, moves the position bar to the
  ''' matching percentage and raises TimeChange.
  ''' </summary>
  Private Sub UpdateTimes()
    Try
      If Not mfInitialized Then Exit Sub
      Dim dTotalSeconds As Double = mPlayback(miChannel).TotalSeconds
      Dim dPosition As Double = mPlayback(miChannel).Position
      Dim sRead As String = GarrozoTime
      ' Adds the seconds to midnight and formats the result. For example, 3725 seconds becomes
      ' 01:02:05.
      Dim sTotal As String = Format(DateAdd(DateInterval.Second, dTotalSeconds, CDate("00:00:00")), "HH:mm:ss")
      lblTime.Text = sRead & " / " & sTotal
      If dTotalSeconds > 0 Then
        ' The position bar runs 0 to 100 in the designer. For example, 30 s of 120 s gives 25. The
        ' zero check avoids dividing by an unknown length.
        tbPosition.Value = Int(100 * mPlayback(miChannel).Position / dTotalSeconds)

      End If

      RaiseEvent TimeChange(sRead)
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "UpdateTimes")
    End Try

  End Sub

  Private Sub timerUpdateTimes_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerUpdateTimes.Tick
    UpdateTimes()
  End Sub

  ''' <summary>
  ''' Set just before code checks a select button itself, so the next CheckedChanged event is
  ''' ignored once and the flag is then cleared.
  ''' </summary>
  Private mfIgnoreSelectChanged As Boolean
  Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1.CheckedChanged, chk2.CheckedChanged, chk3.CheckedChanged, chk4.CheckedChanged, chk5.CheckedChanged, chk6.CheckedChanged, chk7.CheckedChanged, chk8.CheckedChanged
    Try
      If Not mfInitialized Then Exit Sub
      If mfIgnoreSelectChanged Then
        mfIgnoreSelectChanged = False
        Exit Sub
      End If

      Dim chk As Infragistics.Win.UltraWinEditors.UltraCheckEditor = sender
      ' A button being checked unchecks all the others, giving single selection. The Tag string in
      ' the designer is compared with the numeric index.
      If chk.Checked Then
        Dim I As Integer
        For I = 0 To miChannelCount - 1

          If I <> chk.Tag Then
            mchkSelect(I).Checked = False
          End If
        Next

        ' The guard avoids re-running the costly Channel setter when the clicked button is already
        ' the active channel.
        If Channel <> chk.Tag Then
          Channel = chk.Tag
        End If
      End If
    Catch ex As Exception

      CMMain.gLogger.WriteException(ex, "MediaController", "chk_CheckedChanged")
    End Try


  End Sub

  ''' <summary>
  ''' Moves every channel to the same fraction of its own length, not to the same time. For example,
  ''' 50 puts a 600 s file at 300 s and a 400 s file at 200 s.
  ''' </summary>
  Private Sub tbPosition_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPosition.Scroll
    Try
      If Not mfInitialized Then Exit Sub
      Dim I As Integer
      For I = 0 To mPlayback.GetUpperBound(0)
        With mPlayback(I)
          If .TotalSeconds > 0 Then
            .Position = .TotalSeconds * tbPosition.Value / 100
          End If
        End With
      Next
      RaiseEvent PositionChange()
      UpdateTimes()

    Catch ex As Exception

      CMMain.gLogger.WriteException(ex, "MediaController", "tbPosition_Scroll")
    End Try
  End Sub

  ''' <summary>
  ''' Raises the speed by 10, capped at the bar maximum (200 in the designer); the ValueChanged
  ''' handler applies it to the players. When the bar is disabled for an ASF channel, an error
  ''' message is raised instead.
  ''' </summary>
  Public Sub PlayBackspeedFaster()
    Try
      With tbPlaybackSpeed
        If Not .Enabled Then
          RaiseEvent ErrorMsg("Playback speed can not be adjusted on this channel.")
          Exit Sub
        End If
        If .Value + 10 <= .Maximum Then
          .Value += 10
        Else
          .Value = .Maximum
        End If

      End With
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "PlayBackspeedFaster")
    End Try


  End Sub

  Public Sub PlayBackSpeedSlower()
    Try
      With tbPlaybackSpeed
        If Not .Enabled Then
          RaiseEvent ErrorMsg("Playback speed can not be adjusted on this channel.")
          Exit Sub
        End If
        If .Value - 10 >= .Minimum Then
          .Value -= 10
        Else
          .Value = .Minimum
        End If

      End With

    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "PlaybackSpeedSlower")
    End Try
  End Sub

  ''' <summary>
  ''' fMute drops straight to the minimum. Otherwise the step is mkiBalanceRight (100), so on the
  ''' designer's 0 to 100 range the bar ends at 0 from any value.
  ''' </summary>
  Public Sub VolumeDown(ByVal fMute As Boolean)
    Try
      With tbVolume
        If Not .Enabled Then
          RaiseEvent ErrorMsg("Volume can not be adjusted on this channel.")
          Exit Sub
        End If
        If fMute Then
          .Value = .Minimum
        Else
          If .Value - mkiBalanceRight >= .Minimum Then
            .Value -= mkiBalanceRight
          Else
            .Value = .Minimum()
          End If
        End If

      End With
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "VolumeDown")
    End Try

  End Sub

  ''' <summary>
  ''' Raises the volume by mkiBalanceRight, clamped to the bar maximum; the change reaches the
  ''' active channel through tbVolume_ValueChanged.
  ''' </summary>
  Public Sub VolumeUp()
    Try
      With tbVolume
        If Not .Enabled Then
          RaiseEvent ErrorMsg("Volume can not be adjusted on this channel.")
          Exit Sub
        End If
        If .Value + mkiBalanceRight <= .Maximum Then
          .Value += mkiBalanceRight
        Else
          .Value = .Maximum()
        End If

      End With
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "VolumeUp")
    End Try

  End Sub

  ''' <summary>
  ''' The active channel's position as HH:mm:ss. It reads 00:00:00 before initialization, at
  ''' position 0, or on error.
  ''' </summary>
  Public Property GarrozoTime() As String
    Get
      Try
        If mfInitialized AndAlso mPlayback(miChannel).Position > 0 Then
          Return Format(DateAdd(DateInterval.Second, mPlayback(miChannel).Position, CDate("00:00:00")), "HH:mm:ss")
        Else
          Return "00:00:00"
        End If
      Catch ex As Exception
        CMMain.gLogger.WriteException(ex, "MediaController", "GarrozoTime")

      End Try
      Return "00:00:00"
    End Get
    Set(ByVal Value As String)
      Try
        If Not mfInitialized Then Exit Property
        ' Parses the string as seconds since midnight. For example, "00:01:30" gives 90. A value
        ' beyond the active channel's length is ignored.
        Dim dNewPos As Double = DateDiff(DateInterval.Second, CDate("00:00:00"), CDate(Value))
        If dNewPos <= mPlayback(miChannel).TotalSeconds Then
          mPlayback(miChannel).Position = dNewPos
          UpdateTimes()
        End If
      Catch ex As Exception
        CMMain.gLogger.WriteException(ex, "MediaController", "GarrozoTime")
      End Try
    End Set
  End Property

  Public ReadOnly Property TotalSeconds() As Double
    Get
      Try
        If Not mfInitialized OrElse miChannelCount = 0 Then
          Return 0
        Else
          Return mPlayback(miChannel).TotalSeconds
        End If
      Catch ex As Exception
        CMMain.gLogger.WriteException(ex, "MediaController", "TotalSeconds")
      End Try
      Return 0
    End Get
  End Property

#End Region

#Region "Properties"


  ''' <summary>
  ''' Moves every channel with a known length forward by the step bar's seconds (at least 1 in the
  ''' designer). A channel that would pass its end is placed exactly at the end instead.
  ''' </summary>
  Public Sub StepForward()
    Try
      Dim I As Integer
      For I = 0 To mPlayback.GetUpperBound(0)
        With mPlayback(I)
          If .TotalSeconds > 0 Then
            If .Position + tbStep.Value < .TotalSeconds Then
              .Position += tbStep.Value
            Else
              .Position = .TotalSeconds
            End If
          End If
        End With
      Next
      UpdateTimes()

    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "StepForward")
    End Try
  End Sub

  Public Sub StepBack()
    Try
      Dim I As Integer
      For I = 0 To mPlayback.GetUpperBound(0)
        With mPlayback(I)
          If .TotalSeconds > 0 Then
            ' Moving back clamps at 0. For example, position 2 with step 4 goes to 0.
            If .Position - tbStep.Value >= 0 Then
              .Position -= tbStep.Value
            Else
              .Position = 0
            End If
          End If
        End With
      Next
      UpdateTimes()

    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "StepBack")
    End Try
  End Sub
#End Region

  ''' <summary>
  ''' Only the active channel's volume follows the bar; other channels change through the volumes
  ''' dialog.
  ''' </summary>
  Private Sub tbVolume_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbVolume.ValueChanged
    Try
      If Not mfInitialized Then Exit Sub
      mPlayback(miChannel).Volume() = tbVolume.Value
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "tbVolume_ValueChanged")
    End Try

  End Sub

  ''' <summary>
  ''' The bar value is a percentage, so 150 gives a rate of 1.5; the designer range 5 to 200 maps to
  ''' 0.05 to 2.0. The rate is applied to every channel, skipping empty entries.
  ''' </summary>
  Private Sub tbPlaybackSpeed_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPlaybackSpeed.ValueChanged
    Dim dDuration As Double, iIndex As Integer, iValue As Integer
    Try
      If Not mfInitialized Then Exit Sub

      iValue = tbPlaybackSpeed.Value
      Dim I As Integer
      For I = 0 To mPlayback.GetUpperBound(0)
        iIndex = I
        If mPlayback(I) Is Nothing Then
        Else
          mPlayback(I).Rate = tbPlaybackSpeed.Value / 100
        End If

      Next
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "tbPlaybackSpeed_ValueChanged")
      CMMain.gLogger.Write("Index: " & iIndex.ToString() & ", Playback Speed: " _
          & iValue.ToString() & ", Duration: " & dDuration.ToString())
      RaiseEvent ErrorMsg("There was a problem setting the playback speed")
    End Try
  End Sub


  ''' <summary>
  ''' Stops only the listed channels; a Nothing list stops nothing.
  ''' </summary>
  Private Sub StopChannels(ByVal iMediaIndexs() As Integer)
    Try
      Dim I As Integer
      If iMediaIndexs IsNot Nothing Then
        For I = 0 To iMediaIndexs.GetUpperBound(0)
          mPlayback(iMediaIndexs(I)).StopPlayback()
        Next
      End If
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MediaController", "StopChannels")
    End Try
  End Sub


  ''' <summary>
  ''' Set before code changes a multi-play box itself, so the next CheckedChanged event is ignored
  ''' once.
  ''' </summary>
  Private mfIgnoreMultiChanged As Boolean
  ''' <summary>
  ''' Builds parallel arrays of track names and current volumes for the usable channels, and opens
  ''' the volumes dialog modally.
  ''' </summary>
  Private Sub linkVolumes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkVolumes.LinkClicked
    Dim vl As Volumes
    Dim iIndex As Integer
    Dim sTrackNames() As String = Nothing
    Dim iVolumes() As Integer = Nothing
    Dim I As Integer
    For I = 0 To mchkSelect.Count - 1
      If Not mchkSelect(I).Enabled Then
        Exit For
      ElseIf I > mPlayback.GetUpperBound(0) Then
        Exit For
      End If
      ReDim Preserve sTrackNames(iIndex)
      sTrackNames(iIndex) = ToolTip.GetToolTip(mchkSelect(I))
      ReDim Preserve iVolumes(iIndex)
      iVolumes(iIndex) = mPlayback(I).Volume
      iIndex += 1
    Next

    vl = New Volumes(sTrackNames, iVolumes)
    ' The dialog's VolumeChange events arrive while ShowDialog is open and are routed to
    ' VolumeChanged.
    AddHandler vl.VolumeChange, AddressOf VolumeChanged
    vl.ShowDialog(Me)
    RemoveHandler vl.VolumeChange, AddressOf VolumeChanged
    vl.Dispose()

  End Sub

  ''' <summary>
  ''' Sets one channel's volume from the dialog, which numbers the channels from 1. If it is the
  ''' active channel, the bar is moved too, and its ValueChanged handler writes the same value again.
  ''' </summary>
  Private Sub VolumeChanged(ByVal iChannel As Integer, ByVal iValue As Integer)
    iChannel -= 1
    mPlayback(iChannel).Volume = iValue
    If iChannel = Me.miChannel Then
      tbVolume.Value = iValue
    End If
  End Sub

  ''' <summary>
  ''' Takes effect only while the active channel is playing. Otherwise the tick is just remembered
  ''' for the next Play or PlayAll.
  ''' </summary>
  Private Sub chkMulti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMulti1.CheckedChanged, chkMulti2.CheckedChanged, chkMulti3.CheckedChanged, chkMulti4.CheckedChanged, chkMulti5.CheckedChanged, chkMulti6.CheckedChanged, chkMulti7.CheckedChanged, chkMulti8.CheckedChanged
    Try
      If mfIgnoreMultiChanged Then
        mfIgnoreMultiChanged = False
        Exit Sub
      End If
      If mPlayback(miChannel).Playing Then
        Dim chkMulti As Infragistics.Win.UltraWinEditors.UltraCheckEditor = sender
        ' The active channel's own box is ignored, so unchecking it cannot stop the main playback.
        If chkMulti.Tag = miChannel Then Exit Sub
        With mPlayback(chkMulti.Tag)
          ' Unchecking stops that channel. Checking copies the active position to it and starts
          ' it, so it joins in step.
          If Not chkMulti.Checked AndAlso .Playing Then .StopPlayback()
          If chkMulti.Checked Then
            .Position = mPlayback(miChannel).Position
            .PlayLast()
          End If

        End With
      End If
    Catch ex As Exception
      CMMain.gLogger.WriteException(ex, "MC", "chkMulti changed")
    End Try

  End Sub

  ''' <summary>
  ''' Reads the position of the first channel with a known length; before initialization the getter
  ''' falls through to 0. Setting moves only the channels long enough to reach the value, leaving
  ''' shorter ones in place.
  ''' </summary>
  Public Property Position() As Double
    Get
      If Not mfInitialized Then
      Else
        Dim I As Integer
        For I = 0 To mPlayback.GetUpperBound(0)
          If mPlayback(I).TotalSeconds > 0 Then
            Return mPlayback(I).Position
          End If
        Next
      End If
    End Get
    Set(ByVal Value As Double)
      If Not mfInitialized Then Exit Property
      Dim I As Integer
      For I = 0 To mPlayback.GetUpperBound(0)
        If mPlayback(I).TotalSeconds >= Value Then
          mPlayback(I).Position = Value

        End If
      Next
      UpdateTimes()

    End Set
  End Property

  ''' <summary>
  ''' True when any channel is playing, not only the active one.
  ''' </summary>
  Public ReadOnly Property Playing() As Boolean
    Get
      Dim I As Integer
      For I = 0 To mPlayback.GetUpperBound(0)
        If mPlayback(I).Playing Then Return True
      Next
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Reads and writes the step bar directly; a value outside its range is rejected by the TrackBar.
  ''' </summary>
  Public Property StepValue() As Integer
    Get
      Return tbStep.Value
    End Get
    Set(ByVal Value As Integer)
      tbStep.Value() = Value
    End Set
  End Property
End Class
