''' <summary>
''' Turns changes on three serial control lines into pedal reports: carrier detect drives pedal 1,
''' clear to send drives pedal 2 and data set ready drives pedal 3. Each ComPortOld change event is
''' compared with the stored line level, so only real changes reach PedalChange. Pedals 1 and 2
''' share one up flag, which keeps pedal 3 from going down, and pressing pedal 1 or 2 first releases
''' a held pedal 3. Reset puts all pedals up and all lines low.
''' </summary>
Public Class FootPedalIN_DB9
    Inherits FootPedal

    Private WithEvents mComm As ComPortOld
    ''' <summary>
    ''' Up flag for pedal 3; True means released, matching PedalChange's second argument.
    ''' </summary>
    Private mfBigPedalUp As Boolean
    ''' <summary>
    ''' One up flag shared by pedals 1 and 2, so releasing either sets it True.
    ''' </summary>
    Private mfSmallPedalUp As Boolean
    ''' <summary>
    ''' Last seen level of each line, so a repeated event at the same level sends nothing.
    ''' </summary>
    Private mfCarrierDetect As Boolean
    Private mfClearToSend As Boolean
    Private mfDataSetReady As Boolean

    Public Overrides Sub Reset()
        mfBigPedalUp = True
        mfSmallPedalUp = True
        mfCarrierDetect = False
        mfClearToSend = False
        mfDataSetReady = False
    End Sub

    Public Sub New(ByVal Src As Options.FootPedalOptionSrc)
        MyBase.New(Src)
        mComm = New ComPortOld
    End Sub

    Private Sub mComm_CarrierDetectChange(ByVal fHolding As Boolean) Handles mComm.CarrierDetectChange
        If fHolding Then
            ' Foot is on pedal +CD
            If Not mfCarrierDetect Then
                ' (CD- CTS- DSR-) -> (CD+ CTS- DSR-)
                If Not mfBigPedalUp Then
                    ' Pedal 3 is reported up before pedal 1 goes down, so the two are never down
                    ' together.
                    PedalChange(3, True)
                    mfBigPedalUp = True
                End If
                PedalChange(1, False)
                mfSmallPedalUp = False
            End If
            mfCarrierDetect = True
        Else
            ' Foot is off pedal -CD
            If mfCarrierDetect Then
                ' (CD+ CTS+/- DSR+/-) -> (CD- CTS+/- DSR+/-)
                PedalChange(1, True)
                mfSmallPedalUp = True
            End If
            mfCarrierDetect = False
        End If
    End Sub

    Private Sub mComm_ClearToSendChange(ByVal fHolding As Boolean) Handles mComm.ClearToSendChange
        If fHolding Then
            ' Foot is on pedal +CTS
            If Not mfClearToSend Then
                ' (CD- CTS- DSR-) -> (CD- CTS+ DSR-)
                If Not mfBigPedalUp Then
                    PedalChange(3, True)
                    mfBigPedalUp = True
                End If
                PedalChange(2, False)
                mfSmallPedalUp = False
            End If
            mfClearToSend = True
        Else
            ' Foot is off pedal -CTS
            If mfClearToSend Then
                ' (CD+/- CTS+ DSR+/-) -> (CD+/- CTS- DSR+/-)
                PedalChange(2, True)
                mfSmallPedalUp = True
            End If
            mfClearToSend = False
        End If
    End Sub

    Private Sub mComm_DataSetReadyChange(ByVal fHolding As Boolean) Handles mComm.DataSetReadyChange
        If fHolding Then
            ' Foot is on pedal +DSR
            If Not mfDataSetReady AndAlso mfSmallPedalUp Then
                ' (CD- CTS- DSR-) -> (CD- CTS- DSR+)
                PedalChange(3, False)
                mfBigPedalUp = False
            End If
            mfDataSetReady = True
        Else
            ' Foot is off pedal -DSR
            If mfDataSetReady AndAlso Not mfBigPedalUp Then
                ' (CD- CTS- DSR+) -> (CD- CTS- DSR-)
                PedalChange(3, True)
                mfBigPedalUp = True
            End If
            mfDataSetReady = False
        End If
    End Sub

    Public Overrides Function Open(ByVal Comm As AxMSCommLib.AxMSComm) As Boolean
        Try
            ' Opens the configured port at 1200 baud, no parity, 8 data bits and 1 stop bit,
            ' passing on the caller's MSComm control; any exception is logged and returned as
            ' False.
            Return (Me.mComm.Open(gOptions.FootPedalCommPort, 1200, "n", 8, 1, 0, Comm))
        Catch Ex As Exception
            gLogger.WriteException(Ex, "FootPedalIN-DB9", "Open")
            Return (False)
        End Try
    End Function

    Public Overrides Sub Close()
        Try
            mComm.Close()
        Catch Ex As Exception
            gLogger.WriteException(Ex, "FootPedalIN-DB9", "Close")
        End Try
    End Sub

End Class
