''' <summary>
''' Converts between millisecond or second counts and "HH:mm:ss" text by adding the count to
''' midnight and formatting only the time of day, so 25 hours shows as "01:00:00".
''' MillisecondsToGarrozoClock rounds to the nearest second with Math.Round, so 2500 ms gives 2 and
''' 3500 ms gives 4. On any error it logs the error and returns "00:00:00". It also logs when an
''' input above one second still comes out as zero. GarrozoClockToSeconds reverses the format with
''' DateDiff from midnight.
''' </summary>
Public Class Garrozo
    Public Shared Function MillisecondsToGarrozoClock(ByVal iMilliseconds As Integer) As String
        Dim timeString As String = "00:00:00"
        Try
            Try
                Dim dSeconds As Double = iMilliseconds / 1000
                timeString = Format(DateAdd(DateInterval.Second, Math.Round(dSeconds), CDate("00:00:00")), "HH:mm:ss")
            Catch ex As Exception
                gLogger.WriteException(ex, "Garrozo", "MillisecondsToGarrozoClock")
            End Try
            If iMilliseconds > 1000 AndAlso timeString = "00:00:00" Then
                Main.gLogger.Write("Returned 00:00:00 for time: " & iMilliseconds.ToString)
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Garrozo", "MillisecondsToGarrozoClock2")
        End Try
        Return timeString
    End Function
    Public Shared Function SecondsToGarrozoClock(ByVal dSeconds As Double) As String
        Return Format(DateAdd(DateInterval.Second, dSeconds, CDate("00:00:00")), "HH:mm:ss")
    End Function
    Public Shared Function GarrozoClockToSeconds(ByVal sGarrozoTime As String) As Double
        Return CDbl(DateDiff(DateInterval.Second, CDate("00:00:00"), CDate(sGarrozoTime)))
    End Function
End Class
