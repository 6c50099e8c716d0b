'*************************************************************************************************
' This class is used to receive real-time text feeds from other computers in our network over
' the receiver's configured IP port. The RealTimeSender class sends texts to this port. The
' format of the messages is as follows:
' 
'   <MESSAGETxx> - Indicates the beginning of a text. where xx represents a numerical value
'                  inserted by the sender to make each text unique.
'   <END TEXT>xx - Indicates the end of a text. where xx represents the same numerical value
'                  that was in the corresponding <MESSAGETxx>.
'
'           When practically possible, each message is sent, separately, in its entirety.
'           However, due to buffer limits, longer texts are sent across the network in pieces.
'           Each piece is sent in its own TCP message packet without the <END TEXT>xx element.
'           Therefore, a long text will look as follows:
'   
'   <MESSAGETxx>first piece of text<NEXT>second piece of text<NEXT>last piece of text<END TEXT>xx
'*************************************************************************************************
Public Class RealtimeFeedReceiverInternet
    Inherits RealTimeFeedReceiver

    ''' <summary>
    ''' The listener is bound in Connect and stopped and released in Cancel.
    ''' </summary>
    Private mTcpListener As System.Net.Sockets.TcpListener
    ''' <summary>
    ''' This is the stream of the single accepted client. While it is Nothing, each tick looks for a
    ''' client. Once it is set, ticks only read, so no second client is accepted until the sender
    ''' closes its connection or Cancel clears it.
    ''' </summary>
    Private mStream As System.Net.Sockets.NetworkStream
    Private mTcpClient As System.Net.Sockets.TcpClient
    ''' <summary>
    ''' The Tick event runs on the UI thread, so accepting clients and reading data are done by
    ''' polling here instead of blocking calls.
    ''' </summary>
    Private WithEvents mtimer As New Timer
    ''' <summary>
    ''' This is separate from mfConnected. When the first data arrives after Connect,
    ''' SetConnectionEstablished is called again, in addition to the call made when the client was
    ''' accepted.
    ''' </summary>
    Private mfSetConnected As Boolean


    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)
        ' At 250 ms the timer polls about four times a second, so arriving text can wait up to a
        ' quarter second before it is forwarded.
        mtimer.Interval = 250
    End Sub

    Public Overrides Function Connect() As Boolean
        Try
            Dim sLocalIP As String = ""

            mfSetConnected = False
            ' An empty or malformed address in sLocalIP makes IPAddress.Parse throw, so Connect
            ' logs the error and returns False.
            LocalIpAddress(sLocalIP)

            ' The listener accepts connections only on that one local address and on the first
            ' configured port, ReceiversIPPort(0).
            mTcpListener = New System.Net.Sockets.TcpListener( _
                New System.Net.IPEndPoint(System.Net.IPAddress.Parse(sLocalIP), mStyle.ReceiversIPPort(0)))

            mTcpListener.Start()
            mtimer.Enabled = True
            ' True means the listener is running, not that a sender has connected.
            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedReceiverInternet", "Connect")
            Return False
        End Try

    End Function

    Const mkiBufferUBound As Integer = 30000
    Const mkiBufferLength As Integer = 30001
    ''' <summary>
    ''' The array's upper bound is 30001, so it holds 30002 bytes. Each read asks for at most 30001,
    ''' so it always fits.
    ''' </summary>
    Dim mBuffer(mkiBufferUBound + 1) As Byte
    Dim mEncoding As Text.Encoding = Text.Encoding.UTF8
    Private Sub mtimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtimer.Tick
        Try
            Dim tcpClient As System.Net.Sockets.TcpClient
            Dim iBytesRead As Integer

            If Not mStream Is Nothing Then
                With mStream
                    If .DataAvailable Then
                        ' Read returns at most 30001 of the bytes already arrived. Long texts
                        ' therefore arrive over several ticks, and each chunk is forwarded as is,
                        ' with its <MESSAGETxx>, <NEXT> and <END TEXT> markers left unparsed.
                        iBytesRead = .Read(mBuffer, 0, mkiBufferLength)
                        If iBytesRead > 0 Then
                            If Not mfSetConnected Then
                                ' show the status of the realtime connection
                                mfSetConnected = True
                                SetConnectionEstablished()
                            End If
                            SendText(mEncoding.GetString(mBuffer, 0, iBytesRead))
                        End If
                    ElseIf mTcpClient.Client.Poll(0, System.Net.Sockets.SelectMode.SelectRead) AndAlso mTcpClient.Available = 0 Then
                        ' Readable with nothing to read: the sender closed its connection, so the
                        ' next tick accepts its new one.
                        .Close()
                        mStream = Nothing
                    End If
                End With
            Else
                With mTcpListener
                    ' Pending is checked first, so AcceptTcpClient, which blocks, is only called
                    ' when a client is already waiting.
                    If .Pending Then
                        ' Accept the pending client connection and return a TcpClient initialized for communication
                        tcpClient = .AcceptTcpClient()

                        ' Save the network stream for future reading and writing
                        mTcpClient = tcpClient
                        mStream = tcpClient.GetStream
                        ' The connection is marked as established when the client is accepted,
                        ' even before any text arrives.
                        mfConnected = True


                        ' show the status of the realtime connection
                        SetConnectionEstablished()
                    End If
                End With
            End If
        Catch ex As Exception
            ' The timer keeps running after an error, so an operation that keeps failing is
            ' retried and logged on every tick.
            gLogger.WriteException(ex, "RealtimeFeedReceiverInternet", "mtimer_Tick")
        End Try

    End Sub

    Public Overrides Sub Disconnect()
        ' Disconnect and Cancel behave identically in this class.
        Cancel()
    End Sub

    Public Overrides Sub Cancel()
        Dim iGC As Integer
        ' The timer is stopped first so that no tick can use the stream or the listener while they
        ' are being cleared.
        mtimer.Enabled = False
        ' Clearing the stream means the next Connect begins by accepting a new client.
        mStream = Nothing
        mTcpClient = Nothing

        If Not mTcpListener Is Nothing Then
            mTcpListener.Stop()
            ' Force garbage collection on this object so that the port we opened will be released.
            iGC = GC.GetGeneration(mTcpListener)
            mTcpListener = Nothing
            GC.Collect(iGC)
        End If
    End Sub

    Public Overrides Function ErrorMsg() As String
        ' The message names the same first configured port that Connect listens on.
        Return "Could not listen for the sender.  This computer either does not have an internet connection, there is a firewall blocking SpeechCAT.exe, or port " & mStyle.ReceiversIPPort(0) & " is not allowed through the firewall."
    End Function

End Class
