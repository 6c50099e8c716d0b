Public Class MediaViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wraps txtWords; LoadText sets its document width and font through it before loading the
    ''' transcript.
    ''' </summary>
    Private mNetRTF As NetRTF           'text object
    Private mSizeSaver As FormSizeSaver 'saves the size of the form
    Private mStatus As StatusWrapper    'status bar wrapper
    ''' <summary>
    ''' Built once in the constructor from CMMain.gProduct.FileJob. It supplies the title,
    ''' transcript path, wave count, video path and exhibit list that every loading step reads.
    ''' </summary>
    Private mJob As Job 'the job we are working on
    ''' <summary>
    ''' Set by LoadText when the transcript file exists. AddTools reads it to decide whether Find is
    ''' offered, so LoadText must run before AddTools.
    ''' </summary>
    Private mfUsingText As Boolean 'odds are obvious
    Private mfUsingAudio As Boolean
    Private mfUsingVideo As Boolean
    ''' <summary>
    ''' When True, Play, Pause, Stop, FastForward and Rewind act on VideoViewer as well as the
    ''' audio, and every audio position change is copied to the video.
    ''' </summary>
    Private mfAudioControlsVideo As Boolean 'if audio exists, let it control the video speed
    ''' <summary>
    ''' Replaced by a new FindNet each time Find is clicked. Only the latest one is referenced.
    ''' </summary>
    Private mfrmFindNet As FindNet 'form for finding text on the screen

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' The wrappers take designer controls, so they must be created after InitializeComponent
        ' has built txtWords and Status.
        mNetRTF = New NetRTF(txtWords)
        mStatus = New StatusWrapper(Status)
        mSizeSaver = New FormSizeSaver(Me, 1)
        mJob = New Job(CMMain.gProduct.FileJob)

        ' Read once here, so the sync mode stays fixed for the life of the form.
        mfAudioControlsVideo = mJob.VideoSyncedToAudio
    End Sub

    ''' <summary>
    ''' All three steps share one Try, so an exception in CloseAudio or in saving the splitters
    ''' skips the steps after it. The exception is only logged, and the close is never cancelled.
    ''' </summary>
    Private Sub MediaViewer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try

            CloseAudio()
            LoadSaveSplitters(False)
            mSizeSaver.Save()

        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "Closing")
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. LoadJob sets the text and audio flags that AddTools reads, and the panel
    ''' visibility set while loading decides which splitters LoadSaveSplitters restores. Exhibits
    ''' open last in external programs. Any exception is logged and the form still shows. The cursor
    ''' reset sits outside the Try, so it always runs.
    ''' </summary>
    Private Sub MediaViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            LoadJob()
            AddTools()
            HideUnusedPanels()
            LoadSaveSplitters(True)
            ShowExhibits()

        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "Load")
        End Try
        Me.Cursor = Cursors.Default
    End Sub



    Private Sub HideUnusedPanels()
        Try
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "HideUnusedPanels")
        End Try
    End Sub

    ''' <summary>
    ''' One method serves both directions so that load and save use the same three splitters and the
    ''' same Visible checks. Hidden splitters are skipped both ways. A collapsed position set by
    ''' LoadText or HideUnusedOptions is therefore neither overwritten on load nor stored on close.
    ''' </summary>
    Private Sub LoadSaveSplitters(ByVal fLoad As Boolean)
        Try
            If fLoad Then
                ' A stored 0 for the outer splitter is taken to mean nothing was ever saved, so
                ' all three keep their designer positions. A stored 120, for example, is applied,
                ' and then the inner two are restored if they are visible.
                If CMMain.gOptions.splitStatusAndMain = 0 Then Return   'never saved 
                splitStatusAndMain.SplitPosition = CMMain.gOptions.splitStatusAndMain
                If splitWordsAndMC.Visible Then splitWordsAndMC.SplitPosition = CMMain.gOptions.splitWordsAndMC
                If splitMC.Visible Then splitMC.SplitPosition = CMMain.gOptions.splitMC
            Else
                CMMain.gOptions.splitStatusAndMain = splitStatusAndMain.SplitPosition
                If splitWordsAndMC.Visible Then CMMain.gOptions.splitWordsAndMC = splitWordsAndMC.SplitPosition
                If splitMC.Visible Then CMMain.gOptions.splitMC = splitMC.SplitPosition
            End If

        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "LoadSaveSplitters")
        End Try
    End Sub


#Region "General"
    ''' <summary>
    ''' LoadText, LoadAudio and LoadVideo set the mfUsing flags that HideUnusedOptions then reads,
    ''' which is why HideUnusedOptions comes last.
    ''' </summary>
    Private Sub LoadJob()
        Try
            Me.Text = mJob.Title
            LoadText()
            LoadAudio()
            LoadVideo()

            HideUnusedOptions()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "LoadJob")
        End Try
    End Sub

    Private Sub LoadText()
        Try
            If System.IO.File.Exists(mJob.RichTextFile) Then
                'there is an actual ".doc" file and not just an ".mc" file.  Use it.
                mNetRTF.DocumentWidth = Utils.InchesToPixels(11, txtWords.Handle.ToInt32)
                mNetRTF.SetFont("Courier New", 14, False, False, False)

                ' The file's content picks the loader. If it is neither rich text nor plain text,
                ' nothing is loaded, yet mfUsingText is still set True.
                If IsRichTextFile(mJob.RichTextFile) Then
                    mNetRTF.LoadFile(mJob.RichTextFile)
                ElseIf IsTextFile(mJob.RichTextFile) Then
                    mNetRTF.LoadTextFile(mJob.RichTextFile)
                End If

                mfUsingText = True
            Else
                'no text 
                pnlWords.Visible = False
                ' Without text, the splitter is pushed to a very large position and hidden, and
                ' the form is narrowed to 300 pixels so only the media column remains.
                ' MediaViewer_Resize then stretches that column to the form width.
                splitWordsAndMC.SplitPosition = 9999999
                splitWordsAndMC.Visible = False
                Me.Width = 300
                mfUsingText = False
            End If
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "LoadText")
        End Try
    End Sub

    Private Sub LoadAudio()
        Try
            ' With no track and no acquired file, the flag stays False and the controller is
            ' never initialized. This also makes CloseAudio do nothing.
            If mJob.WaveFileCount > 0 OrElse mJob.AcquiredFileCount > 0 Then
                'there is an audio file
                mfUsingAudio = True
                ' The controller receives the whole job file, not a single wave path.
                MediaController.Initialize(mJob.File)
            End If
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "LoadAudio")
        End Try
    End Sub

    Private Sub LoadVideo()
        Try
            ' The video is handed to StartFile, so it opens in its default program rather than in
            ' the embedded VideoViewer.
            If System.IO.File.Exists(mJob.VideoFile) Then
                StartFile(mJob.VideoFile)
            End If

        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "LoadVideo")
        End Try
    End Sub
#End Region

    Private Sub CloseAudio()
        Try
            ' Terminate runs only when LoadAudio initialized the controller.
            If mfUsingAudio = False Then Return
            MediaController.Terminate()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "CloseAudio")
        End Try
    End Sub

#Region "Toolbars"
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            ' Clears the status bar before each command. The keys below must match the tool keys
            ' built in the designer; a key with no Case here is ignored.
            mStatus.Reset()
            Select Case e.Tool.Key
                Case "Switch Channel"
                    SwitchChannel()
                Case "Stop"
                    DoStop()
                Case "Play"
                    Play()
                Case "Video Play"
                    VideoPlay()
                Case "Pause"
                    Pause()
                Case "Fast Forward"
                    FastForward()
                Case "Rewind"
                    Rewind()
                Case "Volume Up"
                    VolumeUp()
                Case "Volume Down"
                    VolumeDown()
                Case "Minimize Volume"
                    MinimizeVolume()
                Case "Video Rewind"
                    VideoRewind()
                Case "Video Pause"
                    VideoPause()
                Case "Video Stop"
                    VideoStop()
                Case "Video Fast Forward"
                    VideoFastForward()
                Case "Video Volume Up"
                    VideoVolumeUp()
                Case "Video Volume Down"
                    VideoVolumeDown()
                Case "Video Minimize Volume"
                    VideoMinimizeVolume()


                Case "About"
                    About()
                Case "Find"
                    Find()
            End Select
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "ToolClick")
        End Try
    End Sub

    Private Sub SwitchChannel()
        Try
            Me.MediaController.SwitchChannel()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "Switch Channel")
        End Try
    End Sub

    ''' <summary>
    ''' The tools are defined on the manager in the designer but appear only once added to a toolbar
    ''' here. Which buttons show therefore depends on the flags set during LoadJob.
    ''' </summary>
    Private Sub AddTools()
        Try
            Dim Tools As Infragistics.Win.UltraWinToolbars.ToolsCollection
            Dim fAudioAdded As Boolean

            If mfUsingAudio Then
                Tools = UltraToolbarsManager.Toolbars("Audio").Tools
                Tools.AddTool("Switch Channel")
                Tools.AddTool("Stop")
                Tools.AddTool("Rewind")
                Tools.AddTool("Pause")
                Tools.AddTool("Play")
                Tools.AddTool("Fast Forward")
                Tools.AddTool("Volume Up")
                Tools.AddTool("Volume Down")
                Tools.AddTool("Minimize Volume")
                ' Find is offered only when there is transcript text to search.
                If mfUsingText Then Tools.AddTool("Find")
                Tools.AddTool("About")
                fAudioAdded = True
                ' Keeps the Audio toolbar on the first docked row.
                UltraToolbarsManager.Toolbars("Audio").DockedRow = 0
                Tools = Nothing
            End If

            ' Without audio, the Video toolbar is hidden and the Audio toolbar holds only Find and
            ' About.
            If fAudioAdded = False Then
                'no audio tools were added.  Default to the Audio panel
                UltraToolbarsManager.Toolbars("Video").Visible = False
                If mfUsingText Then UltraToolbarsManager.Toolbars("Audio").Tools.AddTool("Find")
                UltraToolbarsManager.Toolbars("Audio").Tools.AddTool("About")
                fAudioAdded = True
            End If


        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "AddTools")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' When synced, the video is toggled to the opposite of the audio's current state before the
    ''' audio toggles. If audio is playing, the video pauses; otherwise it plays. Both end in the
    ''' same state.
    ''' </summary>
    Private Sub PauseResume()
        Try
            If mfUsingVideo AndAlso mfAudioControlsVideo Then
                If MediaController.Playing Then
                    VideoViewer.Pause()
                Else
                    VideoViewer.Play()
                End If
            End If
            MediaController.PauseResume()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "PauseResume")
        End Try
    End Sub

    Private Sub FastForward()
        Try
            If mfUsingVideo AndAlso mfAudioControlsVideo Then
                ' The video's step size is copied from the audio controller before each step so
                ' both seek by the same amount. The designer starts both at 4.
                VideoViewer.StepValue = MediaController.StepValue
                VideoViewer.StepForward()
            End If
            MediaController.StepForward()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "FastForward")
        End Try
    End Sub

    Private Sub Rewind()
        Try
            ' Same order as FastForward: the synced video steps back first using the audio's step
            ' size, then the audio steps back.
            If mfUsingVideo AndAlso mfAudioControlsVideo Then
                VideoViewer.StepValue = MediaController.StepValue
                VideoViewer.StepBack()
            End If
            MediaController.StepBack()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "Rewind")
        End Try
    End Sub

    Private Sub VolumeUp()
        Try
            MediaController.VolumeUp()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VolumeUp")
        End Try
    End Sub

    Private Sub VolumeDown()
        Try
            ' False lowers the volume one step; MinimizeVolume passes True to the same call.
            MediaController.VolumeDown(False)
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VolumeDown")
        End Try
    End Sub

    Private Sub MinimizeVolume()
        Try
            MediaController.VolumeDown(True)
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "MinimizeVolume")
        End Try
    End Sub

    Private Sub MediaController_PositionChange() Handles MediaController.PositionChange
        Try
            ' While sync is on, the audio is the master clock and the video is moved to every new
            ' audio position.
            If mfAudioControlsVideo Then VideoViewer.Position = MediaController.Position
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "PositionChange")
        End Try
    End Sub

    ''' <summary>
    ''' The controller's messages go to the status bar, which each toolbar command clears first.
    ''' </summary>
    Private Sub MediaController_Status(ByVal sMessage As String) Handles MediaController.Status
        mStatus.GoodMsg(sMessage)
    End Sub

    Private Sub MediaController_Warning(ByVal sMessage As String) Handles MediaController.Warning
        mStatus.WarningMsg(sMessage)
    End Sub

    Private Sub MediaController_ErrorMsg(ByVal sMessage As String) Handles MediaController.ErrorMsg
        mStatus.ErrorMsg(sMessage)
    End Sub

    Private Sub HideUnusedOptions()
        Try
            'if a panel is not used, remove it.
            If mfUsingAudio AndAlso mfUsingVideo = False Then
                splitMC.SplitPosition = 999999999
                splitMC.Visible = False
            ElseIf mfUsingVideo AndAlso mfUsingAudio = False Then
                splitMC.SplitPosition = 0
                splitMC.Visible = False
            ElseIf mfUsingVideo = False AndAlso mfUsingAudio = False Then
                splitWordsAndMC.SplitPosition = 0
                splitWordsAndMC.Visible = False
            End If
            ' When the audio drives the video, the video's own controls are hidden so the two
            ' players cannot be steered apart.
            If mfUsingVideo AndAlso mfUsingAudio AndAlso mfAudioControlsVideo Then
                VideoViewer.HideControls()
            End If

        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "HideUnusedOptions")
        End Try
    End Sub
#Region "Video"
    ''' <summary>
    ''' The video-only commands act on VideoViewer alone, whatever the sync setting.
    ''' </summary>
    Private Sub VideoRewind()
        Try
            VideoViewer.StepBack()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VideoRewind")
        End Try
    End Sub
    Private Sub VideoPauseResume()
        Try
            VideoViewer.PlayPause()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VideoPauseResume")
        End Try
    End Sub
    Private Sub VideoFastForward()
        Try
            VideoViewer.StepForward()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VideoFastForward")
        End Try
    End Sub
    Private Sub VideoVolumeUp()
        Try
            VideoViewer.VolumeUp()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VideoVolumeUp")
        End Try
    End Sub
    Private Sub VideoVolumeDown()
        Try
            VideoViewer.VolumeDown(False)
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VideoVolumeDown")
        End Try
    End Sub
    Private Sub VideoMinimizeVolume()
        Try
            VideoViewer.VolumeDown(True)
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VideoMinimizeVolume")
        End Try
    End Sub

#End Region
    Private Sub ShowExhibits()
        Try
            Dim iFile As Integer

            ' Each exhibit is opened through StartFile, which logs its own failures, so one bad
            ' file does not stop the rest. A count of 0 opens nothing.
            For iFile = 0 To mJob.OtherFileCount - 1
                StartFile(mJob.OtherFile(iFile))
            Next
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "ShowExhibits")
        End Try
    End Sub

    Private Sub StartFile(ByVal sFile As String)
        Try
            Using Proc As New System.Diagnostics.Process
            Dim StartInfo As New System.Diagnostics.ProcessStartInfo(sFile)

            ' Shell execution makes the operating system open the file with the program associated
            ' with its type, so any kind of file can be launched.
            StartInfo.UseShellExecute = True
            StartInfo.WindowStyle = ProcessWindowStyle.Normal
            Proc.StartInfo = StartInfo
            Proc.Start()
            End Using
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "StartFile(" & sFile & ")")
            ' The error is matched by its system error code (no associated program), so only that
            ' failure prompts the user; any other failure is only logged.
            If TypeOf oEx Is System.ComponentModel.Win32Exception AndAlso CType(oEx, System.ComponentModel.Win32Exception).NativeErrorCode = 1155 Then
                MsgBox("Please associate an application with this file: " & sFile & ".")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' pnlMCandVideo is docked Left with a fixed width, so when there is no text it must be
    ''' stretched on every resize to fill the form.
    ''' </summary>
    Private Sub MediaViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'maximize the width of the media controller/video panel
        If txtWords.Visible = False Then pnlMCandVideo.Width = Me.Width
    End Sub

    Private Sub About()
        Try
            Dim frm As New AboutCM()
            ' Shown modally with this form as owner, so the viewer waits until it is closed.
            frm.ShowDialog(Me)
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "About")
        End Try
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so the form sees keys before txtWords does. Ctrl+C, Ctrl+X and Ctrl+V, and
    ''' the older Shift+Delete and Shift+Insert clipboard keys, are marked handled.
    ''' </summary>
    Private Sub MediaViewer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            If e.Control AndAlso (e.KeyCode = Keys.C OrElse e.KeyCode = Keys.X OrElse e.KeyCode = Keys.V) Then
                e.Handled = True
                Return
            End If
            If e.Shift AndAlso (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Insert) Then
                e.Handled = True
            End If

        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "MediaViewer_KeyDown")
        End Try
    End Sub

    Private Sub Find()
        Try
            ' A new non-modal FindNet bound to txtWords is created on every click.
            mfrmFindNet = New FindNet(txtWords)
            mfrmFindNet.Show()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "Find")
        End Try
    End Sub

    ''' <summary>
    ''' Stop is done as a pause followed by a move to position 0. The synced video goes first, then
    ''' the audio.
    ''' </summary>
    Private Sub DoStop()
        Try
            If mfUsingVideo AndAlso mfAudioControlsVideo Then
                VideoViewer.Pause()
                VideoViewer.Position = 0
            End If
            MediaController.Pause()
            MediaController.Position = 0
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "DoStop")
        End Try
    End Sub
    ''' <summary>
    ''' Pause and Play follow the same order as DoStop: the synced video first, then the audio.
    ''' </summary>
    Private Sub Pause()
        Try
            If mfUsingVideo AndAlso mfAudioControlsVideo Then VideoViewer.Pause()
            MediaController.Pause()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "Pause")
        End Try
    End Sub
    Private Sub Play()
        Try
            If mfUsingVideo AndAlso mfAudioControlsVideo Then VideoViewer.Play()
            MediaController.Play()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "Play")
        End Try
    End Sub
    Private Sub VideoStop()
        Try
            ' The same pause-and-rewind as DoStop, but on the video alone.
            VideoViewer.Pause()
            VideoViewer.Position = 0
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VideoStop")
        End Try
    End Sub
    Private Sub VideoPause()
        Try
            VideoViewer.Pause()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VideoPause")
        End Try
    End Sub
    Private Sub VideoPlay()
        Try
            VideoViewer.Play()
        Catch oEx As Exception
            CMMain.gLogger.WriteException(oEx, "MediaViewer", "VideoPlay")
        End Try
    End Sub
End Class
