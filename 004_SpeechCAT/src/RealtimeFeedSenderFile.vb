''' <summary>
''' Appends caption text to the style's RealtimeFile instead of a port. Connect offers to delete an
''' existing file and then opens it for appending, so that old text stays unless the user agrees to
''' delete it. Send passes the text to the base Send and then writes it to the file as ASCII,
''' flushing after every call. Disconnect closes the stream and clears mfConnected, so later Send
''' calls do nothing.
''' </summary>
Public Class RealtimeFeedSenderFile
    Inherits RealTimeFeedSender

    Private mioStream As System.IO.FileStream
    ''' <summary>
    ''' ASCII encoding turns characters outside 0 to 127, such as the music note, into "?" in the
    ''' file.
    ''' </summary>
    Private mEncoding As System.Text.Encoding = System.Text.Encoding.ASCII

    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)
    End Sub

    Public Overrides Function Connect() As Boolean
        Try
            If System.IO.File.Exists(mStyle.RealtimeFile) Then
                If MsgBox("The captioning file exists, do you want to delete it?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Start With A New File?") = MsgBoxResult.Yes Then
                    SafeDelete(mStyle.RealtimeFile)
                End If
            End If

            ' FileShare.Read lets other programs read the file while captions are being appended.
            mioStream = New System.IO.FileStream(mStyle.RealtimeFile, IO.FileMode.Append, IO.FileAccess.Write, IO.FileShare.Read)
            If mioStream.CanWrite Then
                mfConnected = True
                SetOptions()
                Return True
            Else
                ' A stream that cannot be written leaves mfConnected unchanged, and no options are
                ' set.
                Return False
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderFile", "Connect")
            Return False
        End Try
    End Function

    Public Overrides Sub Disconnect()
        Try
            ' If Connect never opened the stream, Close throws; the exception is logged and
            ' mfConnected is not cleared.
            mioStream.Close()
            mfConnected = False
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderFile", "Disconnect")
        End Try
    End Sub

    Public Overrides Function ErrorMsg() As String
        Return "Make sure your output file is set correctly."
    End Function

    Public Overrides Function IsSerial() As Boolean
        Return False
    End Function

    Public Overrides Function Send(ByVal sText As String, _
                                   Optional ByVal iIndex As Integer = -1) As Boolean
        Try
            ' When not connected, nothing is written or passed to the base Send.
            If mfConnected Then
                MyBase.Send(sText)
                Dim bytes() As Byte = mEncoding.GetBytes(sText)
                If Not bytes Is Nothing Then
                    mioStream.Write(bytes, 0, bytes.Length)
                    ' Flushing after each write makes the text visible to readers at once rather
                    ' than when the buffer fills.
                    mioStream.Flush()
                End If
                Return True
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeSenderFile", "Send")
        End Try
    End Function
    Public Overrides Function SendBytes(ByVal bytes() As Byte) As Boolean
        ' Raw bytes are not written to the file; the call always returns False.
        Return False
    End Function
End Class
