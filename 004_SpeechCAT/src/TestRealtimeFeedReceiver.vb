''' <summary>
''' Concrete test form whose connection method and settings come from the style file passed to New.
''' </summary>
Public Class TestRealtimeFeedReceiver
    Inherits TestRealtimeFeed

    Private WithEvents mFeed As RealTimeFeedReceiver

    Public Sub New(ByVal sStyleFile As String)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        mStyle = New Style(sStyleFile)
    End Sub

    Private mStyle As Style

    Protected Overrides Function Connect(ByVal fChecked As Boolean) As Boolean
        If fChecked Then
            ' The receiver kind comes from the style's ConnectionMethodReceiver; it is handed the
            ' form's serialPort and the form itself.
            mFeed = RealTimeFeedReceiver.Allocate(serialPort, Me, mStyle.ConnectionMethodReceiver, mStyle.File)
            ' On failure the function keeps its default False, so the base form unchecks the
            ' toggle.
            If Not mFeed.Connect() Then
                mStatus.ErrorMsg("Not Connected.  " & mFeed.ErrorMsg())
            Else
                mStatus.GoodMsg("Waiting for connection", "Msg")
                Connect = True
            End If
        Else
            ' Unchecking relies on an earlier successful check having assigned mFeed; this path
            ' always reports success.
            txtFeed.Text = ""
            mFeed.Cancel()
            mFeed.Disconnect()
            mStatus.Reset()
            Connect = True
        End If
    End Function

    Private Sub mFeed_ReceivedText(ByVal sText As String) Handles mFeed.ReceivedText
        ' Each chunk is appended, so the box shows the whole session until the next disconnect
        ' clears it.
        txtFeed.Text += sText
    End Sub

    Private Sub TestRealtimeFeedReceiver_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If mFeed IsNot Nothing Then
            mFeed.Cancel()
            mFeed.Disconnect()
        End If
        ' Clearing the WithEvents field unhooks ReceivedText and ConnectionEstablished from this
        ' closing form.
        mFeed = Nothing
    End Sub

    Private Sub mFeed_ConnectionEstablished() Handles mFeed.ConnectionEstablished
        mStatus.AttentionMsg("Connection established.")
    End Sub
End Class
