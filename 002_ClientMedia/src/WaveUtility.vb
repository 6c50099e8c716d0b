Imports System.IO

Public Class WaveUtility

    ''' <summary>
    ''' Judges by extension alone, ignoring case, without opening the file; a path that cannot be
    ''' parsed yields False.
    ''' </summary>
    Public Shared Function IsFileWave(ByVal sFile As String) As Boolean
        Try
            Return (Path.GetExtension(sFile).ToLower = ".wav")
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Any failure reading the header, such as a missing file, yields False, the same as a mono
    ''' file.
    ''' </summary>
    Public Shared Function IsWaveStereo(ByVal sWaveFile As String) As Boolean
        Try
            Dim wh As New SPEECHCATWAVEUTILLib.WaveHeader
            wh.SourceFileName = sWaveFile
            Return (wh.Channels = 2)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the span from dSecondsStart to the end time into sWaveDest and returns Extract's
    ''' result, or False after logging any exception.
    ''' </summary>
    Public Shared Function Crop(ByVal sWaveSrc As String, ByVal sWaveDest As String, ByVal dSecondsStart As Double, Optional ByVal dSecondsEnd As Double = 0) As Boolean
        Try
            Dim wc As New SPEECHCATWAVEUTILLib.WaveCrop
            gLogger.Write("Croping: " & sWaveSrc & ", Start Seconds: " & dSecondsStart.ToString & ", End Seconds: " & dSecondsEnd.ToString & ".")

            With wc
                .bstrFileName = sWaveSrc
                .bstrClipFileName = sWaveDest
                .dStartTime = dSecondsStart
                gLogger.Write("Croping: Total Time: " & .dTotalTime.ToString)

                ' An end of zero (the default), below zero or past the total falls back to the
                ' total cut to whole seconds, so a 12.7-second file with end 20 stops at 12.
                If ((dSecondsEnd > 0) AndAlso (dSecondsEnd <= .dTotalTime)) Then
                    .dEndTime = dSecondsEnd
                Else
                    .dEndTime = Int(.dTotalTime)
                End If

                gLogger.Write("Croping, Extracting.")
                Return .Extract
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "WaveUtility", "Crop")
            Return False
        End Try
    End Function
End Class
