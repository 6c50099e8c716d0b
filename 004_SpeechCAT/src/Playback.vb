' Abstract base for audio players: subclasses supply the player state, with Time in milliseconds,
' and override Play and StopPlayback. The base remembers the last file and channel choice so
' PlayLast can replay it. It keeps _secondsPlayed, a whole-second cursor shown in the time label
' as HH:mm:ss. A form timer passed to Initialize ticks SetPlayTime while playing and turns itself
' off when playback ends. The timer and labels are null-checked in most places, but PlayTime,
' SetPlaytimeFromSeconds and the tick handler assume Initialize has supplied them.
Imports System.Windows.Forms

Public MustInherit Class Playback
    Protected Sub New()
    End Sub
    Public MustOverride ReadOnly Property Playing() As Boolean
    Public MustOverride Sub Close()

    Public MustOverride Property Volume() As Integer
    Public MustOverride ReadOnly Property TotalSeconds() As Double
    Public MustOverride Property Rate() As Double
    Public MustOverride Property Position() As Double
    Public MustOverride Property Time() As Double
    Public MustOverride Property Mute() As Boolean

    Protected _playedOnce As Boolean = False
    ''' <summary>
    ''' Whole-second cursor used for seeking while stopped; updated from the player while playing.
    ''' </summary>
    Protected _secondsPlayed As Integer
    Protected _totalSecondsSaved As Double

    ''' <summary>
    ''' WithEvents hooks the Tick handler to whatever timer Initialize assigns.
    ''' </summary>
    Private WithEvents _timerPlayback As System.Windows.Forms.Timer
    Private _lblPlayTime As System.Windows.Forms.Label
    Private _lblPlaying As System.Windows.Forms.Label

    Private _lastWaveFile As String
    Private _lastIsStereo As Boolean
    Private _lastUseLeft As Boolean

    ''' <summary>
    ''' All the common things to this control
    ''' </summary>
    ''' <param name="timerPlayback"></param>
    ''' <param name="lblPlayTime"></param>
    ''' <param name="lblPlaying"></param>
    ''' <remarks></remarks>
    Protected Sub Initialize(ByVal timerPlayback As System.Windows.Forms.Timer, ByVal lblPlayTime As System.Windows.Forms.Label, ByVal lblPlaying As System.Windows.Forms.Label)
        Try
            _timerPlayback = timerPlayback
            _lblPlayTime = lblPlayTime
            _lblPlaying = lblPlaying
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "New")
        End Try
    End Sub
    ''' <summary>
    ''' Records the file like Play does, but does not mark HasPlayed.
    ''' </summary>
    Public Sub SetLastFile(ByVal waveFile As String, ByVal isStereo As Boolean, ByVal useLeft As Boolean)
        Try
            _lastWaveFile = waveFile
            _lastIsStereo = isStereo
            _lastUseLeft = useLeft
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "SetLastFile")
        End Try
    End Sub
    ''' <summary>
    ''' Unlike File, returns "" instead of Nothing when no file has been set.
    ''' </summary>
    Public ReadOnly Property FileName() As String
        Get
            If _lastWaveFile Is Nothing Then
                Return ""
            Else
                Return _lastWaveFile
            End If
        End Get
    End Property
    Public Property UsePlaybackTimer() As Boolean
        Get
            If _timerPlayback Is Nothing Then
                Return False
            Else
                Return _timerPlayback.Enabled
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Without a timer the setter does nothing, and the getter then reports False.
            If _timerPlayback IsNot Nothing Then
                _timerPlayback.Enabled = value
            End If
        End Set
    End Property
    Public ReadOnly Property HasPlayed() As Boolean
        Get
            Return _playedOnce
        End Get
    End Property
    Public ReadOnly Property PlayTime() As String
        Get
            Return _lblPlayTime.Text
        End Get
    End Property
    Public ReadOnly Property File() As String
        Get
            Return _lastWaveFile
        End Get
    End Property
    ''' <summary>
    ''' The base version only records the file and channel flags for PlayLast and marks HasPlayed;
    ''' it starts no audio.
    ''' </summary>
    Public Overridable Sub Play(ByVal waveFile As String, ByVal isStereo As Boolean, ByVal useLeft As Boolean)
        Try
            _playedOnce = True
            _lastWaveFile = waveFile
            _lastUseLeft = useLeft
            _lastIsStereo = isStereo
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "Play")
        End Try

    End Sub
    ''' <summary>
    ''' Leaves _secondsPlayed unchanged, so a later seek or PlayLast still has the position.
    ''' </summary>
    Public Overridable Sub StopPlayback()
        Try
            If _timerPlayback IsNot Nothing Then
                _timerPlayback.Enabled = False
            End If
            If _lblPlaying IsNot Nothing Then
                _lblPlaying.Visible = False
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "StopPlayback")
        End Try

    End Sub
    Public Sub SetPlayTime()
        Try
            If Playing Then
                ' CInt rounds to even: 2500 ms gives 2 and 3500 ms gives 4. A reading of 0 leaves
                ' the cursor and label unchanged.
                Dim iSeconds As Integer = CInt(Me.Time / 1000)
                If iSeconds <> 0 Then
                    _secondsPlayed = iSeconds
                    If _lblPlayTime IsNot Nothing Then
                        _lblPlayTime.Text = Format(DateAdd(DateInterval.Second, _secondsPlayed, CDate("00:00:00")), "HH:mm:ss")
                    End If
                End If
                If _lblPlaying IsNot Nothing Then
                    ' Toggling on each call makes the indicator blink at the timer interval.
                    _lblPlaying.Visible = Not _lblPlaying.Visible
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "SetPlayTime")
        End Try
    End Sub

    Public Sub SetPlaytimeFromSeconds(ByVal seconds As Integer, ByVal secondsRecorded As Integer)
        Try
            ' Accepts 0 to secondsRecorded - 1, e.g. with 60 s recorded, 0 to 59; other values are
            ' ignored.
            If seconds < 0 OrElse seconds > secondsRecorded - 1 Then
                Return
            End If
            ' While playing, stops and restarts through PlayLast; whether the restart starts at
            ' _secondsPlayed depends on the override of Play.
            If Playing Then
                StopPlayback()
                _secondsPlayed = seconds
                PlayLast()
            Else
                _secondsPlayed = seconds
                _lblPlayTime.Text = Format(DateAdd(DateInterval.Second, _secondsPlayed, CDate("00:00:00")), "HH:mm:ss")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "SetPlaytimeFromSeconds")
        End Try
    End Sub
    Public Sub PlayLast()
        Try
            If _lastWaveFile Is Nothing OrElse _lastWaveFile.Length = 0 Then
                Return
            End If
            Play(_lastWaveFile, _lastIsStereo, _lastUseLeft)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "PlayLast")
        End Try
    End Sub
    ''' <summary>
    ''' A tick means playback is running, so HasPlayed is set here as well.
    ''' </summary>
    Private Sub _timerPlayback_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _timerPlayback.Tick
        Try
            _playedOnce = True
            SetPlayTime()

            ' have we reached the end of what we expect to play?
            If Not Playing Then
                ' Once the player stops, the timer turns itself off and the indicator is hidden.
                _lblPlaying.Visible = False
                _timerPlayback.Enabled = False
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "tick")
        End Try
    End Sub
    Public Sub PlaybackFastForward(ByVal secondsRecorded As Integer)
        Try
            ' The jump is capped at 10 s and stops 2 s before the end. With 60 s recorded: played
            ' 45 gives 13, capped to 10; played 55 gives 3; played 58 gives 0, so nothing moves.
            Dim bump As Integer = secondsRecorded - 2 - _secondsPlayed
            If bump <= 0 Then Return

            If bump > 10 Then bump = 10
            If Playing Then
                Dim iAdvance As Integer = bump * 1000 ' 1000 ms to a sec
                ' While playing, the jump is added to the player's own millisecond time, not to
                ' _secondsPlayed.
                Time = Time + iAdvance
                SetPlayTime()
            Else
                _secondsPlayed += bump
                If _secondsPlayed > secondsRecorded - 2 Then _secondsPlayed = secondsRecorded - 2
                If _lblPlayTime IsNot Nothing Then
                    _lblPlayTime.Text = Format(DateAdd(DateInterval.Second, _secondsPlayed, CDate("00:00:00")), "HH:mm:ss")
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "PlaybackFastForward")
        End Try
    End Sub
    Public Sub PlaybackRewind()
        Try
            ' The rewind size comes from the cursor, up to 10 s; at cursor 0 nothing moves even
            ' while playing. For example, cursor 4 and Time 4200 move back 4000 ms to 200.
            Dim bump As Integer = _secondsPlayed
            If bump > 10 Then bump = 10
            If Playing Then
                Dim rewindMilliseconds As Integer = bump * 1000 ' 1000 ms to a sec
                If Time >= rewindMilliseconds Then
                    Time = Time - rewindMilliseconds
                Else
                    Time = 0 ' maybe not at the start, but close 
                End If
                SetPlayTime()
            Else
                _secondsPlayed -= bump
                If _secondsPlayed < 0 Then _secondsPlayed = 0
                If _lblPlayTime IsNot Nothing Then
                    _lblPlayTime.Text = Format(DateAdd(DateInterval.Second, _secondsPlayed, CDate("00:00:00")), "HH:mm:ss")
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "PlaybackRewind")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the timer, HasPlayed and the cursor, but keeps the last file and the label text.
    ''' </summary>
    Public Sub Reset()
        Try
            If _timerPlayback IsNot Nothing Then
                _timerPlayback.Enabled = False
            End If
            _playedOnce = False
            _secondsPlayed = 0
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Playback", "Reset")
        End Try
    End Sub
End Class
