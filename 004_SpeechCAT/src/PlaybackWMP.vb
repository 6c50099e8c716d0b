Public Class PlaybackWMP
    Inherits Playback
#Region "Private Members"
    Private _WMP As AxWMPLib.AxWindowsMediaPlayer
    Private Const mkiBalanceLeft As Integer = -100
    Private Const mkiBalanceRight As Integer = 100
    Private Const mkiBalanceCenter As Integer = 0
#End Region
    Public Sub New(ByVal wmp As AxWMPLib.AxWindowsMediaPlayer, ByVal timerPlayback As Timer, ByVal lblPlayTime As System.Windows.Forms.Label, ByVal lblPlaying As System.Windows.Forms.Label)
        Try
            _WMP = wmp
            ' With autoStart off, assigning a URL in Play only loads the file, so the balance can
            ' be set before playback is started explicitly.
            _WMP.settings.autoStart = False
            MyBase.Initialize(timerPlayback, lblPlayTime, lblPlaying)
        Catch ex As System.Exception
            ' Every member of this class catches its own exceptions and logs them with the class
            ' and member name; getters then fall back to a default value (False, 0 or 1.0).
            gLogger.WriteException(ex, "PlaybackWMP", "New")
        End Try
    End Sub
    Public Overrides Property Mute() As Boolean
        Get
            Try
                Return _WMP.settings.mute
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Mute Get")
            End Try
            Return False
        End Get
        Set(ByVal value As Boolean)
            Try
                _WMP.settings.mute = value
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Mute Set")
            End Try
        End Set
    End Property
    Public Overrides Sub Play(ByVal waveFile As String, ByVal isStereo As Boolean, ByVal useLeft As Boolean)
        Try
            MyBase.Play(waveFile, isStereo, useLeft)

            ' The URL is only reassigned when the file changes, because assigning it reloads the
            ' media from the start. Resuming the same file after StopPlayback therefore continues
            ' from the paused position.
            If _WMP.URL <> waveFile Then _WMP.URL = waveFile

            ' Stereo dictation carries separate channels. Balance -100 plays only the left side
            ' and 100 only the right side, while mono stays centred at 0.
            If Not isStereo Then
                _WMP.settings.balance = mkiBalanceCenter
            ElseIf useLeft Then
                _WMP.settings.balance = mkiBalanceLeft
            Else
                _WMP.settings.balance = mkiBalanceRight
            End If

            _WMP.Ctlcontrols.play()
        Catch ex As System.Exception
            gLogger.WriteException(ex, "PlaybackWMP", "Play")
        End Try
    End Sub
    Public Overrides Sub StopPlayback()
        Try
            MyBase.StopPlayback()
            If _WMP.Ctlcontrols Is Nothing Then Return
            ' Pausing rather than stopping keeps currentPosition, so a later Play on the same file
            ' resumes where it left off.
            _WMP.Ctlcontrols.pause()

        Catch ex As System.Exception
            gLogger.WriteException(ex, "PlaybackWMP", "StopPlayback")
        End Try
    End Sub
    Public Overrides Sub Close()
        'Not needed with windows media player finished wave is handled by media player
    End Sub
    Public Overrides ReadOnly Property Playing() As Boolean
        Get
            Try
                ' The transitioning state also counts as playing, so the control reports True
                ' while media is still loading after play() has been called.
                Return ((WMPLib.WMPPlayState.wmppsPlaying = _WMP.playState) OrElse (WMPLib.WMPPlayState.wmppsTransitioning = _WMP.playState))
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Playing")
            End Try
            Return False
        End Get
    End Property
    Public Overrides Property Position() As Double
        Get
            Try
                Return _WMP.Ctlcontrols.currentPosition
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Get Position")
            End Try
            Return 0
        End Get
        Set(ByVal value As Double)
            Try
                ' Position and Time both read and write the same currentPosition in seconds, so
                ' setting either one seeks the player.
                _WMP.Ctlcontrols.currentPosition = Value
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Set Position")
            End Try
        End Set
    End Property
    Public Overrides Property Rate() As Double
        Get
            Try
                ' The fallback of 1.0 is normal speed; WMP rates scale playback speed, for example
                ' 0.5 for half speed.
                Return _WMP.settings.rate
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Get Rate")
            End Try
            Return 1.0

        End Get
        Set(ByVal value As Double)
            Try
                _WMP.settings.rate = Value
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Set Rate")
            End Try
        End Set
    End Property
    Public Overrides Property Time() As Double
        Get
            Try
                Return _WMP.Ctlcontrols.currentPosition
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Time Get")
            End Try
            Return 0
        End Get
        Set(ByVal value As Double)
            Try
                _WMP.Ctlcontrols.currentPosition = Value
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Time Set")
            End Try
        End Set

    End Property
    Public Overrides ReadOnly Property TotalSeconds() As Double
        Get
            Try
                'Note: For the first time after load does not work
                If _WMP.currentMedia Is Nothing Then Return MyBase._totalSecondsSaved
                ' The cache is filled only once, from the first nonzero read, so later files keep
                ' the first duration in _totalSecondsSaved; the live duration is still returned
                ' here.
                If MyBase._totalSecondsSaved = 0 Then MyBase._totalSecondsSaved = _WMP.currentMedia.duration
                Return _WMP.currentMedia.duration
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "TotalSeconds")
            End Try
            Return 0
        End Get
    End Property
    Public Overrides Property Volume() As Integer
        Get
            Try
                Return _WMP.settings.volume
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Volume Get")
            End Try
            Return 0
        End Get
        Set(ByVal value As Integer)
            Try
                ' WMP volume runs from 0 to 100.
                _WMP.settings.volume = Value
            Catch ex As System.Exception
                gLogger.WriteException(ex, "PlaybackWMP", "Volume Set")
            End Try
        End Set
    End Property
End Class
