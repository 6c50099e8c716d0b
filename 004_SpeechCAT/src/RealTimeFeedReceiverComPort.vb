Imports System.IO.Ports
''' <summary>
''' Used to receive real-time text feeds from COM (serial) ports 
''' </summary>
''' <remarks>the ComPortNew class is used by many different areas in SpeechCAT and is not 
''' in the SpeechCAT namespace. However, it has been customized with hard-coded REM_CON785
''' Windows constants that reflect the remote control word "REM_CON785" that the SENDER.exe
''' program inserts after the last character of transmitted texts.</remarks>
Public Class RealTimeFeedReceiverComPort
    Inherits RealTimeFeedReceiver

    Private WithEvents mComPort As ComPortNew
    ''' <summary>
    ''' This flag is cleared by every Connect, so the first data received after each open reports
    ''' the connection exactly once.
    ''' </summary>
    Private mfFirstReceive As Boolean

    ''' <summary>
    ''' The receiver settings come from mStyle, which the base constructor builds from sStyleFile.
    ''' The port object is created here and its ReceivedData event is wired to OnRecievedData
    ''' through WithEvents.
    ''' </summary>
    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)
        mComPort = New ComPortNew()
    End Sub

    ''' <summary>
    ''' This passes straight through to mComPort and holds no state of its own.
    ''' </summary>
    Public Property SerialPort() As SerialPort
        Get
            Return mComPort.SerialPort
        End Get
        Set(ByVal Value As SerialPort)
            mComPort.SerialPort = Value
        End Set
    End Property

    Public Property Parent() As Form
        Get
            Return mComPort.Parent
        End Get
        Set(ByVal Value As Form)
            mComPort.Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' Terminates communication on the specified COM port
    ''' </summary>
    Public Overrides Sub Cancel()
        ' Cancel closes the port and clears mfConnected. Disconnect only closes the port.
        mComPort.Close()
        mfConnected = False
    End Sub

    ''' <summary>
    ''' Returns True only when it can establish communications on the specified COM port
    ''' </summary>
    Public Overrides Function Connect() As Boolean
        ' Resetting the flag before opening makes the next received data count as the moment the
        ' link is established.
        mfFirstReceive = False
        With mStyle
            ' Every serial setting comes from the receiver fields of mStyle, and the result is
            ' whatever Open returns. mfConnected is not set here; it becomes True only when the
            ' first data arrives.
            Return mComPort.Open( _
             .CommPortReceiver, .LineSpeedReceiver, .ParityReceiver, _
             .DataBitReceiver, .StopBitReceiver, .HandShakingReceiver, False)
        End With
    End Function


#Region "Communicate with Sender"

    Public Overrides Sub Disconnect()
        If Not mComPort Is Nothing Then
            mComPort.Close()
        End If
    End Sub

    ''' <summary>
    ''' Receives data from the ComPortNew OnComm event handler
    ''' </summary>
    ''' <param name="sData">String data received</param>
    ''' <remarks>The base class, SendText routine, calls the Parent form's CopyToDisplays
    ''' routine which executes on a different thread than where this Sub is executing. Therefore 
    ''' SendText will not release the remote control receiver until the UI thread is free and 
    ''' processes the pending windows message created by the PrintString routine in ComPortNew</remarks>
    Private Sub OnRecievedData(ByVal sData As String) Handles mComPort.ReceivedData
        Try
            If gfLogState Then gLogger.Write("OnRecievedData starts")

            ' The connection is reported before the text is forwarded, so the established status
            ' is shown ahead of the first displayed text.
            If Not mfFirstReceive Then
                'Indicate a connection has been established on the first receive event
                mfConnected = True
                mfFirstReceive = True
                SetConnectionEstablished()
            End If

            'Pass text to the remote control
            SendText(sData)

            If gfLogState Then gLogger.Write("OnRecievedData ends")
        Catch ex As Exception
            ' Exceptions are logged and swallowed here, so a failure while handling one piece of
            ' text does not propagate back into the ComPortNew event that raised it.
            gLogger.WriteException(ex, "RealtimeFeedReceiverComPort", "OnReceivedData")
        End Try
    End Sub


    Public Overrides Function ErrorMsg() As String
        ' This advice is shown to the user when Connect fails.
        Return "Make sure your COM port settings are correct and the serial cable is attached."
    End Function

#End Region

End Class
