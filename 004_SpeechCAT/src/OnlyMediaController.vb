Imports Microsoft.VisualBasic.ControlChars
Imports System.ComponentModel

Partial Public Class OnlyMediaController

    Private mJob As Job
    Private mSizeSaver As FormSizeSaver
    Private mStatus As StatusWrapper
    Private mfActivated As Boolean

    ''' <summary>
    ''' The form's own IDs for the size sections it keeps apart from its name's.
    ''' </summary>
    Private Enum FormIDsType
        OnlyMediaControllerNoNotes = 1
    End Enum

    ''' <summary>
    ''' sFile is the job's media path and goes to the player, the notes and the Job. BrowseMode is
    ''' set before MediaController.Initialize so that Initialize sees the requested mode.
    ''' </summary>
    Public Sub New(ByVal sFile As String, Optional ByVal fBrowseMode As Boolean = False)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            ' mStatus is created first so later steps and handlers can report.
            ' MediaControl_ChannelChange still checks it for Nothing in case ChannelChange fires
            ' earlier, while InitializeComponent assigns Channel.
            mStatus = New StatusWrapper(Me.Status)
            MediaController.BrowseMode = fBrowseMode
            MediaController.Initialize(sFile, False, False)

            ' When Notes shows no notes, the splitter is hidden and the size saver uses a separate
            ' form ID. The notes-less layout is then stored apart from the layout with notes.
            Notes.Initialize(sFile, True, Main.gOptions.IgnoreDuplicateNotes, Nothing)
            If Not Notes.ShowingNotes Then
                splitControllerAndNotes.Visible = False
                mSizeSaver = New FormSizeSaver(Me, CStr(FormIDsType.OnlyMediaControllerNoNotes), 1)
            Else
                mSizeSaver = New FormSizeSaver(Me, Nothing, 1)
            End If

            ' The tools keyed "First Marker" and "Last Marker" are only relabelled, so they keep
            ' their Ctrl+F8 and Ctrl+F9 shortcuts. ToolClick matches on these keys and maps them
            ' to the speed calls, so the keys must not be renamed.
            UltraToolbarsManager.Tools("First Marker").SharedProps.Caption = "Decrease Playback Speed"
            UltraToolbarsManager.Tools("Last Marker").SharedProps.Caption = "Increase Playback Speed"

            mJob = New Job(sFile)

            ' The caption changes only when the job has a real title. A title equal to the default
            ' "Media Controller" leaves the designer text in place.
            If mJob.Title <> "Media Controller" Then
                Me.Text = "Job: " & mJob.Title & " " & mJob.DisplayDate
            End If
        Catch ex As Exception
            ' Failures are only logged and the form still opens. Fields assigned after the failing
            ' step stay Nothing.
            Main.gLogger.WriteException(ex, "OnlyMediaController", "New")
        End Try

    End Sub

    ''' <summary>
    ''' Dispatches on the tool Key, not the caption. A toolbar button and a menu entry with the same
    ''' key reach the same case. The status is cleared first so each action's message replaces the
    ''' previous one.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            mStatus.Reset()

            Select Case e.Tool.Key
                Case "Rewind"
                    MediaController.StepBack()

                Case "Fast Forward"
                    MediaController.StepForward()

                Case "Move To Next Marker"
                    Notes.MoveNext()

                Case "Move To Previous Marker"
                    Notes.MovePrevious()

                Case "Pause / Resume"
                    MediaController.PauseResume()

                Case "Play"
                    MediaController.Play()

                Case "Play All"
                    MediaController.PlayAll()

                Case "Exit"
                    Me.Close()

                Case "Manual"
                    UtilitiesWithDependencies.Manual()

                Case "Switch Channel"
                    MediaController.SwitchChannel()

                ' These keys carry the relabelled speed captions set in the constructor.
                Case "First Marker"
                    MediaController.PlayBackSpeedSlower()

                Case "Last Marker"
                    MediaController.PlayBackspeedFaster()

                ' The F2 hotkey jumps to the last note, unlike the relabelled "Last Marker" tool.
                Case "Last Marker Hotkey"
                    Notes.MoveLast()

                Case "Foot Pedal"
                    FootPedal()

                Case "Foot Pedal Setup"
                    ShowFootPedalSetup()

                Case "Volume Up"
                    MediaController.VolumeUp()

                Case "Volume Down"
                    ' False lowers the volume by one step, while True minimizes it.
                    MediaController.VolumeDown(False)

                Case "Minimize Volume"
                    MediaController.VolumeDown(True)

                Case "Options"
                    Options()
            End Select
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "OnlyMediaController", "ToolClick")
            mStatus.ErrorMsg("There was a problem logged.")
        End Try
    End Sub

    ''' <summary>
    ''' Raised as playback time advances. The time is logged only while gfLogState is on, and the
    ''' notes selection then follows the time.
    ''' </summary>
    Private Sub MediaController_TimeChange(ByVal sTime As String) Handles MediaController.TimeChange
        Try
            If gfLogState Then
                gLogger.Write("MediaController time is: " & sTime)
            End If

            Notes.SyncToPlaybackTime(sTime)

        Catch ex As Exception
            gLogger.WriteException(ex, "OnlyMediaController", "MediaController_TimeChange")
            mStatus.ErrorMsg("There was a problem logged.")
        End Try
    End Sub

    ''' <summary>
    ''' This is the reverse of TimeChange: when Notes reports a note being played, its text goes to
    ''' the status bar and the player jumps to the note's start time. The other parameters are
    ''' unused here.
    ''' </summary>
    Private Sub Notes_PlayingNote(ByVal sStartTime As String, ByVal sStatus As String, ByVal iStartTime As Integer, ByVal iEndTime As Integer, ByVal iSelStart As Integer, ByVal iSelLength As Integer) Handles Notes.PlayingNote
        mStatus.GoodMsg(sStatus, "Msg")
        MediaController.GarrozoTime = sStartTime
    End Sub

    Private Sub MediaControl_ChannelChange(ByVal iChannel As Integer, ByVal sChannelName As String) Handles MediaController.ChannelChange
        If mStatus Is Nothing Then
            Return
        End If
        mStatus.GoodMsg("Channel is now: " & sChannelName & ".", "Msg")
    End Sub

    ''' <summary>
    ''' Channel and time are copied into the Job before MediaController.Terminate, while the
    ''' controller is still live. Any exception skips the remaining steps, is logged, and does not
    ''' cancel the close.
    ''' </summary>
    Private Sub OnlyMediaController_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            Utils.CloseForm(mfrmFootPedalSetup)

            mJob.LastScopeChannel = MediaController.Channel
            mJob.LastScopeTime = MediaController.GarrozoTime

            MediaController.Terminate()
            Notes.Terminate()

            ' The split position is saved only when the splitter is visible, so a notes-less
            ' session never overwrites it.
            If splitControllerAndNotes.Visible Then
                gOptions.splitMediaAndNotes = splitControllerAndNotes.SplitPosition
            End If

            If Not gFootPedal Is Nothing Then
                gFootPedal.Close()
            End If

            mSizeSaver.Save()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "OnlyMediaController_Closing", "Closing")
        End Try
    End Sub

    Private Sub MediaControl_ErrorMsg(ByVal sMsg As String) Handles MediaController.ErrorMsg
        mStatus.ErrorMsg(sMsg)
    End Sub

    Private Sub Notes_Warning(ByVal sMessage As String) Handles Notes.Warning
        mStatus.WarningMsg(sMessage)
    End Sub

    Private Sub Notes_Attention(ByVal sMessage As String) Handles Notes.Attention
        mStatus.AttentionMsg(sMessage)
    End Sub

    ''' <summary>
    ''' Toggles the pedal through Notes, passing the hidden MSComm control as its port. If the setup
    ''' window is open, it is refreshed to match.
    ''' </summary>
    Private Sub FootPedal()
        Try
            Notes.ToggleFootPedal(SpeechCAT.Options.FootPedalOptionSrc.FromMediaController, commFootPedal)

            ' mfrmFootPedalSetup will be nothing if another instance of Media Controller is opened.
            If Not mfrmFootPedalSetup Is Nothing Then
                mfrmFootPedalSetup.SetFootPedal()
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "OnlyMediaController", "FootPedal")
            mStatus.ErrorMsg("There was a problem using the footpedal.")
        End Try
    End Sub

    ''' <summary>
    ''' Created on first use and reused afterwards, and closed when this form closes.
    ''' </summary>
    Protected WithEvents mfrmFootPedalSetup As FootpedalSetup
    Private Sub ShowFootPedalSetup()
        Try
            mStatus.Reset()

            If gFootPedal Is Nothing Then
                CType(Me.UltraToolbarsManager.Tools("Foot Pedal"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
            End If

            If mfrmFootPedalSetup Is Nothing Then
                mfrmFootPedalSetup = New FootpedalSetup(SpeechCAT.Options.FootPedalOptionSrc.FromMediaController)
            End If

            ' While SetupOnly is set, PedalAction ignores every pedal press so setup can read the
            ' pedal freely.
            gFootPedal.SetupOnly = True
            mfrmFootPedalSetup.Show()
            mfrmFootPedalSetup.BringToFront()

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "OnlyMediaController", "FootPedalSetup")
            mStatus.ErrorMsg("There was a problem using the footpedal setup.")
        End Try
    End Sub

    ''' <summary>
    ''' Maps pedal action names from Notes to player calls; names that are not listed do nothing.
    ''' Failures are logged without a status message.
    ''' </summary>
    Private Sub PedalAction(ByVal sAction As String) Handles Notes.PedalAction

        Try
            If gFootPedal.SetupOnly Then
                Return
            End If

            Select Case sAction
                Case "Play"
                    ' Play is refused on channel 0, with a warning, rather than started.
                    If MediaController.Channel = 0 Then
                        mStatus.WarningMsg("Foot Pedal Play does not play the Voice Track without the SRE loaded.")
                    Else
                        mStatus.GoodMsg(sAction, "Msg")
                        MediaController.Play()
                    End If

                Case "Pause"
                    mStatus.GoodMsg(sAction, "Msg")
                    MediaController.Pause()

                Case "Step Back"
                    mStatus.GoodMsg(sAction, "Msg")
                    MediaController.StepBack()

                Case "Step Forward"
                    mStatus.GoodMsg(sAction, "Msg")
                    MediaController.StepForward()

                Case "Switch Track"
                    mStatus.GoodMsg(sAction, "Msg")
                    MediaController.SwitchChannel()

                ' Pauses, then steps back by the controller's step, so resuming repeats the last
                ' stretch.
                Case "Pause With Back Step"
                    mStatus.GoodMsg(sAction, "Msg")
                    MediaController.Pause()
                    MediaController.StepBack()
            End Select

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "OnlyMediaController", "PedalAction")
        End Try
    End Sub

    Private Sub OnlyMediaController_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Utils.ForceToFront(Me)
    End Sub

    ''' <summary>
    ''' Activated fires each time the window gains focus. mfActivated limits the restore to the
    ''' first activation, which comes after Load.
    ''' </summary>
    Private Sub OnlyMediaController_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        Try
            If Not mfActivated Then
                mfActivated = True

                ' A stored value of 0 means no split position has been saved, so the designer
                ' default is kept.
                If gOptions.splitMediaAndNotes <> 0 Then
                    splitControllerAndNotes.SplitPosition = gOptions.splitMediaAndNotes
                End If

                ' Restores the channel and time saved by the Closing handler.
                MediaController.Channel = mJob.LastScopeChannel
                MediaController.GarrozoTime = mJob.LastScopeTime
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "OnlyMediaController", "OnlyMediaController_Activated")
            mStatus.ErrorMsg("There was a problem activating Media Controller.")
        End Try
    End Sub

    Private Sub OnlyMediaController_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The form width is passed on every resize.
        MediaController.SliderMoved(MyBase.Width)
    End Sub

    ''' <summary>
    ''' Picks the options form by product flags, checked in order: MediaController, then
    ''' GarrozoLite, otherwise the full options. After the modal dialog closes, LogState is re-read
    ''' so time logging follows the new setting.
    ''' </summary>
    Private Sub Options()
        Try
            Dim frm As Form
            If gProduct.MediaController Then
                frm = New MediaControllerOptions()
            ElseIf gProduct.GarrozoLite Then
                frm = New ApplicationOptionsDTLite()
            Else
                frm = New ApplicationOptions()
            End If

            frm.ShowDialog(Me)
            frm.Dispose()
            gfLogState = gOptions.LogState
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "OnlyMediaController", "Options")
        End Try
    End Sub

End Class
