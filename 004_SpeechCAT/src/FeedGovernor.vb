''' <summary>
''' Throttles outgoing text. Add appends to a buffer and, if the timer is idle, sends one chunk at
''' once. Each tick then sends another chunk until the buffer is empty, and at that point
''' ProcessText disables the timer. A chunk holds at most MaxCharsPerSend characters and is cut back
''' to end just after the last space, CR or LF in it, when there is one. The caller-supplied timer
''' paces the ticks, and its Interval is set by a constructor or by SendInterval.
''' </summary>
Public Class FeedGovernor
    Event Send(ByVal sText As String)
    Private WithEvents mtimer As Timer
    Private miMaxCharsPerSend As Integer = 50
    Private miSendInterval As Integer = 1000
    Private msText As String = ""
    Private mfrm As Form

    Public Sub New(ByVal timer As Timer)
        Try
            mtimer = timer
            mtimer.Interval = miSendInterval
        Catch ex As Exception
            gLogger.WriteException(ex, "FeedGovernor", "New")
        End Try
    End Sub

    ''' <summary>
    ''' Only the timer's Interval takes the given value here; miSendInterval keeps 1000, which
    ''' SendInterval reports until it is assigned.
    ''' </summary>
    Public Sub New(ByVal timer As Timer, ByVal interval As Integer)
        Try
            mtimer = timer
            mtimer.Interval = interval
        Catch ex As Exception
            gLogger.WriteException(ex, "FeedGovernor", "Overridden New")
        End Try
    End Sub

    Public Property SendInterval() As Integer
        Get
            Return miSendInterval
        End Get
        Set(ByVal Value As Integer)
            miSendInterval = Value
            mtimer.Interval = miSendInterval
        End Set
    End Property

    Public Property MaxCharsPerSend() As Integer
        Get
            Return miMaxCharsPerSend
        End Get
        Set(ByVal Value As Integer)
            miMaxCharsPerSend = Value
        End Set
    End Property

    Public Sub Add(ByVal sText As String)
        Try
            msText &= sText
            ' An enabled timer means text is still queued and ticks will carry the new text along.
            ' So only an idle governor sends straight away.
            If Not mtimer.Enabled Then
                'Process text immidiately so the user isn't blocked.
                ProcessText()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "FeedGovernor", "Add")
        End Try
    End Sub

    Private Sub ProcessText()
        Try
            If gfLogState Then
                gLogger.Write("ProcessText called")
            End If
            ' With max 50 and buffer "hello world": the window is all 11 chars, the loop backs up
            ' to the space, and "hello " is sent, leaving "world". On the next tick no space is
            ' found, so the count resets to 50, "world" is sent whole and the buffer empties. An
            ' empty buffer raises Send with an empty string.
            Dim iNumToSend As Integer = miMaxCharsPerSend
            Dim sSendText As String = Left(msText, iNumToSend)
            iNumToSend = sSendText.Length
            'As a simple form of Word Wrap, back up to the nearest previous white space
            Do While iNumToSend > 0 AndAlso Not _
                    IsWhiteSpace(msText.Chars(iNumToSend - 1).ToString)
                iNumToSend -= 1
            Loop
            ' When the window has no break character, the text is cut mid-word at the full limit.
            If iNumToSend = 0 Then
                iNumToSend = miMaxCharsPerSend
            End If
            RaiseEvent Send(Left(sSendText, iNumToSend))
            msText = Mid(msText, iNumToSend + 1)
            ' This is the only place the timer is switched, which keeps it running exactly while
            ' text remains.
            mtimer.Enabled = (msText.Length > 0)
        Catch ex As Exception
            gLogger.WriteException(ex, "FeedGovernor", "ProcessText")
        End Try
    End Sub

    Private Function IsWhiteSpace(ByVal sChar As String) As Boolean
        Return (InStr(" " & vbCr & vbLf, sChar) > 0)
    End Function

    Private Sub mtimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtimer.Tick
        Try
            ProcessText()
        Catch ex As Exception
            gLogger.WriteException(ex, "FeedGoverner", "mtimer_Tick")
        End Try
    End Sub
End Class
