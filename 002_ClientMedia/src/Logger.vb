Public Class Logger

    ''' <summary>
    ''' Kept so Delete can reopen the same file with the same append setting.
    ''' </summary>
    Private msFileName As String
    Private mfAppend As Boolean
    Private mioWriter As IO.StreamWriter

    Public Sub New(ByVal sFileName As String, ByVal fAppend As Boolean)
        ' The file is opened at construction, so every write method assumes mioWriter is set.
        Open(sFileName, fAppend, True)
    End Sub

    Public Sub Write(ByVal sMsg As String)
        ' The timestamp uses the current culture's date format.
        sMsg = Now.ToString + " " + sMsg
        With mioWriter
            .WriteLine(sMsg)
            ' Flushing after every line gets each message to disk right away, rather than leaving
            ' it in the writer's buffer.
            .Flush()
        End With
    End Sub

    Public Overridable Sub WriteException(ByVal ex As Exception, _
                                          ByVal sClass As String, ByVal sFunction As String)
        Write("Error, Caught Exception: " + ex.Message + _
            ", Thrown By: " + ex.Source + _
            ", In Function: " + sFunction + _
            ", In Class: " + sClass + _
            ", " + ex.StackTrace)
    End Sub

    Public Sub WriteException(ByVal ex As Exception)
        WriteException(ex, "", "")
    End Sub

    Public Sub WriteTicks(ByVal sDescription As String)
        With mioWriter
            ' TickCount is milliseconds since system start, so subtracting two logged values gives
            ' elapsed time.
            .WriteLine(Environment.TickCount.ToString + " " + sDescription)
            .Flush()
        End With
    End Sub

    Public Overridable Sub Open(ByVal sFileName As String, ByVal fAppend As Boolean, _
                                       ByVal fWriteBegin As Boolean)
        msFileName = sFileName
        mfAppend = fAppend
        ' With fAppend False, any existing file content is overwritten.
        mioWriter = New IO.StreamWriter(sFileName, fAppend)
    End Sub

    Public Sub Close()
        Try
            If Not mioWriter Is Nothing Then
                ' Any exception from closing is swallowed.
                mioWriter.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ' Close the file, delete it, and reopen it.
    Public Function Delete() As Boolean
        ' The result turns False only if the file deletion throws.
        Dim fSuccess As Boolean = True

        ' Close the file.
        mioWriter.Close()

        ' Closing first releases the writer's hold on the file so it can be deleted.
        Try
            ' Delete the file.
            IO.File.Delete(msFileName)
        Catch ex As Exception
            gLogger.WriteException(ex, "Logger", "Delete")
            fSuccess = False
        End Try

        ' Reopen the file.
        Open(msFileName, mfAppend, True)

        Return fSuccess
    End Function

End Class
