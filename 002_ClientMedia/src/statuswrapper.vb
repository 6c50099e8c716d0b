''' <summary>
''' Messages go to the panel keyed "Msg" by default; ErrorMsg and WarningMsg always show and log,
''' while the other message methods obey Suppress.
''' </summary>
Public Class StatusWrapper
    Private mStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Private mOldBackColor As System.Drawing.Color = Color.Gray

    Public Sub New(ByVal Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar)
        mStatus = Status
        Me.mStatus.UseOsThemes = Infragistics.Win.DefaultableBoolean.False
        ' Read after theming is turned off, this colour is the one GoodMsg and Reset put back; the
        ' bar must have a panel keyed "Msg".
        Me.mOldBackColor = Me.mStatus.Panels("Msg").Appearance.BackColor
    End Sub

    Public Sub ErrorMsg(ByVal sMsg As String)
        With Me.mStatus.Panels("Msg")
            .Text = sMsg
            .Appearance.BackColor = Color.DarkMagenta
            .Appearance.ForeColor = Color.White
        End With
        If Not CMMain.gLogger Is Nothing Then CMMain.gLogger.Write("Reported Error: " & sMsg)
    End Sub

    Public Sub WarningMsg(ByVal sMsg As String)
        With Me.mStatus.Panels("Msg")
            .Text = sMsg
            .Appearance.BackColor = Color.DarkBlue
            .Appearance.ForeColor = Color.White
        End With
        If Not CMMain.gLogger Is Nothing Then CMMain.gLogger.Write("Reported Warning: " & sMsg)
    End Sub


    ''' <summary>
    ''' Set through Suppress; while it is on, ColorlessMsg and AttentionMsg do nothing, and the next
    ''' GoodMsg is dropped and turns it off.
    ''' </summary>
    Private mfSuppress As Boolean

    Public Sub ColorlessMsg(ByVal sMsg As String, Optional ByVal sPanel As String = "Msg")
        If mfSuppress Then Exit Sub
        mStatus.Panels(sPanel).Text = sMsg
    End Sub

    ''' <summary>
    ''' When suppressed, this message is dropped and suppression ends, so the GoodMsg after it shows
    ''' normally.
    ''' </summary>
    Public Sub GoodMsg(ByVal sMsg As String, Optional ByVal sPanel As String = "Msg")
        If mfSuppress Then
            mfSuppress = False
            Exit Sub
        End If
        With mStatus.Panels(sPanel)
            .Appearance.BackColor = mOldBackColor
            .Appearance.ForeColor = Color.Black
            .Text = sMsg
        End With
    End Sub

    Public Sub AttentionMsg(ByVal sMsg As String)
        If mfSuppress Then Exit Sub
        With Me.mStatus.Panels("Msg")
            .Appearance.BackColor = Color.Green
            .Appearance.ForeColor = Color.White
            .Text = sMsg
        End With
    End Sub

    ''' <summary>
    ''' Returns the "Msg" panel to its starting colours with no text; exceptions are logged, not
    ''' thrown.
    ''' </summary>
    Public Sub Reset()

        Try
            If mStatus Is Nothing Then Exit Sub
            With Me.mStatus.Panels("Msg")
                .Appearance.BackColor = Me.mOldBackColor
                .Appearance.ForeColor = Color.Black
                .Text = ""
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "StatusWrapper", "Reset")
        End Try
    End Sub

    Public Sub PreparingBurn(ByVal iSecondsRemaining As Integer, Optional ByVal sPanelName As String = "Progress")
        ' Uses "second" for 1 or less, so 1 gives "about 1 second." and 5 gives "about 5
        ' seconds."; the message goes through GoodMsg and can be dropped by Suppress.
        Dim sMsg As String = IIf(iSecondsRemaining > 1, "seconds", "second")
        mStatus.Panels(sPanelName).Visible = False
        GoodMsg("Preparing burn in about " & iSecondsRemaining.ToString & " " & sMsg & ".")
    End Sub
    Public Sub ClosingDisc(ByVal iSecondsRemaining As Integer)
        Dim sMsg As String = IIf(iSecondsRemaining > 1, "seconds", "second")
        GoodMsg("Closing disk in about " & iSecondsRemaining.ToString & " " & sMsg & ".")
    End Sub
    Public Sub Refresh()
        mStatus.Refresh()
    End Sub

    Public Property Suppress As Boolean
        Set(value As Boolean)
            mfSuppress = value
        End Set
        Get
            Return mfSuppress
        End Get
    End Property
End Class
