Public Class RealTimeFeedSenderYouTube : Inherits RealTimeFeedSender

    Private msURL As String
    Private mUri As Uri

    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)

        ' Uses the first receiver address as the post URL; the Uri constructor throws if it is not
        ' a valid absolute URI.
        msURL = mStyle.ReceiversIPAddress(0)
        mUri = New Uri(msURL)
    End Sub


    ''' <summary>
    ''' A post needs no open link: the sender counts as connected once it has its address, so the
    ''' job's caption text reaches Send, and SetOptions marks it a captioning feed for the preview.
    ''' </summary>
    Public Overrides Function Connect() As Boolean
        mfConnected = True
        SetOptions()
        Return True
    End Function


    Public Overrides Sub Disconnect()
        mfConnected = False
    End Sub


    Public Overrides Function Send(ByVal sText As String, Optional ByVal iIndex As Integer = -1) As Boolean
        ' CRLF is replaced before a lone CR so each break becomes a single <br>.
        sText = sText.Replace(vbCrLf, "<br>")
        sText = sText.Replace(vbCr, "<br>")

        ' The body is a UTC timestamp line followed by the caption; the post is started
        ' asynchronously, and the same timestamped text goes to the base sender.
        sText = System.DateTime.UtcNow.ToString() + vbCrLf + sText

        Using Client As New System.Net.WebClient

            Client.UploadStringAsync(mUri, "POST", sText)

        End Using

        Return MyBase.Send(sText)
    End Function


    Public Overrides Function ErrorMsg() As String
        Return "YouTube feed error."
    End Function


    Public Overrides Function IsSerial() As Boolean
        Return False
    End Function


    Public Overrides Function SendBytes(bytes() As Byte) As Boolean
        Return False
    End Function
End Class
