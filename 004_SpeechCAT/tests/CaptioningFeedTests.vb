Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The rules the captioning and realtime jobs rest on: a feed sent by the TCP sender and received
''' back by the TCP receiver, captions encoded for Line 21, and the feed governor's pacing.
''' Every connection goes to this machine, named by the style's settings.
''' </summary>
Public Class CaptioningFeedTests

    Public Sub New()
        Support.EnsureLogger()
    End Sub

    ''' <summary>A style file of its own, pointing the feed at sAddress and iPort.</summary>
    Private Shared Function NewFeedStyle(ByVal sViewer As String, ByVal sAddress As String, ByVal iPort As Integer) As String
        Dim sFile As String = Path.Combine(Support.NewFolder(), "feed.sty")
        Dim oStyle As New Style(sFile)
        oStyle.Viewer = sViewer
        oStyle.ReceiversIPAddress(0) = sAddress
        oStyle.ReceiversIPPort(0) = iPort.ToString
        Return sFile
    End Function

    Friend Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim iPort As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return iPort
    End Function

    Private Shared Sub PumpUntil(ByVal fDone As Func(Of Boolean), Optional ByVal iMs As Integer = 10000)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until fDone() OrElse watch.ElapsedMilliseconds > iMs
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' The sender chosen for a TCP connection to a SpeechCAT viewer connects to the receiver
    ''' listening on this machine; its trim command and its text arrive as the receiver's events, and
    ''' after it disconnects and connects again, so does its next text.
    ''' </summary>
    <Fact>
    Public Sub FeedSentOverTcpIsReceivedBack()
        Dim sLocal As String = ""
        Assert.True(Utils.LocalIpAddress(sLocal))
        Dim sStyle As String = NewFeedStyle("SpeechCAT", sLocal, FreePort())

        Dim oReceiver As RealTimeFeedReceiver = RealTimeFeedReceiver.Allocate(Nothing, Nothing, "Internet", sStyle)
        Dim sReceived As String = ""
        Dim iTrim As Integer = -1
        AddHandler oReceiver.ReceivedText, Sub(s) sReceived &= s
        AddHandler oReceiver.ReceivedTrimEnd, Sub(i) iTrim = i
        Assert.True(oReceiver.Connect())
        Dim oSender As RealTimeFeedSender = RealTimeFeedSender.Allocate(False, Nothing, Nothing, Nothing, "TCP", sStyle)
        Try
            Assert.IsType(Of RealTimeFeedSenderInternet)(oSender)
            Assert.True(oSender.Connect())
            PumpUntil(Function() oReceiver.Connected)
            Assert.True(oSender.Send("Good morning. "))
            PumpUntil(Function() sReceived.Contains("morning. "))
            Assert.Equal("Good morning. ", sReceived)
            Assert.Equal(0, iTrim)
            ' A sender that disconnects and connects again is taken back.
            oSender.Disconnect()
            Assert.True(oSender.Connect())
            Assert.True(oSender.Send("Good evening. "))
            PumpUntil(Function() sReceived.Contains("evening. "))
            Assert.Equal("Good morning. Good evening. ", sReceived)
        Finally
            oSender.Disconnect()
            oReceiver.Cancel()
        End Try
    End Sub

    ''' <summary>
    ''' Once the receiver has dropped the connection, a caption write fails and Send says so.
    ''' </summary>
    <Fact>
    Public Sub FeedSendFailsOnceTheReceiverHasDropped()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim oSender As RealTimeFeedSender = RealTimeFeedSender.Allocate(False, Nothing, Nothing, Nothing, "TCP", NewFeedStyle("SpeechCAT", "127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port))
        Try
            Assert.True(oSender.Connect())
            listener.AcceptTcpClient().Close()
            ' The first write after the close may still be taken; the peer's reset fails the next.
            Dim fSent As Boolean = True
            For i As Integer = 1 To 20
                fSent = oSender.Send("Good morning. ")
                If Not fSent Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.False(fSent)
        Finally
            oSender.Disconnect()
            listener.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Ping in the window for several scopists, with a port box that holds no number, pings the
    ''' row's address alone and says so, and the wait cursor goes.
    ''' </summary>
    <Fact>
    Public Sub PingWithoutAPortNumberPingsTheAddress()
        Using frm As New SendToMultipleSpeechCATScopists(NewFeedStyle("SpeechCAT", "127.0.0.1", 0))
            frm.Show()
            frm.txtReceiversIPAddress1.Text = "127.0.0.1"
            frm.txtReceiversIPPort1.Text = "none"
            frm.Ping1.PerformClick()
            Assert.Contains("127.0.0.1", frm.Status.Panels("Msg").Text)
            Assert.Equal(Cursors.Default, frm.Cursor)
        End Using
    End Sub

    ''' <summary>
    ''' In a captioning window, the CC switches of two connected scopist rows, turned on one after
    ''' the other, leave captioning on, and so does turning one off again.
    ''' </summary>
    <Fact>
    Public Sub CCSwitchesOfTwoRowsLeaveCaptioningOn()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim sStyle As String = NewFeedStyle("SpeechCAT", "127.0.0.1", 0)
        Dim oStyle As New Style(sStyle) With {.ConnectionMethodSender = "Internet"}
        Dim afCaptioning As New List(Of Boolean)
        Try
            CaptioningJobTests.RunJobTool("Captioning", GetType(Captioning),
                Sub(f)
                    Dim d As Captioning = CType(f, Captioning)
                    GetType(UltraToolbarsManager).GetMethod("PerformClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.UltraToolbarsManager, {d.UltraToolbarsManager.Tools("Send To Multiple SpeechCAT Scopists")})
                    Dim frm As SendToMultipleSpeechCATScopists = Application.OpenForms.OfType(Of SendToMultipleSpeechCATScopists).First
                    For Each sRow As String In {"1", "2"}
                        frm.Controls.Find("txtReceiversIPAddress" & sRow, True)(0).Text = "127.0.0.1"
                        frm.Controls.Find("txtReceiversIPPort" & sRow, True)(0).Text = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString
                        CType(frm.Controls.Find("chkConnect" & sRow, True)(0), UltraCheckEditor).Checked = True
                        Dim cc As UltraCheckEditor = CType(frm.Controls.Find("CC" & sRow, True)(0), UltraCheckEditor)
                        cc.Checked = True
                        ' The switch is enabled once its row is connected.
                        afCaptioning.Add(cc.Enabled AndAlso d.getmfIsCaptioning())
                    Next
                    ' Unchecking a switch leaves the editor captioning.
                    CType(frm.Controls.Find("CC2", True)(0), UltraCheckEditor).Checked = False
                    afCaptioning.Add(d.getmfIsCaptioning())
                End Sub, sStyle)
        Finally
            listener.Stop()
        End Try
        Assert.Equal({True, True, True}, afCaptioning)
    End Sub

    ''' <summary>
    ''' The test feed sender, connected and sending to a receiver on this machine, ends its
    ''' connection when its window closes.
    ''' </summary>
    <Fact>
    Public Sub TestFeedSenderClosedEndsItsConnection()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim sStyle As String = NewFeedStyle("SpeechCAT", "127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port)
        Dim oStyle As New Style(sStyle) With {.ConnectionMethodSender = "Internet"}
        Dim fEnded As Boolean
        Try
            Dim frm As New TestRealtimeFeedSender(sStyle)
            frm.Show()
            GetType(UltraToolbarsManager).GetMethod("PerformClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.UltraToolbarsManager, {frm.UltraToolbarsManager.Tools("Connect")})
            Assert.True(listener.Pending)
            Using client As TcpClient = listener.AcceptTcpClient()
                frm.Close()
                client.ReceiveTimeout = 3000
                Dim buffer(255) As Byte
                Try
                    Do While client.GetStream.Read(buffer, 0, buffer.Length) > 0
                    Loop
                    fEnded = True
                Catch ex As IOException
                End Try
            End Using
        Finally
            listener.Stop()
        End Try
        Assert.True(fEnded)
    End Sub

    ''' <summary>
    ''' A caption encoder gets Line 21 codes: the roll-up and row codes open each caption line, and
    ''' text wraps at a space before the line's width is reached.
    ''' </summary>
    <Fact>
    Public Sub TextIsEncodedForLine21()
        ' Resume caption loading, roll-up 2 rows (Chr(37)), and row 15 of field 1.
        Dim sStart As String = ChrW(20) & "-" & ChrW(3) & ChrW(1) & "3" & ChrW(13) & ChrW(20) & "%" & ChrW(20) & "p"
        ' The disconnect ends with two Chr(6).
        Assert.Equal(sStart & "hello world " & sStart & "again" & ChrW(6) & ChrW(6), Line21Received("hello world again"))
    End Sub

    ''' <summary>
    ''' A word longer than the caption line, with no space to break at, is cut at the line's width
    ''' on a fresh line, and the rest opens the next line.
    ''' </summary>
    <Fact>
    Public Sub WordLongerThanALine21LineIsCutAtTheWidth()
        Dim sStart As String = ChrW(20) & "-" & ChrW(3) & ChrW(1) & "3" & ChrW(13) & ChrW(20) & "%" & ChrW(20) & "p"
        Assert.Equal(sStart & "Transcontine" & sStart & "ntal" & ChrW(6) & ChrW(6), Line21Received("Transcontinental"))
    End Sub

    ''' <summary>
    ''' What a caption encoder on 12-character lines, rolling up 2 rows at row 15, receives when
    ''' sText is sent, which must succeed within 5 seconds, and the sender then disconnects.
    ''' </summary>
    Private Function Line21Received(ByVal sText As String) As String
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            Dim sStyle As String = NewFeedStyle("Caption Encoder", IPAddress.Loopback.ToString, CType(listener.LocalEndpoint, IPEndPoint).Port)
            Dim oStyle As New Style(sStyle)
            oStyle.CharactersPerLine = 12
            oStyle.RollupRows = 2
            oStyle.DisplayRow = 15
            oStyle.DataService = "C1"

            Dim oSender As RealTimeFeedSender = RealTimeFeedSender.Allocate(False, Nothing, Nothing, Nothing, "TCP", sStyle)
            Assert.IsType(Of RealTimeFeedSenderInternetLine21)(oSender)
            Assert.True(oSender.Connect())
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim sending As Task(Of Boolean) = Task.Run(Function() oSender.Send(sText))
                Assert.True(sending.Wait(5000))
                Assert.True(sending.Result)
                oSender.Disconnect()
                client.ReceiveTimeout = 5000
                Dim sAll As New StringBuilder
                Dim buffer(4095) As Byte
                Dim n As Integer = client.GetStream.Read(buffer, 0, buffer.Length)
                Do While n > 0
                    sAll.Append(Encoding.UTF8.GetString(buffer, 0, n))
                    n = client.GetStream.Read(buffer, 0, buffer.Length)
                Loop
                Return sAll.ToString
            End Using
        Finally
            listener.Stop()
        End Try
    End Function

    ''' <summary>
    ''' The governor sends the first chunk at once, then one chunk a tick, each cut after its last
    ''' space within the limit, and stops its timer when the buffer is empty.
    ''' </summary>
    <Fact>
    Public Sub FeedGovernorPacesTextInChunksEndingAtASpace()
        Using timer As New Timer
            Dim oGovernor As New FeedGovernor(timer) With {.MaxCharsPerSend = 10, .SendInterval = 50}
            Dim asSent As New List(Of String)
            AddHandler oGovernor.Send, Sub(s) asSent.Add(s)

            oGovernor.Add("hello world again")
            Assert.Equal(New String() {"hello "}, asSent.ToArray)
            Assert.True(timer.Enabled)
            ' Text added while the timer runs waits for the ticks.
            oGovernor.Add(" unbrokenwordlong")
            Assert.Single(asSent)

            PumpUntil(Function() Not timer.Enabled, 5000)
            Assert.Equal(New String() {"hello ", "world ", "again ", "unbrokenwo", "rdlong"}, asSent.ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' The CaseView feed goes out on the style's serial port through Rs232, opened with the style's
    ''' parity (space here): the text, then the end-of-line marker as it disconnects. Port 9 is one
    ''' end of a pseudo-terminal pair (Debian's socat), named by COM9; socat writes what arrives to
    ''' a file.
    ''' </summary>
    <Fact>
    Public Sub CaseViewFeedIsWrittenToTheSerialPort()
        Dim sFolder As String = Support.NewFolder()
        Dim sReceived As String = Path.Combine(sFolder, "received")
        Using socat As Process = Process.Start("socat", "-u pty,raw,echo=0,ignoreeof,link=" & sFolder & "/tty OPEN:" & sReceived & ",creat")
            Try
                PumpUntil(Function() IO.File.Exists(sFolder & "/tty") AndAlso IO.File.Exists(sReceived), 5000)
                Environment.SetEnvironmentVariable("COM9", sFolder & "/tty")
                Dim sStyle As String = NewFeedStyle("CaseView", "", 0)
                Dim oStyle As New Style(sStyle)
                oStyle.CommPortSender = 9
                oStyle.ParitySender = "Space"
                Dim oSender As RealTimeFeedSender = RealTimeFeedSender.Allocate(False, Nothing, Nothing, Nothing, "Serial", sStyle)
                Assert.IsType(Of RealtimeFeedSenderLegacy)(oSender)
                Assert.True(oSender.Connect())
                ' Off Windows the port is the comm control's, whose settings read "baud,parity,data bits,stop bits".
                Dim oPort As Object = GetType(RealtimeFeedSenderLegacy).GetField("mPort", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(oSender)
                Dim oComm As Object = GetType(Rs232).GetField("mComm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(oPort)
                Assert.Equal("S", CStr(oComm.Settings).Split(","c)(1))
                oSender.Send("Good morning. ")
                oSender.Disconnect()
                Assert.False(oSender.Connected)
                Dim sExpected As String = "Good morning. " & ChrW(250) & "---" & ChrW(250)
                Dim fnReceived As Func(Of String) = Function() Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(sReceived))
                PumpUntil(Function() fnReceived() = sExpected, 5000)
                Assert.Equal(sExpected, fnReceived())
            Finally
                If Not socat.HasExited Then socat.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Once the device at the other end of the CaseView feed's serial port has gone (socat ends),
    ''' a write fails and Send says so.
    ''' </summary>
    <Fact>
    Public Sub CaseViewFeedSendFailsOnceTheDeviceHasGone()
        Dim sFolder As String = Support.NewFolder()
        Using socat As Process = Process.Start("socat", "-u pty,raw,echo=0,link=" & sFolder & "/tty OPEN:" & Path.Combine(sFolder, "received") & ",creat")
            PumpUntil(Function() IO.File.Exists(sFolder & "/tty"), 5000)
            Environment.SetEnvironmentVariable("COM9", sFolder & "/tty")
            Dim sStyle As String = NewFeedStyle("CaseView", "", 0)
            Dim oStyle As New Style(sStyle) With {.CommPortSender = 9}
            Dim oSender As RealTimeFeedSender = RealTimeFeedSender.Allocate(False, Nothing, Nothing, Nothing, "Serial", sStyle)
            Try
                Assert.True(oSender.Connect())
                socat.Kill()
                socat.WaitForExit()
                Assert.False(oSender.Send("Good morning. "))
            Finally
                oSender.Disconnect()
            End Try
        End Using
    End Sub

End Class
