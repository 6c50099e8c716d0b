Imports System.Text
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Holds up to six TCP receiver links side by side, each at the same index in mTcpclient and
''' mStream, and writes caption text to one slot or to all open slots.
''' </summary>
Public Class RealTimeFeedSenderInternet
    Inherits RealTimeFeedSender

    ''' <summary>
    ''' Upper bound, not count: the arrays below have six slots, indexes 0 to 5, matching the
    ''' receiver slots in the style settings.
    ''' </summary>
    Private Const mkiMaxClientsUBound As Integer = 5

    Protected mTcpclient(mkiMaxClientsUBound) As TcpClient
    Protected mStream(mkiMaxClientsUBound) As NetworkStream
    Private ReadOnly mSendLock As New Object
    ''' <summary>
    ''' UTF-8 means the note marker added in music mode takes several bytes on the wire, so byte
    ''' length can exceed character length.
    ''' </summary>
    Protected mEncoding As Text.Encoding = System.Text.Encoding.UTF8

    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)
    End Sub

    Public Overrides Function Connect() As Boolean
        Return Connect(0)
    End Function


    Private mfBaseMusicMode As Boolean
    Private miBaseMusicModeOffset As Integer
    ''' <summary>
    ''' Together with mfPreviousLineWasMusic, this tracks where music began and ended across calls,
    ''' so markers can be placed at line breaks that fall in later chunks.
    ''' </summary>
    Private mfIsFirstLineOfMusicMode As Boolean = True
    Private mfPreviousLineWasMusic As Boolean = False
    Public Property BaseMusicMode() As Boolean
        Get
            BaseMusicMode = mfBaseMusicMode
        End Get
        Set(ByVal Value As Boolean)
            mfBaseMusicMode = Value
            If mfBaseMusicMode = True Then
                miBaseMusicModeOffset = 1
            Else
                miBaseMusicModeOffset = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Opens slot iIndex, replacing any client already stored there, and returns False when
    ''' anything throws because the error is only logged.
    ''' </summary>
    Public Overloads Function Connect(ByVal iIndex As Integer) As Boolean
        Try
            mTcpclient(iIndex) = New TcpClient
            With mStyle
                Try
                    ' A literal IP address is tried first; if parsing or connecting throws, the
                    ' host-name overload is used, which also resolves DNS names.
                    mTcpclient(iIndex).Connect(IPAddress.Parse(.ReceiversIPAddress(iIndex)), .ReceiversIPPort(iIndex))
                Catch ex As Exception
                    mTcpclient(iIndex).Connect(.ReceiversIPAddress(iIndex), .ReceiversIPPort(iIndex))
                End Try
            End With

            mStream(iIndex) = mTcpclient(iIndex).GetStream()
            Connect = mTcpclient(iIndex).Connected
            ' mfConnected is turned on by the first slot that connects and is not cleared here, so
            ' one live receiver is enough for Send to go ahead.
            If Not mfConnected Then
                If Connect Then
                    mfConnected = True
                End If
            End If

            SetOptions()
            SendUserNameAndPassword(iIndex)
            If mStyle.Viewer = "SpeechCAT" Then
                TrimEnd(0)
            End If

            ' One shared keep-alive timer serves all slots and is created only on the first
            ' successful Connect; the Line21 subclass never gets one.
            If Not TypeOf Me Is RealTimeFeedSenderInternetLine21 Then
                If mtimerKeepAlive Is Nothing Then
                    ' 270000 / 3 gives 90000 ms, so a tick every 90 seconds.
                    mtimerKeepAlive = New System.Timers.Timer(270000 / 3)
                    mtimerKeepAlive.Enabled = True
                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderInternet", "Retry Connection; port: " & iIndex.ToString)
        End Try

    End Function

    Public Overrides Sub Disconnect()

        ' The flag is cleared first so Send returns early while the slots are being torn down.
        mfConnected = False
        If Not mTcpclient Is Nothing Then
            For i As Integer = 0 To mTcpclient.GetUpperBound(0)
                DisconnectSingleConnection(i)
            Next
        End If
    End Sub

    Public Sub DisconnectSingleConnection(ByVal iIndex As Integer)
        Try
            If Not mStream(iIndex) Is Nothing Then
                ' ConnectionBroken runs only for a slot that still has a stream, and before that
                ' stream closes.
                ConnectionBroken(iIndex)
                mStream(iIndex).Close()
                mStream(iIndex).Dispose()
                mStream(iIndex) = Nothing
            End If
            If Not mTcpclient(iIndex) Is Nothing Then
                mTcpclient(iIndex).Dispose()
                mTcpclient(iIndex) = Nothing
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderInternet", "DisconnectSingleConnection")
        End Try

    End Sub

    ''' <summary>
    ''' The base Send always runs with index -1, even when iIndex names a single slot. Nothing is
    ''' written unless some slot has connected.
    ''' </summary>
    Public Overrides Function Send(ByVal sText As String, Optional ByVal iIndex As Integer = -1) As Boolean
        SyncLock mSendLock
        Try

            MyBase.Send(sText, -1)
            If mfConnected = False Then Return False

            Try
                Send = LocalSend(sText, iIndex)
            Catch ex As Exception
                gLogger.WriteException(ex, "RealTimeFeedSenderInternet", "Send")
                ' Only this exact socket message triggers recovery: the slot is reconnected and
                ' the text is resent once through a recursive call. Any other error returns False.
                If ex.Message = "Unable to write data to the transport connection: An existing connection was forcibly closed by the remote host." Then
                    mfConnected = False
                    Try
                        If Connect(iIndex) Then
                            Return Send(sText, iIndex)
                        Else
                            Return False
                        End If
                    Catch ex2 As Exception
                        gLogger.WriteException(ex2, "RealtimeFeedSenderInternet", "Send/Connect Reattempt from Send")
                        Return False
                    End Try
                End If
                Return False
            End Try

        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderInternet", "Send Outer")

            If ex.Message = "Unable to write data to the transport connection: An existing connection was forcibly closed by the remote host." Then
                mfConnected = False
                Try
                    If Connect(iIndex) Then
                        Return Send(sText, iIndex)
                    Else
                        Return False
                    End If
                Catch ex2 As Exception
                    gLogger.WriteException(ex2, "RealtimeFeedSenderInternet", "Send/Connect Reattempt from Send Outer")
                    Return False
                End Try
            End If
            Return False
        End Try
        End SyncLock

    End Function

    Private mfIsFirstOneAsItalics As Boolean
    Private miFirstCharToChangeToItalics As Integer

    ''' <summary>
    ''' Adds note markers at line breaks while music mode is on. For example, the first chunk "a"
    ''' &amp; vbCrLf &amp; "b" becomes "a", vbCrLf, "♩b". Later chunks such as "c" &amp; vbCrLf
    ''' &amp; "d" become "c♩", vbCrLf, "♩d". After music mode is turned off, the next chunk "e"
    ''' &amp; vbCrLf &amp; "f" becomes "e♩", vbCrLf, "f". Chunks without vbCrLf pass through
    ''' unchanged and leave the flags as they are.
    ''' </summary>
    Protected Overridable Function LocalSend(ByVal sText As String, ByVal iIndex As Integer) As Boolean
        Try
            If BaseMusicMode = True Then
                If sText.Contains(vbCrLf) Then
                    If mfIsFirstLineOfMusicMode Then
                        sText = sText.Replace(vbCrLf, vbCrLf & "♩")
                        mfIsFirstLineOfMusicMode = False
                    Else
                        sText = sText.Replace(vbCrLf, "♩" & vbCrLf & "♩")
                        ' Only non-first music chunks set this flag, so the closing marker is
                        ' added only if such a chunk contained a line break.
                        mfPreviousLineWasMusic = True
                    End If
                End If
            Else
                mfIsFirstLineOfMusicMode = True
                If mfPreviousLineWasMusic AndAlso sText.Contains(vbCrLf) Then
                    sText = sText.Replace(vbCrLf, "♩" & vbCrLf)
                    mfPreviousLineWasMusic = False
                End If
            End If

            EncodedSend(iIndex, sText)

            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderInternet", "LocalSend")
            Return False
        End Try

    End Function


    Public Overrides Function ErrorMsg() As String
        Return ErrorMsg(0)
    End Function


    ''' <summary>
    ''' Builds the user-facing message from the address and port of that slot's receiver in the
    ''' style settings.
    ''' </summary>
    Public Overloads Function ErrorMsg(ByVal iIndex As Integer) As String
        Return "The Receiver was not waiting to connect at ip: " & mStyle.ReceiversIPAddress(iIndex) & ", port: " & mStyle.ReceiversIPPort(iIndex) & ".  If you think the Receiver was waiting, then check your internet connection and firewall settings for SpeechCAT.exe"
    End Function

    Public Overrides Function IsSerial() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' No handshake happens here; subclasses can override this to send credentials right after
    ''' Connect opens the stream.
    ''' </summary>
    Protected Overridable Sub SendUserNameAndPassword(ByVal iIndex As Integer)
        Exit Sub
    End Sub

    ''' <summary>
    ''' The text is encoded once. Index -1 writes it to every slot that has a stream and skips empty
    ''' slots. Write failures are logged and passed on, so LocalSend and Send return False.
    ''' </summary>
    Protected Overridable Sub EncodedSend(ByVal iIndex As Integer, ByVal sText As String)
        Try
            Dim bytes() As Byte = mEncoding.GetBytes(sText)
            If iIndex = -1 Then ' for those keep alives and stuff
                For i As Integer = 0 To mkiMaxClientsUBound
                    If Not mStream(i) Is Nothing Then
                        mStream(i).Write(bytes, 0, bytes.Length)
                    End If
                Next
            ElseIf Not mStream(iIndex) Is Nothing Then
                mStream(iIndex).Write(bytes, 0, bytes.Length)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderInternet", "EncodedSend")
            Throw
        End Try
    End Sub


    Private WithEvents mtimerKeepAlive As System.Timers.Timer = Nothing


    Private Sub mtimerKeepAlive_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles mtimerKeepAlive.Elapsed
        Try
            ' The timer is stopped during the send so a slow write cannot overlap the next tick.
            ' It is restarted only if nothing throws.
            mtimerKeepAlive.Enabled = False

            Try
                ' Only slots 0 and 1 are checked. If either is connected, an empty string goes
                ' through Send with the default index -1, which reaches every open slot.
                If (Not mTcpclient(0) Is Nothing AndAlso mTcpclient(0).Connected) OrElse _
                                (Not mTcpclient(1) Is Nothing AndAlso mTcpclient(1).Connected) Then
                    Send("")
                End If

                mtimerKeepAlive.Enabled = True
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes raw bytes to slot 0 only, with no encoding, music markers or reconnect.
    ''' </summary>
    Public Overrides Function SendBytes(ByVal bytes() As Byte) As Boolean
        Try
            ' just sends the bytes that are passed through
            If Not mStream(0) Is Nothing Then
                mStream(0).Write(bytes, 0, bytes.Length)
                Return True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderInternet", "SendBytes")
        End Try
    End Function

End Class
