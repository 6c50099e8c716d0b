''' <summary>
''' Pedal that sends fixed five-character packets through ComPortOld; pedals 1 and 2 are decoded.
''' </summary>
Public Class FootPedalHDP2
    Inherits FootPedal

    Private WithEvents mComm As New ComPortOld
    Private miCmdSize As Integer = 0
    Private msCmdBuffer As String = ""

    Public Sub New(ByVal src As Options.FootPedalOptionSrc)
        MyBase.New(src)
    End Sub

    Public Overrides Sub Reset()
        miCmdSize = 0
        msCmdBuffer = ""
    End Sub

    ''' <summary>
    ''' Data can arrive in pieces of any length, so characters collect across calls until five are
    ''' held; then the packet is decoded and the buffer cleared. A first character of 129 or 132
    ''' means pedal 1 or 2 pressed. A first character of 135 means a release, with the fifth
    ''' character 1 or 3 choosing pedal 1 or 2. Any other packet is discarded.
    ''' </summary>
    Private Sub mComm_ReceivedData(ByVal sData As String) Handles mComm.ReceivedData
        Dim i As Integer

        For i = 1 To sData.Length
            miCmdSize += 1
            msCmdBuffer &= Mid(sData, i, 1)

            If miCmdSize = 5 Then
                Select Case Asc(Mid(msCmdBuffer, 1, 1))
                    Case 129
                        PedalChange(1, False)
                    Case 132
                        PedalChange(2, False)
                    Case 135
                        Select Case Asc(Mid(msCmdBuffer, 5, 1))
                            Case 1
                                PedalChange(1, True)
                            Case 3
                                PedalChange(2, True)
                        End Select
                End Select

                Reset()
            End If
        Next
    End Sub

    Public Overrides Function Open(ByVal Comm As AxMSCommLib.AxMSComm) As Boolean
        Try
            If Comm Is Nothing Then
                ' Enabled calls this with mCommCtl, so both branches then use the same control. If
                ' Open throws, the function returns False and the pedal stays disabled.
                Open = mComm.Open(gOptions.FootPedalCommPort, 1200, "n", 8, 1, 0, mCommCtl)
            Else
                Open = mComm.Open(gOptions.FootPedalCommPort, 1200, "n", 8, 1, 0, Comm)
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "FootPedalHDP2", "Open")
        End Try
    End Function

    Public Overrides Sub Close()
        Try
            Call mComm.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "FootPedalHDP2", "Close")
        End Try
    End Sub

End Class
