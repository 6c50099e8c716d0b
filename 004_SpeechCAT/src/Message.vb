''' <summary>
''' Wait notice with a single centred label; callers replace its default "Please Wait..." prompt
''' through MessageText.
''' </summary>
Public Class Message
    Public Property MessageText() As String
        Get
            Return lblMessage.Text
        End Get

        Set(ByVal Text As String)
            lblMessage.Text = Text
        End Set
    End Property

    Private Sub Message_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ForceToFront(Me)
    End Sub
End Class
