Imports System.Threading
''' <summary>
''' Wraps a SerialPort that the caller must assign through SerialPort before any other call. Without
''' it, every member throws and the error is logged. Received text reaches listeners on the Parent
''' form's thread.
''' </summary>
Public Class ComPortNew

    Public Delegate Sub ReceivedDataEventHandler(ByVal sData As String)
    ''' <summary>
    ''' Raised from FireReceivedData, which runs on the Parent form's thread through BeginInvoke.
    ''' </summary>
    Public Event ReceivedData As ReceivedDataEventHandler

    Private WithEvents mSerialPort As System.IO.Ports.SerialPort
    ''' <summary>
    ''' Starts as UTF-8, and Open switches it to ASCII when asked. Open never sets it back, so an
    ''' ASCII choice persists for this instance.
    ''' </summary>
    Private mEncoding As System.Text.Encoding = System.Text.Encoding.UTF8
    Private mBytes As Byte()
    ''' <summary>
    ''' The form used to move reading onto its thread. While it is Nothing, incoming data is not
    ''' read at all.
    ''' </summary>
    Private mParent As Form
    Public Property SerialPort() As System.IO.Ports.SerialPort
        Get
            Return Me.mSerialPort

        End Get
        Set(ByVal Value As System.IO.Ports.SerialPort)
            Me.mSerialPort = Value

        End Set
    End Property

    Public Property Parent() As Form
        Get
            Return Me.mParent

        End Get
        Set(ByVal value As Form)
            Me.mParent = value

        End Set
    End Property

    ''' <summary>
    ''' Closes any open port first, so the new settings take effect. The port number maps to a name,
    ''' so 3 gives "COM3". It returns the port's actual open state. Any failure, including a Nothing
    ''' parity string, is logged and returns False.
    ''' </summary>
    Public Function Open(ByVal iPort As Integer, ByVal iBaudRate As Integer, ByVal sParity As String, ByVal iDataBit As Integer, ByVal iStopBit As Integer, ByVal iHandshaking As Integer, ByVal fUseASCII As Boolean) As Boolean
        Try
            If fUseASCII Then
                Me.mEncoding = System.Text.Encoding.ASCII

            End If

            If Me.mSerialPort.IsOpen Then
                Me.mSerialPort.Close()

            End If

            ' The letter is matched case-insensitively, so "e" gives Even. An empty or unknown
            ' letter falls through to None.
            Select Case sParity.ToUpper
                Case "M"
                    Me.mSerialPort.Parity = System.IO.Ports.Parity.Mark
                Case "E"
                    Me.mSerialPort.Parity = System.IO.Ports.Parity.Even
                Case "S"
                    Me.mSerialPort.Parity = System.IO.Ports.Parity.Space
                Case "O", "0"
                    Me.mSerialPort.Parity = System.IO.Ports.Parity.Odd
                Case Else ' N
                    Me.mSerialPort.Parity = System.IO.Ports.Parity.None
            End Select

            Me.mSerialPort.PortName = "COM" & iPort.ToString
            Me.mSerialPort.BaudRate = iBaudRate
            Me.mSerialPort.DataBits = iDataBit
            ' The port's encoding governs both Write of strings and Read into chars.
            Me.mSerialPort.Encoding = Me.mEncoding

            ' A value other than 0, 1 or 2 leaves the stop bits as they were set before.
            Select Case iStopBit
                Case 0
                    Me.mSerialPort.StopBits = System.IO.Ports.StopBits.None
                Case 1
                    Me.mSerialPort.StopBits = System.IO.Ports.StopBits.One
                Case 2
                    Me.mSerialPort.StopBits = System.IO.Ports.StopBits.Two
            End Select

            ' A value other than 0, 1, 2 or 3 leaves the handshake as it was set before.
            Select Case iHandshaking
                Case 0
                    Me.mSerialPort.Handshake = System.IO.Ports.Handshake.None
                Case 1
                    Me.mSerialPort.Handshake = System.IO.Ports.Handshake.XOnXOff
                Case 2
                    Me.mSerialPort.Handshake = System.IO.Ports.Handshake.RequestToSend
                Case 3
                    Me.mSerialPort.Handshake = System.IO.Ports.Handshake.RequestToSendXOnXOff
            End Select

            Me.mSerialPort.Open()

            Return Me.mSerialPort.IsOpen

        Catch ex As System.Exception
            gLogger.WriteException(ex, "ComPortNew", "Open")
            Return False

        End Try

    End Function

    Public Sub Close()
        Try
            Me.mSerialPort.Close()

        Catch ex As System.Exception
            gLogger.WriteException(ex, "ComPortNew", "Close")

        End Try

    End Sub

    Public Sub Send(ByVal sData As String)
        Try
            Me.mSerialPort.Write(sData)

        Catch ex As System.Exception
            gLogger.WriteException(ex, "ComPortNew", "Send")

        End Try

    End Sub

    ''' <summary>
    ''' SerialPort raises this on a worker thread. Only character events, not end-of-file, lead to a
    ''' read. The read is queued on the Parent's thread with BeginInvoke, so this handler returns at
    ''' once.
    ''' </summary>
    Private Sub mSerialPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles mSerialPort.DataReceived
        Try
            If gfLogState Then gLogger.Write("Recieved Data Starts")
            If e.EventType = System.IO.Ports.SerialData.Chars Then
                Dim d As New FireReceivedDataCallback(AddressOf FireReceivedData)
                If Me.mParent IsNot Nothing Then
                    Me.mParent.BeginInvoke(d)

                End If

            End If
            If gfLogState Then gLogger.Write("Recieved Data Ends")

        Catch ex As System.Exception
            gLogger.WriteException(ex, "ComPortNew", "DataReceived")

        End Try

    End Sub

    Private Delegate Sub FireReceivedDataCallback()
    ''' <summary>
    ''' Reads everything buffered at the moment it runs. Several queued calls can follow one burst
    ''' of data, and the later ones find zero bytes and do nothing. The array is sized in bytes, and
    ''' each character takes at least one byte, so it is large enough. Example: "héll" is 5 bytes in
    ''' UTF-8, Read returns 4, and the string holds 4 characters.
    ''' </summary>
    Private Sub FireReceivedData()
        Try
            Dim iBytesToRead As Integer = Me.mSerialPort.BytesToRead
            If gfLogState Then gLogger.Write(String.Format("Bytes to read is: {0}", iBytesToRead))

            If iBytesToRead > 0 Then
                Dim charArray(iBytesToRead - 1) As Char
                iBytesToRead = Me.mSerialPort.Read(charArray, 0, iBytesToRead)
                Dim sData As String = New String(charArray, 0, iBytesToRead)
                If gfLogState Then gLogger.Write("Firing ReceivedData(" & sData & ")")
                RaiseEvent ReceivedData(sData)

            End If

        Catch ex As System.Exception
            gLogger.WriteException(ex, "ComPortNew", "FireReceivedData")

        End Try

    End Sub

    ''' <summary>
    ''' Returns False without writing if the port is closed. The optional SlowModemDelay, in
    ''' milliseconds, blocks the calling thread. DTR is raised, then the Hayes dial command is sent,
    ''' for example "ATDT 123" followed by a carriage return. True means only that the command was
    ''' written.
    ''' </summary>
    Public Function DialNumber(ByVal sNumber As String) As Boolean
        Try
            If Me.mSerialPort.IsOpen = False Then
                Return False

            End If

            If gOptions.SlowModemDelay > 0 Then
                Thread.Sleep(gOptions.SlowModemDelay)

            End If

            Me.mSerialPort.DtrEnable = True
            Me.mSerialPort.Write("ATDT " & sNumber & vbCr)
            Return True

        Catch ex As System.Exception
            gLogger.WriteException(ex, "ComPortNew", "DialNumber")
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Sends the Hayes hang-up command with no open check. Writing to a closed port throws, and the
    ''' error is logged.
    ''' </summary>
    Public Sub HangUp()
        Try
            Me.mSerialPort.Write("ATH0" & vbCr)

        Catch ex As System.Exception
            gLogger.WriteException(ex, "ComPortNew", "HangUp")

        End Try

    End Sub

End Class
