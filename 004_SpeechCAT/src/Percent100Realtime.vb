Imports System.ComponentModel

''' <summary>
''' Realtime transcription editor built on JobEditor: it receives an incoming live feed, drives
''' dictation audio through GarrozoUI from the toolbar or a foot pedal, and pushes newly typed
''' transcript text to an outside viewer on demand.
''' </summary>
Public Class Percent100Realtime
    Inherits JobEditor

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Passes the job file to the base editor, then rearranges the panels and toolbars and starts
    ''' GarrozoUI; any exception is logged and swallowed, so the form is still constructed even if
    ''' setup fails part way.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile, False)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Try

          ' Page view is used only when the user option asks for it; otherwise the control keeps
          ' whatever view the designer or base editor set.
          If gOptions.PageView100Realtime Then
            txtWords.ViewMode = TXTextControl.ViewMode.PageView
          End If
          ' Shows the splitter and Garrozo panel and hides the media controller and notes panels,
          ' leaving the dictation area beside the Garrozo controls.
          splitDictationAndGarrozoNotes.Visible = True
          pnlGarrozoAndNotes.Visible = True
          pnlMediaController.Visible = False
          pnlNotes.Visible = False
          AddTools()

          'Add any initialization after the InitializeComponent() call.
          gLogger.Write("Initializing Garrozo.")
          ' Stores the result of GarrozoUI.Initialize for the job file.
          mfGarrozoOK = GarrozoUI.Initialize(sFile, False, gOptions.SixChannelSoundSetup, True)
          ' Runs only after Garrozo has been initialized, and only when the job is set to use a
          ' stream.
          If mJob.UseStream Then TurnOffStream()

        Catch ex As Exception
          gLogger.WriteException(ex, "New", "100Realtime")
        End Try

    End Sub

#End Region

#Region "100Realtime"

    Private mfGarrozoOK As Boolean

#Region "Realtime"

    ''' <summary>
    ''' Reshapes the toolbars inherited from the base editor. It removes marker navigation, enables
    ''' and relabels the realtime tools, adds pedal and keypad tools to the main toolbar, and fills
    ''' a second docked row with the audio transport and feed tools. An exception at any step skips
    ''' the remaining steps and is logged.
    ''' </summary>
    Private Sub AddTools()

        Try
          With UltraToolbarsManager
            ' These tools are removed from the manager's tool collection, not just from one
            ' toolbar.
            .Tools.Remove(.Tools("Forward - Go to Next"))
            .Tools.Remove(.Tools("Rewind - Go to Previous"))
            .Tools.Remove(.Tools("Go to First Marker"))
            .Tools.Remove(.Tools("Go to Last Marker"))

            .Tools("Audio").SharedProps.Enabled = True
            .Tools("Realtime").SharedProps.Enabled = True
            .Tools("Connect").SharedProps.Caption = "Connect To Realtime Feed Receiver"
            .Tools("Audio").SharedProps.Enabled = True
            .Tools("Readback Delay").SharedProps.Visible = True
            .Tools("Full Screen Mode (Receiver)").SharedProps.Enabled = True
            .Tools("Full Screen Mode (Receiver)").SharedProps.Visible = True
            .Tools("Realtime Settings").SharedProps.Caption = "Realtime Settings (Outgoing Feed)"
            .Tools("Realtime Settings (Incoming Feed)").SharedProps.Visible = True
            .Tools("Realtime Settings (Incoming Feed)").SharedProps.Enabled = True

            ' AddTool places instances of tools the manager already defines, found by their key
            ' strings, so each key here must match an existing tool.
            .Toolbars("Toolbar").Tools.AddTool("Foot Pedal")
            .Toolbars("Toolbar").Tools.AddTool("Foot Pedal Setup")
            .Toolbars("Toolbar").Tools.AddTool("Key Pad")
            .Toolbars("Toolbar").Tools.AddTool("Key Pad Setup")

            ' Docking the additional toolbar on row 2 keeps the transport buttons on their own row
            ' below the main toolbar.
            .Toolbars("AdditionalToolbar").DockedRow = 2
            .Toolbars("AdditionalToolbar").Visible = True
            .Toolbars("AdditionalToolbar").Tools.AddTool("Rewind")
            .Toolbars("AdditionalToolbar").Tools.AddTool("Pause / Resume")
            .Toolbars("AdditionalToolbar").Tools.AddTool("Play")
            .Toolbars("AdditionalToolbar").Tools.AddTool("Fast Forward")
            .Toolbars("AdditionalToolbar").Tools.AddTool("Garrozo Mic")
            .Toolbars("AdditionalToolbar").Tools.AddTool("Volume Up")
            .Toolbars("AdditionalToolbar").Tools.AddTool("Volume Down")
            .Toolbars("AdditionalToolbar").Tools.AddTool("Minimize Volume")
            .Toolbars("AdditionalToolbar").Tools.AddTool("Connect To Realtime Feed Sender")
            .Toolbars("AdditionalToolbar").Tools.AddTool("Connect")
            .Toolbars("AdditionalToolbar").Tools.AddTool("Send To Cursor")

            ' The sender tool is added to the toolbar above and then made visible and enabled.
            .Tools("Connect To Realtime Feed Sender").SharedProps.Visible = True
            .Tools("Connect To Realtime Feed Sender").SharedProps.Enabled = True

          End With
          ' The device switch button appears only when the option is on and an alternate device
          ' name is set; an empty name leaves it off.
          If gOptions.UseAdditionalPlaybackDevice AndAlso _
                gOptions.AdditionalPlaybackDevice.Length > 0 Then
            UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.AddTool("Switch Playback Device")
          End If
        Catch ex As Exception
            gLogger.WriteException(ex, "100Realtime", "AddTools")
            mStatus.ErrorMsg("There was a problem setting the window size.")
        End Try

    End Sub

        ''' <summary>
        ''' GarrozoUI fills sMsg through its ByRef argument, and that text is shown in the "Msg"
        ''' status pane.
        ''' </summary>
        Private Sub FastForward()
            Dim sMsg As String = Nothing
            GarrozoUI.FastForward(sMsg)
            mStatus.GoodMsg(sMsg, "Msg")
        End Sub

        Private Sub Rewind()
            Dim sMsg As String = Nothing
            GarrozoUI.Rewind(sMsg)
            mStatus.GoodMsg(sMsg, "Msg")
        End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by tool key. Keys not listed here do nothing in this handler.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
      Try

        Select Case e.Tool.Key

          Case "Play"
            GarrozoUI.Play()
          Case "Switch Channel"
            GarrozoUI.SwitchChannel(-1)
          Case "Pause / Resume"
            GarrozoUI.PauseResume()
          Case "Garrozo Mic"
            ' A set flag means the Checked change came from SetToolbarMicAppearance following the
            ' recorder, so the mic is not toggled again. The flag is cleared so the next real
            ' click is handled.
            If mfIgnoreMicChange Then
              mfIgnoreMicChange = False
            Else
              GarrozoUI.ToggleMic(CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
            End If
          Case "Rewind"
            Rewind()
          Case "Fast Forward"
            FastForward()
          Case "Volume Up"
            GarrozoUI.VolumeUp()
          Case "Volume Down"
            GarrozoUI.VolumeDown(False)
          Case "Minimize Volume"
            GarrozoUI.VolumeDown(True)
          Case "Switch Playback Device"
            ' Flips between the primary and alternate playback device on each click.
            GarrozoUI.PlaybackUsingAlternate = Not GarrozoUI.PlaybackUsingAlternate
          Case "Realtime Settings (Incoming Feed)"
            RealtimeSettingsIncoming()
          Case "Connect To Realtime Feed Sender"
            ' The state button's Checked value chooses between connecting and disconnecting the
            ' incoming receiver.
            ConnnectToRealtimeFeedSender(CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
          Case "Send To Cursor"
            SendToCursor()

        End Select

      Catch ex As Exception
        gLogger.WriteException(ex, "RecordedDictation", "ToolClick")
        mStatus.ErrorMsg("There was a problem clicking a button.")
      End Try

    End Sub


    Private mSizeSaver As FormSizeSaver
    Public Overrides Sub SetSize()
      ' Set the position and size of the 100Realtime window to where it was left last time it closed.

      Try
        ' Restores the saved window position and size under the "100Realtime" key; SaveSize
        ' depends on this object having been created here first.
        mSizeSaver = New FormSizeSaver(Me, "100Realtime", 1)

      Catch ex As Exception
        gLogger.WriteException(ex, "100Realtime", "SetSize")
        mStatus.ErrorMsg("There was a problem setting the window size.")
      End Try

    End Sub

        Public Overrides Sub SaveSize()
            Try
                ' If SetSize never created mSizeSaver, this call fails and the error is logged and
                ' reported.
                mSizeSaver.Save()
            Catch ex As Exception
                gLogger.WriteException(ex, "100Realtime", "SaveSize")
                mStatus.ErrorMsg("There was a problem saving the window size.")
            End Try
        End Sub

        ''' <summary>
        ''' Shuts down Garrozo video and audio, then cancels any pending receive before
        ''' disconnecting the incoming receiver.
        ''' </summary>
        Private Sub Percent100Realtime_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
            Try

                GarrozoUI.CloseVideo()
                GarrozoUI.Terminate()

                If Not mFeedReceiver Is Nothing Then
                    mFeedReceiver.Cancel()
                    mFeedReceiver.Disconnect()
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "Percent100Realtime_Closing", "Closing")
            End Try
        End Sub

        ''' <summary>
        ''' Shows the wait cursor only while the settings form is being built, then opens that form
        ''' without blocking this window.
        ''' </summary>
        Private Sub RealtimeSettingsIncoming()
            Try
                Me.Cursor = Cursors.WaitCursor
                mfrmRealtimeSettings = New RealtimeSettings(False, mStyle.File)
                Me.Cursor = Cursors.Default
                mfrmRealtimeSettings.Show()
            Catch ex As Exception
                gLogger.WriteException(ex, "100Realtime", "RealtimeSettingsIncoming")
            End Try
        End Sub


#End Region


#Region "100Realtime"
        '100Realtime
        Dim mFeedReceiver As RealTimeFeedReceiver
        ''' <summary>
        ''' Created in Load. It is given the incoming receiver when connecting to the sender and the
        ''' outgoing feed in Connect.
        ''' </summary>
        Private mCommonFeed As CommonFeedReceiver
    ''' <summary>
    ''' When checked, it drops any connected receiver, allocates a new one for the configured method
    ''' and style, and returns whether Connect succeeded. When unchecked, it cancels the receiver,
    ''' resets the status, and returns the default False.
    ''' </summary>
    Private Function ConnnectToRealtimeFeedSender(ByVal fChecked As Boolean) As Boolean
      Try

        If fChecked Then
          'Connect
          If Not mFeedReceiver Is Nothing Then
            If mFeedReceiver.Connected Then
              mFeedReceiver.Disconnect()
            End If
          End If


          ' A fresh receiver is allocated on every connect, so nothing from an earlier connection
          ' carries over except what Allocate itself shares.
          mFeedReceiver = RealTimeFeedReceiver.Allocate(serialRealtime2, Me, mStyle.ConnectionMethodReceiver, mStyle.File)


          ' The new receiver is handed to the common feed handler before Connect, so the handler
          ' already holds it when the connection starts.
          mCommonFeed.Feed = mFeedReceiver
          Dim fConnected As Boolean = mFeedReceiver.Connect()
          If Not fConnected Then
            mStatus.ErrorMsg("No Connection.  " & mFeedReceiver.ErrorMsg())
          Else
            ' A successful Connect only means the receiver is waiting; the status says so rather
            ' than reporting a live link.
            mStatus.GoodMsg("Waiting for a connection...", "Msg")
          End If

          Return fConnected
        Else
          'Disconnect
          gLogger.Write("Canceling receiver")
          mFeedReceiver.Cancel()
          mStatus.Reset()
        End If

      Catch ex As Exception
        gLogger.WriteException(ex, "100Realtime", "ConnnectToRealtimeFeedSender")
      End Try
    End Function

        ''' <summary>
        ''' Character offset in mTranscript up to which text has already been sent to the viewer. It
        ''' is loaded from the job on Load and written back on FormClosing.
        ''' </summary>
        Dim miLastSendPosition As Integer

        ''' <summary>
        ''' Sends text typed since the last send, up to the caret, to a viewer other than SpeechCAT.
        ''' The SpeechCAT viewer is skipped with a warning, and nothing is sent when the feed is
        ''' down.
        ''' </summary>
        Private Sub SendToCursor()
            Try

                If mStyle.Viewer = "SpeechCAT" Then
                    mStatus.WarningMsg("Send To Cursor is not necessary when the Viewer is SpeechCAT.  Send To Cursor is intended for other Viewers such as CaseView and LiveNote.")
                    Return
                End If

                With mTranscript

                    ' Example: last sent 120 and caret at 150 gives 30 characters to send; a caret
                    ' at or before 120 sends nothing.
                    If .SelectionStart - miLastSendPosition <= 0 Then
                        Return
                    End If

                    If mFeed Is Nothing OrElse _
                        Not mFeed.Connected Then
                        mStatus.AttentionMsg("The feed is not connected to the Receiver.")
                        Return
                    End If

                    ' LocalSend moves the selection to mark the sent range, so the user's
                    ' selection is saved and restored around it with redrawing suspended.
                    .BeginUpdate()

                    .SaveSelection(-1)
                    LocalSend()
                    .RestoreSelection(-1)
                    .EndUpdate()

                End With

            Catch ex As Exception
                gLogger.WriteException(ex, "100Realtime", "SendToCursor")
            End Try
        End Sub

        ''' <summary>
        ''' Selects the range from the last sent position to the caret and sends it to the main feed
        ''' and, if present, the additional feed. It then advances the position and shades the sent
        ''' text light cyan.
        ''' </summary>
        Private Sub LocalSend()
            Try
                With mTranscript
                    .SelectText(miLastSendPosition, .SelectionStart - miLastSendPosition)
                    mFeed.Send(.SelectedText, -1)
                    If Not mFeedAdditional Is Nothing Then
                        mFeedAdditional.Send(.SelectedText, -1)
                    End If
                    ' Example: SelectText(120, 30) gives a selection length of 30, so the position
                    ' moves from 120 to 150, which is the caret.
                    miLastSendPosition += .SelectionLength
                    .SelectionBackColor = Color.LightCyan
                End With
            Catch ex As Exception
                gLogger.WriteException(ex, "100Realtime", "LocalSend")
            End Try
        End Sub

        Private Sub Percent100Realtime_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            ' Persists the send position so the next session resumes after the text already sent.
            mJob.LastSendPosition = miLastSendPosition
        End Sub
        Private Sub Percent100Realtime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            miLastSendPosition = mJob.LastSendPosition
            ' The common feed handler must exist before either connect path assigns to it, so it
            ' is created here on Load.
            mCommonFeed = New CommonFeedReceiver(mTranscript, mStatus, UltraToolbarsManager)
        End Sub

    Private Sub mFootPedal_PedalAction(ByVal sAction As String) Handles Notes.PedalAction
      Try
        ' While the pedal is in setup mode, presses are ignored so configuring it does not drive
        ' playback.
        If gFootPedal.SetupOnly Then Exit Sub
        Select Case sAction
          Case "Play"
            mStatus.GoodMsg(sAction, "Msg")
            GarrozoUI.Play()
          Case "Pause"
            mStatus.GoodMsg(sAction, "Msg")
            GarrozoUI.PlayStop()
          Case "Step Back"
            mStatus.GoodMsg(sAction, "Msg")
            Rewind()
          Case "Step Forward"
            mStatus.GoodMsg(sAction, "Msg")
            FastForward()
          Case "Stop Record"
            mStatus.GoodMsg(sAction, "Msg")
            GarrozoUI.ToggleMic(False)
          Case "Record"
            mStatus.GoodMsg(sAction, "Msg")
            GarrozoUI.ToggleMic(True)
          ' Stops playback first and then steps back, so a later Play resumes slightly before the
          ' stop point.
          Case "Pause With Back Step"
            mStatus.GoodMsg(sAction, "Msg")
            GarrozoUI.PlayStop()
            Rewind()
          Case "Switch Track"
            mStatus.GoodMsg(sAction, "Msg")
            GarrozoUI.SwitchChannel(-1)
        End Select
      Catch ex As Exception
        gLogger.WriteException(ex, "100Realtime", "PedalAction")
      End Try
    End Sub


#End Region

#End Region

    Private mfIgnoreMicChange As Boolean

    ''' <summary>
    ''' Syncs the mic button with the recorder state. The ignore flag is set only when Checked
    ''' actually changes, because only then does a ToolClick follow to clear it.
    ''' </summary>
    Private Sub SetToolbarMicAppearance(ByVal fChecked As Boolean)
        Dim st As Infragistics.Win.UltraWinToolbars.StateButtonTool = CType(UltraToolbarsManager.Tools("Garrozo Mic"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        If fChecked Then
            If Not st.Checked Then
                mfIgnoreMicChange = True
                st.Checked = True
            End If
        Else
            If st.Checked Then
                mfIgnoreMicChange = True
                st.Checked = False
            End If
        End If
    End Sub

    Private Sub GarrozoUI_StartingRecording(ByVal sRecordTime As String, ByRef fProcessed As Boolean) Handles GarrozoUI.StartingRecording
        ' Marks the recording start as handled by this window before updating the button.
        fProcessed = True
        SetToolbarMicAppearance(True)
    End Sub

    Private Sub GarrozoUI_StoppingRecording() Handles GarrozoUI.StoppingRecording

        SetToolbarMicAppearance(False)

    End Sub

    Private Sub splitDictationAndGarrozoNotes_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitDictationAndGarrozoNotes.SplitterMoved
        Try
            ' Passes the new splitter position on to GarrozoUI.
            GarrozoUI.SplitPosition = splitDictationAndGarrozoNotes.SplitPosition
        Catch ex As Exception
            gLogger.WriteException(ex, "Percent100Realtime", "splitDictationAndGarrozoNotes_SplitterMoved")
            mStatus.ErrorMsg("There was a problem saving a position.")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the base editor connect the outgoing feed, then routes it to the common feed handler
    ''' only when the viewer is SpeechCAT; other viewers get Nothing and receive text through Send
    ''' To Cursor. An exception returns the default False.
    ''' </summary>
    Public Overrides Function Connect(ByVal fChecked As Boolean) As Boolean
        Try
            Dim fConnect As Boolean = MyBase.Connect(fChecked)
            If mStyle.Viewer = "SpeechCAT" Then
                mCommonFeed.FeedOut = mFeed
            Else
                mCommonFeed.FeedOut = Nothing
            End If
            Return fConnect
        Catch ex As Exception
            gLogger.WriteException(ex, "Percent100Realtime", "splitDictationAndGarrozoNotes_SplitterMoved")
            mStatus.ErrorMsg("There was a problem connecting to the sender.")
        End Try
    End Function

End Class
