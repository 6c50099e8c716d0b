Imports System.IO
Imports NAudio.Wave
Imports NAudio.Wave.SampleProviders

Namespace Global.Sharp

    ''' <summary>
    ''' Plays one wave file through the wave-out device: from a given second, one side of a stereo
    ''' file only when asked, at a volume from 0 to 100, muted or not, and at a rate where 1 is the
    ''' recorded speed. Position is in seconds. A machine without a wave-out device (no sound card,
    ''' or no Windows sound system) plays through SilentOutput, a stand-in for the sound card that
    ''' takes the sound in real time and discards it, so position, rate and the end of the file
    ''' behave as they do with one. A file that is still being recorded can be played.
    ''' </summary>
    Public Class PlaybackWav

        Private _stream As FileStream
        Private _reader As WaveFileReader
        Private _volumeProvider As VolumeSampleProvider
        Private _output As IWavePlayer
        Private _file As String
        Private _isStereo As Boolean
        Private _useLeft As Boolean
        Private _volume As Integer = 100
        Private _mute As Boolean
        Private _rate As Double = 1.0

        Public ReadOnly Property HasMedia() As Boolean
            Get
                Return _reader IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property Playing() As Boolean
            Get
                Return _output IsNot Nothing AndAlso _output.PlaybackState = PlaybackState.Playing
            End Get
        End Property

        Public ReadOnly Property TotalSeconds() As Double
            Get
                If _reader Is Nothing Then Return 0.0
                Return _reader.TotalTime.TotalSeconds
            End Get
        End Property

        ''' <summary>
        ''' The second of the file that plays now; 0 with no file. It is kept within the file.
        ''' </summary>
        Public Property Position() As Double
            Get
                If _reader Is Nothing Then Return 0.0
                Return _reader.CurrentTime.TotalSeconds
            End Get
            Set(ByVal Value As Double)
                If _reader Is Nothing Then Return
                _reader.CurrentTime = TimeSpan.FromSeconds(Math.Max(0.0, Math.Min(Value, TotalSeconds)))
            End Set
        End Property

        Public Property Volume() As Integer
            Get
                Return _volume
            End Get
            Set(ByVal Value As Integer)
                _volume = Math.Max(0, Math.Min(100, Value))
                SetVolume()
            End Set
        End Property

        Public Property Mute() As Boolean
            Get
                Return _mute
            End Get
            Set(ByVal Value As Boolean)
                _mute = Value
                SetVolume()
            End Set
        End Property

        ''' <summary>
        ''' The playing speed, 1 for the recorded speed; the pitch goes with it. A change while a
        ''' file is open goes on from the same position.
        ''' </summary>
        Public Property Rate() As Double
            Get
                Return _rate
            End Get
            Set(ByVal Value As Double)
                If Value <= 0 OrElse Value = _rate Then Return
                _rate = Value
                If _reader Is Nothing Then Return
                Dim fPlaying As Boolean = Playing
                Dim dPosition As Double = Position
                Open(_file, _isStereo, _useLeft, dPosition)
                If fPlaying Then _output.Play()
            End Set
        End Property

        ''' <summary>
        ''' Plays waveFile from startSeconds; with isStereo, only its left side (useLeft) or its
        ''' right side is heard.
        ''' </summary>
        Public Sub Play(ByVal waveFile As String, ByVal isStereo As Boolean, ByVal useLeft As Boolean, ByVal startSeconds As Double)
            Open(waveFile, isStereo, useLeft, startSeconds)
            _output.Play()
        End Sub

        ''' <summary>
        ''' Stops playing; the file stays open at its position.
        ''' </summary>
        Public Sub [Stop]()
            If _output IsNot Nothing Then _output.Stop()
        End Sub

        Public Sub Close()
            If _output IsNot Nothing Then
                _output.Dispose()
                _output = Nothing
            End If
            If _reader IsNot Nothing Then
                _reader.Dispose()
                _reader = Nothing
            End If
            If _stream IsNot Nothing Then
                _stream.Dispose()
                _stream = Nothing
            End If
            _volumeProvider = Nothing
        End Sub

        Private Sub Open(ByVal waveFile As String, ByVal isStereo As Boolean, ByVal useLeft As Boolean, ByVal startSeconds As Double)
            Close()
            _file = waveFile
            _isStereo = isStereo
            _useLeft = useLeft
            _stream = New FileStream(waveFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Try
                _reader = New WaveFileReader(_stream)
            Catch
                Close()
                Throw
            End Try
            Position = startSeconds

            Dim samples As ISampleProvider = _reader.ToSampleProvider()
            If isStereo AndAlso samples.WaveFormat.Channels = 2 Then
                Dim side As New StereoToMonoSampleProvider(samples)
                side.LeftVolume = If(useLeft, 1.0F, 0.0F)
                side.RightVolume = If(useLeft, 0.0F, 1.0F)
                samples = side
            End If
            _volumeProvider = New VolumeSampleProvider(samples)
            SetVolume()
            Dim sound As IWaveProvider = New SampleToWaveProvider16(New RateSampleProvider(_volumeProvider, _rate))

            Try
                _output = New WaveOutEvent()
                _output.Init(sound)
            Catch ex As Exception
                ' No winmm.dll, or no wave-out device: nothing can be heard.
                _output.Dispose()
                _output = New SilentOutput()
                _output.Init(sound)
            End Try
        End Sub

        Private Sub SetVolume()
            If _volumeProvider IsNot Nothing Then _volumeProvider.Volume = If(_mute, 0.0F, CSng(_volume / 100.0))
        End Sub

        ''' <summary>
        ''' Passes the samples on unchanged but labelled with the sample rate times the rate, so
        ''' they are played that much faster or slower.
        ''' </summary>
        Private Class RateSampleProvider
            Implements ISampleProvider

            Private ReadOnly _source As ISampleProvider
            Private ReadOnly _format As WaveFormat

            Public Sub New(ByVal source As ISampleProvider, ByVal dRate As Double)
                _source = source
                _format = WaveFormat.CreateIeeeFloatWaveFormat(Math.Max(1, CInt(source.WaveFormat.SampleRate * dRate)), source.WaveFormat.Channels)
            End Sub

            Public ReadOnly Property WaveFormat() As WaveFormat Implements ISampleProvider.WaveFormat
                Get
                    Return _format
                End Get
            End Property

            Public Function Read(ByVal buffer() As Single, ByVal offset As Integer, ByVal count As Integer) As Integer Implements ISampleProvider.Read
                Return _source.Read(buffer, offset, count)
            End Function
        End Class

        ''' <summary>
        ''' Stand-in for a sound card where there is none: while playing, it takes the sound from
        ''' its provider as fast as a sound card would and discards it, and it stops at the end.
        ''' </summary>
        Private Class SilentOutput
            Implements IWavePlayer

            Private Const TickMilliseconds As Integer = 50

            Private _provider As IWaveProvider
            Private _state As PlaybackState = PlaybackState.Stopped
            Private _timer As Threading.Timer
            Private _clock As Diagnostics.Stopwatch
            Private _bytesTaken As Long
            Private ReadOnly _lock As New Object

            Public Event PlaybackStopped As EventHandler(Of StoppedEventArgs) Implements IWavePlayer.PlaybackStopped

            Public Sub Init(ByVal waveProvider As IWaveProvider) Implements IWavePlayer.Init
                _provider = waveProvider
            End Sub

            Public ReadOnly Property PlaybackState() As PlaybackState Implements IWavePlayer.PlaybackState
                Get
                    Return _state
                End Get
            End Property

            Public Property Volume() As Single Implements IWavePlayer.Volume

            Public Sub Play() Implements IWavePlayer.Play
                SyncLock _lock
                    If _state = PlaybackState.Playing Then Return
                    _state = PlaybackState.Playing
                    _clock = Diagnostics.Stopwatch.StartNew()
                    _bytesTaken = 0
                    _timer = New Threading.Timer(AddressOf Tick, Nothing, 0, TickMilliseconds)
                End SyncLock
            End Sub

            Public Sub Pause() Implements IWavePlayer.Pause
                Halt(PlaybackState.Paused)
            End Sub

            Public Sub [Stop]() Implements IWavePlayer.Stop
                If Halt(PlaybackState.Stopped) Then RaiseEvent PlaybackStopped(Me, New StoppedEventArgs())
            End Sub

            ''' <summary>
            ''' True when it was playing.
            ''' </summary>
            Private Function Halt(ByVal state As PlaybackState) As Boolean
                SyncLock _lock
                    Dim fWasPlaying As Boolean = _state = PlaybackState.Playing
                    _state = state
                    If _timer IsNot Nothing Then
                        _timer.Dispose()
                        _timer = Nothing
                    End If
                    Return fWasPlaying
                End SyncLock
            End Function

            Private Sub Tick(ByVal state As Object)
                Dim fEnded As Boolean
                SyncLock _lock
                    If _state <> PlaybackState.Playing Then Return
                    Dim format As WaveFormat = _provider.WaveFormat
                    Dim lDue As Long = CLng(_clock.Elapsed.TotalSeconds * format.AverageBytesPerSecond)
                    Dim iBytes As Integer = CInt(Math.Min(lDue - _bytesTaken, format.AverageBytesPerSecond))
                    iBytes -= iBytes Mod format.BlockAlign
                    If iBytes <= 0 Then Return
                    Dim buffer(iBytes - 1) As Byte
                    Dim iRead As Integer = _provider.Read(buffer, 0, iBytes)
                    _bytesTaken += iBytes
                    fEnded = iRead = 0
                End SyncLock
                If fEnded AndAlso Halt(PlaybackState.Stopped) Then RaiseEvent PlaybackStopped(Me, New StoppedEventArgs())
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Halt(PlaybackState.Stopped)
            End Sub
        End Class

    End Class

End Namespace
