Partial Public Class ComPortOld

    Public Function DialNumber(ByVal sNumber As String) As Boolean
        Try
            ' SlowModemDelay is a pause in milliseconds taken before dialing.
            If gOptions.SlowModemDelay > 0 Then 'note SLOW MODEM
                System.Threading.Thread.Sleep(gOptions.SlowModemDelay)
            End If
            ' DTR is raised before the Hayes dial command, which ends with a carriage return. True
            ' only means the command was written, not that a connection was made.
            mComm.DTREnable = True
            mComm.Output = "ATDT " + sNumber + ControlChars.Cr

            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "ComPortNew", "DialNumber")
            Return False
        End Try
    End Function

    Public Sub HangUp()
        Try
            If gfLogState Then
                gLogger.Write("Hanging Up Modem.")
            End If
            ' If the port was never opened, the failure is logged and the call returns normally.
            mComm.Output = "ATH" + ControlChars.Cr
        Catch ex As Exception
            gLogger.WriteException(ex, "ComPortOld", "HangUp")
        End Try
    End Sub

    ''' <summary>
    ''' The property is shared, so the list is available before any port is opened. Every call
    ''' returns the same array instance.
    ''' </summary>
    Public Shared ReadOnly Property CommPorts() As String()
        Get
            Return msComms
        End Get
    End Property

End Class
