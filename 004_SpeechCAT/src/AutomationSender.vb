''' <summary>
''' Keeps one TCP connection to a locally started process and writes UTF-8 text to it. Connect
''' must succeed before Send writes anything, and Disconnect releases both the stream and the
''' client.
''' </summary>
Public Class AutomationSender

    Private mTcpclient As System.Net.Sockets.TcpClient
    Private mStream As System.Net.Sockets.NetworkStream

    Private mEncoding As System.Text.Encoding = System.Text.Encoding.UTF8

    ''' <summary>
    ''' Starts the process without waiting for it, then tries to connect to the local port up to
    ''' 1001 times with no delay between attempts. It returns True only when a network stream
    ''' was obtained.
    ''' </summary>
    Protected Function Connect(ByVal sApplication As String, ByVal sArguments As String, ByVal iPort As Integer) As Boolean
        ' the application is started with the given arguments and then
        ' we connect to it on the given local port
        ' when we are connected, we can start sending it commands
        Try
            ' start the video capture app
            System.Diagnostics.Process.Start(sApplication, sArguments)

            ' Gives the started program a second to open its listening port. Attempts made
            ' before it listens fail, are logged and use up the retry count.
            Threading.Thread.Sleep(1000)

            ' create a tcp client
            mTcpclient = New System.Net.Sockets.TcpClient

            ' Connect to local port
            For i As Integer = 0 To 1000

                Try

                    ' A failed attempt throws, is logged under "Connect2", and the loop tries
                    ' again.
                    mTcpclient.Connect(LocalIpEndpoint(iPort))

                    ' connect sucessfull
                    mStream = mTcpclient.GetStream

                    If mStream IsNot Nothing Then
                        ' connected
                        Exit For

                    End If

                Catch ex As Exception

                    ' ignore
                    gLogger.WriteException(ex, "AutomationSender", "Connect2")

                End Try

            Next i

            ' This is reached both after Exit For on success and after every attempt has
            ' failed, and mStream is Nothing only in the failure case.
            If (mStream Is Nothing) Then
                ' failed to connect
                gLogger.Write("Automation Connection failed.")

            End If

            ' success ?
            Return (mStream IsNot Nothing)

        Catch ex As Exception

            ' failed
            mStream = Nothing
            gLogger.WriteException(ex, "AutomationSender", "Connect")

            ' Failures from Process.Start, such as a missing executable, end up here without
            ' any connection attempt.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Closes the stream first and then the client, each in its own Try, so a failure closing
    ''' one still lets the other be closed. A second call finds the client Nothing, logs and
    ''' returns.
    ''' </summary>
    Public Sub Disconnect()

        If (mTcpclient Is Nothing) Then
            gLogger.Write("Automation Sender, Disconnect: Tcp Client was nothing.")
            Exit Sub

        End If

        Try

            ' shutdown the stream
            Try
                If mStream IsNot Nothing Then mStream.Close()

            Catch ex As System.Exception
                ' ignore
                gLogger.WriteException(ex, "AutomationSender", "Disconnect")

            End Try

            mStream = Nothing

            If (mTcpclient IsNot Nothing) Then

                ' The generation is read while the reference still exists, because
                ' GC.GetGeneration needs the object. The later GC.Collect forces a collection
                ' of that generation and all younger ones.
                Dim iGen As Integer = GC.GetGeneration(mTcpclient)

                ' close the socket
                Try
                    mTcpclient.Close()
                Catch ex As Exception
                    gLogger.WriteException(ex, "AutomationSender", "Disconnect")
                End Try

                mTcpclient = Nothing
                GC.Collect(iGen)

            End If

            mStream = Nothing
            mTcpclient = Nothing

        Catch ex As Exception

            gLogger.WriteException(ex, "RealtimeFeedSenderInternet", "Disconnect")

        End Try

    End Sub

    ''' <summary>
    ''' Encodes with the shared UTF-8 encoding and writes every byte. When there is no stream it
    ''' writes nothing yet still returns True, so False means only that encoding or writing
    ''' threw.
    ''' </summary>
    Public Function Send(ByVal sText As String) As Boolean
        Try
            ' send the text, as utf8
            Dim bytes() As Byte

            If mStream IsNot Nothing Then
                bytes = mEncoding.GetBytes(sText)
                ' GetByteCount gives the same length as the bytes array, so the whole encoded
                ' text is written.
                mStream.Write(bytes, 0, mEncoding.GetByteCount(sText))
            End If

            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "AutomationSender", "Send")
            Return False
        End Try

    End Function

End Class

''' <summary>
''' Adds the video capture program's commands on top of the base connection, each sent as a
''' colon, a command name and a semicolon. Connect must be called first, and Close both sends
''' the close command and drops the connection.
''' </summary>
Public Class AutomationSenderVideo

    Inherits SpeechCAT.AutomationSender

    Sub SetFileName(ByVal sFileName As String)
        ' set command
        Try
            ' The file name follows the command name directly, with no separator or escaping.
            Send(":FileName" & sFileName & ";")

        Catch ex As Exception
            gLogger.WriteException(ex, "AutomationSenderVideo", "SetFileName")

        End Try

    End Sub

    Sub CaptureStart()
        ' set command
        Send(":CaptureStart;")

    End Sub

    Sub CaptureStop()
        ' set command
        Send(":CaptureStop;")

    End Sub

    Sub Close()
        ' set command
        Try
            ' The command has to be written before Disconnect, because afterwards mStream is
            ' Nothing and Send would write nothing.
            Send(":Close;")
            Me.Disconnect()

        Catch ex As System.Exception
            gLogger.WriteException(ex, "AutomationSenderVideo", "Close")

        End Try

    End Sub

    Sub PreviewStart()
        ' set command
        Send(":PreviewStart;")

    End Sub

    Sub PreviewStop()
        ' set command
        Send(":PreviewStop;")

    End Sub

    Sub CapturePause()
        ' set command
        Send(":CapturePause;")

    End Sub

    Sub CaptureResume()
        ' set command
        Send(":CaptureResume;")

    End Sub

    ''' <summary>
    ''' Exposes the protected base Connect publicly with fixed values. The executable name is
    ''' appended to gProduct.PathBinary without adding a path separator.
    ''' </summary>
    Public Overloads Function Connect() As Boolean
        ' set command
        Try
            Return Connect(gProduct.PathBinary & "SCVideoCapture.exe", "automate", 1447)
        Catch ex As System.Exception
            gLogger.WriteException(ex, "AutomationSenderVideo", "Connect")
            Return False
        End Try

    End Function

End Class
