''' <summary>
''' PlaybackSharp hands every property and call to one Sharp.PlaybackWav instance that it owns. Play
''' and StopPlayback run the base Playback step first, then the wav player. For example, the
''' _secondsPlayed value that MyBase.Play leaves behind is the value passed into the wav player's
''' Play.
''' </summary>
Public Class PlaybackSharp
    Inherits Playback
    Private _playback As Sharp.PlaybackWav = New Sharp.PlaybackWav()

    Public Sub New(ByVal timerPlayback As Timer, ByVal lblPlayTime As Label, ByVal lblPlaying As Label)
        Initialize(timerPlayback, lblPlayTime, lblPlaying)
    End Sub

    Public Overrides ReadOnly Property Playing As Boolean
        Get
            Return _playback.Playing
        End Get
    End Property

    Public Overrides Property Volume As Integer
        Get
            Return _playback.Volume
        End Get
        Set(value As Integer)
            _playback.Volume = value
        End Set
    End Property

    ''' <summary>
    ''' With no media loaded, this returns the cached _totalSecondsSaved. With media loaded, it
    ''' returns the live length and fills the cache only while the cache is 0.0. The cache therefore
    ''' keeps the first length seen, unless something else resets it.
    ''' </summary>
    Public Overrides ReadOnly Property TotalSeconds As Double
        Get
            If Not _playback.HasMedia Then
                Return _totalSecondsSaved
            End If
            If _totalSecondsSaved = 0.0 Then
                _totalSecondsSaved = _playback.TotalSeconds
            End If
            Return _playback.TotalSeconds
        End Get
    End Property

    Public Overrides Property Rate As Double
        Get
            Return _playback.Rate
        End Get
        Set(value As Double)
            _playback.Rate = value
        End Set
    End Property

    Public Overrides Property Position As Double
        Get
            Return _playback.Position
        End Get
        Set(value As Double)
            _playback.Position = value
        End Set
    End Property

    ''' <summary>
    ''' Time is Position scaled by 1000. For example, Position 2.5 reads as Time 2500, and setting
    ''' Time to 1500 sets Position to 1.5.
    ''' </summary>
    Public Overrides Property Time As Double
        Get
            Return _playback.Position * 1000.0
        End Get
        Set(value As Double)
            _playback.Position = value / 1000.0
        End Set
    End Property

    Public Overrides Property Mute As Boolean
        Get
            Return _playback.Mute
        End Get
        Set(value As Boolean)
            _playback.Mute = value
        End Set
    End Property

    ''' <summary>
    ''' Failures in either step are logged and not rethrown, so callers get no error back. If
    ''' MyBase.Play throws, the wav player is never started.
    ''' </summary>
    Public Overrides Sub Play(ByVal waveFile As String, ByVal isStereo As Boolean, ByVal useLeft As Boolean)
        Try
            MyBase.Play(waveFile, isStereo, useLeft)
            _playback.Play(waveFile, isStereo, useLeft, _secondsPlayed)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "PlaybackSharp", "Play")
        End Try
    End Sub

    Public Overrides Sub StopPlayback()
        Try
            MyBase.StopPlayback()
            _playback.[Stop]()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "PlaybackSharp", "StopPlayback")
        End Try
    End Sub

    ''' <summary>
    ''' Close releases only the wav player. Unlike Play and StopPlayback, it does not call the base
    ''' class.
    ''' </summary>
    Public Overrides Sub Close()
        Try
            _playback.Close()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "PlaybackSharp", "Close")
        End Try
    End Sub
End Class
