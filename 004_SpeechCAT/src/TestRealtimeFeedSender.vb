Imports System.IO.Ports


''' <summary>
''' A test form that sends a short sentence over a realtime feed, one fragment per timer tick, and
''' echoes each fragment in txtFeed. Connect must succeed before the timer runs, because the tick
''' handler sends through mFeed.
''' </summary>
Public Class TestRealtimeFeedSender

    Private mFeed As RealTimeFeedSender
    Private WithEvents mTimer As New Timer
    ''' <summary>
    ''' The fragments end in a comma and space, or a period and two spaces, so sending them in order
    ''' builds "Test, One, Two, Three.  " again and again.
    ''' </summary>
    Private msSentence() As String = New String() {"Test, ", "One, ", "Two, ", "Three.  "}
    ''' <summary>
    ''' Nothing resets miIndex when connecting again, so a new session picks up at the fragment
    ''' after the last one sent.
    ''' </summary>
    Private miIndex As Integer
    Private mStyle As Style

    Public Sub New(ByVal sStyleFile As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mStyle = New Style(sStyleFile)
        ' Sends one fragment per second.
        mTimer.Interval = 1000

    End Sub

    Protected Overrides Function Connect(ByVal fChecked As Boolean) As Boolean

        If fChecked Then
            Cursor = Cursors.WaitCursor
            ' A new sender is allocated on each checked call, using the style's sender connection
            ' method and file.
            mFeed = RealTimeFeedSender.Allocate(False, serialPort, Me, commRealtime, mStyle.ConnectionMethodSender, mStyle.File, Nothing)
            If Not mFeed.Connect() Then
                mStatus.ErrorMsg("Not connected.  " & mFeed.ErrorMsg())
                mTimer.Enabled = False
            Else
                mStatus.GoodMsg("Sending...", "Msg")
                txtFeed.Text = ""
                mTimer.Enabled = True
            End If
            Cursor = Cursors.Default
            ' The timer is enabled only after a good connect, so this reports whether sending
            ' started.
            Return mTimer.Enabled
        Else
            mTimer.Enabled = False
            txtFeed.Text = ""
            ' Uses the sender allocated by the earlier checked call.
            mFeed.Disconnect()
            mStatus.Reset()
            Return True
        End If

    End Function

    '==========================================================================================================================================
    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTimer.Tick
        '==========================================================================================================================================

        mFeed.Send(msSentence(miIndex), -1)             'send the next sentence
        txtFeed.Text &= msSentence(miIndex)             'add text to feed display

        miIndex += 1
        ' This wraps the index: after "Three.  " is sent, miIndex goes from 3 to 4, which is past
        ' the upper bound 3, so it returns to 0.
        If miIndex > msSentence.GetUpperBound(0) Then   'if at end of array, start over
            miIndex = 0
        End If

    End Sub

    Private Sub TestRealtimeFeedSender_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The timer is stopped before mFeed is released, so no tick runs against a released
        ' sender. It runs only while the feed is connected and sending.
        If mTimer.Enabled Then mFeed.Disconnect()
        mTimer.Enabled = False
        mFeed = Nothing
    End Sub
End Class
