Imports System.Windows.Forms

''' <summary>
''' Drives a WinForms timer and two labels for any player: one label shows elapsed time as HH:mm:ss
''' and the other flashes while playing. Derived classes supply the player-specific properties. The
''' last file, stereo flag and channel are remembered so PlayLast can replay them.
''' </summary>
Public MustInherit Class Playback
    ''' <summary>
    ''' Set by Play and by every timer tick, and cleared by Reset.
    ''' </summary>
    Protected _playedOnce As Boolean = False
    ''' <summary>
    ''' Whole seconds elapsed; this is both the displayed value and the cursor that seeks move while
    ''' playback is stopped.
    ''' </summary>
    Protected _secondsPlayed As Integer
    ''' <summary>
    ''' Written only by derived classes; Reset leaves it unchanged.
    ''' </summary>
    Protected _totalSecondsSaved As Double

    ''' <summary>
    ''' Declared WithEvents so that its Tick event reaches _timerPlayback_Tick.
    ''' </summary>
    Private WithEvents _timerPlayback As System.Windows.Forms.Timer
    Private _lblPlayTime As Label
    Private _lblPlaying As Label

    Private _lastWaveFile As String
    Private _lastIsStereo As Boolean
    Private _lastUseLeft As Boolean

    Public MustOverride ReadOnly Property Playing() As Boolean
    Public MustOverride Property Volume() As Integer
    Public MustOverride ReadOnly Property TotalSeconds() As Double
    Public MustOverride Property Rate() As Double
    Public MustOverride Property Position() As Double
    Public MustOverride Property Time() As Double

    Public MustOverride Property Mute() As Boolean

    ''' <summary>
    ''' Derived constructors must call this before any timer or label member is used. Most members
    ''' skip a control that is Nothing, but PlayTime and the stopped branch of
    ''' SetPlaytimeFromSeconds expect the play-time label to be present.
    ''' </summary>
    Protected Sub Initialize(ByVal timerPlayback As System.Windows.Forms.Timer, _
                            ByVal lblPlayTime As Label, _
                            ByVal lblPlaying As Label)
		Try

			_timerPlayback = timerPlayback
			_lblPlayTime = lblPlayTime
			_lblPlaying = lblPlaying

		Catch ex As Exception

			gLogger.WriteException(ex, "Playback", "New")

		End Try

    End Sub

	Public Sub SetLastFile(ByVal waveFile As String, ByVal isStereo As Boolean, ByVal useLeft As Boolean)
		Try

			_lastWaveFile = waveFile
			_lastIsStereo = isStereo
			_lastUseLeft = useLeft

		Catch ex As Exception

			gLogger.WriteException(ex, "Playback", "SetLastFile")

		End Try

	End Sub

	''' <summary>
	''' Unlike File, returns an empty string rather than Nothing before any file has been set.
	''' </summary>
	Public ReadOnly Property FileName() As String
		Get

			If _lastWaveFile Is Nothing Then
				Return ""
			End If

			Return _lastWaveFile

		End Get
	End Property

   ''' <summary>
   ''' Reads as False, and ignores writes, when no timer was supplied.
   ''' </summary>
   Public Property UsePlaybackTimer() As Boolean
      Get
         If _timerPlayback Is Nothing Then
            Return False
         End If

         Return _timerPlayback.Enabled
      End Get
      Set(ByVal Value As Boolean)

         If _timerPlayback Is Nothing Then
            Return
         End If

         _timerPlayback.Enabled = Value

      End Set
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
   ''' Only records the played flag, file and channel choice; overrides call this first and then
   ''' start the actual player.
   ''' </summary>
   Public Overridable Sub Play(ByVal waveFile As String, ByVal isStereo As Boolean, ByVal useLeft As Boolean)

		Try

			_playedOnce = True
			_lastWaveFile = waveFile
			_lastUseLeft = useLeft
			_lastIsStereo = isStereo


		Catch ex As Exception

			gLogger.WriteException(ex, "Playback", "Play")

		End Try

   End Sub

   Public Overridable Sub StopPlayback()

      Try

		  If _timerPlayback IsNot Nothing Then
		  _timerPlayback.Enabled = False
		  End If

		  If _lblPlaying IsNot Nothing Then
			   _lblPlaying.Visible = False
		   End If


      Catch ex As Exception

         gLogger.WriteException(ex, "Playback", "StopPlayback")

      End Try

   End Sub

   ''' <summary>
   ''' Time is divided by 1000 and rounded, so 65400 gives 65, shown as 00:01:05. A result of zero
   ''' keeps the previous count and text. The playing label toggles on each call, so one call per
   ''' tick makes it flash.
   ''' </summary>
   Public Sub SetPlayTime()

		Try

			If Playing Then

				Dim currentTime As Integer = CInt(Time / 1000)
				If currentTime <> 0 Then
					_secondsPlayed = currentTime

					If _lblPlayTime IsNot Nothing Then
						_lblPlayTime.Text = Format(DateAdd(DateInterval.Second, _secondsPlayed, CDate("00:00:00")), "HH:mm:ss")
					End If

				End If

				If _lblPlaying IsNot Nothing Then
					'flash it:
					_lblPlaying.Visible = Not _lblPlaying.Visible
				End If

			End If

		Catch ex As Exception

			gLogger.WriteException(ex, "Playback", "SetPlayTime")

		End Try

   End Sub

	''' <summary>
	''' Ignores seconds outside 0 to secondsRecorded-1. While playing, it stops, stores the position
	''' and replays the last file; otherwise only the stored count and the label change.
	''' </summary>
	Public Sub SetPlaytimeFromSeconds(ByVal seconds As Integer, ByVal secondsRecorded As Integer)

		Try

			If seconds < 0 OrElse seconds > (secondsRecorded - 1) Then
				Return
			End If

			Dim fPlay As Boolean = Playing

			If fPlay Then
				StopPlayback()
				_secondsPlayed = seconds
				PlayLast()
			Else
				_secondsPlayed = seconds
				_lblPlayTime.Text = Format(DateAdd(DateInterval.Second, _secondsPlayed, CDate("00:00:00")), "HH:mm:ss")
			End If

		Catch ex As Exception

			gLogger.WriteException(ex, "Playback", "SetPlaytimeFromSeconds")

		End Try

	End Sub

   ''' <summary>
   ''' Does nothing when no file has been recorded; otherwise it calls the overridable Play, so the
   ''' derived player does the work.
   ''' </summary>
   Public Sub PlayLast()
		Try

			If _lastWaveFile Is Nothing OrElse _lastWaveFile.Length = 0 Then
				Return
			End If

			Play(_lastWaveFile, _lastIsStereo, _lastUseLeft)

		Catch ex As Exception

			gLogger.WriteException(ex, "Playback", "PlayLast")

		End Try

   End Sub

   ''' <summary>
   ''' Each tick refreshes the display; once the player stops reporting Playing, the label is hidden
   ''' and the timer disables itself.
   ''' </summary>
   Private Sub _timerPlayback_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timerPlayback.Tick

      Try

         _playedOnce = True

         SetPlayTime()

         If Not Playing Then
            If _lblPlaying IsNot Nothing Then
               _lblPlaying.Visible = False
            End If
            _timerPlayback.Enabled = False
         End If

      Catch ex As Exception

         gLogger.WriteException(ex, "Playback", "tick")

      End Try

   End Sub

   ''' <summary>
   ''' Steps forward at most 10 seconds and never past two seconds before the end: with 60 recorded
   ''' and 55 played the step is 3. While playing, the step goes to Time as milliseconds; while
   ''' stopped, only the count and label move, clamped at secondsRecorded-2.
   ''' </summary>
   Public Sub PlaybackFastForward(ByVal secondsRecorded As Integer)

		Try

			Dim iSeekIncrement As Integer = secondsRecorded - 2 - _secondsPlayed
			If iSeekIncrement <= 0 Then
				Return
			End If

			If iSeekIncrement > 10 Then
				iSeekIncrement = 10
			End If

			Dim fPlay As Boolean = Playing

			If fPlay Then
				Dim iSeekMilliseconds As Integer = iSeekIncrement * 1000
				Time = Time + iSeekMilliseconds
				SetPlayTime()
			Else
				_secondsPlayed += iSeekIncrement
				If _secondsPlayed > secondsRecorded - 2 Then
					_secondsPlayed = secondsRecorded - 2
				End If

				If _lblPlayTime IsNot Nothing Then
					_lblPlayTime.Text = Format(DateAdd(DateInterval.Second, _secondsPlayed, CDate("00:00:00")), "HH:mm:ss")
				End If
			End If


		Catch ex As Exception

			gLogger.WriteException(ex, "Playback", "PlaybackFastForward")

		End Try

   End Sub

   ''' <summary>
   ''' Steps back by the smaller of 10 and the seconds played, so 7 played gives 7. While playing,
   ''' Time drops by that many milliseconds but never below 0; while stopped, the count drops and is
   ''' floored at 0.
   ''' </summary>
   Public Sub PlaybackRewind()

		Try

			Dim iSeekIncrement As Integer = _secondsPlayed
			If iSeekIncrement > 10 Then
				iSeekIncrement = 10
			End If

			Dim fPlay As Boolean = Playing

			If fPlay Then
				Dim iSeekMilliseconds As Integer = iSeekIncrement * 1000
				If Time >= iSeekMilliseconds Then
					Time = Time - iSeekMilliseconds
				Else
					Time = 0

				End If


				SetPlayTime()
			Else
				_secondsPlayed -= iSeekIncrement
				If _secondsPlayed < 0 Then
					_secondsPlayed = 0
				End If

				If _lblPlayTime IsNot Nothing Then
					_lblPlayTime.Text = Format(DateAdd(DateInterval.Second, _secondsPlayed, CDate("00:00:00")), "HH:mm:ss")
				End If
			End If

		Catch ex As Exception

			gLogger.WriteException(ex, "Playback", "PlaybackRewind")

		End Try

   End Sub

   ''' <summary>
   ''' Stops the timer and clears the played flag and count; the last file, the labels and the
   ''' cached duration are kept.
   ''' </summary>
   Public Sub Reset()

		Try

			If _timerPlayback IsNot Nothing Then
			_timerPlayback.Enabled = False
			End If
			_playedOnce = False
			_secondsPlayed = 0

		Catch ex As Exception

			gLogger.WriteException(ex, "Playback", "Reset")

		End Try

   End Sub

End Class
