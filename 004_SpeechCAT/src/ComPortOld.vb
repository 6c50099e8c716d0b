Option Strict On
Option Explicit On 
''' <summary>
''' The class wraps an MSComm control and re-raises its OnComm notifications as .NET events. The
''' control is either supplied by the caller or taken from a TempComm form that this class creates
''' and keeps until Close.
''' </summary>
Public Class ComPortOld
    Private mfrmTemp As TempComm
    Private WithEvents mComm As AxMSCommLib.AxMSComm

    Public Event ReceivedData(ByVal sData As String)
    Public Event CarrierDetectChange(ByVal fHolding As Boolean)
    Public Event ClearToSendChange(ByVal fHolding As Boolean)
    Public Event DataSetReadyChange(ByVal fHolding As Boolean)
    ''' <summary>
    ''' Index 0 holds "COM 1", so a list index is one less than the port number.
    ''' </summary>
    Private Shared msComms() As String = {"COM 1", "COM 2", "COM 3", "COM 4", "COM 5", "COM 6", "COM 7", "COM 8", "COM 9", _
                            "COM 10", "COM 11", "COM 12", "COM 13", "COM 14", "COM 15", "COM 16", "COM 17", "COM 18", "COM 19", "COM 20", _
                            "COM 21", "COM 22", "COM 23", "COM 24", "COM 25", "COM 26", "COM 27", "COM 28", "COM 29", "COM 30", "COM 31", "COM 32"}

    ''' <summary>
    ''' Any failure while configuring or opening is logged and reported as False instead of being
    ''' thrown.
    ''' </summary>
    Public Function Open(ByVal iCommPort As Integer, ByVal iLineSpeed As Integer, ByVal sParity As String, ByVal iDataBit As Integer, ByVal iStopBit As Integer, ByVal iHandshaking As Integer, Optional ByRef Comm As AxMSCommLib.AxMSComm = Nothing) As Boolean
        Try
            If Not mfrmTemp Is Nothing Then
                Close()
            End If
            If Comm Is Nothing Then
                mfrmTemp = New TempComm
                mComm = mfrmTemp.Comm
                gLogger.Write("TempComm Used")
            Else
                mComm = Comm
                gLogger.Write("Existing Comm Used")
            End If

            With mComm
                ' With RThreshold set to 1, OnComm fires comEvReceive as soon as one or more
                ' characters are waiting.
                .RThreshold = 1
                .CommPort = CShort(iCommPort)

                ' For example, 9600, "None", 8 and 1 give "9600,N,8,1", because only the first
                ' letter of the parity is used. An empty parity string throws here, and Open then
                ' returns False.
                mComm.Settings = iLineSpeed.ToString + "," + sParity.Substring(0, 1) + "," + iDataBit.ToString + "," + iStopBit.ToString

                .Handshaking = CType(iHandshaking, MSCommLib.HandshakeConstants)
                ' InputLen 0 makes each read of Input take the whole receive buffer.
                .InputLen = 0

                ' The port is closed first so that Open can be called again on a control whose
                ' port is already open.
                If .PortOpen Then
                    .PortOpen = False
                End If
                .PortOpen = True
            End With
            Open = True
        Catch ex As Exception
            gLogger.WriteException(ex, "ComPort", "Open")
            Open = False
        End Try
    End Function

    ''' <summary>
    ''' Only receive events and line-state changes are passed on; every other CommEvent value is
    ''' dropped.
    ''' </summary>
    Private Sub mComm_OnComm(ByVal sender As Object, ByVal e As System.EventArgs) Handles mComm.OnComm
        With mComm
            Select Case .CommEvent
                Case MSCommLib.CommEventConstants.comEvReceive
                    RaiseEvent ReceivedData(CStr(.Input))

                Case MSCommLib.CommEventConstants.comEvCTS
                    RaiseEvent ClearToSendChange(.CTSHolding)

                Case MSCommLib.CommEventConstants.comEvDSR
                    RaiseEvent DataSetReadyChange(.DSRHolding)

                Case MSCommLib.CommEventConstants.comEvCD
                    RaiseEvent CarrierDetectChange(.CDHolding)

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Write errors, including a call made before Open, are logged and not rethrown. The outgoing
    ''' text is logged only when gfLogState is set.
    ''' </summary>
    Public Sub Send(ByVal sData As String)
        Try
            If gfLogState Then
                gLogger.Write("Comm Port Send: '" + sData + "'")
            End If

            mComm.Output = sData
        Catch ex As Exception
            gLogger.WriteException(ex, "ComPort", "Send")
        End Try
    End Sub

    Public Sub Close()
        Try
            ' Close can be called more than once. A second call finds both fields Nothing and does
            ' nothing.
            If Not mComm Is Nothing AndAlso mComm.PortOpen Then
                mComm.PortOpen = False
            End If

            ' The reference is dropped even when the control came from the caller; the caller's
            ' control itself is not disposed.
            mComm = Nothing

            ' Only the form this class created is closed and disposed.
            If Not mfrmTemp Is Nothing Then
                mfrmTemp.Close()
                mfrmTemp.Dispose()
                mfrmTemp = Nothing

                System.GC.Collect()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ComPort", "Close")
        End Try
    End Sub

End Class
