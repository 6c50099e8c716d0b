''' <summary>
''' A JobEditor that receives a realtime feed instead of sending one.
''' </summary>
Public Class ScopeRealtimeFeed

    Inherits JobEditor

    Private mSizeSaver As FormSizeSaver
    Private WithEvents mFeed As RealTimeFeedReceiver
    Private mCommonFeed As CommonFeedReceiver
    Private mfrmTestRealtimeFeedReceiver As TestRealtimeFeedReceiver

    Public Sub New(ByVal sFile As String)

        MyBase.New(sFile, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        If gOptions.PageViewReceiveRealtimeFeed Then
            txtWords.ViewMode = TXTextControl.ViewMode.PageView
        End If

        ' Tools that only make sense on the sending side are disabled, and the timestamp tools are
        ' hidden; Realtime is the only one here left enabled.
        With UltraToolbarsManager.Tools
            .Item("Realtime").SharedProps.Enabled = True
            .Item("Connect To File").SharedProps.Enabled = False
            .Item("Send Unlock Code").SharedProps.Enabled = False
            .Item("Send Timestamp").SharedProps.Enabled = False
            .Item("Resend Text").SharedProps.Enabled = False
            .Item("Send To Multiple SpeechCAT Scopists").SharedProps.Enabled = False
            .Item("Save Timing").SharedProps.Enabled = False
            .Item("Block Primary Feed").SharedProps.Enabled = False
            .Item("Block Secondary Feed (Serial)").SharedProps.Enabled = False
            .Item("Insert Time Stamps").SharedProps.Visible = False
            .Item("Remove Time Stamps").SharedProps.Visible = False
        End With
        whatForm = FormType.ScopeRealtime
        SplitContainer2.Visible = False

        ' TestConnection finds this tool by the key "Connect" and casts it to a StateButtonTool.
        Me.UltraToolbarsManager.Toolbars(0).Tools.AddTool("Connect")
    End Sub

    ''' <summary>
    ''' The base load result is returned unchanged; streaming is switched off only after the base
    ''' has loaded a job that uses it.
    ''' </summary>
    Public Overrides Function LoadJob() As Boolean

        Dim fLoad As Boolean

        fLoad = MyBase.LoadJob() 'handles loading the Jrn
        If mJob.UseStream Then
            TurnOffStream()
        End If
        Return fLoad

    End Function

    Public Overrides Sub SaveSize()
        mSizeSaver.Save()
    End Sub

    ''' <summary>
    ''' SaveSize uses the saver created here, so SetSize has to run first.
    ''' </summary>
    Public Overrides Sub SetSize()
        mSizeSaver = New FormSizeSaver(Me, "ScopeRealtimeFeed", 1)
    End Sub

    ''' <summary>
    ''' The settings window is reused while it is open; once closed it is made anew, owned by the
    ''' editor so that it comes up over it. The wait cursor covers only its construction.
    ''' </summary>
    Public Overrides Sub RealtimeSettings()

        Me.Cursor = Cursors.WaitCursor

        If mfrmRealtimeSettings Is Nothing OrElse mfrmRealtimeSettings.IsDisposed Then
            mfrmRealtimeSettings = New RealtimeSettings(False, mStyle.File)
            mfrmRealtimeSettings.Owner = Me
        End If

        Me.Cursor = Cursors.Default
        mfrmRealtimeSettings.Show()

    End Sub

    Protected Overrides Sub SliderPositions(ByVal fLoad As Boolean)

        'no need to do anything here for scope as the sliders are not used

    End Sub

    ''' <summary>
    ''' When checked, any live receiver is disconnected and replaced by a new one allocated from the
    ''' style's receiver settings, and the result of its Connect is returned. When unchecked, the
    ''' current receiver is cancelled, the status is reset and the result is False because the
    ''' function value is never assigned on that path.
    ''' </summary>
    Public Overrides Function Connect(ByVal fChecked As Boolean) As Boolean

        If fChecked Then
            If (Not (mFeed Is Nothing)) AndAlso mFeed.Connected Then
                mFeed.Disconnect()
            End If
            mFeed = RealTimeFeedReceiver.Allocate(serialRealtime1, Me, mStyle.ConnectionMethodReceiver, mStyle.File)
            ' mCommonFeed is created in the Load handler, so Connect depends on the form having
            ' loaded.
            mCommonFeed.Feed = mFeed
            Connect = mFeed.Connect
            If Not Connect Then
                mStatus.ErrorMsg("No Connection.  " & mFeed.ErrorMsg)
            Else
                mStatus.GoodMsg("Waiting for a connection...", "Msg")
            End If
        Else
            gLogger.Write("Canceling receiver")
            mFeed.Cancel()
            mStatus.Reset()
        End If

    End Function

    Public Overrides Sub TestConnection()

        ' This is only a warning; the test window opens whatever the viewer is.
        If mStyle.Viewer <> "SpeechCAT" Then
            mStatus.WarningMsg("Test Connection may only be used when the receiver is SpeechCAT")
        End If

        Me.Cursor = Cursors.WaitCursor

        With UltraToolbarsManager.Tools
            Dim btConnect As Infragistics.Win.UltraWinToolbars.StateButtonTool
            'uncheck the connect button so the form won't get closed with sender is checked.
            btConnect = CType(.Item("Connect"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
            btConnect.Checked = False
            ' Each call builds a new test window and replaces the reference that Closing later
            ' closes.
            mfrmTestRealtimeFeedReceiver = New TestRealtimeFeedReceiver(mStyle.File)
        End With
        mfrmTestRealtimeFeedReceiver.Show()
        ' Unlike RealtimeSettings, this always creates a new settings window instead of reusing
        ' the existing one.
        mfrmRealtimeSettings = New RealtimeSettings(False, mStyle.File)
        mfrmRealtimeSettings.Show()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' ScopeClosing runs first, then any receiver is cancelled and disconnected, then the test
    ''' window is closed. Exceptions are logged and swallowed, so they never stop the form from
    ''' closing.
    ''' </summary>
    Private Sub ScopeRealtimeFeed_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ScopeClosing()
            If (Not (mFeed Is Nothing)) Then
                mFeed.Cancel()
                mFeed.Disconnect()
            End If
            CloseForm(mfrmTestRealtimeFeedReceiver)
        Catch ex As Exception
            gLogger.WriteException(ex, "ScopeRealtimeFeed", "Closing")
        End Try

    End Sub

    '======================================================================
    'Show or hide Save to untranslates since this form does not have that
    '======================================================================
    Private Sub ScopeRealtimeFeed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The shared feed handler gets the transcript, status bar and toolbars here, and Connect
        ' gives it each new receiver.
        mCommonFeed = New CommonFeedReceiver(mTranscript, mStatus, UltraToolbarsManager)
        ShowHideSpeakersAndUntranslates(False, False)
    End Sub

End Class
