Public Class RealtimeFeedSenderLegacy
    Inherits RealTimeFeedSender

    ''' <summary>
    ''' Stays Nothing until Connect creates it, and again after Close; Send and SendBytes return
    ''' False while it is Nothing.
    ''' </summary>
    Dim mPort As Rs232 = Nothing
    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)

        MyBase.SetOptions()

    End Sub

    ''' <summary>
    ''' A port write error is logged and returns False; after a write the result comes from the
    ''' base class.
    ''' </summary>
    Public Overrides Function Send(ByVal sText As String, Optional ByVal iIndex As Integer = -1) As Boolean
        If mPort Is Nothing Then Return False
        Try ' try to write directly
            mPort.Write(sText)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderLegacy", "Send")
            Return False
        End Try
        Return MyBase.Send(sText, iIndex)
    End Function

    Public Sub SendEOLToCaseView()
        Try
            ' Runs only for a CaseView feed with an open port, and sends a "---" marker between
            ' two single 250 bytes. Me.Send also passes the marker to the base sender.
            If mfCaseView = False Then Exit Sub
            If mPort IsNot Nothing Then
                If mPort.IsOpen Then
                    Me.SendBytes(New Byte() {250})
                    Me.Send("---")
                    Me.SendBytes(New Byte() {250})
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderLegacy", "SendEOLToCaseView")
        End Try
    End Sub
    Public Overrides Sub Disconnect()
        Try
            ' The marker has to go out before Close, because Close sets mPort to Nothing and
            ' SendEOLToCaseView then does nothing.
            SendEOLToCaseView()
            Me.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderLegacy", "Disconnect")
        End Try
    End Sub
    Private Sub Close()
        Try
            If mPort IsNot Nothing Then
                mPort.Close()
                mPort = Nothing
            End If
            ' Cleared even when no port was ever opened, so the sender always reports disconnected
            ' afterwards.
            mfConnected = False
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderLegacy", "Close")
        End Try
    End Sub
    Public Overrides Function IsSerial() As Boolean
        Return True
    End Function
    Public Overrides Function Connect() As Boolean
        Try
            ' see if already connected
            Me.Close()
            ' make connection
            mPort = New Rs232()
            With mStyle
                Dim eParity As Rs232.DataParity = Rs232.DataParity.Parity_None
                ' Parity text is matched exactly, case included; any unmatched string keeps
                ' Parity_None.
                Select Case .ParitySender
                    Case "Even"
                        eParity = Rs232.DataParity.Parity_Even
                    Case "Mark"
                        eParity = Rs232.DataParity.Parity_Mark
                    Case "None"
                        eParity = Rs232.DataParity.Parity_None
                    Case "Odd"
                        eParity = Rs232.DataParity.Parity_Odd
                    Case "Space"
                        eParity = Rs232.DataParity.Parity_Space
                End Select
                Dim eStopBit As Rs232.DataStopBit = Rs232.DataStopBit.StopBit_1
                ' Any StopBitSender value other than 1 selects two stop bits, for example 2.
                If .StopBitSender <> 1 Then eStopBit = Rs232.DataStopBit.StopBit_2
                mPort.Open(.CommPortSender, .LineSpeedSender, .DataBitSender, eParity, eStopBit, _
                        1024)
                ' The connected flag comes from the port's IsOpen after Open, not from Open simply
                ' returning.
                mfConnected = mPort.IsOpen
                Return mfConnected
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderLegacy", "Close")
        End Try
        ' Reached only when an exception was thrown and logged.
        Return False
    End Function

    Public Overrides Function ErrorMsg() As String

        Return "Legacy Comm Port."

    End Function
    Public Overrides Function SendBytes(ByVal bytes As Byte()) As Boolean
        Try
            If mPort Is Nothing Then Return False
            ' Writes only to an open port, and returns True after a write.
            If mPort.IsOpen Then
                mPort.Write(bytes)
                Return True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSenderLegacy", "SendBytes")
        End Try
        Return False
    End Function
End Class
