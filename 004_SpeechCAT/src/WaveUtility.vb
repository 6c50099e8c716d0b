Imports System
Imports System.IO


''' <summary>
''' Groups shared helpers for recognising WAV files by name and for cutting a time range out of one
''' WAV file into another.
''' </summary>
Public Class WaveUtility


    ''' <summary>
    ''' The extension is lower-cased before comparing, so ".WAV" also matches; a null path makes
    ''' ToLower fail, and that failure, like any other, returns False.
    ''' </summary>
    Public Shared Function IsFileWave(ByVal sFile As String) As Boolean
        Try
            Return System.IO.Path.GetExtension(sFile).ToLower = ".wav"
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the result of Extract, or False after logging any exception; a dSecondsEnd of 0 (the
    ''' default) means "to the end of the source".
    ''' </summary>
    Public Shared Function Crop(ByVal sWaveSrc As String, ByVal sWaveDest As String, ByVal dSecondsStart As Double, Optional ByVal dSecondsEnd As Double = 0) As Boolean
        Try

            Dim oWaveCrop As New SPEECHCATWAVEUTILLib.WaveCrop

            gLogger.Write("Croping: " & sWaveSrc & ", Start Seconds: " & dSecondsStart.ToString & ", End Seconds: " & dSecondsEnd.ToString & ".")

            With oWaveCrop
                .bstrFileName = sWaveSrc
                .bstrClipFileName = sWaveDest
                .dStartTime = dSecondsStart

                gLogger.Write("Croping: Total Time: " & .dTotalTime.ToString)

                ' An end past the total length also falls back to the end, truncated to whole
                ' seconds: with a total of 12.7, an end of 0 or 15 gives 12, while an end of 5
                ' stays 5.
                If dSecondsEnd > 0 AndAlso dSecondsEnd <= .dTotalTime Then
                    .dEndTime = dSecondsEnd
                Else
                    .dEndTime = Int(.dTotalTime)
                End If

                gLogger.Write("Croping, Extracting.")

                Return .Extract()

            End With


        Catch oException As Exception
            gLogger.WriteException(oException, "WaveUtility", "Crop")
            Return False
        End Try


    End Function


End Class
