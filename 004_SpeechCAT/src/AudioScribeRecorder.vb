' The program's recorder: its wave-in devices and the Recorder that writes one device into a WAV
' file. Where the machine has no wave-in device (no sound card, or no Windows sound system),
' SilentInput stands in for the sound card's input: one device of that name is listed, and
' recording through it writes silence in real time.
Imports System.IO
Imports System.Text
Imports NAudio.Wave

Namespace Global.AudioScribeRecorder

    ''' <summary>
    ''' What a Recorder is doing: nothing, reading its device for the level meters only, or also
    ''' writing what it reads to its wave file.
    ''' </summary>
    Public Enum RecordingState
        Stopped
        Monitoring
        Recording
    End Enum

    Public Delegate Sub RecordTimeChangedEventHandler(ByVal sender As Object)
    Public Delegate Sub PeakHappenedEventHandler(ByVal sender As Object, ByVal e As Double)
    Public Delegate Sub ExceptionHappenedEventHandler(ByVal sender As Object, ByVal e As ExceptionHappenedEventArgs)

    ''' <summary>
    ''' A fault of a recorder's device or file, with the device and the file it records to.
    ''' </summary>
    Public Class ExceptionHappenedEventArgs
        Inherits EventArgs

        Private ReadOnly _deviceName As String
        Private ReadOnly _fileName As String
        Private ReadOnly _ex As Exception

        Public Sub New(ByVal deviceName As String, ByVal fileName As String, ByVal ex As Exception)
            _deviceName = deviceName
            _fileName = fileName
            _ex = ex
        End Sub

        Public ReadOnly Property deviceName() As String
            Get
                Return _deviceName
            End Get
        End Property

        Public ReadOnly Property fileName() As String
            Get
                Return _fileName
            End Get
        End Property

        Public ReadOnly Property ex() As Exception
            Get
                Return _ex
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The names of the wave-in devices, numbered as the sound system numbers them. A machine
    ''' without the Windows sound system has only the stand-in device.
    ''' </summary>
    Public Class RecordingDevices

        ''' <summary>
        ''' The device listed where the sound system can't be read; a Recorder of it reads SilentInput.
        ''' </summary>
        Public Const SilentInputName As String = "Silent Input (no sound card)"

        ''' <summary>
        ''' The device names in device-number order; Sound Setup shows them in its wave-in lists.
        ''' </summary>
        Public ReadOnly _devices As New List(Of String)

        Public Sub New()
            Try
                For i As Integer = 0 To WaveIn.DeviceCount - 1
                    _devices.Add(WaveIn.GetCapabilities(i).ProductName)
                Next
            Catch ex As Exception
                ' No winmm.dll (not Windows): the sound system can't be read, so the stand-in is listed.
                _devices.Clear()
                _devices.Add(SilentInputName)
            End Try
        End Sub

        ''' <summary>
        ''' The number of the device called sName (any case), or -1 when there is none.
        ''' </summary>
        Public Function DeviceNumber(ByVal sName As String) As Integer
            Return _devices.FindIndex(Function(s) String.Equals(s, sName, StringComparison.OrdinalIgnoreCase))
        End Function

    End Class

    ''' <summary>
    ''' Records one wave-in device, mono or stereo at 11.025 kHz and 16 bits, into one wave file.
    ''' Load opens the device and BeginMonitoring starts reading it, so the peak events report its
    ''' levels; BeginRecording also writes what is read to the file, appending to a wave file of the
    ''' same format that is already there, and Stop ends a take, so a later BeginRecording goes on
    ''' in the same file. The samples are scaled by MicrophoneLevel (0 to 100) and by 1 + Gain
    ''' (Gain2 for the right side of a stereo device) before they are measured and written.
    ''' </summary>
    Public Class Recorder
        Implements IDisposable

        Public Const SampleRate As Integer = 11025
        Private Const HeaderLength As Integer = 44

        Private ReadOnly _deviceName As String
        Private ReadOnly _deviceNumber As Integer
        Private ReadOnly _fileName As String
        Private ReadOnly _channels As Integer
        Private ReadOnly _logState As Boolean

        Private _waveIn As IWaveIn
        Private _file As FileStream
        Private _dataLength As Long
        Private _state As RecordingState = RecordingState.Stopped
        Private _recordedTime As Integer
        Private _gain As Integer
        Private _gain2 As Integer
        Private _microphoneLevel As Integer = 100

        Public Event RecordTimeChangedEvent As RecordTimeChangedEventHandler
        Public Event Stopped As EventHandler
        Public Event ExceptionHappenedEvent As ExceptionHappenedEventHandler
        ''' <summary>The peak of the left (or only) side of each block read, from 0 to 1.</summary>
        Public Event PeakHappened1Event As PeakHappenedEventHandler
        ''' <summary>The peak of the right side of each block read from a stereo device.</summary>
        Public Event PeakHappened2Event As PeakHappenedEventHandler

        Public Sub New(ByVal deviceName As String, ByVal deviceNumber As Integer, ByVal fileName As String, ByVal channels As Integer, ByVal logState As Boolean)
            _deviceName = deviceName
            _deviceNumber = deviceNumber
            _fileName = fileName
            _channels = If(channels = 2, 2, 1)
            _logState = logState
        End Sub

        Public ReadOnly Property stereo() As Boolean
            Get
                Return _channels = 2
            End Get
        End Property

        Public ReadOnly Property RecordingState() As RecordingState
            Get
                Return _state
            End Get
        End Property

        ''' <summary>
        ''' The whole seconds of sound in the wave file, earlier takes included.
        ''' </summary>
        Public ReadOnly Property RecordedTime() As Integer
            Get
                Return _recordedTime
            End Get
        End Property

        Public Property Gain() As Integer
            Get
                Return _gain
            End Get
            Set(ByVal Value As Integer)
                _gain = Math.Max(0, Value)
            End Set
        End Property

        Public Property Gain2() As Integer
            Get
                Return _gain2
            End Get
            Set(ByVal Value As Integer)
                _gain2 = Math.Max(0, Value)
            End Set
        End Property

        Public Property MicrophoneLevel() As Integer
            Get
                Return _microphoneLevel
            End Get
            Set(ByVal Value As Integer)
                _microphoneLevel = Math.Max(0, Math.Min(100, Value))
            End Set
        End Property

        Private ReadOnly Property Format() As WaveFormat
            Get
                Return New WaveFormat(SampleRate, 16, _channels)
            End Get
        End Property

        ''' <summary>
        ''' Opens the device; a fault is reported by ExceptionHappenedEvent.
        ''' </summary>
        Public Sub Load()
            Try
                If _waveIn IsNot Nothing Then Return
                If _deviceName = RecordingDevices.SilentInputName Then
                    _waveIn = New SilentInput(Format)
                Else
                    Dim device As New WaveIn()
                    device.DeviceNumber = _deviceNumber
                    device.WaveFormat = Format
                    device.BufferMilliseconds = 100
                    _waveIn = device
                End If
                AddHandler _waveIn.DataAvailable, AddressOf waveIn_DataAvailable
                AddHandler _waveIn.RecordingStopped, AddressOf waveIn_RecordingStopped
                Log("loaded")
            Catch ex As Exception
                _waveIn = Nothing
                ReportException(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Starts reading the device for its levels; a fault is reported by ExceptionHappenedEvent.
        ''' </summary>
        Public Sub BeginMonitoring()
            Try
                If _state <> RecordingState.Stopped Then Return
                If _waveIn Is Nothing Then Load()
                If _waveIn Is Nothing Then Return
                _waveIn.StartRecording()
                _state = RecordingState.Monitoring
                Log("monitoring")
            Catch ex As Exception
                ReportException(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Opens the wave file and writes what the device reads from now on. Throws when the file
        ''' can't be opened or the device can't be started.
        ''' </summary>
        Public Sub BeginRecording()
            If _state = RecordingState.Recording Then Return
            OpenFile()
            If _state = RecordingState.Stopped Then
                If _waveIn Is Nothing Then Load()
                If _waveIn Is Nothing Then
                    CloseFile()
                    Throw New InvalidOperationException("The device " & _deviceName & " could not be opened.")
                End If
                _waveIn.StartRecording()
            End If
            _state = RecordingState.Recording
            Log("recording")
        End Sub

        ''' <summary>
        ''' Ends a take: the wave file is completed and closed, the device goes on being monitored,
        ''' and Stopped is raised. When only monitoring, the device stops.
        ''' </summary>
        Public Sub [Stop]()
            Select Case _state
                Case RecordingState.Recording
                    _state = RecordingState.Monitoring
                    CloseFile()
                    Log("stopped recording")
                    RaiseEvent Stopped(Me, EventArgs.Empty)
                Case RecordingState.Monitoring
                    _state = RecordingState.Stopped
                    _waveIn.StopRecording()
                    Log("stopped monitoring")
            End Select
        End Sub

        ''' <summary>
        ''' Ends recording and monitoring and releases the device and the file.
        ''' </summary>
        Public Sub close()
            Try
                If _state = RecordingState.Recording Then [Stop]()
                _state = RecordingState.Stopped
                If _waveIn IsNot Nothing Then
                    RemoveHandler _waveIn.DataAvailable, AddressOf waveIn_DataAvailable
                    RemoveHandler _waveIn.RecordingStopped, AddressOf waveIn_RecordingStopped
                    _waveIn.Dispose()
                    _waveIn = Nothing
                End If
            Catch ex As Exception
                ReportException(ex)
            Finally
                CloseFile()
            End Try
            Log("closed")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            close()
        End Sub

        Private Sub waveIn_DataAvailable(ByVal sender As Object, ByVal e As WaveInEventArgs)
            WriteInput(e.Buffer, e.BytesRecorded)
        End Sub

        Private Sub waveIn_RecordingStopped(ByVal sender As Object, ByVal e As StoppedEventArgs)
            If e.Exception Is Nothing Then Return
            ReportException(e.Exception)
            If _state = RecordingState.Recording Then [Stop]()
            _state = RecordingState.Stopped
        End Sub

        ''' <summary>
        ''' Takes a block of 16-bit samples as read from the device: scales them by the level and
        ''' the gains, raises the peak of each side, and, while recording, appends them to the file
        ''' and raises RecordTimeChangedEvent when a new second is reached.
        ''' </summary>
        Friend Sub WriteInput(ByVal buffer() As Byte, ByVal iBytes As Integer)
            Try
                If _state = RecordingState.Stopped Then Return
                Dim peak(1) As Integer
                Dim dLevel As Double = _microphoneLevel / 100.0
                Dim dFactor() As Double = {dLevel * (1 + _gain), dLevel * (1 + _gain2)}
                Dim iFrame As Integer = 2 * _channels
                Dim iUsed As Integer = iBytes - iBytes Mod iFrame
                For i As Integer = 0 To iUsed - 1 Step 2
                    Dim iSide As Integer = (i \ 2) Mod _channels
                    Dim dValue As Double = BitConverter.ToInt16(buffer, i) * dFactor(iSide)
                    Dim iValue As Integer = CInt(Math.Max(Short.MinValue, Math.Min(Short.MaxValue, dValue)))
                    buffer(i) = CByte(iValue And &HFF)
                    buffer(i + 1) = CByte((iValue >> 8) And &HFF)
                    peak(iSide) = Math.Max(peak(iSide), Math.Abs(iValue))
                Next
                RaiseEvent PeakHappened1Event(Me, Math.Min(1.0, peak(0) / 32768.0))
                If _channels = 2 Then RaiseEvent PeakHappened2Event(Me, Math.Min(1.0, peak(1) / 32768.0))

                If _state = RecordingState.Recording AndAlso _file IsNot Nothing Then
                    _file.Write(buffer, 0, iUsed)
                    _dataLength += iUsed
                    WriteSizes()
                    Dim iSeconds As Integer = CInt(_dataLength \ Format.AverageBytesPerSecond)
                    If iSeconds <> _recordedTime Then
                        _recordedTime = iSeconds
                        RaiseEvent RecordTimeChangedEvent(Me)
                    End If
                End If
            Catch ex As Exception
                ReportException(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Opens the wave file at its end when it is a wave file of this format whose data chunk
        ''' comes last; otherwise writes a new one. Other programs may read it while it is written.
        ''' </summary>
        Private Sub OpenFile()
            If _file IsNot Nothing Then Return
            Dim sFolder As String = Path.GetDirectoryName(_fileName)
            If Not String.IsNullOrEmpty(sFolder) Then Directory.CreateDirectory(sFolder)
            _file = New FileStream(_fileName, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.Read)
            Dim lDataStart As Long = FindDataStart()
            If lDataStart > 0 Then
                _dataLength = _file.Length - lDataStart
                _dataLength -= _dataLength Mod Format.BlockAlign
                _file.SetLength(lDataStart + _dataLength)
            Else
                _file.SetLength(0)
                Dim fmt As WaveFormat = Format
                Using w As New BinaryWriter(New MemoryStream())
                    w.Write(Encoding.ASCII.GetBytes("RIFF"))
                    w.Write(0)
                    w.Write(Encoding.ASCII.GetBytes("WAVEfmt "))
                    w.Write(16)
                    w.Write(CShort(1))
                    w.Write(CShort(fmt.Channels))
                    w.Write(fmt.SampleRate)
                    w.Write(fmt.AverageBytesPerSecond)
                    w.Write(CShort(fmt.BlockAlign))
                    w.Write(CShort(fmt.BitsPerSample))
                    w.Write(Encoding.ASCII.GetBytes("data"))
                    w.Write(0)
                    _file.Write(DirectCast(w.BaseStream, MemoryStream).ToArray(), 0, HeaderLength)
                End Using
                _dataLength = 0
            End If
            _file.Seek(0, SeekOrigin.End)
            WriteSizes()
            _recordedTime = CInt(_dataLength \ Format.AverageBytesPerSecond)
        End Sub

        ''' <summary>
        ''' The offset of the sound in the open file when it is a PCM wave file of this recorder's
        ''' format, else 0.
        ''' </summary>
        Private Function FindDataStart() As Long
            If _file.Length < HeaderLength Then Return 0
            Dim r As New BinaryReader(_file)
            _file.Seek(0, SeekOrigin.Begin)
            If Encoding.ASCII.GetString(r.ReadBytes(4)) <> "RIFF" Then Return 0
            r.ReadInt32()
            If Encoding.ASCII.GetString(r.ReadBytes(4)) <> "WAVE" Then Return 0
            Dim fFormatFits As Boolean
            Do While _file.Position + 8 <= _file.Length
                Dim sChunk As String = Encoding.ASCII.GetString(r.ReadBytes(4))
                Dim lSize As Long = r.ReadUInt32()
                If sChunk = "data" Then
                    Return If(fFormatFits, _file.Position, 0)
                ElseIf sChunk = "fmt " Then
                    Dim lNext As Long = _file.Position + lSize
                    fFormatFits = r.ReadInt16() = 1 AndAlso r.ReadInt16() = _channels AndAlso r.ReadInt32() = SampleRate
                    r.ReadInt32()
                    r.ReadInt16()
                    fFormatFits = fFormatFits AndAlso r.ReadInt16() = 16
                    _file.Seek(lNext, SeekOrigin.Begin)
                Else
                    _file.Seek(lSize, SeekOrigin.Current)
                End If
                If (lSize And 1) = 1 Then _file.Seek(1, SeekOrigin.Current)
            Loop
            Return 0
        End Function

        ''' <summary>
        ''' Brings the RIFF and data sizes up to the sound written, so the file is complete after
        ''' every block.
        ''' </summary>
        Private Sub WriteSizes()
            Dim lEnd As Long = _file.Position
            Dim lDataStart As Long = _file.Length - _dataLength
            _file.Seek(4, SeekOrigin.Begin)
            _file.Write(BitConverter.GetBytes(CUInt(_file.Length - 8)), 0, 4)
            _file.Seek(lDataStart - 4, SeekOrigin.Begin)
            _file.Write(BitConverter.GetBytes(CUInt(_dataLength)), 0, 4)
            _file.Seek(lEnd, SeekOrigin.Begin)
        End Sub

        Private Sub CloseFile()
            Try
                If _file Is Nothing Then Return
                WriteSizes()
                _file.Dispose()
            Catch ex As Exception
                ReportException(ex)
            Finally
                _file = Nothing
            End Try
        End Sub

        Private Sub ReportException(ByVal ex As Exception)
            Log("error: " & ex.Message)
            RaiseEvent ExceptionHappenedEvent(Me, New ExceptionHappenedEventArgs(_deviceName, _fileName, ex))
        End Sub

        Private Sub Log(ByVal sMessage As String)
            If _logState Then Global.SpeechCAT.Main.gLogger.Write("Recorder " & _deviceName & " (" & _fileName & "): " & sMessage)
        End Sub

        Private Declare Function waveOutSetVolume Lib "winmm.dll" (ByVal hwo As IntPtr, ByVal dwVolume As UInteger) As Integer

        ''' <summary>
        ''' Sets the playback balance so that only the chosen side of a stereo recording is heard;
        ''' a mono file, or fReset, gives both sides full volume. Without a Windows sound system
        ''' there is nothing to set.
        ''' </summary>
        Public Shared Sub playbackSetBalance(ByVal isStereo As Boolean, ByVal useLeft As Boolean, ByVal fReset As Boolean)
            Dim uLeft As UInteger = &HFFFFUI
            Dim uRight As UInteger = &HFFFFUI
            If isStereo AndAlso Not fReset Then
                If useLeft Then uRight = 0 Else uLeft = 0
            End If
            Try
                waveOutSetVolume(IntPtr.Zero, (uRight << 16) Or uLeft)
            Catch ex As DllNotFoundException
            Catch ex As EntryPointNotFoundException
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Stand-in for a sound card's input where there is none: once started, it hands on silence at
    ''' its format as fast as a device records, in blocks of about 100 ms on the thread that
    ''' started it, as a wave-in device with window callbacks does.
    ''' </summary>
    Friend Class SilentInput
        Implements IWaveIn

        Private ReadOnly _timer As New System.Windows.Forms.Timer With {.Interval = 100}
        Private ReadOnly _clock As New Diagnostics.Stopwatch
        Private _bytesGiven As Long

        Public Sub New(ByVal format As WaveFormat)
            WaveFormat = format
            AddHandler _timer.Tick, AddressOf Tick
        End Sub

        Public Property WaveFormat() As WaveFormat Implements IWaveIn.WaveFormat
        Public Event DataAvailable As EventHandler(Of WaveInEventArgs) Implements IWaveIn.DataAvailable
        Public Event RecordingStopped As EventHandler(Of StoppedEventArgs) Implements IWaveIn.RecordingStopped

        Public Sub StartRecording() Implements IWaveIn.StartRecording
            _bytesGiven = 0
            _clock.Restart()
            _timer.Start()
        End Sub

        Public Sub StopRecording() Implements IWaveIn.StopRecording
            If Not _timer.Enabled Then Return
            _timer.Stop()
            _clock.Reset()
            RaiseEvent RecordingStopped(Me, New StoppedEventArgs())
        End Sub

        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
            Dim lDue As Long = CLng(_clock.Elapsed.TotalSeconds * WaveFormat.AverageBytesPerSecond)
            Dim iBytes As Integer = CInt(lDue - _bytesGiven)
            iBytes -= iBytes Mod WaveFormat.BlockAlign
            If iBytes <= 0 Then Return
            _bytesGiven += iBytes
            Dim buffer(iBytes - 1) As Byte
            RaiseEvent DataAvailable(Me, New WaveInEventArgs(buffer, iBytes))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            StopRecording()
            _timer.Dispose()
        End Sub
    End Class

End Namespace
