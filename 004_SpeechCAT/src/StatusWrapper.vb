Imports Infragistics.Win.UltraWinStatusBar

''' <summary>
'''Allows for better status bar handling and error differentiation.
''' </summary>
''' <remarks>Almost all forms in the project use this at this point.</remarks>
Public Class StatusWrapper

#Region "Member Variables"
    ''' <summary>
    ''' The status bar being driven. Every method that takes no panel name writes to the panel keyed
    ''' "Msg", so the bar passed in must have a panel with that key.
    ''' </summary>
    Private mStatus As UltraStatusBar
    ''' <summary>
    ''' The Gray default is replaced in the constructor by the "Msg" panel's own back color. GoodMsg
    ''' and Reset restore that color to clear the color set by error, warning or attention messages.
    ''' </summary>
    Private mOldBackColor As System.Drawing.Color = Drawing.Color.Gray
    ''' <summary>
    ''' A one-shot flag: ColorlessMsg and AttentionMsg skip their update while it is set, and the
    ''' next GoodMsg call clears it instead of showing its text.
    ''' </summary>
    Private mfSuppress As Boolean
#End Region
#Region " Constructor, Destructor "
    ''' <summary>
    ''' The "Msg" panel is read here, so a bar without that key fails at construction rather than on
    ''' the first message.
    ''' </summary>
    Public Sub New(ByVal Status As UltraStatusBar)
        mStatus = Status
        mStatus.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        'The UseOSThemes property was set to false because a UltraStatus Bar when setting the text to it, 
        'it would change all the pannels background color to green, even if the desired panel was set to an
        'other color. By setting the UseOSThemes attribute of the Ultra Status Bar to false, it worked
        'right. (it just gets rid of the ugly edge of the status Bar).
        mOldBackColor = mStatus.Panels("Msg").Appearance.BackColor
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Error and warning messages ignore Suppress, so they always replace the text and colors. They
    ''' go to the log only when gLogger has been created.
    ''' </summary>
    Public Sub ErrorMsg(ByVal sMsg As String)
        With mStatus.Panels("Msg")
            .Text = sMsg
            .Appearance.BackColor = Color.DarkMagenta
            .Appearance.ForeColor = Color.White
        End With
        If gLogger IsNot Nothing Then gLogger.Write("Reported Error: " + sMsg)
    End Sub
    Public Sub WarningMsg(ByVal sMsg As String)
        With mStatus.Panels("Msg")
            .Text = sMsg
            .Appearance.BackColor = Color.DarkBlue
            .Appearance.ForeColor = Color.White
        End With
        If gLogger IsNot Nothing Then gLogger.Write("Reported Warning: " + sMsg)
    End Sub
    ''' <summary>
    ''' Only the text changes, so the panel keeps whatever colors the last colored message left, for
    ''' example white on dark magenta after ErrorMsg.
    ''' </summary>
    Public Sub ColorlessMsg(ByVal sMsg As String, Optional ByVal sPanel As String = "Msg")
        If Not mfSuppress Then
            mStatus.Panels(sPanel).Text = sMsg
        End If
    End Sub
    ''' <summary>
    ''' A suppressed call shows nothing but clears the flag, so of two GoodMsg calls after Suppress
    ''' is set, only the second appears.
    ''' </summary>
    Public Sub GoodMsg(ByVal sMsg As String, Optional ByVal sPanel As String = "Msg")
        If mfSuppress Then
            mfSuppress = False
            Return
        End If
        With mStatus.Panels(sPanel)
            .Appearance.BackColor = mOldBackColor
            .Appearance.ForeColor = Color.Black
            .Text = sMsg
        End With
    End Sub
    ''' <summary>
    ''' Unlike GoodMsg, this respects Suppress without clearing it, so attention messages stay
    ''' hidden until a GoodMsg call or the Suppress setter resets the flag.
    ''' </summary>
    Public Sub AttentionMsg(ByVal sMsg As String)
        'not resetting mfSuppress here...
        If Not mfSuppress Then
            With mStatus.Panels("Msg")
                .Appearance.BackColor = Color.Green
                .Appearance.ForeColor = Color.White
                .Text = sMsg
            End With
        End If
    End Sub
    ''' <summary>
    ''' Returns quietly when no bar is attached. Any failure while touching the panel is logged
    ''' rather than raised.
    ''' </summary>
    Public Sub Reset()
        Try
            If mStatus Is Nothing Then Return
            With mStatus.Panels("Msg")
                .Appearance.BackColor = mOldBackColor
                .Appearance.ForeColor = Color.Black
                .Text = ""
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "StatusWrapper", "Reset")
        End Try
    End Sub
    ''' <summary>
    ''' The progress panel is hidden before GoodMsg runs, so it stays hidden even when Suppress
    ''' swallows the message. For example, 5 gives "Preparing burn in about 5 seconds.", 1 gives "1
    ''' second", and 0 gives "Preparing burn...".
    ''' </summary>
    Public Sub PreparingBurn(ByVal iSecondsRemaining As Integer, Optional ByVal sPanelName As String = "Progress")
        Dim sSecondOrSeconds As String = IIf(iSecondsRemaining > 1, "seconds", "second")
        mStatus.Panels(sPanelName).Visible = False
        If iSecondsRemaining = 0 Then
            GoodMsg("Preparing burn...")
        Else
            GoodMsg("Preparing burn in about " & iSecondsRemaining.ToString & " " & sSecondOrSeconds & ".")
        End If
    End Sub
    ''' <summary>
    ''' Same wording rule as PreparingBurn, for example 2 gives "Closing disk in about 2 seconds.",
    ''' but no panel is hidden.
    ''' </summary>
    Public Sub ClosingDisc(ByVal iSecondsRemaining As Integer)
        Dim sSecondOrSeconds As String = IIf(iSecondsRemaining > 1, "seconds", "second")
        If iSecondsRemaining = 0 Then
            GoodMsg("Closing disk...")
        Else
            GoodMsg("Closing disk in about " & iSecondsRemaining.ToString & " " & sSecondOrSeconds & ".")
        End If
    End Sub
    ''' <summary>
    ''' Repaints the bar at once instead of waiting for the next paint message.
    ''' </summary>
    Public Sub Refresh()
        mStatus.Refresh()
    End Sub
#End Region
#Region "Public Properties"
    Public Property Suppress() As Boolean
        Get
            Suppress = mfSuppress
        End Get
        Set(ByVal Value As Boolean)
            mfSuppress = Value
        End Set
    End Property
#End Region

End Class
