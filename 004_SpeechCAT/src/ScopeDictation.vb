Imports Infragistics.Win.UltraWinToolbars
Imports TXTextControl
Imports SpchGateLib

Partial Public Class ScopeDictation

    ''' <summary>
    ''' Created by SetSize and written back by SaveSize, so SaveSize only has something to save once
    ''' SetSize has run.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver

    ''' <summary>The media controller's channels: CED, the first, is the speech engine's voice track.</summary>
    Private Enum eMediaChannel
        CED
    End Enum

    ''' <summary>
    ''' The base Dictation constructor runs first with both file paths, then the designer components
    ''' are set up, then the scope-specific toolbar changes below are applied.
    ''' </summary>
    Public Sub New(ByVal sFile As String, ByVal sTranscribeFile As String)

        MyBase.New(sFile, sTranscribeFile, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Page view is only switched on when the option is set; otherwise txtWords keeps whatever
        ' view mode the base form gave it.
        If gOptions.PageViewScope Then
            txtWords.ViewMode = ViewMode.PageView
        End If

#Region "Foot Pedal fields"
        ' AddTool places a tool by its key, so each key here must already name a tool known to
        ' UltraToolbarsManager.
        Me.UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Foot Pedal")
        Me.UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Foot Pedal Setup")
#End Region

#Region "Key Pad Fields"
        Me.UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Key Pad")
        Me.UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Key Pad Setup")
#End Region

        Me.UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Rewind")
        Me.UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Fast Forward")
        ' Only the captions change: the tools keep the keys "Go to First Marker" and "Go to Last
        ' Marker", and the ToolClick handler maps those keys to slower and faster playback speed.
        Me.UltraToolbarsManager.Tools("Go to First Marker").SharedProps.Caption = "Decrease Playback Speed"
        Me.UltraToolbarsManager.Tools("Go to Last Marker").SharedProps.Caption = "Increase Playback Speed"

        ' Disable Insert Time Stamp button
        Me.UltraToolbarsManager.Tools("Insert Time Stamps").SharedProps.Visible = False
        ' Hiding these tools keeps time stamp insertion and removal off the toolbar in this
        ' window.
        Me.UltraToolbarsManager.Tools("Remove Time Stamps").SharedProps.Visible = False
        Me.UltraToolbarsManager.Tools("Insert Time Stamps").SharedProps.Enabled = False
        Me.UltraToolbarsManager.Tools("Remove Time Stamps").SharedProps.Visible = False

        ' Set at the end of the constructor, so anything that ran during the base constructor saw
        ' mfIsScope still unset.
        mfIsScope = True
    End Sub

    ''' <summary>
    ''' A failure here is logged and shown in the status bar, and the window still opens without a
    ''' restored size.
    ''' </summary>
    Public Overrides Sub SetSize()
        Try
            ' Allow the window to be resized; save size when window is closed
            ' must load after the controls are positioned.
            mSizeSaver = New FormSizeSaver(Me, "ScopeDictation", 1)
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "SetSize")
            mStatus.ErrorMsg("There was a problem setting the size.")
        End Try

    End Sub

    ''' <summary>
    ''' Errors are only logged, with no status message, so a failed save does not interrupt closing.
    ''' </summary>
    Public Overrides Sub SaveSize()
        Try
            mSizeSaver.Save()
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "SaveSize")
        End Try
    End Sub

#Region "Events"

    ''' <summary>
    ''' With typing correction on, the voice track media controller is selected before the base
    ''' check runs; otherwise the base check runs alone.
    ''' </summary>
    Protected Overrides Sub TypingCorrectionCheck()

        If mfTypingCorrection Then
            SetToVoiceTrackMediaController()
        End If
        MyBase.TypingCorrectionCheck()

    End Sub

    ''' <summary>
    ''' The scope play time is recorded before the base bookmark logic runs, and any failure in
    ''' either step is reported as one bookmark error.
    ''' </summary>
    Protected Overrides Sub SetBookmark()

        Try
            SetPlayTimeScope()

            MyBase.SetBookmark()

        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "SetBookmark")
            mStatus.ErrorMsg("There was a problem setting the bookmark.")
        End Try

    End Sub

    ''' <summary>
    ''' Moves to the scope play time first, then lets the base jump to the bookmark.
    ''' </summary>
    Protected Overrides Sub JumpToBookmark()
        Try
            JumpToPlayTimeScope()

            MyBase.JumpToBookmark()

        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "JumpToBookmark")
            mStatus.ErrorMsg("There was a problem jumping to the bookmark.")
        End Try

    End Sub

    ''' <summary>
    ''' On load with AdjustScreenSizes off, both the base and the media controller positions are
    ''' skipped and the designer layout stays. When fLoad is False, both always run.
    ''' </summary>
    Protected Overrides Sub SliderPositions(ByVal fLoad As Boolean)
        Try
            If fLoad AndAlso gOptions.AdjustScreenSizes = False Then Exit Sub

            MyBase.SliderPositions(fLoad)

            SliderPositionsMediaController(fLoad)


        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "SliderPositions")
            mStatus.ErrorMsg("There was a problem setting the splitter positions.")
        End Try


    End Sub

    ''' <summary>
    ''' Replaces the base behaviour instead of calling it: the media control is paused before
    ''' correction playback, and failures are only logged.
    ''' </summary>
    Protected Overrides Sub BeforeCorrectionPlayback()
        Try
            Me.MediaControl.Pause()
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "BeforeCorrectionPlayback")
        End Try

    End Sub
  

#End Region

#Region "Control Events"

    ''' <summary>
    ''' The splitter's new X position is handed to the media control so it can size its own panels.
    ''' </summary>
    Private Sub splitDictationAndGarrozoNotes_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitDictationAndGarrozoNotes.SplitterMoved
        Try
            Me.MediaControl.SliderMoved(e.X)
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "SpliterMoved")
            mStatus.ErrorMsg("There was a problem setting panel sizes.")
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by tool key, and keys not listed are ignored. Errors are logged
    ''' with the key appended, for example "ToolClickPlay".
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick

        Try

            Select Case e.Tool.Key
                Case "Play"
                    ' During typing correction, Play does not start playback. It only switches to
                    ' the CED channel if miChannel is not already CED.
                    If mfTypingCorrection Then
                        If Me.miChannel <> eMediaChannel.CED Then
                            Me.MediaControl.Channel = eMediaChannel.CED
                        End If
                    Else
                        Me.MediaControl.Play()
                    End If
                Case "Play All"
                    Me.MediaControl.PlayAll()
                Case "Forward - Go to Next"
                    Notes.MoveNext()
                Case "Rewind - Go to Previous"
                    Notes.MovePrevious()
                Case "Go to First Marker"
                    Me.MediaControl.PlayBackSpeedSlower()

                Case "Go to Last Marker"
                    MediaControl.PlayBackspeedFaster()
                Case "Switch Channel"
                    Me.MediaControl.SwitchChannel()
                Case "Pause / Resume"
                    Me.MediaControl.PauseResume()
                Case "Rewind"
                    Me.MediaControl.StepBack()
                Case "Fast Forward"
                    Me.MediaControl.StepForward()
                Case "Volume Up"
                    Me.MediaControl.VolumeUp()
                Case "Volume Down"
                    Me.MediaControl.VolumeDown(False)
                Case "Minimize Volume"
                    Me.MediaControl.VolumeDown(True)
            End Select

        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "ToolClick" & e.Tool.Key)
            mStatus.ErrorMsg("There was a problem performing that function.")

        End Try

    End Sub

#Region "MediaControl Events"

    ''' <summary>
    ''' Keeps miChannel in step with the media control, because the Play tool compares against it.
    ''' </summary>
    Private Sub MediaControl_ChannelChange(ByVal iChannel As Integer, ByVal sChannelName As String) Handles MediaControl.ChannelChange
        Try
            ' Turn on program audio channel 
            miChannel = iChannel

            If mStatus IsNot Nothing Then
                mStatus.GoodMsg("Channel is now: " & sChannelName & ".")
            End If

            ' The inner Try means a speech gate failure is only logged, without the channel change
            ' error message.
            Try
                If miChannel <> eMediaChannel.CED Then

                    ' When the channel moves off CED while the speech gate is playing, the gate is
                    ' told to play again with position 0 and the default command.
                    If mSpchGate.IsPlaying() Then
                        mSpchGate.Play(0, ePlayCommand.PlayCommand_Play, 0, 0)
                    End If

                End If

            Catch ex As Exception
                Main.gLogger.WriteException(ex, "ScopeDictation", "MediaContorl_ChannelChange")
            End Try

        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "MediaControl_ChannelChange")
            mStatus.ErrorMsg("There was a problem changing the channel.")
        End Try
    End Sub

    ''' <summary>
    ''' Each time string reported by the media control is passed to Notes, so the note list follows
    ''' playback.
    ''' </summary>
    Private Sub MediaControl_TimeChange(ByVal sTime As String) Handles MediaControl.TimeChange

        Try
            Notes.SyncToPlaybackTime(sTime)
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "MediaControl_TimeChange")
            mStatus.ErrorMsg("There was a problem when the time changed.")
        End Try


    End Sub

#End Region

#Region "Notes Events"
    ''' <summary>
    ''' Shows the note's status text, starts the media control at the note's start time, and then
    ''' clears the last utterance.
    ''' </summary>
    Private Sub Notes_PlayingNote(ByVal sStartTime As String, ByVal sStatus As String, ByVal iStartTime As Integer, ByVal iEndTime As Integer, ByVal iSelStart As Integer, ByVal iSelLength As Integer) Handles Notes.PlayingNote
        Try
            mStatus.GoodMsg(sStatus)

            Me.MediaControl.GarrozoTime = sStartTime

            ClearLastUtterance()
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "Notes_PlayingNote")
            mStatus.ErrorMsg("There was a problem playing a note.")
        End Try
    End Sub

    ''' <summary>
    ''' Every action except Play on the CED channel shows the action name in the status bar before
    ''' acting. Action names that are not listed do nothing.
    ''' </summary>
    Private Sub PedalAction(ByVal sAction As String) Handles Notes.PedalAction
        Try

            Select Case sAction
                Case "Play"
                    ' On the CED channel, Play goes to PlayVoiceTrack instead of the media
                    ' control.
                    If Me.MediaControl.Channel = eMediaChannel.CED Then
                        PlayVoiceTrack()
                    Else
                        mStatus.GoodMsg(sAction)
                        Me.MediaControl.Play()
                    End If
                Case "Pause"
                    mStatus.GoodMsg(sAction)
                    Me.MediaControl.Pause()
                Case "Step Back"
                    mStatus.GoodMsg(sAction)
                    Me.MediaControl.StepBack()
                Case "Step Forward"
                    mStatus.GoodMsg(sAction)
                    Me.MediaControl.StepForward()
                ' Pauses first, then steps back, so playback is stopped at the earlier position.
                Case "Pause With Back Step"
                    mStatus.GoodMsg(sAction)
                    Me.MediaControl.Pause()
                    Me.MediaControl.StepBack()
                Case "Switch Track"
                    mStatus.GoodMsg(sAction)
                    Me.MediaControl.SwitchChannel()
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "PedalAction")
            mStatus.ErrorMsg("There was a problem executing a pedal action.")
        End Try
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' The base call decides whether a time was chosen and fills sTime and iTime by reference. On
    ''' the CED channel any time is accepted; on other channels iTime must not exceed the audio
    ''' length.
    ''' </summary>
    Public Overrides Function SetPlaybackTime(ByVal Button As System.Windows.Forms.MouseButtons, ByVal fPlay As Boolean, ByRef sTime As String, ByRef iTime As Integer) As Boolean
        Try
            If MyBase.SetPlaybackTime(Button, fPlay, sTime, iTime) Then
                ' For example, with iTime 125 and TotalSeconds 100 on a non-CED channel, no time
                ' is set and the warning is shown instead.
                If Me.MediaControl.Channel = eMediaChannel.CED OrElse iTime <= Me.MediaControl.TotalSeconds Then
                    Me.MediaControl.GarrozoTime = sTime
                    SetPlaybackTime = True

                    mStatus.GoodMsg("Playback time set to " & sTime & ".")

                    If fPlay Then
                        MediaControl.Play()
                    End If

                Else
                    mStatus.WarningMsg("The audio on this channel is not long enough to set to use time of " & sTime)
                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "SetPlaybackTime")
            mStatus.ErrorMsg("There was a problem setting the time.")
        End Try

    End Function

    ''' <summary>
    ''' Closing work is handed to ScopeClosing, and a failure there is reported but does not cancel
    ''' the close.
    ''' </summary>
    Private Sub ScopeDictation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try
            Me.ScopeClosing()
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "Closing")
            mStatus.ErrorMsg("There was a problem closing.")
        End Try

    End Sub

    ''' <summary>
    ''' Loads scope data for the current job's file once the form loads.
    ''' </summary>
    Private Sub ScopeDictation_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try
            Me.ScopeLoad(mJob.File)
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "Load")
            mStatus.ErrorMsg("There was a problem loading.")
        End Try

    End Sub

    ''' <summary>
    ''' The zoom factor is applied after the base load whether or not it succeeded. If an exception
    ''' occurs, the function returns False.
    ''' </summary>
    Public Overrides Function LoadJob() As Boolean
        Try
            Dim fLoaded As Boolean = MyBase.LoadJob

            ' added Scope adjustment for dpi variations
            txtWords.ZoomFactor = gOptions.ZoomFactor

            LoadJob = fLoaded
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeDictation", "LoadJob")
        End Try

    End Function

End Class
