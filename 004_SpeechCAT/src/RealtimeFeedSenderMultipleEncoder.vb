Imports System.IO.Ports
''' <summary>
''' Fans caption text out to up to three encoders: feed 1 over the network, feed 2 over a telnet
''' caption line and feed 3 over serial. Each child sender gets its own generated style file, built
''' from this object's mStyle encoder settings.
''' </summary>
Public Class RealTimeFeedSenderMultipleEncoder
    Inherits RealTimeFeedSender

    Dim mComFeed3 As RealTimeFeedSenderComPort
    Dim mIpFeed1 As RealTimeFeedSenderInternet
    ''' <summary>
    ''' WithEvents lets the telnet feed's preview, status and error events reach the relay handlers
    ''' below.
    ''' </summary>
    Dim WithEvents mTelnetFeed2 As RealTimeFeedSenderInternetLine21Telnet
    Dim mfrmParent As Form
    ''' <summary>
    ''' mCommRealtime, mSerialPort and mfrmParent are only passed on to the serial feed.
    ''' </summary>
    Dim mCommRealtime As AxMSCommLib.AxMSComm
    Dim mSerialPort As SerialPort

    Sub New(ByVal sStyleFile As String, ByVal frmParent As Form, ByVal commRealtime As AxMSCommLib.AxMSComm, ByVal serialPort As SerialPort)
        MyBase.New(sStyleFile)
        mfrmParent = frmParent
        mCommRealtime = commRealtime
        mSerialPort = serialPort
        SetOptions()
        ' The feeds are built only here, so they capture the encoder settings in mStyle at
        ' construction; later changes to those settings need a new instance.
        Call InstanciateFeeds()
    End Sub

    Public Property CaptionPostion() As CaptionPosition
        Get
            ' Reads only from the telnet feed, while the setter writes to the serial and telnet
            ' feeds but never to the network feed. If the serial feed was never built, the setter
            ' throws before it reaches the telnet feed, and the error is logged.
            Return mTelnetFeed2.CaptionPostion
        End Get
        Set(ByVal Value As CaptionPosition)
            Try
                mComFeed3.CaptionPostion = Value
                mTelnetFeed2.CaptionPostion = Value
            Catch ex As Exception
                gLogger.WriteException(ex, "RealtimeFeedSenderMulipleEncoder", "CaptionPostion")

            End Try

        End Set
    End Property

    Public Function SendClearScreen() As Boolean
        Try
            ' Clear-screen goes only to the telnet feed.
            Return mTelnetFeed2.SendClearScreen
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderMulipleEncoder", "SendClearScreen")
        End Try
        Return False
    End Function

    Private Function YesNo(ByVal value As Boolean) As String
        If value Then
            Return "Yes"
        Else
            Return "No"
        End If

    End Function
    ''' <summary>
    ''' Builds text such as "Feeds: 1 Yes 2 No 3 Unused"; "Unused" means that feed's object was
    ''' never created because its construction threw.
    ''' </summary>
    Public ReadOnly Property ConnectionMessage() As String
        Get
            Dim sMsg As String

            sMsg = "Feeds: 1 "
            If mIpFeed1 IsNot Nothing Then
                sMsg = sMsg & String.Format("{0}", YesNo(mIpFeed1.Connected))
            Else
                sMsg = sMsg & "Unused"
            End If

            sMsg = sMsg & " 2 "
            If mTelnetFeed2 IsNot Nothing Then
                sMsg = sMsg & String.Format("{0}", YesNo(mTelnetFeed2.Connected))

            Else
                sMsg = sMsg & "Unused"
            End If

            sMsg = sMsg & " 3 "
            If mComFeed3 IsNot Nothing Then
                sMsg = sMsg & String.Format("{0}", YesNo(mComFeed3.Connected))

            Else
                sMsg = sMsg & "Unused"
            End If

            Return sMsg
        End Get
    End Property

    Private Function GenerateStyle() As Style
        Try
            ' Each call creates a new, uniquely named file in the temp path, so the three feeds
            ' never share one style. On failure it returns Nothing, and the caller's next property
            ' set throws inside the caller's own Try.
            Dim file = Utils.UniqueNewFileName(gProduct.PathTemp,
                                         "style",
                                         Nothing, "",
                                         "", "")
            Return New Style(file)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "GenerateStyle")

            Return Nothing
        End Try
    End Function

    Private Sub InstanciateFeeds()

        ' create encoder com feed
        Try
            Dim style3 As Style = GenerateStyle()
            style3.Viewer = "Other"
            style3.ConnectionMethodSender = "Serial"

            ' e.g. COM 5 -> 5
            Dim iCommPort = 1
            ' Expects a space after COM: "COM 12" gives Substring(4) = "12", so port 12. A blank
            ' or four-character value keeps 1, and text that does not parse gives 0, because
            ' TryParse zeroes its output on failure.
            If Not String.IsNullOrWhiteSpace(mStyle.Encoder3ComPort) AndAlso
            mStyle.Encoder3ComPort.Length > "COM ".Length Then
                Integer.TryParse(mStyle.Encoder3ComPort.Substring(4), iCommPort)
            End If
            style3.CommPortSender = iCommPort

            mComFeed3 = New RealTimeFeedSenderComPort(style3.File) With {
            .UseNewComPort = (gOptions.UseOldComPort = False), .CommPort = mCommRealtime, .Parent = mfrmParent, .SerialPort = mSerialPort, .PhoneNumber = Nothing}
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "InstanciateFeeds Encoder 3")

        End Try

        ' Create IP feed
        Try
            Dim style1 = GenerateStyle()
            style1.Viewer = "Other"
            style1.ConnectionMethodSender = "Internet"
            ' Only slot 0 of the receiver address and port lists is filled, so each network feed
            ' targets one receiver.
            style1.ReceiversIPAddress(0) = mStyle.Encoder1IPAddress
            style1.ReceiversIPPort(0) = mStyle.Encoder1Port
            style1.ForceAsciiEncoding = True
            style1.RealtimeHasUserPass = False
            mIpFeed1 = New RealTimeFeedSenderInternet(style1.File)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "InstanciateFeeds Encoder 1")
        End Try

        ' Create Line21 Telnet feed
        Try
            Dim style2 = GenerateStyle()
            style2.Viewer = "Caption Encoder"
            style2.ConnectionMethodSender = "Internet"
            style2.ReceiversIPAddress(0) = mStyle.Encoder2IPAddress
            style2.ReceiversIPPort(0) = mStyle.Encoder2Port
            ' Login is turned on only when both the user name and the password have at least one
            ' character.
            Dim bHasUserPass = mStyle.Encoder2UserName.Any AndAlso
                               mStyle.Encoder2Password.Any

            style2.RealtimeHasUserPass = bHasUserPass
            If bHasUserPass Then

                style2.UserName = mStyle.Encoder2UserName
                style2.Password = mStyle.Encoder2Password
            End If

            mTelnetFeed2 = New RealTimeFeedSenderInternetLine21Telnet(style2.File)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "InstanciateFeeds Encoder 2")
        End Try
    End Sub

    Public Overrides Sub SetOptions()
        Try

            ' Fixes the viewer and turns off the SpeechCAT flag whatever the style file says,
            ' because this sender always acts as a caption encoder.
            mStyle.Viewer = "Caption Encoder"
            mfSpeechCAT = False
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "SetOptions")
        End Try

    End Sub

    Public Overrides Sub Disconnect()
        Try
            ' Cleared first, so the sender reads as disconnected even if a feed's Disconnect
            ' throws. The feeds are disconnected in the order 3, 1, 2, and an exception skips the
            ' ones after it.
            mfConnected = False
            mComFeed3.Disconnect()
            mIpFeed1.Disconnect()
            mTelnetFeed2.Disconnect()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "Disconnect")
        End Try
    End Sub
    Public Overrides Function IsSerial() As Boolean
        Return False
    End Function

    Public Overrides Function SendBytes(ByVal bytes As Byte()) As Boolean
        Return False
    End Function
    Public Overrides Function Connect() As Boolean
        Try
            ' Marks this sender as a captioning feed only, clearing the CaseView, LiveNote and
            ' SpeechCAT modes.
            mfCaseView = False
            mfLiveNote = False
            mfSpeechCAT = False
            mfCaptioningFeed = True
            ' AndAlso skips Connect for any feed with no address or port configured. Each
            ' configured feed is tried separately before the OrElse, so all of them attempt to
            ' connect, and one success is enough: if only feed 2 connects, the result is True.
            Dim connect1 = String.IsNullOrWhiteSpace(mStyle.Encoder1IPAddress) = False AndAlso
                            mIpFeed1.Connect
            Dim connect2 = String.IsNullOrWhiteSpace(mStyle.Encoder2IPAddress) = False AndAlso
                            mTelnetFeed2.Connect
            Dim connect3 = String.IsNullOrWhiteSpace(mStyle.Encoder3ComPort) = False AndAlso
                            mComFeed3.Connect
            mfConnected = connect1 OrElse
                          connect2 OrElse
                          connect3
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "Disconnect")

        End Try
        ' After an exception, returns whatever mfConnected held before the exception was thrown.
        Return mfConnected
    End Function

    Public Overrides Function ErrorMsg() As String
        Try
            ' Formats Booleans directly, for example "Feed 1: True, 2: False, 3: True."; a feed
            ' that was never built throws here, and the exception message is returned instead.
            Return String.Format("Feed 1: {0}, 2: {1}, 3: {2}.", _
                mIpFeed1.Connected,
                  mTelnetFeed2.Connected, mComFeed3.Connected)

        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "Disconnect")

            Return String.Format("{0}", ex.Message)
        End Try
    End Function
    Public Overrides Function Send(ByVal sText As String, Optional ByVal iIndex As Integer = -1) As Boolean
        Try
            ' Sends to every feed whatever its connection state; an exception from one feed skips
            ' the feeds after it, and the result is then False.
            mIpFeed1.Send(sText, iIndex)
            mTelnetFeed2.Send(sText, iIndex)
            mComFeed3.Send(sText, iIndex)
            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "Send")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The handlers below pass the telnet feed's events on to this sender's own listeners, and only
    ''' log their own failures.
    ''' </summary>
    Private Sub mTelnetFeed2_ErasePreview() Handles mTelnetFeed2.ErasePreview
        Try
            ErasePreviewWindow()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "mTelnetFeed2_ErasePreview")
        End Try
    End Sub

    Private Sub mTelnetFeed2_ErasePreviewCharacters(ByVal iCount As Integer) Handles mTelnetFeed2.ErasePreviewCharacters
        Try
            RaiseErasePreviewCharacters(iCount)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "mTelnetFeed2_ErasePreviewCharacters")
        End Try
    End Sub

    Private Sub mTelnetFeed2_ErrorMessage(ByVal sText As String) Handles mTelnetFeed2.ErrorMessage
        Try
            gLogger.Write(String.Format("Error from mTelnetFeed2: {0}.", sText))
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "mTelnetFeed2_ErrorMessage")
        End Try
    End Sub

    Private Sub mTelnetFeed2_PreviewText(ByVal sText As String) Handles mTelnetFeed2.PreviewText
        Try
            RaisePreivewEvent(sText)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "mTelnetFeed2_PreviewText")
        End Try
    End Sub

    Private Sub mTelnetFeed2_StatusEvent(ByVal sText As String) Handles mTelnetFeed2.StatusEvent
        Try
            StatusMsg(sText)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "mTelnetFeed2_StatusEvent")
        End Try
    End Sub
    ''' <summary>
    ''' Only the telnet feed is trimmed, and only while it is connected; the network and serial
    ''' feeds keep their text.
    ''' </summary>
    Public Overrides Sub TrimEnd(ByVal iCount As Integer)
        Try
            If mTelnetFeed2.Connected = True Then mTelnetFeed2.TrimEnd(iCount)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSenderMultipleEncoder", "TrimEnd")
        End Try

    End Sub


End Class
