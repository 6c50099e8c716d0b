Imports Word = Microsoft.Office.Interop.Word
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Job editor window, derived from JobEditor, that ties the transcript editor (txtWords), the notes
''' list (Notes) and the audio player (MediaControl) together, so that moving in any one of them
''' moves or reports the others.
''' </summary>
Public Class ScopeJob

    ''' <summary>
    ''' Created only in SetSize and used in SaveSize, so SetSize must run first; if it has not, Save
    ''' is called on Nothing, and the error is logged and the size is not kept.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver

#Const WithBurner = True
#Const Telestream = True

    ''' <summary>
    ''' The constructor hides and disables both time stamp tools so they can be neither seen nor
    ''' clicked, then switches the editor to page view when the PageViewScope option is on.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Remove stamping because it is causing crashes
        UltraToolbarsManager.Tools("Insert Time Stamps").SharedProps.Visible = False
        UltraToolbarsManager.Tools("Remove Time Stamps").SharedProps.Visible = False
        UltraToolbarsManager.Tools("Insert Time Stamps").SharedProps.Enabled = False
        UltraToolbarsManager.Tools("Remove Time Stamps").SharedProps.Enabled = False

        If gOptions.PageViewScope Then
            txtWords.ViewMode = TXTextControl.ViewMode.PageView
        End If

        'Code needed to send correct timestamp id to feedback
        whatForm = FormType.ScopeJob
        mfIsScope = True
    End Sub

    ''' <summary>
    ''' When fLoad is True, nothing happens unless the AdjustScreenSizes option is set; calls with
    ''' fLoad False always run. The base layout runs first and then the media controller's own
    ''' slider layout.
    ''' </summary>
    Protected Overrides Sub SliderPositions(ByVal fLoad As Boolean)
        Try
            If fLoad AndAlso Not gOptions.AdjustScreenSizes Then
                Exit Sub
            End If

            MyBase.SliderPositions(fLoad)
            SliderPositionsMediaController(fLoad)
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "SliderPositions")
        End Try
    End Sub

    ''' <summary>
    ''' The base bookmark is set first, and then the current play time is stored with it, so a later
    ''' JumpToBookmark can return both the text and the audio to the same point.
    ''' </summary>
    Protected Overrides Sub SetBookmark()
        Try
            MyBase.SetBookmark()

            SetPlayTimeScope()
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "SetBookmark")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors SetBookmark: the base jump runs first, and then playback moves to the time that was
    ''' stored when the bookmark was set.
    ''' </summary>
    Protected Overrides Sub JumpToBookmark()
        Try
            MyBase.JumpToBookmark()

            JumpToPlayTimeScope()
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "JumpToBookmark")
        End Try
    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            ' "Go to First Marker" and "Go to Last Marker" are used here as slower and faster
            ' playback speed; ScopeJob_Load renames their captions to match. VolumeDown(False)
            ' lowers the volume by a step, while True drops it to the minimum.
            Select Case e.Tool.Key
                Case "Play All"
                    MediaControl.PlayAll()
                Case "Play"
                    MediaControl.Play()
                Case "Forward - Go to Next"
                    Notes.MoveNext()
                Case "Rewind - Go to Previous"
                    Notes.MovePrevious()
                Case "Go to First Marker"
                    MediaControl.PlayBackSpeedSlower()
                Case "Go to Last Marker"
                    MediaControl.PlayBackspeedFaster()
                Case "Switch Channel"
                    MediaControl.SwitchChannel()
                Case "Pause / Resume"
                    MediaControl.PauseResume()
                Case "Rewind"
                    MediaControl.StepBack()
                Case "Fast Forward"
                    MediaControl.StepForward()
                Case "Volume Up"
                    MediaControl.VolumeUp()
                Case "Volume Down"
                    MediaControl.VolumeDown(False)
                Case "Minimize Volume"
                    MediaControl.VolumeDown(True)

            End Select
        Catch ex As Exception
            ' The tool key is joined to the method name with no separator, for example
            ' "ToolClickPlay", so the log shows which button failed. Keys that are not listed fall
            ' through without any action.
            gLogger.WriteException(ex, "ScopeJob", "ToolClick" & e.Tool.Key)
            mStatus.ErrorMsg("There was a problem performing that function.")
        End Try
    End Sub

    ''' <summary>
    ''' The new splitter X position is passed to the media controller so that its slider layout
    ''' follows the split.
    ''' </summary>
    Private Sub splitDictationAndGarrozoNotes_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitDictationAndGarrozoNotes.SplitterMoved
        Try
            MediaControl.SliderMoved(e.X)
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "splitDictationAndGarrozoNotes_SplitterMoved")
            mStatus.ErrorMsg("There was a problem with spacing.")
        End Try
    End Sub

    ''' <summary>
    ''' Raised on every playback time change, so the notes list keeps its selection in step with the
    ''' audio. The line is only logged when gfLogState is set, which keeps the log from filling up
    ''' during playback.
    ''' </summary>
    Private Sub MediaControl_TimeChange(ByVal sTime As String) Handles MediaControl.TimeChange
        Try
            If gfLogState Then gLogger.Write("MediaController Time is: " & sTime)
            Notes.SyncToPlaybackTime(sTime)
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "MediaControl_TimeChange")
            mStatus.ErrorMsg("There was a problem syncing times.")
        End Try
    End Sub

    ''' <summary>
    ''' Only the success message checks mStatus for Nothing; the error path in the Catch calls
    ''' mStatus directly.
    ''' </summary>
    Private Sub MediaControl_ChannelChange(ByVal iChannel As Integer, ByVal sChannelName As String) Handles MediaControl.ChannelChange
        Try
            If Not mStatus Is Nothing Then _
            mStatus.GoodMsg("Channel is now: " & sChannelName & ".", "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "ChannelChange")
            mStatus.ErrorMsg("There was a problem changing the channel.")
        End Try
    End Sub

    ''' <summary>
    ''' When a note starts playing, its status text is shown and its start time string is handed to
    ''' the player as GarrozoTime, so the audio moves to that note.
    ''' </summary>
    Private Sub Notes_PlayingNote(ByVal sStartTime As String, ByVal sStatus As String, ByVal iStartTime As Integer, ByVal iEndTime As Integer, ByVal iSelStart As Integer, ByVal iSelLength As Integer) Handles Notes.PlayingNote
        Try

            mStatus.GoodMsg(sStatus, "Msg")
            MediaControl.GarrozoTime = sStartTime
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "Playing Note")
            mStatus.ErrorMsg("There was a problem playing a note.")
        End Try
    End Sub

    ''' <summary>
    ''' Every mouse button is passed on, with fPlay True, so the base SetPlaybackTime decides by
    ''' button whether a click sets the time. The time values it returns are not needed here.
    ''' </summary>
    Private Sub txtWords_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtWords.MouseDown
        Try
            Dim sTime As String = vbNullString
            Dim iTime As Integer = 0
            SetPlaybackTime(e.Button, True, sTime, iTime)
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "txtWords_MouseDownEvent")
            mStatus.ErrorMsg("There was a problem setting the time.")
        End Try
    End Sub

    ''' <summary>
    ''' The base call fills sTime and iTime from the text and returns True when a time was found.
    ''' The player only seeks if iTime is within the audio length. For example, with 120 seconds of
    ''' audio, iTime 125 gives a warning and no seek, while 120 seeks and then plays when fPlay is
    ''' set.
    ''' </summary>
    Public Overrides Function SetPlaybackTime(ByVal Button As System.Windows.Forms.MouseButtons, ByVal fPlay As Boolean, ByRef sTime As String, ByRef iTime As Integer) As Boolean
        Try

            If MyBase.SetPlaybackTime(Button, fPlay, sTime, iTime) = True Then

                If iTime <= MediaControl.TotalSeconds Then
                    MediaControl.GarrozoTime = sTime
                    mStatus.GoodMsg("Playback time set to " & sTime & ".", "Msg")
                    If fPlay Then
                        MediaControl.Play()
                    End If
                    Return True
                Else
                    mStatus.WarningMsg("The audio on this channel is not long enough to set to use time of " & sTime)
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "SetPlaybackTime")
            mStatus.ErrorMsg("There was a problem setting the time.")
        End Try
    End Function

    ''' <summary>
    ''' Each known pedal action is echoed to the status bar and then sent to the player. Play on
    ''' channel 0 is refused with a warning. Actions that are not listed are ignored.
    ''' </summary>
    Private Sub PedalAction(ByVal sAction As String) Handles Notes.PedalAction
        Try

            Select Case sAction
                Case "Play"
                    If MediaControl.Channel = 0 Then
                        mStatus.WarningMsg("Foot Pedal Play does not play the Voice Track without the SRE loaded.")
                    Else
                        mStatus.GoodMsg(sAction, "Msg")
                        MediaControl.Play()
                    End If
                Case "Pause"
                    mStatus.GoodMsg(sAction, "Msg")
                    MediaControl.Pause()
                Case "Step Back"
                    mStatus.GoodMsg(sAction, "Msg")
                    MediaControl.StepBack()
                Case "Step Forward"
                    mStatus.GoodMsg(sAction, "Msg")
                    MediaControl.StepForward()
                Case "Switch Track"
                    mStatus.GoodMsg(sAction, "Msg")
                    MediaControl.SwitchChannel()
                Case "Pause With Back Step"
                    mStatus.GoodMsg(sAction, "Msg")
                    ' The pause comes before the step back, so when playback resumes it repeats
                    ' the last stretch of audio.
                    MediaControl.Pause()
                    MediaControl.StepBack()
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "PedalAction")
            mStatus.ErrorMsg("There was a problem executing a footpedal action.")
        End Try
    End Sub

#Region " Size and Save Size "

    ''' <summary>
    ''' Builds the size saver for this form under the "ScopeJob" key. Any failure is only logged,
    ''' which leaves mSizeSaver as Nothing.
    ''' </summary>
    Public Overrides Sub SetSize()
        Try
            mSizeSaver = New FormSizeSaver(Me, "ScopeJob", 1)
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "SetSize")
        End Try
    End Sub

    Public Overrides Sub SaveSize()
        Try
            mSizeSaver.Save()
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "SaveSize")
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Closing work is handed to ScopeClosing. Errors are logged and the close goes ahead, because
    ''' e.Cancel is never set here.
    ''' </summary>
    Private Sub ScopeJob_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ScopeClosing()
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "Closing")
        End Try
    End Sub

    ''' <summary>
    ''' ScopeLoad runs first so that the media controller knows its channels before the toolbars are
    ''' built from ChannelCount. The inner Try logs under "New" and shows a message to the user,
    ''' while a failure in ScopeLoad is only logged.
    ''' </summary>
    Private Sub ScopeJob_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ScopeLoad(mJob.File)

            Try


                ' When there is audio, the playback buttons go on the extra toolbar, which is
                ' shown on docked row 2. When there is none, only "Open For Readback" is added, to
                ' the main toolbar. The foot pedal tools below are added in both cases.
                If Me.MediaControl.ChannelCount > 0 Then


                    UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Play")
                    UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Play All")
                    UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Pause / Resume")
                    UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Rewind")
                    UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Fast Forward")
                    UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Open For Readback")

                    UltraToolbarsManager.Toolbars("AdditionalToolbar").Visible = True
                    UltraToolbarsManager.Toolbars("AdditionalToolbar").DockedRow = 2
                Else
                    UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Open For Readback")
                End If

                UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Foot Pedal")
                UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Foot Pedal Setup")

                UltraToolbarsManager.Tools("Go to First Marker").SharedProps.Caption = "Decrease Playback Speed"
                UltraToolbarsManager.Tools("Go to Last Marker").SharedProps.Caption = "Increase Playback Speed"

                UltraToolbarsManager.Tools("Realtime Rules Folders").SharedProps.Visible = True
                UltraToolbarsManager.Tools("Add Realtime Rules").SharedProps.Visible = True
                UltraToolbarsManager.Tools("Add Realtime Rules").SharedProps.Enabled = True
            Catch ex As Exception
                gLogger.WriteException(ex, "ScopeJob", "New")
                If Not mStatus Is Nothing Then
                    mStatus.ErrorMsg("There was a problem entering scope.")
                End If
            End Try
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "Load")
        End Try
    End Sub

    ''' <summary>
    ''' The zoom is applied after the base load so that the loaded document gets the user's zoom.
    ''' Selecting txtWords gives it keyboard focus, and the base load result is returned unchanged.
    ''' </summary>
    Public Overrides Function LoadJob() As Boolean
        Try
            Dim fLoad = MyBase.LoadJob()

            txtWords.ZoomFactor = gOptions.ZoomFactor

            '* Make sure that the document gets focus
            txtWords.Select()
            Return fLoad
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeJob", "LoadJob")
        End Try
    End Function

End Class
