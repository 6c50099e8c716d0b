Public Class Cancel

    ''' <summary>
    ''' Raised from the Cancel button's click; the button starts disabled, so the event cannot fire
    ''' until it is enabled.
    ''' </summary>
    Public Event Cancel()

    Public Sub New(ByVal sMessage As String)
        InitializeComponent()
        lblMessage.Text = sMessage
    End Sub

    Private Sub Cancel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Utils.ForceToFront(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent Cancel()
    End Sub
End Class
