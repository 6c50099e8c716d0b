Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The captioning jobs from the Job Manager's tools, behind the licence gate: Captioning, CART and
''' Receive (Scope) Realtime Feed, each on a job the test makes and selects.
''' </summary>
Public Class CaptioningJobTests

    Public Sub New()
        Support.EnsureLogger()
        Main.TermApp = True
        Main.ShowRegForm = False
    End Sub

    ''' <summary>
    ''' Starts the program as SpeechCAT Pro, makes a job, selects it in the Job Manager and clicks
    ''' sTool there. fSeen is handed the window that tool opens, then every window is closed.
    ''' </summary>
    Friend Shared Function RunJobTool(ByVal sTool As String, ByVal tWindow As Type, ByVal fSeen As Action(Of Form), Optional ByVal sStyleFile As String = Nothing, Optional ByVal sCaseFile As String = Nothing) As Form
        Dim frmSeen As Form = Nothing
        Dim failure As Exception = Nothing
        Dim run As JobRun = TranscriptJobs.RunTool(sTool,
            Sub(sJob, mgr)
                Dim oJob As New Job(sJob)
                oJob.Title = "Captioning test " & Guid.NewGuid.ToString("N")
                If sStyleFile IsNot Nothing Then
                    oJob.JobStyleFile = sStyleFile
                    oJob.UseJobStyleFile = True
                End If
                If sCaseFile IsNot Nothing Then oJob.CaseFile = sCaseFile
            End Sub,
            Function(f)
                If frmSeen IsNot Nothing OrElse Not tWindow.IsInstanceOfType(f) Then Return False
                frmSeen = f
                ' A failed check is handed on after the run: thrown here, it would stop the
                ' program's message loop with its windows open.
                Try
                    fSeen(f)
                Catch ex As Exception
                    failure = ex
                End Try
                Return True
            End Function)
        If run.File IsNot Nothing Then
            For Each sFile As String In Directory.GetFiles(Path.GetDirectoryName(run.File), Path.GetFileNameWithoutExtension(run.File) & ".*")
                IO.File.Delete(sFile)
            Next
        End If
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return frmSeen
    End Function

    ''' <summary>
    ''' Captioning on a job whose style sends to a caption feed on this machine: the window
    ''' connects through its own Connect, caption output comes on, and the transcript's new text
    ''' is what the listener receives.
    ''' </summary>
    <Fact>
    Public Sub CaptioningSendsTheTranscriptToTheCaptionFeed()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim sStyle As String = Path.Combine(Support.NewFolder(), "caption.sty")
        Dim oStyle As New Style(sStyle)
        oStyle.Viewer = "Captioning Feed"
        oStyle.ConnectionMethodSender = "TCP"
        oStyle.ReceiversIPAddress(0) = IPAddress.Loopback.ToString
        oStyle.ReceiversIPPort(0) = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString
        Dim sReceived As String = ""
        Dim fConnected As Boolean
        Try
            Dim frm As Form = RunJobTool("Captioning", GetType(Captioning),
                Sub(f)
                    Dim d As Captioning = CType(f, Captioning)
                    ' The window's Connect (its Connect tool's handler), then its Caption Output tool on.
                    d.Connect(True)
                    fConnected = listener.Pending
                    If Not fConnected Then Return
                    CType(d.UltraToolbarsManager.Tools("Caption Output"), StateButtonTool).Checked = True
                    Using client As TcpClient = listener.AcceptTcpClient()
                        d.txtWords.Text = "Good morning."
                        GetType(Captioning).GetMethod("SendTextToFeed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, Nothing)
                        Dim watch As Stopwatch = Stopwatch.StartNew()
                        Do Until client.Available > 0 OrElse watch.ElapsedMilliseconds > 3000
                            Threading.Thread.Sleep(20)
                        Loop
                        Dim buffer(4095) As Byte
                        If client.Available > 0 Then sReceived = System.Text.Encoding.UTF8.GetString(buffer, 0, client.GetStream.Read(buffer, 0, buffer.Length))
                    End Using
                End Sub, sStyle)
            Assert.NotNull(frm)
        Finally
            listener.Stop()
        End Try
        Assert.True(fConnected)
        Assert.Equal("Good morning.", sReceived)
    End Sub

    ''' <summary>A tool of the window's toolbars clicked, as the user clicks it.</summary>
    Private Shared Sub ClickTool(ByVal d As Dictation, ByVal sTool As String)
        GetType(UltraToolbarsManager).GetMethod("PerformClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d.UltraToolbarsManager, New Object() {d.UltraToolbarsManager.Tools(sTool)})
    End Sub

    ''' <summary>The transcript's new text, sent as the window sends what is dictated.</summary>
    Private Shared Sub SendText(ByVal d As Dictation, ByVal sText As String)
        d.txtWords.Text = sText
        GetType(Captioning).GetMethod("SendTextToFeed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, Nothing)
    End Sub

    ''' <summary>
    ''' A caption encoder on a COM port (COM7, named by the environment as a pseudo-terminal from
    ''' socat, which copies what arrives to a file). Edit Position List makes two positions, one
    ''' in the simple editor (row 12) and one in the graphical editor (row 3 moved down to 4); the
    ''' first is used at once and Next Position takes the second. The Caption Placement window,
    ''' open from the start, follows the position in use: it moves the second up to row 3. Each
    ''' row's code opens the caption line of the text sent after it. The style receives from the
    ''' Internet: positions go by the sending method.
    ''' </summary>
    <Fact>
    Public Sub CaptionEncoderOnAComPortTakesTheEditedPositions()
        Dim sFolder As String = Support.NewFolder()
        Dim sReceived As String = Path.Combine(sFolder, "received")
        Dim socat As Process = Process.Start("socat", "-u PTY,link=" & sFolder & "/com7,raw,echo=0 CREATE:" & sReceived)
        Dim sStyle As String = Path.Combine(sFolder, "encoder.sty")
        Dim oStyle As New Style(sStyle)
        oStyle.Viewer = "Caption Encoder"
        oStyle.ConnectionMethodSender = "Serial"
        oStyle.ConnectionMethodReceiver = "Internet"
        oStyle.CommPortSender = 7
        Environment.SetEnvironmentVariable("COM7", Path.Combine(sFolder, "com7"))
        ' The position editors are dialogs: each step is taken once its window shows.
        Dim iStep As Integer = 0
        Dim editors As New Timer With {.Interval = 100}
        AddHandler editors.Tick,
            Sub()
                Dim mgr As CaptionPositionsMgr = Application.OpenForms.OfType(Of CaptionPositionsMgr).FirstOrDefault(Function(f) f.Visible)
                Dim simple As CaptionPositionEditorSimple = Application.OpenForms.OfType(Of CaptionPositionEditorSimple).FirstOrDefault
                Dim graphical As CaptionGraphicalPosition = Application.OpenForms.OfType(Of CaptionGraphicalPosition).FirstOrDefault
                If mgr IsNot Nothing AndAlso (iStep = 0 OrElse iStep = 2) Then
                    mgr.chkGraphicalView.Checked = (iStep = 2)
                    mgr.btnAdd.PerformClick()
                    mgr.BeginInvoke(New Action(AddressOf mgr.btnEdit.PerformClick))
                    iStep += 1
                ElseIf simple IsNot Nothing AndAlso iStep = 1 Then
                    simple.udDisplayRow.Value = 12
                    simple.btnOK.PerformClick()
                    iStep = 2
                ElseIf graphical IsNot Nothing AndAlso iStep = 3 Then
                    graphical.btnDown.PerformClick()
                    graphical.btnOK.PerformClick()
                    iStep = 4
                ElseIf mgr IsNot Nothing AndAlso iStep = 4 Then
                    mgr.btnOK.PerformClick()
                    iStep = 5
                End If
            End Sub
        Dim fConnected As Boolean
        Try
            RunJobTool("Captioning", GetType(Captioning),
                Sub(f)
                    Dim d As Captioning = CType(f, Captioning)
                    ' The position tools wait, as for the user, until the speech engine is open.
                    Dim watch As Stopwatch = Stopwatch.StartNew()
                    Do Until CBool(GetType(JobEditor).GetField("mfReadyForEditing", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)) OrElse watch.ElapsedMilliseconds > 5000
                        Application.DoEvents()
                    Loop
                    fConnected = d.Connect(True)
                    CType(d.UltraToolbarsManager.Tools("Caption Output"), StateButtonTool).Checked = True
                    editors.Start()
                    ClickTool(d, "Edit Position List")
                    SendText(d, "one")
                    ClickTool(d, "Next Position")
                    SendText(d, "two")
                    ClickTool(d, "Caption Placement Window")
                    Dim placement As CaptionCurrentPosition = Application.OpenForms.OfType(Of CaptionCurrentPosition).First
                    placement.btnUp.PerformClick()
                    placement.btnOK.PerformClick()
                    SendText(d, "three")
                    d.Connect(False)
                End Sub, sStyle, Path.Combine(sFolder, "positions.cas"))
            Threading.Thread.Sleep(300)
        Finally
            editors.Dispose()
            socat.Kill()
        End Try
        Assert.True(fConnected)
        Assert.Equal(5, iStep)
        Dim sSent As String = IO.File.ReadAllText(sReceived, Text.Encoding.GetEncoding(28591))
        Assert.Contains(ChrW(&H13) & "Pone", sSent)
        Assert.Contains(ChrW(&H12) & "ptwo", sSent)
        Assert.Contains(ChrW(&H12) & "Pthree", sSent)
    End Sub

    ''' <summary>
    ''' OK in the simple position editor with characters per line that are no number keeps the
    ''' editor open and the position as it was, the data service included.
    ''' </summary>
    <Fact>
    Public Sub SimplePositionEditorKeepsThePositionWhenTheWidthIsNoNumber()
        Dim oPos As New CaptionPosition With {.DataService = "C1", .DisplayRow = 1, .RollupRows = 3, .CharactersPerLine = 32}
        Using f As New CaptionPositionEditorSimple With {.CaptionPosition = oPos}
            f.Show()
            f.cboDataService.SelectedIndex = 1
            f.txtCharactersPerLine.Text = "32abc"
            f.udDisplayRow.Value = 5
            f.btnOK.PerformClick()
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            Assert.Equal("C1 32 1", oPos.DataService & " " & oPos.CharactersPerLine & " " & oPos.DisplayRow)
        End Using
    End Sub

    ''' <summary>
    ''' Captioning through the other senders a style names, each connected by the window's Connect
    ''' and handed the transcript's new text: a caption encoder on Telnet (port 23 on this machine,
    ''' logging in with the style's user name and password), a file, and a YouTube caption post to
    ''' a listener on this machine, whose address the style gives.
    ''' </summary>
    <Fact>
    Public Sub CaptioningSendsOverTelnetToAFileAndToYouTube()
        Dim sFolder As String = Support.NewFolder()
        Dim sStyle As String = Path.Combine(sFolder, "senders.sty")
        Dim oStyle As New Style(sStyle)
        oStyle.ReceiversIPPort(0) = "23"
        oStyle.RealtimeHasUserPass = True
        oStyle.UserName = "user"
        oStyle.Password = "secret"
        oStyle.RealtimeFile = Path.Combine(sFolder, "captions.txt")
        ' The encoder's Telnet server asks for the name and the password, then takes the captions.
        Dim telnet As New TcpListener(IPAddress.Loopback, 23)
        telnet.Start()
        Dim taken As Task(Of String) = Task.Run(
            Function()
                Using c As TcpClient = telnet.AcceptTcpClient()
                    c.ReceiveTimeout = 10000
                    Dim sAll As New System.Text.StringBuilder
                    Dim buffer(4095) As Byte
                    Dim n As Integer = 1
                    For Each sPrompt As String In New String() {"login: ", "Password: ", ">"}
                        c.GetStream.Write(System.Text.Encoding.ASCII.GetBytes(sPrompt), 0, sPrompt.Length)
                        n = c.GetStream.Read(buffer, 0, buffer.Length)
                        sAll.Append(System.Text.Encoding.ASCII.GetString(buffer, 0, n))
                    Next
                    Do While n > 0
                        n = c.GetStream.Read(buffer, 0, buffer.Length)
                        sAll.Append(System.Text.Encoding.ASCII.GetString(buffer, 0, n))
                    Loop
                    Return sAll.ToString
                End Using
            End Function)
        Dim http As New HttpListener
        Dim iPort As Integer = CaptioningFeedTests.FreePort()
        http.Prefixes.Add("http://127.0.0.1:" & iPort & "/")
        http.Start()
        Dim posted As Task(Of String) = Task.Run(
            Function()
                Dim context As HttpListenerContext = http.GetContext()
                Dim sBody As String = New StreamReader(context.Request.InputStream).ReadToEnd()
                context.Response.Close()
                Return context.Request.HttpMethod & " " & sBody
            End Function)
        Dim asConnected As New List(Of String)
        Try
            RunJobTool("Captioning", GetType(Captioning),
                Sub(f)
                    Dim d As Captioning = CType(f, Captioning)
                    For Each sViewer As String In New String() {"Caption Encoder", "Captioning Feed", "YouTube Feed"}
                        oStyle.Viewer = sViewer
                        oStyle.ConnectionMethodSender = If(sViewer = "Captioning Feed", "File", "Internet")
                        oStyle.ReceiversIPAddress(0) = If(sViewer = "YouTube Feed", "http://127.0.0.1:" & iPort & "/captions", "127.0.0.1")
                        If d.Connect(True) Then asConnected.Add(sViewer)
                        CType(d.UltraToolbarsManager.Tools("Caption Output"), StateButtonTool).Checked = True
                        SendText(d, "Good morning.")
                        d.Connect(False)
                    Next
                End Sub, sStyle)
            Assert.True(taken.Wait(5000) AndAlso posted.Wait(5000))
        Finally
            telnet.Stop()
            http.Close()
        End Try
        Assert.Equal(New String() {"Caption Encoder", "Captioning Feed", "YouTube Feed"}, asConnected.ToArray)
        Assert.StartsWith("user" & vbCr & "secret" & vbCr, taken.Result)
        Assert.Contains("Good morning.", taken.Result)
        Assert.Equal("Good morning.", IO.File.ReadAllText(oStyle.RealtimeFile))
        Assert.StartsWith("POST ", posted.Result)
        Assert.EndsWith(vbCrLf & "Good morning.", posted.Result)
    End Sub

    ''' <summary>
    ''' CART opens the captioning window on the job, with the caption tools on its additional
    ''' toolbar and its caption output on from its load.
    ''' </summary>
    <Fact>
    Public Sub CartOpensTheCaptioningWindow()
        Dim asTools As New List(Of String)
        Dim fOutput As Boolean
        Dim frm As Form = RunJobTool("CART", GetType(Cart),
            Sub(f)
                fOutput = CBool(GetType(Dictation).GetField("mfCaptioningOutput", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                For Each t In CType(f, Cart).UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools
                    asTools.Add(t.Key)
                Next
            End Sub)
        Assert.IsType(Of Cart)(frm)
        Assert.True(fOutput)
        Assert.Contains("Caption Output", asTools)
        Assert.Contains("Caption Preview Window", asTools)
    End Sub

    ''' <summary>
    ''' Captioning, opened as the Job Manager opens it and never activated: the editor becomes
    ''' ready by itself, and the caption windows that it opens with it react (Mono disables
    ''' windows shown before the editor's modal loop starts). OK in the feed settings
    ''' window closes it with its values kept and shown in the caption status window; Save and
    ''' Exit keep the transcript, and no caption window stays open after the editor.
    ''' </summary>
    <Fact>
    Public Sub CaptionEditorOpensReadyAndKeepsItsFeedSettings()
        Dim sStyle As String = Path.Combine(Support.NewFolder(), "feed.sty")
        Dim oStyle As New Style(sStyle) With {.ConnectionMethodSender = "Serial"}
        Dim fReady, fSettingsClosed, fClosed As Boolean
        Dim iEnabled As Integer = -1
        Dim sShown As String = Nothing, sSaved As String = ""
        Dim asLeft As String() = Nothing
        Dim fnCaptionWindows As Func(Of Form()) = Function() Application.OpenForms.Cast(Of Form).Where(Function(w) TypeOf w Is CaptionCurrentPosition OrElse TypeOf w Is CaptionPreviewWindow OrElse TypeOf w Is CaptionStatusWindow).ToArray
        RunJobTool("Captioning", GetType(Captioning),
            Sub(f)
                Dim d As Captioning = CType(f, Captioning)
                Dim watch As Stopwatch = Stopwatch.StartNew()
                Do Until CBool(GetType(JobEditor).GetField("mfReadyForEditing", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)) OrElse watch.ElapsedMilliseconds > 10000
                    Application.DoEvents()
                Loop
                fReady = watch.ElapsedMilliseconds <= 10000
                ' A window disabled by the modal loop keeps its Enabled property: Mono's window layer tells.
                Dim isEnabled As MethodInfo = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("IsEnabled", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static)
                iEnabled = fnCaptionWindows().Count(Function(w) CBool(isEnabled.Invoke(Nothing, New Object() {w.Handle})))
                TranscriptJobs.ClickTool(d, "Captioning Feed Settings")
                Dim settings As RealtimeSettings = Application.OpenForms.OfType(Of RealtimeSettings).First
                settings.Controls.Find("cboConnectionMethod", True)(0).Text = "Internet"
                settings.txtReceiversIPAddress.Text = "127.0.0.1"
                settings.txtIPPort.Text = "7777"
                settings.btnOK.PerformClick()
                fSettingsClosed = settings.IsDisposed
                Dim status As CaptionStatusWindow = Application.OpenForms.OfType(Of CaptionStatusWindow).FirstOrDefault
                If status IsNot Nothing Then sShown = status.lblConnectionType.Text
                d.txtWords.SelectedText = "Good morning."
                TranscriptJobs.ClickTool(d, "Save")
                TranscriptJobs.ClickTool(d, "Exit")
                fClosed = Not d.Visible
                asLeft = fnCaptionWindows().Select(Function(w) w.GetType.Name).ToArray
                Dim oJob As Job = CType(GetType(JobEditor).GetField("mJob", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), Job)
                If IO.File.Exists(oJob.RichTextFile) Then sSaved = IO.File.ReadAllText(oJob.RichTextFile)
            End Sub, sStyle)
        Assert.True(fReady)
        Assert.Equal(3, iEnabled)
        Assert.True(fSettingsClosed)
        Assert.Equal("Internet 127.0.0.1 7777", oStyle.ConnectionMethodSender & " " & oStyle.ReceiversIPAddress(0) & " " & oStyle.ReceiversIPPort(0))
        Assert.Contains("127.0.0.1", sShown)
        Assert.True(fClosed)
        Assert.Empty(asLeft)
        Assert.Contains("Good morning.", sSaved)
    End Sub

    ''' <summary>
    ''' Captioning on a desktop with the README's window manager, where the editor is the active
    ''' window when its Exit closes the caption windows it opened: none is left after it, so a next
    ''' session shows one set.
    ''' </summary>
    <Fact>
    Public Sub ExitClosesTheCaptionWindowsOnTheDesktop()
        Dim wm As Process = Process.Start(New ProcessStartInfo("openbox") With {.UseShellExecute = False})
        Dim fnCaptionWindows As Func(Of Integer) = Function() Application.OpenForms.Cast(Of Form).Count(Function(w) TypeOf w Is CaptionCurrentPosition OrElse TypeOf w Is CaptionPreviewWindow OrElse TypeOf w Is CaptionStatusWindow)
        Dim iShown As Integer
        Dim iTicks As Integer
        Dim iLeft As Integer = -1
        Dim run As JobRun
        Try
            run = TranscriptJobs.RunTool("Captioning", Nothing,
                Function(f)
                    If iShown = 0 AndAlso TypeOf f Is Captioning AndAlso TranscriptJobs.Ready(CType(f, Captioning)) AndAlso fnCaptionWindows() > 0 Then
                        ' The window manager may leave a caption window active, where the user would click the editor.
                        If Form.ActiveForm IsNot f Then f.Activate()
                        If Form.ActiveForm Is f Then
                            iShown = fnCaptionWindows()
                            TranscriptJobs.ClickTool(CType(f, Captioning), "Exit")
                        End If
                    End If
                    Return False
                End Function, Nothing,
                Function()
                    iLeft = fnCaptionWindows()
                    iTicks += 1
                    Return iLeft = 0 OrElse iTicks > 10
                End Function)
        Finally
            wm.Kill()
            wm.WaitForExit()
        End Try
        For Each sFile As String In Directory.GetFiles(Path.GetDirectoryName(run.File), Path.GetFileNameWithoutExtension(run.File) & ".*")
            IO.File.Delete(sFile)
        Next
        Assert.Equal(3, iShown)
        Assert.Equal(0, iLeft)
    End Sub

    ''' <summary>
    ''' In the captioning window, the caption tools open the placement, preview and status windows,
    ''' Test Connection opens the test feed sender for a SpeechCAT viewer, and the realtime
    ''' settings of a multiple-encoder style open the encoders' connection details.
    ''' </summary>
    <Fact>
    Public Sub CaptioningWindowOpensTheCaptionAndFeedWindows()
        Dim sStyle As String = Path.Combine(Support.NewFolder(), "encoders.sty")
        Dim oStyle As New Style(sStyle)
        oStyle.Viewer = "SpeechCAT"
        Dim asOpened As New List(Of String)
        Dim fEncodersShown As Boolean
        RunJobTool("Captioning", GetType(Captioning),
            Sub(f)
                Dim d As Captioning = CType(f, Captioning)
                d.TestConnection()
                ' The test sender is seen as soon as it opens: a later step may close it again.
                If Application.OpenForms.OfType(Of TestRealtimeFeedSender).Any(Function(t) t.Visible) Then asOpened.Add("TestRealtimeFeedSender")
                Dim click As MethodInfo = GetType(UltraToolbarsManager).GetMethod("PerformClick", BindingFlags.NonPublic Or BindingFlags.Instance)
                For Each sTool As String In New String() {"Caption Placement Window", "Caption Preview Window", "Caption Status Window"}
                    click.Invoke(d.UltraToolbarsManager, New Object() {d.UltraToolbarsManager.Tools(sTool)})
                Next
                ' The connection details are for a multiple-encoder style, and a dialog: it is closed
                ' once it shows.
                oStyle.MultipleEncoderOutput = True
                d.BeginInvoke(New Action(
                    Sub()
                        Dim frmDetails As Form = Application.OpenForms.OfType(Of EncodersConnectionDetails).FirstOrDefault
                        fEncodersShown = frmDetails IsNot Nothing
                        If fEncodersShown Then frmDetails.Close()
                    End Sub))
                d.RealtimeSettings()
                For Each frm As Form In Application.OpenForms
                    If frm.Visible Then asOpened.Add(frm.GetType.Name)
                Next
            End Sub, sStyle)
        Assert.Contains("CaptionCurrentPosition", asOpened)
        Assert.Contains("CaptionPreviewWindow", asOpened)
        Assert.Contains("CaptionStatusWindow", asOpened)
        Assert.Contains("TestRealtimeFeedSender", asOpened)
        Assert.True(fEncodersShown)
    End Sub

    ''' <summary>
    ''' Receive (Scope) Realtime Feed opens the receiving window on the selected job; connected, it
    ''' listens on this machine and shows a sender's text. Its Test Connection opens the test
    ''' feed receiver and the realtime settings beside it. Set to a COM port, it connects the
    ''' COM port receiver, which finds no such port here.
    ''' </summary>
    <Fact>
    Public Sub ReceiveRealtimeFeedShowsTheSendersText()
        Dim sLocal As String = ""
        Assert.True(Utils.LocalIpAddress(sLocal))
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim iPort As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim sStyle As String = Path.Combine(Support.NewFolder(), "receive.sty")
        Dim oStyle As New Style(sStyle)
        oStyle.ConnectionMethodReceiver = "Internet"
        oStyle.ReceiversIPPort(0) = iPort.ToString
        Dim fListening As Boolean
        Dim sShown As String = ""
        Dim asOpened As New List(Of String)
        Dim fSerial As Boolean = True
        Dim oSerial As Object = Nothing
        Dim frm As Form = RunJobTool("Receive (Scope) Realtime Feed", GetType(ScopeRealtimeFeed),
            Sub(f)
                Dim d As ScopeRealtimeFeed = CType(f, ScopeRealtimeFeed)
                fListening = d.Connect(True)
                If fListening Then
                    Using client As New TcpClient(sLocal, iPort)
                        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes("Good morning.")
                        client.GetStream.Write(bytes, 0, bytes.Length)
                        Dim watch As Stopwatch = Stopwatch.StartNew()
                        Do Until d.txtWords.Text.Contains("morning.") OrElse watch.ElapsedMilliseconds > 5000
                            Application.DoEvents()
                            Threading.Thread.Sleep(20)
                        Loop
                        sShown = d.txtWords.Text
                    End Using
                    d.Connect(False)
                End If
                d.TestConnection()
                For Each frmOpen As Form In Application.OpenForms
                    If frmOpen.Visible Then asOpened.Add(frmOpen.GetType.Name)
                Next
                ' From a COM port: the receiver opens the style's port by its Windows name (COM8)
                ' through the framework's serial port. Mono's can't open a pseudo-terminal (its
                ' modem-line ioctl fails) and never raises DataReceived, so it can't connect here.
                oStyle.ConnectionMethodReceiver = "Serial"
                oStyle.CommPortReceiver = 8
                fSerial = d.Connect(True)
                oSerial = GetType(ScopeRealtimeFeed).GetProperty("mFeed", BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).GetValue(d)
            End Sub, sStyle)
        Assert.IsType(Of ScopeRealtimeFeed)(frm)
        Assert.True(fListening)
        Assert.False(fSerial)
        Assert.IsType(Of RealTimeFeedReceiverComPort)(oSerial)
        Assert.Contains("Good morning.", sShown)
        Assert.Contains("TestRealtimeFeedReceiver", asOpened)
        Assert.Contains("RealtimeSettings", asOpened)
    End Sub

End Class
