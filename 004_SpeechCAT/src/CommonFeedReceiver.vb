''' <summary>
''' Connects a realtime feed receiver to the on-screen transcript and, optionally, to a sender that
''' relays everything onward.
''' </summary>
Public Class CommonFeedReceiver

    ''' <summary>
    ''' Declared WithEvents, so assigning a new receiver through Feed moves the handlers below onto
    ''' it automatically. Assigning Nothing detaches them.
    ''' </summary>
    Private WithEvents mFeed As RealTimeFeedReceiver
    ''' <summary>
    ''' When set, every received text and every trim is passed on after the local transcript has
    ''' been updated. Nothing turns relaying off.
    ''' </summary>
    Private WithEvents mFeedOut As RealTimeFeedSender
    Private mTranscript As Transcript
    Private mStatus As StatusWrapper
    Private mUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

    Public Sub New(ByVal oTranscript As Transcript, ByVal oStatus As StatusWrapper, ByVal oUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager)
        Try
            Me.mTranscript = oTranscript
            Me.mStatus = oStatus
            Me.mUltraToolbarsManager = oUltraToolbarsManager

        Catch ex As System.Exception
            gLogger.WriteException(ex, "CommonFeedReceiver", "New")

        End Try

    End Sub

    Public Property Feed() As RealTimeFeedReceiver
        Get
            Return Me.mFeed

        End Get
        Set(ByVal Value As RealTimeFeedReceiver)
            Me.mFeed = Value

        End Set
    End Property

    Public Property FeedOut() As RealTimeFeedSender
        Get
            Return Me.mFeedOut

        End Get
        Set(ByVal Value As RealTimeFeedSender)
            Me.mFeedOut = Value

        End Set
    End Property

    ''' <summary>
    ''' Unchecks the "Connect" toolbar button so the UI matches the dropped link. If that tool is
    ''' not a StateButtonTool, the cast throws and the error is logged.
    ''' </summary>
    Private Sub mFeed_BrokenConnectionSender() Handles mFeed.BrokenConnectionSender
        Try
            CType(Me.mUltraToolbarsManager.Tools("Connect"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            Me.mStatus.WarningMsg("The Realtime connection was broken by the sender.")

        Catch ex As System.Exception
            gLogger.WriteException(ex, "CommonFeedReceiver", "mFeed_BrokenConnectionSender")

        End Try

    End Sub

    Private Sub mFeed_ConnectionEstablished() Handles mFeed.ConnectionEstablished
        Try
            Me.mStatus.AttentionMsg("Realtime Feed connection established.")

        Catch ex As System.Exception
            gLogger.WriteException(ex, "CommonFeedReceiver", "mFeed_ConnectionEstablished")

        End Try

    End Sub

    ''' <summary>
    ''' Incoming text is always appended at the end, wherever the caret is. Example: the text length
    ''' is 100 and the caret is at 40. fAtEnd is False, so the selection is saved, the text is
    ''' inserted at 100, and the caret returns to 40. With the caret at 100, it instead follows the
    ''' new text.
    ''' </summary>
    Private Sub mFeed_ReceivedText(ByVal sText As String) Handles mFeed.ReceivedText
        If gfLogState Then gLogger.Write("State: ReceivedText Starts")
        Dim fAtEnd As Boolean = (Me.mTranscript.TextLength = Me.mTranscript.SelectionStart)
        ' BeginUpdate and EndUpdate sit outside the Try, and its Catch swallows display errors.
        ' This way EndUpdate always runs and the control never stays frozen.
        Me.mTranscript.BeginUpdate()

        If fAtEnd = False Then
            Me.mTranscript.SaveSelection(1)

        End If

        Try
            If fAtEnd = False Then
                Me.mTranscript.MoveToEnd()

            End If

            ' Reselects the text just inserted, so inserting "abc" at 100 selects 100 to 103. It
            ' is then reset to the control's default colours and font instead of taking on the
            ' formatting at the insertion point.
            Dim iSelStart As Integer = Me.mTranscript.SelectionStart
            Me.mTranscript.SelectedText = sText
            Me.mTranscript.SelectionStart = iSelStart
            Me.mTranscript.SelectionLength = sText.Length
            Me.mTranscript.SelectionBackColor = Me.mTranscript.BackColor
            Me.mTranscript.SelectionForeColor = Me.mTranscript.ForeColor
            Me.mTranscript.SelectionFont = Me.mTranscript.Font

        Catch ex As System.Exception
            gLogger.WriteException(ex, "Viewer", "ReceivedText")
            Me.mStatus.ErrorMsg("There was a problem displaying text.")

        End Try

        If fAtEnd = False Then
            Me.mTranscript.RestoreSelection(1)

        Else
            Me.mTranscript.MoveToEnd()

        End If

        Me.mTranscript.EndUpdate()

        ' Relaying happens after the display step, even when displaying failed.
        If Me.mFeedOut IsNot Nothing Then
            Me.mFeedOut.Send(sText, -1)

        End If

        If gfLogState Then gLogger.Write("State: DrawText Exits")

    End Sub

    ''' <summary>
    ''' Removes iCount characters from the end. A count of zero or less does nothing, and nothing is
    ''' relayed. As in ReceivedText, the user's selection is kept unless the caret was at the end,
    ''' in which case it stays at the end.
    ''' </summary>
    Private Sub mFeed_ReceivedTrimEnd(ByVal iCount As Integer) Handles mFeed.ReceivedTrimEnd
        Try
            If iCount > 0 Then
                Me.mTranscript.BeginUpdate()
                Try
                    Dim fAtEnd As Boolean = (Me.mTranscript.TextLength = Me.mTranscript.SelectionStart)
                    If fAtEnd = False Then
                        Me.mTranscript.SaveSelection(-1)

                    End If

                    Me.mTranscript.TrimEnd(iCount)

                    If fAtEnd = False Then
                        Me.mTranscript.RestoreSelection(-1)

                    Else
                        Me.mTranscript.MoveToEnd()

                    End If

                Catch ex As System.Exception
                    gLogger.WriteException(ex, "CommonFeedReceiver", "ReceivedTrimEnd2")
                    Me.mStatus.ErrorMsg("There was a problem trimming text.")

                End Try

                Me.mTranscript.EndUpdate()

                ' The relay is trimmed by the same count, and only after the local trim was
                ' attempted.
                If Me.mFeedOut IsNot Nothing Then
                    Me.mFeedOut.TrimEnd(iCount)

                End If

            End If

        Catch ex As System.Exception
            gLogger.WriteException(ex, "CommonFeedReceiver", "ReceivedTrimEnd")

        End Try

    End Sub

End Class
