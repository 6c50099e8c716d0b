Imports AxWMPLib
Imports System.Windows.Forms

''' <summary>
''' Playback over the Windows Media Player ActiveX control. Left or right channel selection for
''' stereo files is done by panning the player's balance fully to one side. Getters here log
''' exceptions and return a fallback value instead of throwing, and setters log and ignore failures.
''' </summary>
Public Class PlaybackWMP
   Inherits Playback

   Private _WMP As AxWindowsMediaPlayer

   ''' <summary>
   ''' Balance extremes and centre on the player's scale of -100 to 100.
   ''' </summary>
   Private Const mkiBalanceLeft As Integer = -100
   Private Const mkiBalanceRight As Integer = 100
   Private Const mkiBalanceCenter As Integer = 0

   Public Sub New(ByVal wmp As AxWindowsMediaPlayer, _
                  ByVal timerPlayback As System.Windows.Forms.Timer, _
                  ByVal lblPlayTime As Label, _
                  ByVal lblPlaying As Label)

		Try

			_WMP = wmp
			' With autoStart off, assigning URL only loads the media; playback begins with the
			' explicit play call in Play.
			_WMP.settings.autoStart = False
			Initialize(timerPlayback, lblPlayTime, lblPlaying)

		Catch ex As Exception

			gLogger.WriteException(ex, "PlaybackWMP", "New")

		End Try

   End Sub

   Public Overrides Property Mute() As Boolean
      Get
         Try

            Return _WMP.settings.mute

         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Mute Get")

         End Try

         Return False

      End Get
      Set(ByVal Value As Boolean)

         Try
            _WMP.settings.mute = Value
         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Mute Set")

         End Try

      End Set
   End Property

   Public Overrides Sub Play(ByVal waveFile As String, ByVal isStereo As Boolean, ByVal useLeft As Boolean)

      Try
         MyBase.Play(waveFile, isStereo, useLeft)

         ' The URL is reloaded only when the file changes, so replaying the same file resumes from
         ' the paused position. When it does change, the old position is reapplied to the new
         ' media.
         If _WMP.URL <> waveFile Then
            Dim ctSave As Double = Me.Position
            _WMP.URL = waveFile
            Me.Position = ctSave
         End If


         ' Mono files are centred; stereo files play a single channel by panning to -100 for left
         ' or 100 for right.
         If Not isStereo Then
            'playing a mono file, so turn balance off
            _WMP.settings.balance = mkiBalanceCenter

         Else

            'playing a stereo file - turn balance
            'to appropriate value
            If useLeft Then
               _WMP.settings.balance = mkiBalanceLeft
            Else
               _WMP.settings.balance = mkiBalanceRight

            End If

         End If

         _WMP.Ctlcontrols.play()

      Catch ex As Exception

         gLogger.WriteException(ex, "PlaybackWMP", "Play")

      End Try

   End Sub

   ''' <summary>
   ''' Pauses rather than stops, so the position is kept and a later Play of the same file resumes
   ''' from there.
   ''' </summary>
   Public Overrides Sub StopPlayback()

      Try

         MyBase.StopPlayback()

         If _WMP.Ctlcontrols Is Nothing Then
            Return
         End If

         _WMP.Ctlcontrols.pause()

      Catch ex As Exception

         gLogger.WriteException(ex, "PlaybackWMP", "StopPlayback")

      End Try

   End Sub

   ''' <summary>
   ''' True only in the wmppsPlaying state; paused, buffering and stopped states all read as False.
   ''' </summary>
   Public Overrides ReadOnly Property Playing() As Boolean
      Get
         Try

            Return (WMPLib.WMPPlayState.wmppsPlaying = _WMP.playState)

         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Playing")

         End Try

         Return False

      End Get
   End Property

   ''' <summary>
   ''' Position and Time read and write the same control value, currentPosition.
   ''' </summary>
   Public Overrides Property Position() As Double
      Get
         Try

            Return _WMP.Ctlcontrols.currentPosition

         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Get Position")

         End Try

         Return 0

      End Get
      Set(ByVal Value As Double)

         Try
            _WMP.Ctlcontrols.currentPosition = Value
         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Set Position")

         End Try

      End Set
   End Property

   ''' <summary>
   ''' Falls back to 1, normal speed, when the control throws.
   ''' </summary>
   Public Overrides Property Rate() As Double
      Get

         Try

            Return _WMP.settings.rate

         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Get Rate")

         End Try

         Return 1

      End Get
      Set(ByVal Value As Double)

         Try
            _WMP.settings.rate = Value
         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Set Rate")

         End Try

      End Set
   End Property

   Public Overrides Property Time() As Double
      Get

         Try

            Return _WMP.Ctlcontrols.currentPosition

         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Time Get")

         End Try

         Return 0

      End Get
      Set(ByVal Value As Double)

         Try
            _WMP.Ctlcontrols.currentPosition = Value
         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Time Set")

         End Try
      End Set
   End Property

   ''' <summary>
   ''' Returns the live duration of the current media and caches it only while the cache is still
   ''' zero. With no media loaded, the cached value is returned, so the first length seen survives.
   ''' </summary>
   Public Overrides ReadOnly Property TotalSeconds() As Double
      Get
         Try
            If _WMP.currentMedia Is Nothing Then
               Return _totalSecondsSaved
            End If

            If _totalSecondsSaved = 0 Then
               _totalSecondsSaved = _WMP.currentMedia.duration
            End If

            Return _WMP.currentMedia.duration

         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "TotalSeconds")

         End Try

         Return 0

      End Get
   End Property

   ''' <summary>
   ''' Passes straight through to the player's volume setting, which runs from 0 to 100.
   ''' </summary>
   Public Overrides Property Volume() As Integer
      Get
         Try
            Return _WMP.settings.volume
         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Volume Get")

         End Try

         Return 0

      End Get
      Set(ByVal Value As Integer)
         Try
            _WMP.settings.volume = Value
         Catch ex As Exception

            gLogger.WriteException(ex, "PlaybackWMP", "Volume Set")

         End Try

      End Set
   End Property


End Class
