Imports System.IO
Imports System.IO.Ports
Imports System.Text

''' <summary>
''' A serial port that the legacy real-time feed writes to, over the framework's SerialPort. Port n
''' is COMn, as ComPortNew names it; where that can't be opened off Windows, the comm control opens
''' its port n instead. A string goes out one byte a character.
''' </summary>
Public Class Rs232

    Public Enum DataParity
        Parity_None = Parity.None
        Parity_Odd = Parity.Odd
        Parity_Even = Parity.Even
        Parity_Mark = Parity.Mark
        Parity_Space = Parity.Space
    End Enum

    Public Enum DataStopBit
        StopBit_1 = StopBits.One
        StopBit_2 = StopBits.Two
    End Enum

    Private Shared ReadOnly mEncoding As Encoding = Encoding.GetEncoding(28591)

    Private mPort As SerialPort
    ' Off Windows COMn is no device, and Mono's SerialPort can't open a pseudo-terminal (it sets the
    ' DTR line, which one lacks); the comm control opens port n instead.
    Private mComm As AxMSCommLib.AxMSComm

    ''' <summary>
    ''' Opens port iPort; an error (no such port, or one in use) is thrown to the caller.
    ''' </summary>
    Public Sub Open(ByVal iPort As Integer, ByVal iBaudRate As Integer, ByVal iDataBit As Integer, _
                    ByVal eParity As DataParity, ByVal eStopBit As DataStopBit, ByVal iBufferSize As Integer)
        Close()
        Dim oPort As New SerialPort("COM" & iPort, iBaudRate, CType(eParity, Parity), _
                                    iDataBit, CType(eStopBit, StopBits))
        oPort.ReadBufferSize = iBufferSize
        oPort.WriteBufferSize = iBufferSize
        Try
            oPort.Open()
            mPort = oPort
        Catch ex As IOException When Environment.OSVersion.Platform = PlatformID.Unix
            oPort.Dispose()
            Dim oComm As AxMSCommLib.AxMSComm = Nothing
            Try
                oComm = New AxMSCommLib.AxMSComm
                oComm.CommPort = CShort(iPort)
                oComm.Settings = iBaudRate & "," & "NOEMS".Chars(eParity) & "," & iDataBit & "," & CInt(eStopBit)
                oComm.PortOpen = True
            Catch
                If oComm IsNot Nothing Then oComm.Dispose()
                Throw ex
            End Try
            mComm = oComm
        End Try
    End Sub

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return (mPort IsNot Nothing AndAlso mPort.IsOpen) OrElse (mComm IsNot Nothing AndAlso mComm.PortOpen)
        End Get
    End Property

    Public Sub Write(ByVal sText As String)
        Write(mEncoding.GetBytes(sText))
    End Sub

    Public Sub Write(ByVal abData() As Byte)
        If mPort IsNot Nothing Then
            mPort.Write(abData, 0, abData.Length)
        ElseIf mComm IsNot Nothing Then
            mComm.Output = abData
        Else
            Throw New InvalidOperationException("The port is not open.")
        End If
    End Sub

    Public Sub Close()
        If mPort IsNot Nothing Then mPort.Dispose()
        mPort = Nothing
        If mComm IsNot Nothing Then mComm.Dispose()
        mComm = Nothing
    End Sub

End Class
