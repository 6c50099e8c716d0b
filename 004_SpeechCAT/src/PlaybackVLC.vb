Imports Meter
Imports AxAXVLC
Imports AudioScribeRecorder

Public Class PlaybackVLC
    Inherits Playback
    Private _VLC As AxVLCPlugin2


    ''' <summary>
    ''' Keeps the control and hands the timer and both labels to Initialize; any failure is logged
    ''' rather than thrown, so the caller still gets an object.
    ''' </summary>
    Public Sub New(ByVal VLC As AxVLCPlugin2, ByVal timerPlayback As System.Windows.Forms.Timer, ByVal lblPlayTime As Label, ByVal lblPlaying As Label)
        Try
            _VLC = VLC
            Initialize(timerPlayback, lblPlayTime, lblPlaying)

        Catch ex As Exception
            gLogger.WriteException(ex, "Playback", "New")
        End Try

    End Sub
    ''' <summary>
    ''' Reports 0 when there is no control; the setter writes straight through without that check.
    ''' </summary>
    Public Overrides Property Volume() As Integer
        Get
            If _VLC Is Nothing Then
                Return 0
            End If
            Return _VLC.Volume
        End Get
        Set(ByVal Value As Integer)
            _VLC.Volume = Value
        End Set
    End Property

    ''' <summary>
    ''' Caches the first nonzero media length, in seconds, read from the input. While the cache is 0 or there is
    ''' no input, it returns 0 and tries again on the next call; once the cache is set, it is
    ''' returned without querying VLC.
    ''' </summary>
    Public Overrides ReadOnly Property TotalSeconds() As Double
        Get
            Try
                If _totalSecondsSaved > 0 Then
                    Return _totalSecondsSaved
                End If
                If _VLC.input Is Nothing Then
                    Return _totalSecondsSaved
                End If
                If _totalSecondsSaved = 0 Then
                    _totalSecondsSaved = _VLC.input.length / 1000
                End If
                Return _totalSecondsSaved
            Catch ex As Exception
                gLogger.WriteException(ex, "Playback", "TotalSeconds")
            End Try
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when no media input exists, and also after a caught exception, because a Get that
    ''' reaches its end returns the Double default.
    ''' </summary>
    Public Overrides Property Rate() As Double
        Get
            Try
                If _VLC.input Is Nothing Then
                    Return 0
                End If
                Return _VLC.input.rate
            Catch ex As Exception
                gLogger.WriteException(ex, "PlaybackVLC", "Rate Get")
            End Try
        End Get
        Set(ByVal Value As Double)
            Try
                If _VLC.input Is Nothing Then
                    Return
                End If
                _VLC.input.rate = Value
            Catch ex As Exception
                gLogger.WriteException(ex, "PlaybackVLC", "Rate Get")
            End Try

        End Set
    End Property
    ''' <summary>
    ''' Follows the same pattern as Rate: with no input, a read gives 0 and a write is ignored, and
    ''' errors are only logged.
    ''' </summary>
    Public Overrides Property Position() As Double
        Get
            Try
                If _VLC.input Is Nothing Then
                    Return 0
                End If
                Return _VLC.input.Position
            Catch ex As Exception
                gLogger.WriteException(ex, "PlaybackVLC", "Position Get")
            End Try
        End Get
        Set(ByVal Value As Double)
            Try
                If _VLC.input Is Nothing Then
                    Return
                End If
                _VLC.input.Position = Value
            Catch ex As Exception
                gLogger.WriteException(ex, "PlaybackVLC", "Position Set")
            End Try

        End Set
    End Property
    ''' <summary>
    ''' The order matters: the base Play runs first, then the playlist is emptied so the added file
    ''' is the only item, the balance is set before playback begins, and the seek comes after
    ''' playItem so it applies to the new item.
    ''' </summary>
    Public Overrides Sub Play(ByVal waveFile As String, ByVal isStereo As Boolean, ByVal useLeft As Boolean)
        Try
            MyBase.Play(waveFile, isStereo, useLeft)

            _VLC.playlist.items.clear()
            Dim id As Integer = _VLC.playlist.add("file:///" + waveFile)
            Recorder.playbackSetBalance(isStereo, useLeft, False)
            _VLC.playlist.playItem(id)
            ' Converts seconds to the control's milliseconds; for example, 12.5 seconds played
            ' resumes at 12500.
            _VLC.input.Time = _secondsPlayed * 1000
        Catch ex As Exception
            gLogger.WriteException(ex, "Playback", "Play")
        End Try

    End Sub
    Public Overrides Sub StopPlayback()
        Try
            ' togglePause would resume a paused player, so it is called only while playing.
            If Me.Playing Then
                _VLC.playlist.togglePause()
            End If
            MyBase.StopPlayback()
        Catch ex As Exception
            gLogger.WriteException(ex, "Playback", "StopPlayback")
        End Try
    End Sub

    ''' <summary>
    ''' Stops play and empties the playlist, so the control lets go of the file.
    ''' </summary>
    Public Overrides Sub Close()
        Try
            StopPlayback()
            _VLC.playlist.items.clear()
        Catch ex As Exception
            gLogger.WriteException(ex, "PlaybackVLC", "Close")
        End Try
    End Sub

    Public Overrides ReadOnly Property Playing() As Boolean
        Get
            ' Before any Play the control is not asked at all and False is returned; a caught
            ' exception also gives False as the Boolean default.
            If _VLC Is Nothing OrElse Not _playedOnce Then
                Return False
            End If
            Try
                Return _VLC.playlist.isPlaying
            Catch ex As Exception
                gLogger.WriteException(ex, "Playback", "Playing")
            End Try

        End Get
    End Property

    Public Overrides Property Mute() As Boolean
        Get
            Try

                Return _VLC.audio.mute
            Catch ex As Exception
                gLogger.WriteException(ex, "PlaybackVLC", "Mute")
            End Try
            Return _VLC.audio.mute
        End Get
        Set(ByVal Value As Boolean)
            _VLC.audio.mute = Value
        End Set
    End Property

    ''' <summary>
    ''' Gives the raw control time, in the milliseconds that Play writes; a caught error returns 0.
    ''' </summary>
    Public Overrides Property Time() As Double
        Get
            Try
                Return _VLC.input.Time
            Catch ex As Exception
                gLogger.WriteException(ex, "PlaybackVLC", "Time Get")
            End Try
        End Get
        Set(ByVal Value As Double)

            Try
                _VLC.input.Time = Value
            Catch ex As Exception
                gLogger.WriteException(ex, "PlaybackVLC", "Time Set")
            End Try

        End Set
    End Property


End Class
