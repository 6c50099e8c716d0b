Imports Infragistics.Win.UltraWinEditors
''' <summary>
''' Dialog for up to five receiver rows, each with an address, a port, a Connect switch, a Ping
''' button and an optional CC switch, all sharing a Tag of "1" to "5". Handlers turn that Tag into a
''' zero-based index for the control arrays and a one-based index for the Style receiver settings.
''' The form does no connecting itself: it raises Connect and Disconnect, and the owner does the
''' work and reports back. The CC switches call back into Owner, so the form must be shown with a
''' JobEditor as its owner. Closing raises Disconnect for all five slots.
''' </summary>
Public Class SendToMultipleSpeechCATScopists
    Public Event CloseMe()
    ''' <summary>
    ''' The handler reports back through the ByRef arguments: if fSuccess stays False, the connect
    ''' fails and sMsg is shown as the error.
    ''' </summary>
    Public Event Connect(ByVal iIndex As Integer, ByRef fSuccess As Boolean, ByRef sMsg As String)
    Public Event Disconnect(ByVal iIndex As Integer)

    ''' <summary>
    ''' Highest zero-based row index, so loops over it run 0 To 4 and cover all five rows.
    ''' </summary>
    Private mkiAddressUBound As Integer = 4
    Private mtxtIPAddress As ControlArrayTextBox
    Private mtxtIPPort As ControlArrayTextBox
    ''' <summary>
    ''' Filled only in captioning mode; when it stays empty, CCConectAll does nothing.
    ''' </summary>
    Private ccList As List(Of UltraCheckEditor)
    Private mStatus As StatusWrapper
    Private mStyle As Style
    ''' <summary>
    ''' sStyleFile supplies the saved receiver settings, and isCaptioning decides whether the CC
    ''' column is shown and registered.
    ''' </summary>
    Public Sub New(ByVal sStyleFile As String, Optional ByVal isCaptioning As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mStyle = New Style(sStyleFile)
        mtxtIPAddress = New ControlArrayTextBox(New Object() {Me.txtReceiversIPAddress1, Me.txtReceiversIPAddress2, Me.txtReceiversIPAddress3, Me.txtReceiversIPAddress4, Me.txtReceiversIPAddress5})
        mtxtIPPort = New ControlArrayTextBox(New Object() {Me.txtReceiversIPPort1, Me.txtReceiversIPPort2, Me.txtReceiversIPPort3, Me.txtReceiversIPPort4, Me.txtReceiversIPPort5})
        ccList = New List(Of UltraCheckEditor)()
        mStatus = New StatusWrapper(Me.Status)
        If Not isCaptioning Then
            Me.CC1.Visible = False
            Me.CC2.Visible = False
            Me.CC3.Visible = False
            Me.CC4.Visible = False
            Me.CC5.Visible = False
            ' Narrows the form so the hidden CC column is cut off.
            Me.Width = 578
        Else
            ccList.AddRange(New UltraCheckEditor() {Me.CC1, Me.CC2, Me.CC3, Me.CC4, Me.CC5})
        End If
        ' Centers the Close button within the width set above, so it must run after the resize.
        Me.btnClose.Location = New Point(CInt((Me.btnClose.Parent.Width - Me.btnClose.Width) / 2), Me.btnClose.Location.Y)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        RaiseEvent CloseMe()
    End Sub
    Private Sub SendToMultipleSpeechCATScopists_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With mStyle
            ' Style indexes receivers from 1, so row i reads entry i + 1.
            For i As Integer = 0 To mkiAddressUBound
                mtxtIPAddress(i).Text = .ReceiversIPAddress(i + 1)
                mtxtIPPort(i).Text = .ReceiversIPPort(i + 1)
            Next
        End With

    End Sub
    ''' <summary>
    ''' Tag holds a string, and late-bound arithmetic converts it. A Tag of "3" gives .Tag - 1 = 2
    ''' for the arrays and 3 for Style.
    ''' </summary>
    Private Sub chkConnect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConnect1.CheckedChanged, chkConnect5.CheckedChanged, chkConnect4.CheckedChanged, chkConnect3.CheckedChanged, chkConnect2.CheckedChanged
        Dim fSuccess As Boolean
        Try

            Dim chkSender As UltraCheckEditor = DirectCast(sender, UltraCheckEditor)

            With chkSender
                ' The typed address and port are saved on every toggle, whether it connects or
                ' disconnects.
                mStyle.ReceiversIPAddress(.Tag) = mtxtIPAddress(.Tag - 1).Text
                mStyle.ReceiversIPPort(.Tag) = mtxtIPPort(.Tag - 1).Text
                If .Checked = True Then
                    Dim sMsg As String = ""
                    mStatus.GoodMsg("Connecting, Please Wait...", "Msg")
                    ' Repaints the status bar now, because the Connect handler runs on the UI
                    ' thread and blocks painting until it returns.
                    Status.Refresh()
                    Me.Cursor = Cursors.WaitCursor
                    RaiseEvent Connect(.Tag, fSuccess, sMsg)
                    Me.Cursor = Cursors.Default
                    If Not fSuccess Then
                        mStatus.ErrorMsg(sMsg)
                        ' Unchecking here runs this handler again with Checked False, which raises
                        ' Disconnect for the slot.
                        chkSender.Checked = False

                        Return
                    End If
                    mStatus.AttentionMsg("Address " + .Tag +
                                         ": Connection established.")
                    ' Only the address is locked while connected; the port box stays editable.
                    mtxtIPAddress(.Tag - 1).Enabled = False
                    ' Disconnecting does not disable the CC switch again.
                    Select Case CInt(.Tag)
                        Case 1
                            Me.CC1.Enabled = True
                        Case 2
                            Me.CC2.Enabled = True
                        Case 3
                            Me.CC3.Enabled = True
                        Case 4
                            Me.CC4.Enabled = True
                        Case 5
                            Me.CC5.Enabled = True
                        Case Else
                    End Select
                Else
                    RaiseEvent Disconnect(.Tag)
                    mtxtIPAddress(.Tag - 1).Enabled = True
                    mStatus.Reset()
                End If
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "SendToMultipleSpeechCATScopists", "CheckedChanged")
            mStatus.ErrorMsg("There was a problem changing the state of the connection.")
        End Try
    End Sub

    ''' <summary>
    ''' Raises Disconnect for every slot, whether or not it is connected.
    ''' </summary>
    Private Sub SendToMultipleSpeechCATScopists_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        For i As Integer = 0 To mkiAddressUBound
            RaiseEvent Disconnect(i + 1)
        Next
    End Sub
    ''' <summary>
    ''' checkport is tried first with the address and port. Only if it fails does an ICMP ping run,
    ''' which tells a reachable host with an unreachable port apart from an unreachable host. Port
    ''' text that is not a whole number counts as a port that could not be connected to.
    ''' </summary>
    Private Sub Ping_Click(sender As Object, e As EventArgs) Handles Ping1.Click, Ping2.Click, Ping3.Click, Ping4.Click, Ping5.Click
        Dim b As Button = CType(sender, Button)

        ' Only the address is saved here, not the port.
        mStyle.ReceiversIPAddress(b.Tag) = mtxtIPAddress(b.Tag - 1).Text
        mStatus.GoodMsg("Trying to Ping, Please Wait...", "Msg")
        Me.Status.Refresh()
        Me.Cursor = Cursors.WaitCursor

        Dim iPort As Integer
        If Integer.TryParse(mtxtIPPort(b.Tag - 1).Text, iPort) AndAlso checkport(mtxtIPAddress(b.Tag - 1).Text, iPort) Then
            mStatus.AttentionMsg("You successfully pinged: " & mtxtIPAddress(b.Tag - 1).Text & ". It should be possible to connect to a receiver at this IP Address")
        Else
            If My.Computer.Network.Ping(mtxtIPAddress(b.Tag - 1).Text) Then
                mStatus.ErrorMsg("You successfully pinged: " & mtxtIPAddress(b.Tag - 1).Text & ". However, the chosen port: " & mtxtIPPort(b.Tag - 1).Text & " could not be connected to.")
            Else
                mStatus.ErrorMsg("You could not successfully ping: " & mtxtIPAddress(b.Tag - 1).Text & ". It is not possible to connect to a receiver at this IP Address")
            End If

        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' When the owner is in cart mode or the switch is checked, the flag is set True; otherwise it is
    ''' left as it is. For example, with cart False and the switch checked, the flag becomes True and
    ''' pass-through is sent to slot Tag - 1. Unchecking a switch leaves the editor captioning.
    ''' </summary>
    Private Sub CC_CheckedChanged(sender As Object, e As EventArgs) Handles CC1.CheckedChanged, CC2.CheckedChanged, CC3.CheckedChanged, CC4.CheckedChanged, CC5.CheckedChanged

        Dim cc As UltraCheckEditor = CType(sender, UltraCheckEditor)

        Dim de As JobEditor = CType(Owner, JobEditor)
        If de.getMfIsCart() OrElse cc.Checked Then
            de.setmfIsCaptioning(True)
        End If
        If de.getmfIsCaptioning() Then
            Me.CaptionsPassThrough(False, CInt(cc.Tag) - 1)
        End If
    End Sub

    ''' <summary>
    ''' Sends only when the owner's feed exists and is connected and the viewer is "Caption
    ''' Encoder", and returns whether those conditions held. fMicOff picks the shorter sequence;
    ''' otherwise the longer one is sent and the owner's multi-mic check follows. An exception is
    ''' logged and the function returns False.
    ''' </summary>
    Protected Function CaptionsPassThrough(ByVal fMicOff As Boolean, iIndex As Integer) As Boolean

        Try

            Dim bUseTextControl As Boolean = False
            If (CType(Owner, JobEditor)).mFeedExists() AndAlso (CType(Owner, JobEditor)).mFeedConnected() AndAlso mStyle.Viewer = "Caption Encoder" Then
                bUseTextControl = True
                If fMicOff Then
                    Dim strNumber As String = ChrW(3).ToString()
                    CType(Owner, JobEditor).MultipleMFeedSend(strNumber, iIndex)
                Else
                    Dim strNouse As String = ChrW(3).ToString() & ChrW(1).ToString() & "3" & ChrW(13).ToString()
                    CType(Owner, JobEditor).MultipleMFeedSend(strNouse, iIndex)
                    CType(Owner, JobEditor).checkMultiMic()
                End If

            End If
            Return bUseTextControl
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "PassThrough")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Setting Checked to True raises CC_CheckedChanged for each row that changes. Rows already
    ''' checked raise no event.
    ''' </summary>
    Public Sub CCConectAll()
        For Each cc As UltraCheckEditor In ccList
            With cc
                Dim sAddress As String = mtxtIPAddress(.Tag - 1).Text
                ' Rows whose address is empty or equal to this literal are skipped.
                If Not sAddress = "192.168.0.1" AndAlso Not sAddress = "" Then
                    cc.Checked = True
                End If

            End With
        Next
    End Sub
End Class
