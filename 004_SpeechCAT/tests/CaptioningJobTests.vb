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
    Friend Shared Function RunJobTool(ByVal sTool As String, ByVal tWindow As Type, ByVal fSeen As Action(Of Form), Optional ByVal sStyleFile As String = Nothing) As Form
        Dim frmSeen As Form = Nothing
        Dim sJobFile As String = Nothing
        Dim iStep As Integer = 0
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim mgr As JobMgr = Application.OpenForms.OfType(Of JobMgr).FirstOrDefault
                If iStep = 0 AndAlso mgr IsNot Nothing AndAlso mgr.Visible Then
                    iStep = 1
                    Dim oJob As New Job(False)
                    oJob.Title = "Captioning test " & Guid.NewGuid.ToString("N")
                    sJobFile = oJob.File
                    If sStyleFile IsNot Nothing Then
                        oJob.JobStyleFile = sStyleFile
                        oJob.UseJobStyleFile = True
                    End If
                    GetType(FileMgr).GetMethod("AddFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mgr, New Object() {sJobFile})
                    For Each row In mgr.grdFiles.Rows
                        If CStr(row.Cells("File").Value) = sJobFile Then mgr.grdFiles.ActiveRow = row
                    Next
                    mgr.BeginInvoke(New Action(
                        Sub()
                            GetType(JobMgr).GetMethod("OnToolbarClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mgr, New Object() {sTool})
                            iStep = 3
                        End Sub))
                ElseIf iStep = 1 Then
                    Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) tWindow.IsInstanceOfType(f) AndAlso f.Visible)
                    If frm IsNot Nothing Then
                        iStep = 2
                        frmSeen = frm
                        Try
                            fSeen(frm)
                        Finally
                            frm.Close()
                        End Try
                    End If
                End If
                ' Once the tool has returned (or after 20 seconds), every window is closed on each
                ' tick, until the program's Application.Run returns.
                If iStep = 3 OrElse watch.Elapsed.TotalSeconds > 20 Then
                    For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse.ToArray
                        f.Close()
                    Next
                End If
            End Sub
        timer.Start()
        ' As in a fresh process: the speaker list of an earlier start in this test run would make
        ' the new one ask about every speaker it already holds.
        Main.gSpeakerInfo = Nothing
        Try
            Main.StartProgram(True, False, False, False, False, False, New CmdLineArgs(Nothing))
        Finally
            timer.Dispose()
            If sJobFile IsNot Nothing Then
                For Each sFile As String In Directory.GetFiles(Path.GetDirectoryName(sJobFile), Path.GetFileNameWithoutExtension(sJobFile) & ".*")
                    IO.File.Delete(sFile)
                Next
            End If
        End Try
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
    ''' feed receiver and the realtime settings beside it.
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
            End Sub, sStyle)
        Assert.IsType(Of ScopeRealtimeFeed)(frm)
        Assert.True(fListening)
        Assert.Contains("Good morning.", sShown)
        Assert.Contains("TestRealtimeFeedReceiver", asOpened)
        Assert.Contains("RealtimeSettings", asOpened)
    End Sub

End Class
