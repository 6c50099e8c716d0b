Imports System.Reflection

''' <summary>
''' Audio, playback and input devices: the jobs (Sound Setup from the Job Manager, the media
''' controller of an editor, the keypad and the foot pedal), then the rules they rest on: WAV
''' headers and crops, the keypad's codes.
''' </summary>
Public Class AudioTests

    Public Sub New()
        Support.EnsureLogger()
    End Sub

    ''' <summary>
    ''' Sound Setup from the Job Manager behind the licence gate, on a machine with no sound card:
    ''' the dialog lists the stand-in device, its Apply saves a one-microphone configuration with
    ''' it and records at the gain chosen for it, and its test recording, stopped and started again
    ''' for a longer take, leaves one WAV file to which the second take added more than the first,
    ''' with nothing logged as a fault.
    ''' </summary>
    <Fact>
    Public Sub SoundSetupSavesTheStandInDeviceAndRecordsForTheTimeRecorded()
        Dim asWaveIns() As String = Nothing
        Dim iTick As Integer, iGain As Integer
        Dim dFirstWave As Double
        Dim latestWave = Function() New SPEECHCATWAVEUTILLib.WaveHeader With {.SourceFileName = New DirectoryInfo(Main.gProduct.PathTemp).GetFiles("SoundSetup0-*.wav").OrderBy(Function(f) f.LastWriteTimeUtc).Last.FullName}
        Dim asFaults As List(Of String) = Audio.RunJobMgr("Sound Setup",
            Function()
                Dim frm As SoundSetup = Application.OpenForms.OfType(Of SoundSetup).FirstOrDefault
                If frm Is Nothing OrElse Not frm.Visible Then Return False
                iTick += 1
                Select Case iTick
                    Case 1
                        asWaveIns = frm.cboWaveIn1.Items.Cast(Of Object).Select(Function(o) frm.cboWaveIn1.GetItemText(o)).ToArray
                        frm.numChannelCount.Value = 0
                        frm.btnUp.PerformClick()
                        frm.cboName1.SelectedIndex = 0
                        frm.cboFormat1.SelectedIndex = 0
                        frm.tbGain0.Value = 3
                        frm.btnApply.PerformClick()
                        iGain = CType(GetType(SoundSetup).GetProperty("mRecorder", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), MultiTrackRecorder)(0)
                        frm.chkRecord.Checked = True
                    Case 8, 23
                        frm.chkRecord.Checked = False
                    Case 9
                        dFirstWave = latestWave().TotalTime
                        frm.chkRecord.Checked = True
                End Select
                Return iTick = 23
            End Function)

        Assert.Equal({AudioScribeRecorder.RecordingDevices.SilentInputName}, asWaveIns)
        Assert.Empty(asFaults)
        Dim config As New GarrozoBase
        Assert.Equal(1, config.TrackCount)
        Assert.Equal(AudioScribeRecorder.RecordingDevices.SilentInputName, config.WaveIn(0))
        Assert.Equal(3, iGain)
        Assert.Contains("WaveIn=|" & AudioScribeRecorder.RecordingDevices.SilentInputName & "|", IO.File.ReadAllText(Main.gProduct.FileApplicationINI))
        Dim header As SPEECHCATWAVEUTILLib.WaveHeader = latestWave()
        Assert.Equal(1, header.Channels)
        Assert.True(header.TotalTime - dFirstWave > dFirstWave, header.TotalTime & " after a first take of " & dFirstWave)
    End Sub

    ''' <summary>
    ''' A stored sound setup configuration handed to the recorder, as Record does with the login's
    ''' room: a mono channel becomes a track under its own name, and a stereo pair one track under
    ''' both names.
    ''' </summary>
    <Fact>
    Public Sub StoredConfigurationNamesEachTrackForTheRecorder()
        Audio.EnsureGlobals()
        Dim persist As New SoundSetupPersist
        Dim iConfig As Integer = persist.ConfigurationCount
        Dim asNames() As String = {"Judge", "Witness", "Counsel"}
        persist.ConfigurationName(iConfig) = "Courtroom" & iConfig
        persist.ChannelCount(iConfig) = asNames.Length
        For i As Integer = 0 To asNames.Length - 1
            persist.Name(iConfig, i) = asNames(i)
            persist.WaveIn(iConfig, i) = AudioScribeRecorder.RecordingDevices.SilentInputName
            persist.Format(iConfig, i) = If(i = 0, "11.025 kHz, mono, 16-bit", "11.025 kHz, stereo, 16-bit")
            persist.Volume(iConfig, i) = 50
            persist.Gain(iConfig, i) = 1
        Next
        persist.ConfigurationCount = iConfig + 1
        Dim config As New GarrozoBase
        Dim iTracks As Integer = config.TrackCount
        config.Name(0) = ""

        SoundSetupPersist.StoreConfigurationForGarrozo("Courtroom" & iConfig)
        Dim asTracks() As String = {config.Name(0), config.Name(1)}
        Dim iStored As Integer = config.TrackCount
        config.TrackCount = iTracks

        Assert.Equal(2, iStored)
        Assert.Equal({"Judge", "Witness / Counsel"}, asTracks)
    End Sub

    ''' <summary>
    ''' The media controller of an editor on a job with two WAV tracks: each track gets its
    ''' channel and its length from the file, and step, position, play, pause and speed act on the
    ''' players; a track played to its end plays again from its start; the speed is kept in the job
    ''' when it closes.
    ''' </summary>
    <Fact>
    Public Sub MediaControllerPlaysAJobsWaveFiles()
        Audio.EnsureGlobals()
        Dim sJob As String = Audio.WriteJobWithWaves(Support.NewFolder())
        Dim asFaults As New List(Of String)
        Using frm As New Form, mc As New MediaController
            frm.Controls.Add(mc)
            frm.Show()
            Audio.Capture(asFaults,
                Sub()
                    mc.Initialize(sJob, False, False)
                    Dim initialized As FieldInfo = GetType(MediaController).GetField("mfInitialized", BindingFlags.NonPublic Or BindingFlags.Instance)
                    Dim watch As Stopwatch = Stopwatch.StartNew()
                    Do Until CBool(initialized.GetValue(mc)) OrElse watch.Elapsed.TotalSeconds > 10
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    Loop
                    Assert.True(CBool(initialized.GetValue(mc)))
                    Assert.Equal(3.0, mc.TotalSeconds, 3)
                    mc.StepValue = 2
                    mc.StepForward()
                    Assert.Equal(2.0, mc.Position, 3)
                    mc.StepForward()
                    Assert.Equal(3.0, mc.Position, 3)
                    mc.StepBack()
                    Assert.Equal(1.0, mc.Position, 3)
                    mc.Position = 0.5
                    Assert.Equal(0.5, mc.Position, 3)
                    mc.Channel = 2
                    Assert.Equal(2, mc.Channel)
                    mc.Play()
                    Assert.True(mc.Playing)
                    mc.Pause()
                    Assert.False(mc.Playing)
                    ' Played to its end, with the position shown by the timer, Play starts it over.
                    mc.Position = 1.5
                    mc.Play()
                    For Each dSeconds As Double In {2.6, 1.2}
                        If dSeconds < 2 Then mc.Play()
                        watch.Restart()
                        Do Until watch.Elapsed.TotalSeconds > dSeconds
                            Application.DoEvents()
                            Threading.Thread.Sleep(20)
                        Loop
                    Next
                    Assert.NotEqual("00:00:00", mc.GarrozoTime)
                    mc.Pause()
                    mc.PlayBackspeedFaster()
                    mc.Terminate()
                End Sub)
        End Using

        Assert.Empty(asFaults)
        Assert.Equal(110, New Job(sJob).PlaybackSpeed)
    End Sub

    ''' <summary>
    ''' Wave Repair from Show Files in the Job Manager lists the job's tracks by their names; Rebuild
    ''' of a track starts the maker's wave utility, which isn't here, so the start fails into the
    ''' program's log and nothing is there to keep.
    ''' </summary>
    <Fact>
    Public Sub WaveRepairListsTracksAndRebuildNeedsTheWaveUtility()
        Dim asFaults As New List(Of String)
        Dim asNames As New List(Of String)
        Dim fRepairing, fKeep As Boolean
        Dim run As JobRun = TranscriptJobs.RunTool("Show Files", Nothing,
            Function(f)
                If TypeOf f Is ShowFiles Then
                    If Not fRepairing Then f.BeginInvoke(New Action(Sub() JobManagerSupport.ClickShowFilesTool(CType(f, ShowFiles), "Repair Wave File")))
                    fRepairing = True
                    Return asNames.Count > 0
                End If
                Dim frm As WaveRepair = TryCast(f, WaveRepair)
                If frm Is Nothing Then Return True
                asNames.AddRange(frm.cboTrack.Items.Cast(Of Object).Select(Function(o) frm.cboTrack.GetItemText(o)))
                frm.cboTrack.SelectedIndex = 1
                Audio.Capture(asFaults, Sub() frm.btnRebuild.PerformClick())
                fKeep = frm.btnKeep.Enabled
                Return True
            End Function, Audio.WriteJobWithWaves(Support.NewFolder()))

        Assert.True(run.Forms.Contains("WaveRepair"), run.Describe)
        Assert.Equal({"Voice", "Judge"}, asNames)
        Assert.Equal(1, asFaults.Count)
        Assert.StartsWith("WaveRepair.btnRebuild_Click", asFaults(0))
        Assert.False(fKeep)
    End Sub

    ''' <summary>
    ''' Rebuild of an acquired track takes the acquired file, not the wave track of the same
    ''' number: an acquired MP3 is refused as no wave file, and no rebuild starts.
    ''' </summary>
    <Fact>
    Public Sub WaveRepairRebuildsTheAcquiredFileChosen()
        Dim asFaults As New List(Of String)
        Dim fRepairing, fClicked, fDone, fRebuild As Boolean
        Dim sJob As String = Audio.WriteJobWithWaves(Support.NewFolder())
        Dim oJob As New Job(sJob)
        oJob.AcquiredFileCount = 1
        oJob.AcquiredFile(0) = Path.ChangeExtension(sJob, "mp3")
        Dim run As JobRun = TranscriptJobs.RunTool("Show Files", Nothing,
            Function(f)
                If TypeOf f Is ShowFiles Then
                    If Not fRepairing Then f.BeginInvoke(New Action(Sub() JobManagerSupport.ClickShowFilesTool(CType(f, ShowFiles), "Repair Wave File")))
                    fRepairing = True
                    Return fDone
                End If
                Dim frm As WaveRepair = TryCast(f, WaveRepair)
                If frm Is Nothing Then Return True
                ' Clicked from the message loop, so that the tick comes again for the message box.
                If Not fClicked Then frm.BeginInvoke(New Action(Sub()
                                                                   frm.cboTrack.SelectedIndex = 2
                                                                   Audio.Capture(asFaults, Sub() frm.btnRebuild.PerformClick())
                                                                   fRebuild = frm.btnRebuild.Enabled
                                                                   fDone = True
                                                               End Sub))
                fClicked = True
                Return fDone
            End Function, sJob)

        Assert.Contains("Selected Track Is Not A Wave File", run.Captions)
        Assert.Empty(asFaults)
        Assert.True(fRebuild)
    End Sub

    ''' <summary>
    ''' Key Pad Setup as the editors open it: it shows the stored keypad and port, and Apply
    ''' stores the type and port chosen and tells the keypad's owner to reset.
    ''' </summary>
    <Fact>
    Public Sub KeyPadSetupStoresTheKeypadChosen()
        Audio.EnsureGlobals()
        Dim sOldType As String = Main.gOptions.KeypadType
        Dim iOldPort As Integer = Main.gOptions.KeypadCommPort
        Dim asFaults As New List(Of String)
        Dim frm As KeyPadSetup = Nothing
        Dim iResets As Integer
        Try
            Main.gOptions.KeypadType = "Port 22-Key"
            Main.gOptions.KeypadCommPort = 1
            Audio.Capture(asFaults,
                Sub()
                    SCUtils.OpenKeyPadSetup(frm, Nothing, "AudioTests")
                    AddHandler frm.Reset, Sub() iResets += 1
                    Application.DoEvents()
                    Dim cboType As Object = GetType(KeyPadSetup).GetProperty("cboType", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
                    Dim cboCommPort As Object = GetType(KeyPadSetup).GetProperty("cboCommPort", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
                    Assert.Equal("Port 22-Key", CStr(cboType.Text))
                    cboType.Text = "Genovation Model 633"
                    cboCommPort.SelectedRow = cboCommPort.Rows(1)
                    GetType(KeyPadSetup).GetMethod("btnApply_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {frm, EventArgs.Empty})
                End Sub)
            Assert.Empty(asFaults)
            Assert.Equal(1, iResets)
            Assert.Equal("Genovation Model 633", Main.gOptions.KeypadType)
            Assert.Equal(2, Main.gOptions.KeypadCommPort)
        Finally
            If frm IsNot Nothing Then frm.Dispose()
            Main.gOptions.KeypadType = sOldType
            Main.gOptions.KeypadCommPort = iOldPort
        End Try
    End Sub

    ''' <summary>
    ''' Key Pad Setup with a stored port that isn't listed (0): it still shows the stored keypad,
    ''' and Apply stores the type chosen and keeps the port.
    ''' </summary>
    <Fact>
    Public Sub KeyPadSetupWithAPortNotListedStoresTheKeypadChosen()
        Audio.EnsureGlobals()
        Dim sOldType As String = Main.gOptions.KeypadType
        Dim iOldPort As Integer = Main.gOptions.KeypadCommPort
        Dim asFaults As New List(Of String)
        Dim frm As KeyPadSetup = Nothing
        Try
            Main.gOptions.KeypadType = "Port 22-Key"
            Main.gOptions.KeypadCommPort = 0
            Audio.Capture(asFaults,
                Sub()
                    SCUtils.OpenKeyPadSetup(frm, Nothing, "AudioTests")
                    Application.DoEvents()
                    Dim cboType As Object = GetType(KeyPadSetup).GetProperty("cboType", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
                    Assert.Equal("Port 22-Key", CStr(cboType.Text))
                    cboType.Text = "Genovation Model 633"
                    GetType(KeyPadSetup).GetMethod("btnApply_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {frm, EventArgs.Empty})
                End Sub)
            Assert.Empty(asFaults)
            Assert.Equal("Genovation Model 633", Main.gOptions.KeypadType)
            Assert.Equal(0, Main.gOptions.KeypadCommPort)
        Finally
            If frm IsNot Nothing Then frm.Dispose()
            Main.gOptions.KeypadType = sOldType
            Main.gOptions.KeypadCommPort = iOldPort
        End Try
    End Sub

    ''' <summary>
    ''' Key Pad from the Job Manager on the selected job: a key raises the command set for it in
    ''' the global keys (Play), a Use Text key adds its text as a note, and once Local is ticked the
    ''' keys are the job's own, read past a speaker key (Rewind).
    ''' </summary>
    <Fact>
    Public Sub KeyPadFromTheJobManagerMapsKeysToCommands()
        Dim asOld() As String = {Nothing, Nothing}
        Dim asSeen As New List(Of String)
        Dim run As JobRun = TranscriptJobs.RunTool("Key Pad",
            Sub(sJob, mgr)
                asOld = {Main.gOptions.KeyPadCommand(1), Main.gOptions.KeyPadText(2)}
                Main.gOptions.KeyPadCommand(1) = "Play"
                Main.gOptions.KeyPadCommand(2) = "Use Text"
                Main.gOptions.KeyPadText(2) = "Counsel approaches"
                Dim oJob As New Job(sJob)
                oJob.LocalKeyPadCommand(0) = "Speaker 1"
                oJob.LocalKeyPadCommand(1) = "Rewind"
            End Sub,
            Function(f)
                Dim pad As KeyPadNumlock = TryCast(f, KeyPadNumlock)
                If pad Is Nothing Then Return True
                asSeen.Add(pad.Text)
                AddHandler pad.KeyPadRequest, Sub(kpr) asSeen.Add(kpr.ToString)
                AddHandler pad.AddNote, Sub(s) asSeen.Add(s)
                pad.KeyPressed("1")
                pad.KeyPressed("2")
                CType(f.Controls.Find("LocalKeypadCheckbox", True)(0), CheckBox).Checked = True
                asSeen.Add(pad.Text)
                pad.KeyPressed("1")
                Return True
            End Function)
        Main.gOptions.KeyPadCommand(1) = asOld(0)
        Main.gOptions.KeyPadText(2) = asOld(1)

        Assert.True(run.Forms.FirstOrDefault = "KeyPadNumlock", run.Describe)
        Assert.Equal({"Numeric Key Pad - Global", "PLAY", "Counsel approaches", "Numeric Key Pad - Local", "REWIND"}, asSeen)
        Assert.True(New Job(run.File).UsesLocalKeyPad)
    End Sub

    ''' <summary>
    ''' Key Pad in the editor that Scope opens shows the inspector on the job; with the
    ''' Genovation keypad on port 9 (a pseudo-terminal here) connected, the code it sends for key 1
    ''' becomes that key's command, which the editor carries out (New Job marks a new job begun).
    ''' </summary>
    <Fact>
    Public Sub KeyPadInAnEditorReadsTheSerialKeypad()
        Dim old() As Object = Nothing
        Dim insp As KeyPadInspector = Nothing
        Dim iDone As Integer
        Using dev As New SerialDevice(9)
            iDone = Audio.RunEditor(
                Sub()
                    old = {Main.gOptions.KeypadType, Main.gOptions.KeypadCommPort, Main.gOptions.KeyPadCommand(2)}
                    Main.gOptions.KeypadType = "Genovation Model 633"
                    Main.gOptions.KeypadCommPort = 9
                    Main.gOptions.KeyPadCommand(2) = "New Job"
                End Sub,
                Function(ed) Audio.ClickTool(ed, "Key Pad"),
                Function(ed)
                    insp = Application.OpenForms.OfType(Of KeyPadInspector).FirstOrDefault
                    If insp IsNot Nothing Then insp.Status.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Connect").PerformClick()
                    Return insp IsNot Nothing
                End Function,
                Function(ed) insp.IsConnected AndAlso dev.Send(AscW("P"), AscW("P")),
                Function(ed) ed.txtWords.Text.Contains("New Job Begins: "))
        End Using
        Main.gOptions.KeypadType = CStr(old(0))
        Main.gOptions.KeypadCommPort = CInt(old(1))
        Main.gOptions.KeyPadCommand(2) = CStr(old(2))

        Assert.Equal(4, iDone)
    End Sub

    ''' <summary>
    ''' Foot Pedal Setup in an editor turns the pedal on (the HDP-2 on port 8, a pseudo-terminal
    ''' here): while it is open a press or a release only lights its pedal there, also after Apply,
    ''' which opens the pedal anew; after OK the press is the action set for it (Question), which the
    ''' editor shows.
    ''' </summary>
    <Fact>
    Public Sub FootPedalSetupInAnEditorReadsTheSerialPedal()
        Dim src As Options.FootPedalOptionSrc = Options.FootPedalOptionSrc.FromMediaController
        Dim old() As Object = Nothing
        Dim setup As FootpedalSetup = Nothing
        Dim iDone As Integer
        Using dev As New SerialDevice(8)
            iDone = Audio.RunEditor(
                Sub()
                    old = {Main.gOptions.FootPedalType, Main.gOptions.FootPedalCommPort, Main.gOptions.Down1(src)}
                    Main.gOptions.FootPedalType = "HDP-2"
                    Main.gOptions.FootPedalCommPort = 8
                    Main.gOptions.Down1(src) = "Question"
                End Sub,
                Function(ed) Audio.ClickTool(ed, "Foot Pedal Setup"),
                Function(ed)
                    setup = Application.OpenForms.OfType(Of FootpedalSetup).FirstOrDefault
                    Return setup IsNot Nothing AndAlso Main.gFootPedal.Enabled AndAlso dev.Send(129, 0, 0, 0, 0)
                End Function,
                Function(ed) setup.Status.Panels("Msg").Text.EndsWith("Pedal: 1, Down.") AndAlso ed.Status.Panels("Msg").Text <> "Question" AndAlso dev.Send(135, 0, 0, 0, 3),
                Function(ed)
                    If Not setup.Status.Panels("Msg").Text.EndsWith("Pedal: 2, Up.") Then Return False
                    setup.btnApply.PerformClick()
                    Return dev.Send(129, 0, 0, 0, 0)
                End Function,
                Function(ed) setup.Status.Panels("Msg").Text.EndsWith("Pedal: 1, Down.") AndAlso ed.Status.Panels("Msg").Text <> "Question",
                Function(ed)
                    setup.btnOk.PerformClick()
                    Return Main.gFootPedal.Enabled AndAlso dev.Send(129, 0, 0, 0, 0)
                End Function,
                Function(ed) ed.Status.Panels("Msg").Text = "Question")
        End Using
        Main.gOptions.FootPedalType = CStr(old(0))
        Main.gOptions.FootPedalCommPort = CInt(old(1))
        Main.gOptions.Down1(src) = CStr(old(2))

        Assert.Equal(7, iDone)
    End Sub

    ''' <summary>
    ''' A WAV header is read past other chunks (an odd-sized one padded), and Crop cuts whole
    ''' sample frames from the start to the end asked, or to the last whole second when no end is
    ''' given; a file that isn't WAV isn't cropped.
    ''' </summary>
    <Fact>
    Public Sub WaveHeaderReadAndWaveCropped()
        Dim sFolder As String = Support.NewFolder()
        Dim sWave As String = Path.Combine(sFolder, "a.wav")
        Audio.WriteWave(sWave, 8000, 2, 2.5, True)

        Dim header As New SPEECHCATWAVEUTILLib.WaveHeader With {.SourceFileName = sWave}
        Assert.Equal(2, header.Channels)
        Assert.Equal(32000, header.BytesPerSecond)
        Assert.Equal(2.5, header.TotalTime, 6)

        Dim sClip As String = Path.Combine(sFolder, "clip.wav")
        Assert.True(WaveUtility.Crop(sWave, sClip, 0.5, 1.25))
        Dim clip As New SPEECHCATWAVEUTILLib.WaveHeader With {.SourceFileName = sClip}
        Assert.Equal(2, clip.Channels)
        Assert.Equal(0.75, clip.TotalTime, 6)
        ' The clip's first frame is frame 4000 of the source (each sample holds its frame number).
        Dim abClip() As Byte = IO.File.ReadAllBytes(sClip)
        Assert.Equal(CShort(4000 Mod 30000), BitConverter.ToInt16(abClip, 44))

        Dim sRest As String = Path.Combine(sFolder, "rest.wav")
        Assert.True(WaveUtility.Crop(sWave, sRest, 1.0))
        Assert.Equal(1.0, New SPEECHCATWAVEUTILLib.WaveHeader With {.SourceFileName = sRest}.TotalTime, 6)

        Dim sText As String = Path.Combine(sFolder, "a.txt")
        IO.File.WriteAllText(sText, "not a wave file at all, just text")
        Assert.False(WaveUtility.Crop(sText, Path.Combine(sFolder, "none.wav"), 0, 1))
        Assert.False(IO.File.Exists(Path.Combine(sFolder, "none.wav")))
    End Sub

    ''' <summary>
    ''' The Genovation keypad's codes arrive a character at a time: each two-character code is
    ''' parsed into its keys, one KeyPressed each, and a gesture code cancels the keys with it; two
    ''' codes that arrive together are both parsed.
    ''' </summary>
    <Fact>
    Public Sub KeypadCodesAreMappedToKeys()
        Dim pad As New KeyPadGenovation633(Nothing)
        Dim asKeys As New List(Of String)
        AddHandler pad.KeyPressed, Sub(s) asKeys.Add(s)
        Dim received As MethodInfo = GetType(KeyPad).GetMethod("ReceivedData", BindingFlags.NonPublic Or BindingFlags.Instance)

        received.Invoke(pad, {"Q"})
        Assert.Empty(asKeys)
        received.Invoke(pad, {"P_"})
        Assert.Equal({"1", "2"}, asKeys)
        received.Invoke(pad, {"^"})
        Assert.Equal({"1", "2", "0", "."}, asKeys)
        received.Invoke(pad, {"X]"})
        received.Invoke(pad, {"  "})
        Assert.Equal(4, asKeys.Count)
        received.Invoke(pad, {"QP_^"})
        Assert.Equal({"1", "2", "0", ".", "1", "2", "0", "."}, asKeys)
        Assert.Equal("9", pad.Parse("X"))
    End Sub

End Class

''' <summary>
''' A serial device on a pseudo-terminal that socat makes: port n of the comm control (COMn) is its
''' other end, where what the test sends arrives.
''' </summary>
Friend Class SerialDevice
    Implements IDisposable
    Private ReadOnly mSocat As Process
    Private ReadOnly miPort As Integer

    Public Sub New(ByVal iPort As Integer)
        Dim sLink As String = Path.Combine(Support.NewFolder(), "tty")
        mSocat = Process.Start(New ProcessStartInfo("socat", "-u STDIN PTY,raw,echo=0,link=" & sLink) With {.UseShellExecute = False, .RedirectStandardInput = True})
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until IO.File.Exists(sLink) OrElse watch.Elapsed.TotalSeconds > 5
            Threading.Thread.Sleep(20)
        Loop
        miPort = iPort
        Environment.SetEnvironmentVariable("COM" & iPort, sLink)
    End Sub

    Public Function Send(ByVal ParamArray ab() As Byte) As Boolean
        mSocat.StandardInput.BaseStream.Write(ab, 0, ab.Length)
        mSocat.StandardInput.BaseStream.Flush()
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("COM" & miPort, Nothing)
        If Not mSocat.HasExited Then mSocat.Kill()
        mSocat.Dispose()
    End Sub
End Class

''' <summary>
''' What the audio tests share: the globals, a log that collects the faults written to it, a WAV
''' writer and a run of the Job Manager that clicks one tool.
''' </summary>
Friend Module Audio

    Private Class FaultLog
        Inherits LoggerWithDependencies
        Public ReadOnly Faults As List(Of String)
        Public Sub New(ByVal faults As List(Of String))
            MyBase.New(Path.Combine(Support.NewFolder(), "faults.log"), True)
            Me.Faults = faults
        End Sub
        Public Overrides Sub WriteException(ex As Exception, sClass As String, sFunction As String)
            Faults.Add(sClass & "." & sFunction & ": " & ex.Message)
            MyBase.WriteException(ex, sClass, sFunction)
        End Sub
    End Class

    Public Sub EnsureGlobals()
        If Main.gOptions Is Nothing Then Main.CreateGlobals(True, False, False, False, False, False)
    End Sub

    ''' <summary>
    ''' Runs the action with the program's log collecting the faults written into asFaults.
    ''' </summary>
    Public Sub Capture(ByVal asFaults As List(Of String), ByVal action As Action)
        Dim old As LoggerWithDependencies = Main.gLogger
        Main.gLogger = New FaultLog(asFaults)
        Try
            action()
        Finally
            Main.gLogger = old
        End Try
    End Sub

    ''' <summary>
    ''' A PCM WAV file of 16-bit samples, each holding its frame number (mod 30000), with a LIST
    ''' chunk of odd size before the data when fExtraChunk.
    ''' </summary>
    Public Sub WriteWave(ByVal sFile As String, ByVal iRate As Integer, ByVal iChannels As Integer, ByVal dSeconds As Double, ByVal fExtraChunk As Boolean)
        Dim iFrames As Integer = CInt(iRate * dSeconds)
        Dim iData As Integer = iFrames * iChannels * 2
        Using w As New BinaryWriter(IO.File.Create(sFile))
            w.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
            w.Write(36 + iData + If(fExtraChunk, 14, 0))
            w.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(iChannels)) : w.Write(iRate)
            w.Write(iRate * iChannels * 2) : w.Write(CShort(iChannels * 2)) : w.Write(CShort(16))
            If fExtraChunk Then
                w.Write(Text.Encoding.ASCII.GetBytes("LIST")) : w.Write(5) : w.Write(Text.Encoding.ASCII.GetBytes("INFOx")) : w.Write(CByte(0))
            End If
            w.Write(Text.Encoding.ASCII.GetBytes("data")) : w.Write(iData)
            For i As Integer = 0 To iFrames - 1
                For c As Integer = 1 To iChannels
                    w.Write(CShort(i Mod 30000))
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A job in sFolder with two mono WAV tracks of 3 seconds, Voice and Judge.
    ''' </summary>
    Public Function WriteJobWithWaves(ByVal sFolder As String) As String
        Dim sJob As String = Path.Combine(sFolder, "audio.job")
        Dim sb As New Text.StringBuilder("[General]" & vbCrLf & "WaveFileCount=2" & vbCrLf)
        Dim asNames() As String = {"Voice", "Judge"}
        For i As Integer = 0 To 1
            Dim sWave As String = Path.Combine(sFolder, asNames(i) & ".wav")
            WriteWave(sWave, 8000, 1, 3, False)
            sb.Append("[Track" & i & "]" & vbCrLf & "Wave=" & sWave & vbCrLf & "Name=" & asNames(i) & vbCrLf & "Format=Mono" & vbCrLf)
        Next
        IO.File.WriteAllText(sJob, sb.ToString)
        Return sJob
    End Function

    ''' <summary>
    ''' Runs Scope (without the speech engine) on a new job selected in the Job Manager, and hands
    ''' the editor to each step in turn on the timer until the step says it is done; the windows the
    ''' steps open stay open meanwhile. Returns how many steps were done.
    ''' </summary>
    Public Function RunEditor(ByVal prepare As Action, ByVal ParamArray steps() As Func(Of JobEditor, Boolean)) As Integer
        Dim iStep As Integer
        Dim fOld As Boolean
        RunJobMgr("Scope",
            Function()
                Dim ed As JobEditor = Application.OpenForms.OfType(Of JobEditor).FirstOrDefault
                If ed Is Nothing OrElse Not ed.Visible OrElse Not TranscriptJobs.Ready(ed) Then Return False
                If steps(iStep)(ed) Then iStep += 1
                Return iStep = steps.Length
            End Function,
            Sub(mgr)
                fOld = Main.gOptions.NeverLoadSpeechEngineWhenScoping
                Main.gOptions.NeverLoadSpeechEngineWhenScoping = True
                JobManagerSupport.SelectJob(mgr, JobManagerSupport.MakeJob("Audio").File)
                prepare()
            End Sub)
        Main.gOptions.NeverLoadSpeechEngineWhenScoping = fOld
        Return iStep
    End Function

    ''' <summary>The tool clicked through the editor's own toolbar handler, once the editor is ready for it.</summary>
    Public Function ClickTool(ByVal ed As JobEditor, ByVal sKey As String) As Boolean
        If Not CBool(GetType(JobEditor).GetField("mfReadyForEditing", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ed)) Then Return False
        GetType(JobEditor).GetMethod("UltraToolbarsManager_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed,
            {ed.UltraToolbarsManager, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(ed.UltraToolbarsManager.Tools(sKey))})
        Return True
    End Function

    ''' <summary>
    ''' Starts the program behind the licence gate as SpeechCAT Pro, clicks the tool in the Job
    ''' Manager (after prepare), and closes the windows once fDone says the job was seen (or after 25
    ''' seconds).
    ''' Returns the faults logged from the click on.
    ''' </summary>
    Public Function RunJobMgr(ByVal sTool As String, ByVal fDone As Func(Of Boolean), Optional ByVal prepare As Action(Of JobMgr) = Nothing) As List(Of String)
        Dim asFaults As New List(Of String)
        Dim fSeen As Boolean
        Dim productLog As LoggerWithDependencies = Nothing
        TranscriptJobs.RunTool(sTool,
            Sub(sJob, mgr)
                If prepare IsNot Nothing Then prepare(mgr)
                productLog = Main.gLogger
                Main.gLogger = New FaultLog(asFaults)
            End Sub,
            Function(f)
                fSeen = fSeen OrElse fDone()
                Return fSeen
            End Function)
        ' The program's own log goes on, so that a later start finds it open.
        If productLog IsNot Nothing Then Main.gLogger = productLog
        Return asFaults
    End Function

End Module
