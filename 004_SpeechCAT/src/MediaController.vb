Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' Drives up to nine Windows Media Player controls from one set of buttons and sliders. Channel
''' numbers run from 0 to miChannelCount - 1. Channel 0 is the voice-track button, which has no
''' player. Channel n plays through mPlayback(n - 1) on wmp n. Initialize must run first. Until
''' mfInitialized is set, the Channel setter, UpdateTimes and most slider handlers do nothing.
''' Members that walk mPlayback expect it to hold at least one player.
''' </summary>
Public Class MediaController

#Region " Constants "

    '--------------------------------------------------------------------------
    Private Const mkiMaxChannelCount As Integer = 10

#End Region

#Region " Class Fields "

    '--------------------------------------------------------------------------
    Private miInitializeCount As Integer

#End Region

#Region " Events "


    '--------------------------------------------------------------------------
    Public Event ChannelChange(ByVal iChannel As Integer, _
                               ByVal sChannelName As String)

    '--------------------------------------------------------------------------
    Public Event ErrorMsg(ByVal sMesssge As String)

    '--------------------------------------------------------------------------
    Public Event TimeChange(ByVal sTime As String)

    '--------------------------------------------------------------------------
    Public Event Status(ByVal sMessage As String)

    '--------------------------------------------------------------------------
    Public Event Warning(ByVal sMessage As String)

    '--------------------------------------------------------------------------
    Public Event ScrollPositionChanged(ByVal smessage As String)

    '--------------------------------------------------------------------------
    Public Event SendPlay(ByVal smessage As String)

    '--------------------------------------------------------------------------
    Public Event SendPaused(ByVal smessage As String)

    '--------------------------------------------------------------------------
    Public Event ReadyToGo()

#End Region

#Region " Custom Members "

#Region " Attributes "


    '--------------------------------------------------------------------------
    Private mfNearEnd As Boolean

#End Region

#End Region

#Region " New "


    '--------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Try

            'Create control arrays
            mchkSelect = New ControlArrayCheck(chkVT, chk1, chk2, chk3, _
              chk4, chk5, chk6, chk7, chk8, chk9)

            ' mchkSelect index equals the channel number and the button's Tag, with chkVT at 0.
            ' mchkMulti is one shorter: box i carries Tag i and pairs with mPlayback(i), so
            ' chkMulti1 governs channel 1. The handlers below rely on both mappings.
            mchkMulti = New ControlArrayCheck(chkMulti1, chkMulti2, _
              chkMulti3, chkMulti4, chkMulti5, chkMulti6, chkMulti7, _
              chkMulti8, chkMulti9)

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", _
              "New")
        End Try

    End Sub

#End Region

#Region " Custom Members "

#Region " Declarations "


    '--------------------------------------------------------------------------
    Private mchkSelect As ControlArrayCheck
    Private mchkMulti As ControlArrayCheck


    '--------------------------------------------------------------------------
    Private mWMP As ControlArrayMedia
    ''' <summary>
    ''' Grown one element at a time by ProcessSoundFile. Element i is the player for channel i + 1,
    ''' and a stereo file fills two consecutive elements with the same file. It stays Nothing when
    ''' no file was found, which StopAll checks for.
    ''' </summary>
    Private mPlayback() As Playback

    '--------------------------------------------------------------------------
    Private miChannel As Integer
    ''' <summary>
    ''' Channel number of the first acquired file, one past the last channel used by the job's wave
    ''' files. ChannelToTrack compares against it to decide which file list a channel belongs to.
    ''' </summary>
    Private miFirstAcquiredChannel As Integer = -1
    Private miVideoChannel As Integer = -1
    ''' <summary>
    ''' After SetChannelCount this is the next free channel number: the number of players plus one
    ''' for channel 0. Two mono wave files take channels 1 and 2 and give a count of 3.
    ''' </summary>
    Private miChannelCount As Integer
    Private mJob As Job


    '--------------------------------------------------------------------------
    Private mfVoiceTrackPresent As Boolean
    ''' <summary>
    ''' Read only while SetChannelCount names acquired files, so it has to be set before Initialize.
    ''' </summary>
    Private mfBrowseMode As Boolean
    ''' <summary>
    ''' When set, HideChannels repacks the channel buttons, AdjustControlPositions moves the rows up
    ''' and the Channel setter skips hidden channels. When clear, the multi-play boxes and the All
    ''' Volumes link are used instead.
    ''' </summary>
    Private mfLightUI As Boolean
    ''' <summary>
    ''' Set by AdjustControlPositions when exactly one channel button was left visible and that
    ''' button has been hidden too.
    ''' </summary>
    Private mfOneChannel As Boolean
    Private mfMP3sAreTwoChannel As Boolean


    '--------------------------------------------------------------------------
    Private Const mkiStatusTimeCutoff As Integer = 147
    Private Const mkiStatusTimeBigWidth As Integer = 230
    Private Const mkiStatusTimeSmallWidth As Integer = 140
    Private Const mkiBalanceLeft As Integer = -100
    Private Const mkiBalanceRight As Integer = 100
    Private Const mkiBalanceCenter As Integer = 0
    ''' <summary>
    ''' Position of the last audio channel that was left. The Channel setter uses it when leaving
    ''' the voice track, which has no position of its own.
    ''' </summary>
    Private mdSavePosition As Double
    ''' <summary>
    ''' Set at the end of Initialize when there is no audio, otherwise by LocalReadyToGo. Until then
    ''' PlayAll and Play can start players without a current channel, and the UI handlers ignore
    ''' events raised while the controls are being set up.
    ''' </summary>
    Private mfInitialized As Boolean

#End Region

#Region " ReadOnly Properties "


    '--------------------------------------------------------------------------
    Public ReadOnly Property OneChannel() As Boolean
        Get
            Return mfOneChannel
        End Get
    End Property


#End Region

#Region " Procedures "


    '--------------------------------------------------------------------------
    Public Sub Initialize(ByVal sFile As String, _
      ByVal fVoiceTrackPresent As Boolean, _
      ByVal fLightUI As Boolean)

        Try

            ' The player array has to exist before SetChannelCount, because ProcessSoundFile hands
            ' mWMP(index) to each new player.
            mWMP = New ControlArrayMedia(wmp1, wmp2, wmp3, _
              wmp4, wmp5, wmp6, wmp7, wmp8, wmp9)


            ' Cached before SetChannelCount, which passes it to AcquiredIsStereo to decide whether
            ' an acquired file takes one channel or two.
            mfMP3sAreTwoChannel = gOptions.MP3sAreTwoChannel

            mfVoiceTrackPresent = fVoiceTrackPresent
            mfLightUI = fLightUI

            mJob = New Job(sFile)
            ' Loads every file into a player and enables the matching buttons. HideChannels must
            ' follow, since it derives visibility from the Enabled state set here.
            SetChannelCount()
            tbStep.Value = gOptions.MediaStep

            HideChannels()

            'The counter isn't working if there is only one channel. So, exit
            'this sub once the counter hits a certain point

            If miChannelCount <= 1 Then
                ' miChannelCount counts channel 0 too, so 1 or less means no file was loaded. The
                ' control is marked ready at once: no channel is selected, saved volumes and speed
                ' are not applied and ReadyToGo is not raised. The StopAll below returns early
                ' because mPlayback is still Nothing.
                If gfLogState Then gLogger.Write("one or fewer channels, Media Controller initialized.")
                mfInitialized = True
            Else
                If gfLogState Then gLogger.Write("more than one channel, SetChannelEndTimes called.")
                ' With audio present, readiness waits until the players report their durations.
                ' SetChannelEndTimes ends by calling LocalReadyToGo, which sets mfInitialized.
                SetChannelEndTimes()
            End If

            StopAll()

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "Initialize")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Public Sub SetChannelEndTimes()

        ' Starts the players silently and pumps Windows messages until each player with a
        ' non-empty file reports a non-zero TotalSeconds. It then stops them and finishes setup
        ' through LocalReadyToGo. The control is hidden for the whole wait and shown again just
        ' before that call.
        Try


            gLogger.Write("SetChannelEndTimes STARTS")


            Me.Visible = False
            Dim i As Integer
            ' Because mfInitialized is still False, PlayAll leaves the current channel at 0. Play
            ' then starts every player whose multi box PlayAll managed to check, without aligning
            ' positions. Muting first and then setting each volume to 0 keeps those players silent
            ' after the mute is lifted; LocalReadyToGo puts the saved volumes back.
            MuteAll(True)
            PlayAll()
            For i = 0 To mPlayback.GetUpperBound(0)
                mPlayback(i).Volume = 0
            Next
            MuteAll(False)
            Dim ReadyToGo As Boolean
            ' Up to 6001 passes with no sleep, so the limit counts message-pump rounds rather than
            ' time. DoEvents lets the player controls process their own events, after which
            ' TotalSeconds can become available. Channels whose FileSize is not above 0 are not
            ' waited for.
            For i = 0 To 6000
                System.Windows.Forms.Application.DoEvents()
                ReadyToGo = True
                For j As Integer = 0 To mPlayback.GetUpperBound(0)
                    If FileSize(mPlayback(j).File) > 0 Then
                        If mPlayback(j).TotalSeconds = 0 Then
                            ReadyToGo = False
                            Exit For
                        End If
                    End If

                Next
                If ReadyToGo Then
                    gLogger.Write("Media all good, Count is : " & i.ToString)
                    Exit For
                End If


            Next
            ' After a For loop runs to its end the counter is one past the bound. This logs 6001
            ' when some duration never arrived, and the pass number when all did.
            gLogger.Write("Media final count: " & i.ToString)
            StopAll()
            gLogger.Write("SetChannelEndTimes calling LocalReadyToGo")
            Me.Visible = True
            LocalReadyToGo()

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "SetChannelEndTimes")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Public Sub StopAll()

        Try

            ' mPlayback is Nothing until ProcessSoundFile has found at least one file.
            If mPlayback Is Nothing Then Exit Sub

            For i As Integer = 0 To mPlayback.GetUpperBound(0)
                ' Each player is stopped in its own Try, so one failing player does not keep the
                ' others from being stopped.
                Try
                    mPlayback(i).StopPlayback()
                Catch oException As Exception
                    gLogger.WriteException(oException, "MediaController", "StopAllInner")
                End Try
            Next

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "StopAll")
        End Try


    End Sub

    '--------------------------------------------------------------------------
    Public Sub LocalReadyToGo()
        Try


            StopAll()
            Dim i As Integer
            For i = 0 To mPlayback.GetUpperBound(0)
                mPlayback(i).StopPlayback()
                ' Restores the per-channel volume that Terminate saved under the same index,
                ' replacing the zero volume set in SetChannelEndTimes.
                mPlayback(i).Volume = gOptions.MediaVolume(i)

            Next

            ' Must be set before Channel is assigned, because the Channel setter does nothing
            ' while mfInitialized is False.
            mfInitialized = True
            ' Channel 1 is preferred. When its button is disabled (no file, or the light UI hid
            ' it), channel 0 is chosen, and in the light UI the setter then walks forward to the
            ' first visible button.
            If miChannelCount > 0 AndAlso mchkSelect(1).Enabled Then
                Channel = 1
            Else
                Channel = 0
            End If
            StopAll()
            AdjustControlPositions()
            ' With mfInitialized now True, a value different from the slider's current one raises
            ' ValueChanged. That handler applies the job's saved speed to every player as Value /
            ' 100.
            tbPlaybackSpeed.Value = mJob.PlaybackSpeed

            RaiseEvent ReadyToGo()
            ' Stops once more after the host's ReadyToGo handlers have run, so the control is left
            ' stopped whatever they started.
            StopAll()

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "ReadyToGo")
        End Try


    End Sub

    '--------------------------------------------------------------------------
    Private Sub AdjustControlPositions()

        ' Only for the light UI. Closes the gap left by hidden channel buttons by moving the time,
        ' channel and slider rows up by one shared amount.
        Try

            'This function is to only execute when the light UI option is being used.

            If Not mfLightUI Then Exit Sub

            'When there is just one channel, the line that has this check box is
            'removed. All the remaining controls need to be moved up accordingly.

            Dim iLineVisible As Integer
            Dim iHorizontal As Integer
            Dim iVisible As Integer
            Dim i As Integer

            ' iLineVisible ends as the Top of the highest-numbered visible button. After
            ' HideChannels has packed the buttons, this tells whether one or two rows remain.
            For i = 0 To miChannelCount - 1
                If mchkSelect(i).Visible Then
                    iHorizontal = i
                    iVisible += 1
                    iLineVisible = mchkSelect(i).Top
                End If
            Next

            ' A single visible channel needs no button, so it is hidden as well and the rows move
            ' to the very top.
            If iVisible = 1 Then
                mchkSelect(iHorizontal).Visible = False
                iLineVisible = -1
                mfOneChannel = True
            End If

            Dim iAdjust As Integer

            ' With the designer layout, lblTime.Top is 92 and chkVT.Height is 30. One row of
            ' buttons gives 92 - 30 - 5 = 57, putting lblTime at 35. No button gives 92, putting
            ' it at 0. Buttons on the second row (Top 44) leave everything in place. No visible
            ' button at all leaves iLineVisible at 0 and takes the 57 path.
            If iLineVisible = -1 Then
                iAdjust = lblTime.Top
            ElseIf iLineVisible = 0 Then
                iAdjust = lblTime.Top - chkVT.Height - 5
            Else
                Exit Sub
            End If

            lblTime.Top -= iAdjust
            lblChannel.Top -= iAdjust

            lblPlaybackSpeed.Top -= iAdjust
            tbPlaybackSpeed.Top -= iAdjust
            tbPlaybackSpeed.BringToFront()

            lblPosition.Top -= iAdjust
            tbPosition.Top -= iAdjust
            tbPosition.BringToFront()

            lblStep.Top -= iAdjust
            tbStep.Top -= iAdjust
            tbStep.BringToFront()

            lblVolume.Top -= iAdjust
            tbVolume.Top -= iAdjust
            tbVolume.BringToFront()

        Catch oException As Exception
            'Do Nothing
        End Try
    End Sub

    '--------------------------------------------------------------------------
    Private Sub HideChannels()

        Try

            'This function is to only execute when the light UI option is being used.

            If Not mfLightUI Then Exit Sub

            ' The voice-track button is shown only when the job has a voice track.
            chkVT.Visible = mfVoiceTrackPresent

            Dim i As Integer

            ' Walks channel numbers the way ProcessSoundFile assigns them: one per mono file and
            ' two per stereo file, starting after the voice track. Only stereo wave files can lose
            ' a side here; mono and acquired files keep the Enabled state SetChannelCount gave
            ' them.
            Dim iChannelTrack As Integer = 1

            With mJob

                For i = 1 To .WaveFileCount
                    If .IsStereo(i - 1) Then
                        If Not .DisplayLeft(i - 1) Then mchkSelect(iChannelTrack).Enabled = False
                        iChannelTrack += 1
                        If Not .DisplayRight(i - 1) Then mchkSelect(iChannelTrack).Enabled = False

                    End If
                    iChannelTrack += 1

                Next

                'Cycle through the array and make all the controller arrays invisible depending on the conditions

                For i = 0 To 9
                    ' A button is visible exactly when it is enabled, and in the light UI the
                    ' multi-play boxes are never used. The Count checks matter because mchkMulti
                    ' holds nine boxes against mchkSelect's ten.
                    If i < mchkSelect.Count Then mchkSelect(i).Visible = mchkSelect(i).Enabled
                    If i < mchkMulti.Count Then
                        mchkMulti(i).Enabled = False
                        mchkMulti(i).Visible = False
                    End If
                Next

                ' Collects the indexes of visible buttons in ascending order, growing the array by
                ' one slot each time.
                Dim aiVisibleIndex() As Integer = Nothing

                ' Adding the visible channels to an array

                For i = 0 To 9
                    If mchkSelect(i).Visible Then
                        If aiVisibleIndex Is Nothing Then
                            ReDim aiVisibleIndex(0)
                        Else
                            ReDim Preserve aiVisibleIndex(aiVisibleIndex.GetLength(0))
                        End If
                        aiVisibleIndex(aiVisibleIndex.GetUpperBound(0)) = i
                    End If
                Next

                ' Slots for a 5 by 2 grid. Visible buttons are packed into it in order and
                ' relabeled 1, 2, 3 and so on, while their Tags keep the real channel numbers.
                ' Visible buttons 0, 1 and 3 land at (2,0), (50,0) and (98,0) with texts 1, 2 and
                ' 3, so the voice-track button is relabeled too when shown.
                Dim aiLeftPosition() As Integer = {2, 50, 98, 146, 194, 2, 50, 98, 146, 194}
                Dim aiTopPosition() As Integer = {0, 0, 0, 0, 0, 44, 44, 44, 44, 44}

                Dim iVisibleIndex As Integer

                If aiVisibleIndex IsNot Nothing Then
                    For i = 0 To 9
                        mchkSelect(aiVisibleIndex(iVisibleIndex)).Left = aiLeftPosition(i)
                        mchkSelect(aiVisibleIndex(iVisibleIndex)).Top = aiTopPosition(i)
                        mchkSelect(aiVisibleIndex(iVisibleIndex)).Text = (i + 1).ToString ' Index starts at 1
                        iVisibleIndex += 1
                        If iVisibleIndex > aiVisibleIndex.GetUpperBound(0) Then Exit For
                    Next
                End If

            End With

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "HideChannels")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Public Sub Terminate()

        Try

            ' Volumes are read before the players are stopped and are stored per playback index,
            ' the index LocalReadyToGo reads them back from. The step is saved to the options and
            ' the speed into the job.
            If gOptions IsNot Nothing Then
                For i As Integer = 0 To mPlayback.GetUpperBound(0)
                    gOptions.MediaVolume(i) = mPlayback(i).Volume
                Next

                StopAll()

                gOptions.MediaStep = tbStep.Value
                mJob.PlaybackSpeed = tbPlaybackSpeed.Value

            ElseIf gOptions Is Nothing AndAlso Not mPlayback Is Nothing Then
                StopAll()
                mJob.PlaybackSpeed = tbPlaybackSpeed.Value

            Else
                gLogger.Write("Options and Playback are both not set to an instance of an object")
            End If

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "Terminate")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Private Sub ProcessSoundFile(ByRef iChannel As Integer, _
        ByVal fIsStereo As Boolean, _
        ByVal sFileName As String, _
        ByVal sTrackName As String)

        Try

            'A playback array is initialized to the amount of sound files there are
            'so there might be empty elements left over when the controls are hidden.

            ' Only execute if file exist

            If System.IO.File.Exists(sFileName) Then

                ' iChannel is ByRef and is advanced past every channel this file takes: one for
                ' mono, two for stereo. It is left untouched when the file is missing, so later
                ' files take the freed channel numbers. The player index is always channel - 1.
                Dim iIndex As Integer = iChannel - 1

                ' Grows the array to exactly this index. Channels are only passed in increasing
                ' order, so no element is skipped.
                ReDim Preserve mPlayback(iIndex)
                mPlayback(iIndex) = New PlaybackWMP(mWMP(iIndex), Nothing, Nothing, Nothing)

                'Is Mono...
                If Not fIsStereo Then
                    mPlayback(iIndex).SetLastFile(sFileName, False, False)
                    ToolTip.SetToolTip(mchkSelect(iChannel), sTrackName)
                    gLogger.Write("Track: " & sTrackName & ", " & sFileName)
                Else
                    'Is Stereo...
                    mPlayback(iIndex).SetLastFile(sFileName, True, True)
                    ToolTip.SetToolTip(mchkSelect(iChannel), MultiTrackRecorder.FirstChannel(sTrackName, mfLightUI))
                    gLogger.Write("Track: " & MultiTrackRecorder.FirstChannel(sTrackName, mfLightUI) & ", " & sFileName)

                    'Increment the array... adding the second channel manually...
                    iIndex += 1
                    ' These increments keep the caller's iChannel in step with the second player.
                    ' The miChannelCount increments are overwritten when SetChannelCount assigns
                    ' it from iChannel.
                    iChannel += 1
                    miChannelCount += 1
                    ReDim Preserve mPlayback(iIndex)
                    mPlayback(iIndex) = New PlaybackWMP(mWMP(iIndex), Nothing, Nothing, Nothing)
                    ' The second player opens the same file as the first. The two calls differ
                    ' only in the third argument, True for the first channel and False for this
                    ' one.
                    mPlayback(iIndex).SetLastFile(sFileName, True, False)
                    ToolTip.SetToolTip(mchkSelect(iChannel), MultiTrackRecorder.SecondChannel(sTrackName, mfLightUI))
                    gLogger.Write("Track: " & MultiTrackRecorder.SecondChannel(sTrackName, mfLightUI) & ", " & sFileName)

                End If

                iChannel += 1
                miChannelCount += 1

            End If

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "ProcessSoundFile")
        End Try


    End Sub

    '--------------------------------------------------------------------------
    Private Sub SetChannelCount()

        Try

            Dim i As Integer
            ' Channel numbers start at 1 because 0 is the voice track. Wave files take channels
            ' first, then acquired files. Both loops stop once channel 10 would be reached, the
            ' size of the button array.
            Dim iChannel As Integer = 1
            With mJob

                ' Add Voicetrack as channel 0

                ToolTip.SetToolTip(mchkSelect(0), "Voice Track")

                For i = 0 To .WaveFileCount - 1
                    If iChannel = mkiMaxChannelCount Then Exit For
                    ProcessSoundFile(iChannel, .IsStereo(i), .WaveFile(i), .TrackName(i))
                Next

                ' Example: one stereo wave file takes channels 1 and 2, so acquired files start at
                ' 3. A mono acquired file then takes channel 3 and miChannelCount becomes 4.
                miFirstAcquiredChannel = iChannel

                For i = 0 To .AcquiredFileCount - 1
                    If iChannel = mkiMaxChannelCount Then Exit For
                    ' In browse mode acquired tracks are named by position and upper-cased file
                    ' name, such as File 1 (A.WAV); otherwise just Acquired File 1. These names
                    ' become tooltips and, through them, lblChannel and the ChannelChange text.
                    ProcessSoundFile(iChannel, _
                      .AcquiredIsStereo(i, mfMP3sAreTwoChannel), _
                      .AcquiredFile(i), _
                      If(mfBrowseMode, "File " & (i + 1).ToString & " (" & _
                        System.IO.Path.GetFileName(.AcquiredFile(i)).ToUpper & ")", _
                        "Acquired File " & (i + 1).ToString))
                Next

            End With

            miChannelCount = iChannel

            ' chKSelect(0) = Voicetrack checkbox

            mchkSelect(0).Enabled = mfVoiceTrackPresent

            ' Buttons for channels that received a player are enabled and the rest stay disabled.
            ' With miChannelCount 4, buttons 1 to 3 are enabled.
            For i = 1 To mchkSelect.Count - 1
                mchkSelect(i).Enabled = i < miChannelCount
            Next

            If miChannelCount >= 2 Then mchkMulti(0).Enabled = True

            ' Outside the light UI, with more than one audio channel, the volume link appears and
            ' multi box i is enabled for each player index below miChannelCount - 1. A count of 4
            ' enables boxes 0 to 2. In the light UI HideChannels later disables them all.
            If Not mfLightUI AndAlso miChannelCount > 2 Then
                linkVolumes.Visible = True

                For i = 0 To mchkMulti.Count - 1
                    mchkMulti(i).Enabled = i < miChannelCount - 1
                Next
            End If


        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "SetChannelCount")
        End Try

    End Sub

#End Region

#Region " Properties "


    '--------------------------------------------------------------------------
    Public ReadOnly Property ChannelCount() As Integer
        Get
            Return miChannelCount
        End Get
    End Property

    '--------------------------------------------------------------------------
    Public Sub SliderMoved(ByVal iSliderPosiiton As Integer)

        ' A host slider position up to 147 shrinks lblTime to 140 pixels, and anything larger
        ' widens it to 230. The width is only written when it differs.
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

    '--------------------------------------------------------------------------
    Private Function ChannelToTrack(ByVal iChannel As Integer, ByRef fLeft As Boolean) As Integer

        'Iterates over the job's files counting channels.

        'Steps through each job file and counts until the correct file is found.
        'Returns the index of the file, or -1 for the video channel.

        Dim i As Integer
        ' Wave channels return the wave file index; acquired channels return the acquired index
        ' plus miFirstAcquiredChannel. fLeft is True for a mono file or a stereo file's first
        ' channel, and False for its second. With wave files stereo then mono, channel 1 gives 0
        ' and True, channel 2 gives 0 and False, and channel 3 gives 1 and True. A channel that
        ' matches nothing returns 0.
        With mJob

            If iChannel = miVideoChannel Then
                ChannelToTrack = -1
                Exit Function
            End If

            'Determine if channel is for acquired file
            If iChannel >= miFirstAcquiredChannel Then
                'Adjust for base channels
                iChannel -= miFirstAcquiredChannel
                For i = 0 To .AcquiredFileCount
                    fLeft = True
                    If iChannel = 0 Then
                        ChannelToTrack = i + miFirstAcquiredChannel
                        Exit Function
                    End If
                    iChannel -= 1

                    If .AcquiredIsStereo(i, mfMP3sAreTwoChannel) Then
                        fLeft = False
                        If iChannel = 0 Then
                            ChannelToTrack = i + miFirstAcquiredChannel
                            Exit Function
                        End If
                        iChannel -= 1
                    End If
                Next
            Else
                'Base Files
                'Adjust for the voice track file. 
                iChannel -= 1
                For i = 0 To .WaveFileCount
                    fLeft = True
                    If iChannel = 0 Then
                        ChannelToTrack = i
                        Exit Function
                    End If
                    iChannel -= 1
                    If .IsStereo(i) Then
                        fLeft = False
                        If iChannel = 0 Then
                            ChannelToTrack = i
                            Exit Function
                        End If
                        iChannel -= 1
                    End If
                Next

            End If
        End With

    End Function

    '--------------------------------------------------------------------------
    Public Property Channel() As Integer
        Get
            Return miChannel
        End Get
        Set(ByVal Value As Integer)

            ' Does nothing before initialization. Otherwise it records and stops what was playing,
            ' selects the new channel, and updates the sliders and labels. It raises ChannelChange
            ' and, unless the new channel is the voice track, moves that channel's player to the
            ' old position and restarts only that player if anything had been playing.
            If mfInitialized Then

                Dim iOldChannel As Integer = miChannel

                Dim aiMediaIndexes() As Integer = Nothing
                Dim fWasPlaying As Boolean = IsPlaying(aiMediaIndexes)

                'Turn on the hourglass
                If Not Me.ParentForm Is Nothing AndAlso Me.ParentForm.Visible Then _
                  Me.ParentForm.Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' Keeps the position of the channel being left, so that leaving the voice track
                ' later can resume there.
                If miChannel > 0 Then
                    mdSavePosition = mPlayback(miChannel - 1).Position
                End If

                'Force change to visible channel
                If mfLightUI Then
                    ' Skips forward to the next visible button, wrapping to 0. With buttons 0 and
                    ' 3 visible, a Value of 1 becomes 3.
                    Do Until mchkSelect(Value).Visible
                        Value += 1
                        If Value >= mchkSelect.Count Then Value = 0
                    Loop
                End If

                'Then change the channel IMMEDIATELY
                miChannel = Value

                'Then stop playback and mirror any changes to the LED Box...

                If Not mchkSelect(miChannel).Checked Then mchkSelect(miChannel).Checked = True
                ' miChannel is already set when the box is checked, so chk_CheckedChanged only
                ' unchecks the other buttons and does not assign Channel again. Every player that
                ' was playing is stopped, not only the old channel's.
                If fWasPlaying Then StopChannels(aiMediaIndexes)

                'Uncheck all of the multi channel checkboxes

                For i As Integer = 0 To mchkMulti.Count - 1
                    Dim chk As UltraCheckEditor = mchkMulti(i)
                    If chk.Checked Then
                        ' The flag stops chkMulti_CheckedChanged from acting on this change made
                        ' in code. It is set per box because the handler clears it on each event
                        ' it swallows.
                        mfIgnoreMultiChanged = True
                        chk.Checked = False
                    End If
                    chk = Nothing
                Next

                ' The voice track has no player, so the position, speed and volume controls are
                ' disabled. If setting tbVolume changes its value, ValueChanged fires and returns
                ' at once for channel 0.
                If miChannel = 0 Then
                    lblPlaybackSpeed.Enabled = False
                    tbPlaybackSpeed.Enabled = False
                    lblPosition.Enabled = False
                    tbPosition.Enabled = False
                    lblTime.Enabled = False
                    lblVolume.Text = "Volume (VT):"
                    lblVolume.Enabled = False ' vt does not have volume control
                    tbVolume.Value = tbVolume.Maximum
                    tbVolume.Enabled = False
                Else

                    lblPlaybackSpeed.Enabled = True
                    tbPlaybackSpeed.Enabled = True
                    lblPosition.Enabled = True
                    tbPosition.Enabled = True
                    lblTime.Enabled = True

                    'Only change the label if the ligth UI option is not being used
                    If Not mfLightUI Then
                        lblVolume.Text = "Volume (CH " & miChannel.ToString & "):"
                    Else
                        lblVolume.Text = "Volume:"
                    End If
                    lblVolume.Enabled = True
                    ' When this differs from the slider's value, tbVolume_ValueChanged fires and
                    ' writes the same volume back to the player.
                    tbVolume.Value = mPlayback(miChannel - 1).Volume
                    tbVolume.Enabled = True

                End If

                ' The tooltip holds the track name given in ProcessSoundFile, so both the label
                ' and the event carry it.
                lblChannel.Text = ToolTip.GetToolTip(mchkSelect(miChannel))

                RaiseEvent ChannelChange(miChannel, ToolTip.GetToolTip(mchkSelect(miChannel)))

                ' Nothing plays on the voice track, so the position and playback steps below are
                ' skipped.
                If miChannel = 0 Then
                    'Turn off the hourglass
                    If Not Me.ParentForm Is Nothing AndAlso Me.ParentForm.Visible Then _
                      Me.ParentForm.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Property
                End If

                Dim fIsLeft As Boolean

                ChannelToTrack(miChannel, fIsLeft)

                Dim dWillBePositionDown As Double

                ' Coming from another audio channel, that channel's current position is used.
                ' Coming from the voice track, the position saved when it was entered is used.
                ' Going from channel 1 at 42 s to the voice track and then to channel 2, channel 2
                ' starts at 42 s if its file is longer.
                If iOldChannel > 0 Then
                    dWillBePositionDown = mPlayback(iOldChannel - 1).Position
                Else
                    dWillBePositionDown = mdSavePosition
                End If

                With mPlayback(miChannel - 1)
                    If Strings.Right(.FileName, 3).ToUpper = "ASF" Then

                        'Before this was implemented the com component XPMedia was
                        'used to get the duration of media files. It is now no longer used
                        'so no ASF media is acquired at all. This code should no longer
                        'execute, but just in case it does, set everything back to normal.

                        lblPlaybackSpeed.Enabled = False
                        tbPlaybackSpeed.Enabled = False
                        lblChannel.ForeColor = System.Drawing.Color.Red
                    Else
                        lblChannel.ForeColor = System.Drawing.Color.Black
                    End If

                    'Move the other channels to the current channel
                    'positions before playing...

                    If .Position <> dWillBePositionDown Then

                        ' A position past this file's length is not applied, so a shorter file
                        ' keeps its own position.
                        If dWillBePositionDown < .TotalSeconds Then
                            .Position = dWillBePositionDown
                        End If

                    End If

                    'Play the file IMMEDIATELY

                    If fWasPlaying Then
                        ' Only the new channel resumes; players that had been playing alongside
                        ' the old channel stay stopped.
                        .PlayLast()
                        timerUpdateTimes.Enabled = True
                    End If

                    ' When the timer is not running, the display is refreshed once here.
                    If Not timerUpdateTimes.Enabled Then UpdateTimes()

                    'Turn off the hourglass
                    If Not Me.ParentForm Is Nothing AndAlso Me.ParentForm.Visible Then _
                      Me.ParentForm.Cursor = System.Windows.Forms.Cursors.Default
                End With
            End If

        End Set
    End Property

    '--------------------------------------------------------------------------
    Private Function IsPlaying(ByRef iMediaIndexs() As Integer) As Boolean
        ' Appends the index of every playing player to the ByRef array, growing it one slot at a
        ' time. The array is left as passed in when nothing plays; callers hand it to
        ' StopChannels.
        Dim iPlayingCount As Integer
        For i As Integer = 0 To mPlayback.GetUpperBound(0)
            If mPlayback(i).Playing Then
                ReDim Preserve iMediaIndexs(iPlayingCount)
                iMediaIndexs(iPlayingCount) = i
                iPlayingCount += 1
            End If
        Next
        Return iPlayingCount > 0
    End Function

    '--------------------------------------------------------------------------
    Public Sub PlayAll()

        Dim aiMediaIndexes() As Integer = Nothing

        ' No warning during setup, since SetChannelEndTimes calls this while the current channel
        ' is still 0.
        If miChannel = 0 AndAlso mfInitialized Then
            RaiseEvent Warning("You are on the voice track.")
        Else
            RaiseEvent Status("")
        End If

        If IsPlaying(aiMediaIndexes) Then
            StopChannels(aiMediaIndexes)
        End If

        'Cause a channel multi change

        ' Channel 1 should always be enabled so no need to check for enable

        If mchkSelect(1).Enabled Then

            ' After initialization, checking channel 1 raises chk_CheckedChanged, which switches
            ' to channel 1 when it is not current. Play then aligns every started player to
            ' channel 1's position.
            mchkSelect(1).Checked = True

            Dim i As Integer

            For i = 0 To mchkMulti.Count - 1
                Dim chk As UltraCheckEditor = mchkMulti(i)
                If Not chk.Enabled Then Exit For
                If Not chk.Checked Then

                    ' Boxes are checked in order until the first disabled one. The flag keeps the
                    ' multi handler from starting players one by one, so Play below starts them
                    ' all.
                    mfIgnoreMultiChanged = True
                    chk.Checked = True
                End If
                chk = Nothing
            Next

            Play()
            RaiseEvent SendPlay("")

        End If

    End Sub

    '--------------------------------------------------------------------------
    Public Sub Play()
        Try

            If miChannel = 0 AndAlso mfInitialized Then Exit Sub
            RaiseEvent Status("Play Channel " & miChannel.ToString & ".")
            ' A channel sitting at its very end, which UpdateTimes arranges after playback runs
            ' out, is rewound to 0 before playing.
            If mfInitialized AndAlso mPlayback(miChannel - 1).Position = mPlayback(miChannel - 1).TotalSeconds Then _
              mPlayback(miChannel - 1).Position = 0
            For i As Integer = 0 To mPlayback.GetUpperBound(0)
                If Not mPlayback(i).Playing Then
                    ' Plays the current channel plus every player whose multi box is checked.
                    ' Players already playing are left alone and keep their positions.
                    If i = miChannel - 1 OrElse mchkMulti(i).Checked Then
                        If miChannel <> 0 Then
                            ' Each newly started player copies the current channel's position so
                            ' they play in sync. With channel 0 current, which only happens during
                            ' setup, positions are not touched.
                            mPlayback(i).Position = mPlayback(miChannel - 1).Position
                        End If
                        mPlayback(i).PlayLast()
                    End If

                End If
            Next
            RaiseEvent SendPlay("")
            ' The timer, ticking every 1000 ms, keeps lblTime and tbPosition current. It stays off
            ' during setup.
            timerUpdateTimes.Enabled = mfInitialized
        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "Play")
            RaiseEvent ErrorMsg("There was a problem playing the channel.")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Public Sub PauseResume()

        ' The current channel's own player decides between pausing and playing; on the voice track
        ' nothing happens.
        If miChannel = 0 Then Exit Sub

        If mPlayback(miChannel - 1).Playing Then
            Pause()
            RaiseEvent SendPaused("")
        Else
            Play()
            RaiseEvent SendPlay("")
        End If
    End Sub

    '--------------------------------------------------------------------------
    Public Sub Pause()
        Try

            ' Stops every player, including ones started through the multi boxes.
            StopAll()
            RaiseEvent SendPaused("")
        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "Pause")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Public Sub SwitchChannel()

        Try

            ' Cycles 1, 2 and so on up to the last audio channel, then to the voice track when
            ' present, otherwise back to 1. With miChannelCount 4, channel 3 goes to 0 or 1, and
            ' channel 0 goes to 1. In the light UI the Channel setter may move further to a
            ' visible button.
            If miChannel + 1 >= miChannelCount Then
                If mfVoiceTrackPresent Then
                    Channel = 0
                ElseIf miChannelCount >= 2 Then
                    Channel = 1
                End If
            Else
                Channel = Channel + 1
            End If

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "SwitchChannel")
            RaiseEvent ErrorMsg("There was a problem switching the channel.")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Private Sub MuteAll(ByVal fMute As Boolean)
        Try
            ' One Try covers the whole loop, so an error leaves the remaining players at their old
            ' mute state.
            For i As Integer = 0 To mPlayback.GetUpperBound(0)
                mPlayback(i).Mute = fMute
            Next
        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "MuteAll")
        End Try
    End Sub

    '--------------------------------------------------------------------------
    Private Sub UpdateTimes()

        Try

            If Not mfInitialized Then Exit Sub
            If miChannel = 0 Then Exit Sub

            ' Only the current channel's player is read; the other players are not consulted.
            Dim dTotalSeconds As Double = mPlayback(miChannel - 1).TotalSeconds
            Dim dCurrentSeconds As Double = mPlayback(miChannel - 1).Position

            If dCurrentSeconds > 0 Then
                'Is the audio scrolled near the end? WMP will often report 0.5 seconds less than duration
                'since the last audio played doesn't include the complete final second of audio
                If dTotalSeconds - dCurrentSeconds < 2 Then
                    'If the audio is near the end and playing, set mfNearEnd so the
                    'position can be moved to the end once playback stops
                    If Not mfNearEnd AndAlso mPlayback(miChannel - 1).Playing Then
                        ' mfNearEnd carries the near-end state between timer ticks, so a later
                        ' tick can see that playback ran out.
                        mfNearEnd = True
                    End If
                Else
                    mfNearEnd = False
                End If
            ElseIf dCurrentSeconds = 0 Then
                ' A zero position after being near the end, with the player stopped, is taken as
                ' playback having run out. The position is set to the end so the display shows the
                ' full time, and Play then rewinds it.
                If mfNearEnd Then
                    If Not mPlayback(miChannel - 1).Playing Then

                        'If near the end and stopped playing then set the position to the end
                        mPlayback(miChannel - 1).Position = mPlayback(miChannel - 1).TotalSeconds
                        mfNearEnd = False
                    End If

                End If
            End If

            'The Garrozo formatted string works better for calculations

            Dim sTime As String = GarrozoTime
            ' Both times are built by adding seconds to midnight and formatting as HH:mm:ss, so
            ' 3725 seconds shows as 01:02:05.
            Dim sLong As String = Format(DateAdd(Microsoft.VisualBasic.DateInterval.Second, dTotalSeconds, CDate("00:00:00")), "HH:mm:ss")
            lblTime.Text = sTime & " / " & sLong

            If dTotalSeconds > 0 Then
                ' Percent of the file played, truncated: 45 of 180 seconds gives 25. Setting Value
                ' in code does not raise tbPosition's Scroll event, so this does not re-seek the
                ' players.
                tbPosition.Value = Int(100 * mPlayback(miChannel - 1).Position / dTotalSeconds)
            End If

            RaiseEvent TimeChange(sTime)

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "UpdateTimes")
            RaiseEvent ErrorMsg("There was a problem updating media controller's time.")
        End Try

    End Sub

#End Region

#Region " Control Event Hanlders "


    '--------------------------------------------------------------------------
    Private Sub timerUpdateTimes_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerUpdateTimes.Tick
        ' Runs every 1000 ms while Play or the Channel setter has the timer enabled.
        UpdateTimes()
    End Sub

    '--------------------------------------------------------------------------
    Private Sub chk_CheckedChanged(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) _
                               Handles chkVT.CheckedChanged, chk1.CheckedChanged, chk2.CheckedChanged, chk3.CheckedChanged, chk4.CheckedChanged, chk5.CheckedChanged, chk6.CheckedChanged, chk7.CheckedChanged, chk8.CheckedChanged, chk9.CheckedChanged
        Try
            If Not mfInitialized Then Exit Sub


            Dim chkSender As UltraCheckEditor

            ' Makes the channel buttons behave like option buttons. The Tag strings are converted
            ' when compared with integers, so chk3 with Tag 3 selects channel 3. Unchecking a
            ' button does nothing, and the unchecks below raise this handler again with Checked
            ' False.
            chkSender = sender
            If chkSender.Checked Then
                Dim i As Integer
                For i = 0 To miChannelCount - 1
                    If i <> chkSender.Tag Then
                        mchkSelect(i).Checked = False
                    End If
                Next
                ' Skipped when the Channel setter itself checked the box, because miChannel
                ' already equals the Tag then.
                If Channel <> chkSender.Tag Then Channel = chkSender.Tag
            End If

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "chk_CheckedChanged")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Private Sub tbPosition_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPosition.Scroll
        Try
            If Not mfInitialized Then
                Exit Sub
            End If

            For i As Integer = 0 To mPlayback.GetUpperBound(0)
                Dim pb As PlaybackWMP
                pb = mPlayback(i)
                ' Every player with a known length moves to the same fraction of its own length.
                ' At 25, a 200-second file goes to 50 s and a 120-second file to 30 s. Players
                ' without a length yet are left alone.
                If pb.TotalSeconds > 0 Then
                    pb.Position = pb.TotalSeconds * tbPosition.Value / 100
                    'Only send this for the last media in the array
                    If i = mPlayback.GetUpperBound(0) Then
                        ' The host receives the fraction reached by the last player, for example
                        ' 0.25, but only when that player has a length.
                        RaiseEvent ScrollPositionChanged(mPlayback(i).Position / mPlayback(i).TotalSeconds)
                    End If
                End If
                pb = Nothing
            Next
            UpdateTimes()
        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "tbPosition_Scroll")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Public Sub PlayBackspeedFaster()

        Try

            With tbPlaybackSpeed

                If Not .Enabled Then
                    RaiseEvent ErrorMsg("Playback speed can not be adjusted on this channel.")
                    Exit Sub
                End If


                ' Steps by mkiMaxChannelCount, 10 points on the 5 to 200 scale;
                ' tbPlaybackSpeed_ValueChanged turns the value into a rate of Value / 100. A value
                ' of 195 goes to 200, the maximum.
                If .Value + mkiMaxChannelCount <= .Maximum Then
                    .Value += mkiMaxChannelCount
                Else
                    .Value = .Maximum
                End If
            End With
        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "PlayBackspeedFaster")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Public Sub PlayBackSpeedSlower()

        Try

            With tbPlaybackSpeed

                If Not .Enabled Then
                    RaiseEvent ErrorMsg("Playback speed can not be adjusted on this channel.")
                    Exit Sub
                End If

                ' Same step downwards, clamped at 5: a value of 12 goes to 5, a rate of 0.05.
                If .Value - mkiMaxChannelCount >= .Minimum Then
                    .Value -= mkiMaxChannelCount
                Else
                    .Value = .Minimum
                End If
            End With
        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "PlaybackSpeedSlower")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Public Sub VolumeDown(ByVal fMute As Boolean)

        Try

            With tbVolume

                If Not .Enabled Then
                    RaiseEvent ErrorMsg("Volume can not be adjusted on this channel.")
                    Exit Sub
                End If

                ' tbVolume runs from 0 to 100 and the step is mkiBalanceRight, 100. One press
                ' therefore always lands on 0, muting or not.
                If fMute Then
                    .Value = .Minimum
                ElseIf .Value - mkiBalanceRight >= .Minimum Then
                    .Value -= mkiBalanceRight
                Else
                    .Value = .Minimum
                End If

            End With

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "VolumeDown")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Public Sub VolumeUp()

        Try

            With tbVolume

                If Not .Enabled Then
                    RaiseEvent ErrorMsg("Volume can not be adjusted on this channel.")
                    Exit Sub
                End If

                ' With the same step of 100, any value goes straight to 100. The ValueChanged
                ' handler applies it to the current player.
                If .Value + mkiBalanceRight <= .Maximum Then
                    .Value += mkiBalanceRight
                Else
                    .Value = .Maximum
                End If

            End With

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "VolumeUp")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Public Property GarrozoTime() As String
        Get
            Try

                ' During setup with audio present, player 0 supplies the time. After setup it
                ' comes from the current channel's player when its position is above 0. Every
                ' other case, including the voice track, gives 00:00:00.
                If Not mfInitialized AndAlso miChannelCount >= 2 Then

                    Dim dPosition As Double = mPlayback(0).Position
                    Return Format(DateAdd(Microsoft.VisualBasic.DateInterval.Second, dPosition, CDate("00:00:00")), "HH:mm:ss")

                ElseIf mfInitialized AndAlso miChannel > 0 AndAlso _
                  mPlayback(miChannel - 1).Position > 0 Then

                    Dim dPosition As Double = mPlayback(miChannel - 1).Position
                    Return Format(DateAdd(Microsoft.VisualBasic.DateInterval.Second, dPosition, CDate("00:00:00")), "HH:mm:ss")

                Else
                    Return ("00:00:00")
                End If

            Catch oException As Exception
                gLogger.WriteException(oException, "MediaController", "GarrozoTime")
            End Try

            Return ("00:00:00")

        End Get
        Set(ByVal Value As String)
            Try
                If Not mfInitialized Then Exit Property
                If miChannel = 0 Then Exit Property
                ' The value is parsed as a time of day and turned into seconds since midnight, so
                ' 00:01:30 gives 90. Text that CDate cannot parse throws, and the exception is
                ' only logged.
                Dim dPosition As Double = DateDiff(DateInterval.Second, CDate("00:00:00"), CDate(Value))

                ' Only the current channel moves; other players keep their positions until Play
                ' aligns them.
                If dPosition <= mPlayback(miChannel - 1).TotalSeconds Then
                    mPlayback(miChannel - 1).Position = dPosition
                    UpdateTimes()
                End If
            Catch oException As Exception
                gLogger.WriteException(oException, "MediaController", "GarrozoTime")
            End Try

        End Set
    End Property

    '--------------------------------------------------------------------------
    Public ReadOnly Property TotalSeconds() As Double
        Get
            Try
                ' 0 during setup and on the voice track.
                If Not mfInitialized OrElse miChannel = 0 Then Return 0
                Return mPlayback(miChannel - 1).TotalSeconds
            Catch oException As Exception
                gLogger.WriteException(oException, "MediaController", "TotalSeconds")
            End Try
            Return 0
        End Get
    End Property

    '--------------------------------------------------------------------------
    Public Sub StepForward()

        Try
            For iIndex As Integer = 0 To mPlayback.GetUpperBound(0)
                Dim pb As PlaybackWMP
                pb = mPlayback(iIndex)

                ' Every player with a known length moves by tbStep.Value seconds (1 to 10 on that
                ' slider), stopping at the end. At 98 of 100 seconds with a step of 4, the result
                ' is 100.
                If pb.TotalSeconds > 0 Then
                    If pb.Position + tbStep.Value < pb.TotalSeconds Then
                        pb.Position += tbStep.Value
                    Else
                        pb.Position = pb.TotalSeconds
                    End If

                    If iIndex = mPlayback.GetUpperBound(0) Then
                        RaiseEvent ScrollPositionChanged(mPlayback(iIndex).Position / mPlayback(iIndex).TotalSeconds)
                    End If
                End If

                pb = Nothing
            Next iIndex

            UpdateTimes()

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "StepForward")
        End Try
    End Sub

    '--------------------------------------------------------------------------
    Public Sub StepBack()

        Try
            For iIndex As Integer = 0 To mPlayback.GetUpperBound(0)
                Dim pb As PlaybackWMP
                pb = mPlayback(iIndex)
                Dim dPosition As Double = pb.Position
                If pb.TotalSeconds > 0 Then
                    ' Backward steps stop at 0: stepping 4 back from 3 seconds gives 0.
                    If dPosition - tbStep.Value >= 0 Then
                        pb.Position -= tbStep.Value
                    Else
                        pb.Position = 0
                    End If

                    If iIndex = mPlayback.GetUpperBound(0) Then
                        RaiseEvent ScrollPositionChanged(pb.Position / pb.TotalSeconds)
                    End If
                End If
                pb = Nothing
            Next iIndex

            UpdateTimes()

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "StepBack")
        End Try
    End Sub

    '--------------------------------------------------------------------------
    Private Sub tbVolume_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVolume.ValueChanged

        Try
            If Not mfInitialized OrElse miChannel = 0 Then Exit Sub
            ' Only the current channel's player changes; other channels' volumes are set through
            ' the All Volumes dialog.
            mPlayback(miChannel - 1).Volume = tbVolume.Value
        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "tbVolume_ValueChanged")
        End Try
    End Sub

    '--------------------------------------------------------------------------
    Private Sub tbPlaybackSpeed_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPlaybackSpeed.ValueChanged

        Dim iPlaybackSpeed As Integer
        Dim index As Integer
        Dim nDuration As Double
        Try
            If Not mfInitialized Then Exit Sub
            iPlaybackSpeed = tbPlaybackSpeed.Value
            For index = 0 To mPlayback.GetUpperBound(0)
                ' The slider holds percent, so 150 sets a rate of 1.5 on every player, keeping
                ' them at the same speed.
                If Not mPlayback(index) Is Nothing Then mPlayback(index).Rate = tbPlaybackSpeed.Value / 100

            Next index
        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "tbPlaybackSpeed_ValueChanged")
            gLogger.Write("Index: " & index.ToString() & ", Playback Speed: " & iPlaybackSpeed.ToString() & ", Duration: " & nDuration.ToString())
            RaiseEvent ErrorMsg("There was a problem setting the playback speed")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Private Sub StopChannels(ByVal iMediaIndexs() As Integer)

        Try

            ' IsPlaying passes Nothing when no player was playing.
            If iMediaIndexs Is Nothing Then Exit Sub

            For i As Integer = 0 To iMediaIndexs.GetUpperBound(0)
                mPlayback(iMediaIndexs(i)).StopPlayback()
            Next

        Catch oException As Exception
            gLogger.WriteException(oException, "MediaController", "StopChannels")
        End Try

    End Sub

    '--------------------------------------------------------------------------
    Private Sub linkVolumes_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkVolumes.LinkClicked
        Dim asNames() As String = Nothing
        Dim aiValues() As Integer = Nothing

        Dim i As Integer
        Dim iCount As Integer

        ' Collects names and volumes from channel 1 upward, stopping at the first disabled button
        ' or when no player is left. Index k of both arrays belongs to channel k + 1.
        For i = 1 To mchkSelect.Count - 1
            If Not mchkSelect(i).Enabled OrElse i - 1 > mPlayback.GetUpperBound(0) Then Exit For
            ReDim Preserve asNames(iCount)
            asNames(iCount) = ToolTip.GetToolTip(mchkSelect(i))
            ReDim Preserve aiValues(iCount)
            aiValues(iCount) = mPlayback(i - 1).Volume
            iCount += 1
        Next

        ' The dialog is shown modally, and each VolumeChange it raises goes to VolumeChanged while
        ' it is open.
        Dim oVol As New Volumes(asNames, aiValues)
        AddHandler oVol.VolumeChange, AddressOf VolumeChanged
        oVol.ShowDialog(Me)
        RemoveHandler oVol.VolumeChange, AddressOf VolumeChanged
        oVol.Dispose()

    End Sub

    '--------------------------------------------------------------------------
    Private Sub VolumeChanged(ByVal iChannel As Integer, ByVal iValue As Integer)

        'Set the volume
        mPlayback(iChannel - 1).Volume = iValue

        'Move the volume trackbar if necessary
        If iChannel = miChannel Then
            ' iChannel is a channel number, one above the playback index. When it is the current
            ' channel the slider follows; if that changes its value, ValueChanged writes the same
            ' volume to the player again.
            tbVolume.Value = iValue
        End If

    End Sub

    ''' <summary>
    ''' One-shot flag: set just before code changes a multi box, then consumed and cleared by the
    ''' next chkMulti_CheckedChanged.
    ''' </summary>
    Private mfIgnoreMultiChanged As Boolean

    '--------------------------------------------------------------------------
    Private Sub chkMulti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMulti1.CheckedChanged, chkMulti2.CheckedChanged, chkMulti3.CheckedChanged, chkMulti4.CheckedChanged, chkMulti5.CheckedChanged, chkMulti6.CheckedChanged, chkMulti7.CheckedChanged, chkMulti8.CheckedChanged, chkMulti9.CheckedChanged

        If mfIgnoreMultiChanged Then
            mfIgnoreMultiChanged = False
            Exit Sub
        End If

        ' A multi box takes effect right away only while the current channel is playing; otherwise
        ' Play reads the boxes when playback starts.
        If miChannel = 0 OrElse Not mPlayback(miChannel - 1).Playing Then Exit Sub

        Dim chkM As UltraCheckEditor = CType(sender, UltraCheckEditor)

        'chk1 corrosponds to Volume 0, chk2 with Volume 1, and so forth

        If chkM.Tag + 1 = miChannel Then Exit Sub
        ' Tag is the player index, and adding 1 gives the channel number, so the current channel's
        ' own box is ignored. The Tag string is converted for the arithmetic.
        Dim pb As PlaybackWMP = mPlayback(CType(chkM.Tag, Integer))
        ' Unchecking stops the player; checking moves it to the current channel's position and
        ' starts it.
        If Not chkM.Checked AndAlso pb.Playing Then
            pb.StopPlayback()
        ElseIf chkM.Checked Then
            pb.Position = mPlayback(miChannel - 1).Position
            pb.PlayLast()
        End If
        pb = Nothing

    End Sub


#End Region

    '--------------------------------------------------------------------------
    Public Property BrowseMode() As Boolean
        Get
            Return mfBrowseMode
        End Get
        Set(ByVal Value As Boolean)
            ' Read only in SetChannelCount, so a change after Initialize does not rename the
            ' tracks.
            mfBrowseMode = Value
        End Set
    End Property

    '--------------------------------------------------------------------------
    Public Property Position() As Double
        Get
            Dim dPosition As Double
            If mfInitialized Then
                For i As Integer = 0 To mPlayback.GetUpperBound(0)
                    ' Returns the position of the first player that knows its length, which need
                    ' not be the current channel; 0 during setup.
                    If mPlayback(i).TotalSeconds > 0 Then
                        dPosition = mPlayback(i).Position
                        Exit For
                    End If
                Next
            End If
            Return dPosition

        End Get
        Set(ByVal Value As Double)
            If mfInitialized Then
                For i As Integer = 0 To mPlayback.GetUpperBound(0)
                    ' Players shorter than Value stay where they are; all others move to the same
                    ' absolute time.
                    If mPlayback(i).TotalSeconds >= Value Then
                        mPlayback(i).Position = Value
                    End If
                Next
                UpdateTimes()
            End If
        End Set
    End Property

    '--------------------------------------------------------------------------
    Public ReadOnly Property Playing() As Boolean
        Get
            ' True when any player runs, including ones started only through the multi boxes.
            For iIndex As Integer = 0 To mPlayback.GetUpperBound(0)
                If mPlayback(iIndex).Playing Then
                    Return True
                End If
            Next
            Return False

        End Get
    End Property

    '--------------------------------------------------------------------------
    Public Property StepValue() As Integer
        Get
            Return tbStep.Value
        End Get
        Set(ByVal Value As Integer)
            ' A TrackBar rejects a value outside its Minimum to Maximum range with an exception,
            ' and that range is 1 to 10 here.
            tbStep.Value = Value
        End Set
    End Property

    '--------------------------------------------------------------------------
    Private Sub tbPlaybackSpeed_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPlaybackSpeed.Scroll

    End Sub

#End Region

End Class
