' Drives the whole program through Start.Run, one test per user scenario. Each test prepares a
' fresh case folder, may edit its CM.JOB or transcript, and then passes steps that Run's timer
' tries in order until each one finds its window and acts. Every run ends with a step that closes
' the viewer, which lets CMMain.Main return; a window left open fails the test when the 30-second
' watchdog fires. Runs on the same folder share that root's data folder, which is how settings
' carried from one start to the next are checked.
Imports ClientMedia
Imports AxWMPLib

''' <summary>
''' Each test starts the program on a copy of the sample case (two tracks of 3 and 4 seconds and a
''' short transcript) and does what its user does in the windows that open.
''' </summary>
Public Class ViewerTests

    <Fact>
    Public Sub StartOnCaseFolderShowsItsTranscriptReadOnlyWithTheAudioTools()
        Run(SampleFolder(),
            OnViewer(Sub(v)
                         Assert.Equal("Sample Hearing", v.Text)
                         Assert.Contains("A.  Jane Sample.", v.txtWords.Lines)
                         Assert.True(v.txtWords.ReadOnly)
                         ' Captions are compared in toolbar order and only for available items
                         ' with text, so a tool being hidden or added breaks this list.
                         Assert.Equal({"Switch Channel", "Stop", "Rewind", "Pause", "Play", "Fast Forward", "Volume Up",
                                       "Volume Down", "Minimize Volume", "Find", "About"}, ToolCaptions(v))
                         v.Close()
                     End Sub))
    End Sub

    <Fact>
    Public Sub StartWithoutCaseFolderSaysTheDataWasNotFoundAndEnds()
        ' The root holds only an empty Sample folder with no case files copied into it.
        Dim sFolder As String = NewRoot()
        Directory.CreateDirectory(Path.Combine(sFolder, "Sample"))
        Dim sCaption As String = Nothing
        Run(sFolder,
            OnForm(Of Form)(Sub(frm)
                                sCaption = frm.Text
                                frm.Close()
                            End Sub))
        Assert.Equal("Client Media Data Not Found", sCaption)
        ' DataText opens the log with shared access, since the logger may still hold it open.
        Assert.Contains("ClientMedia exited normally.", DataText("ClientMedia.log"))
    End Sub

    <Fact>
    Public Sub ControllerPlaysPausesStepsAndSwitchesBetweenTheTracks()
        Run(SampleFolder(),
            OnViewer(Sub(v)
                         Dim mc As MediaController = v.MediaController
                         Assert.Equal(2, mc.ChannelCount)
                         Assert.Equal("Judge", mc.lblChannel.Text)
                         ' The third argument is the number of decimal places, so the first
                         ' track's length must round to 3.0.
                         Assert.Equal(3, mc.TotalSeconds, 1)
                         mc.StepValue = 1
                         ClickTool(v, "Play")
                         Assert.Equal("Play Channel 0.", v.Status.Panels("Msg").Text)
                         ' The sleep blocks this thread, the step timer included, while the player
                         ' keeps going; so the position at Pause is expected to be between 0.2 and
                         ' 1.0 s.
                         Threading.Thread.Sleep(300)
                         Assert.True(mc.Playing)
                         ClickTool(v, "Pause")
                         Assert.False(mc.Playing)
                         Dim dPaused As Double = mc.Position
                         Assert.InRange(dPaused, 0.2, 1.0)
                         ClickTool(v, "Fast Forward")
                         ' With StepValue 1, Fast Forward moves the position exactly one second
                         ' on, checked to three places.
                         Assert.Equal(dPaused + 1, mc.Position, 3)
                         mc.Position = 2.5
                         ' From 2.5 s, one step would reach 3.5 s on a 3-second track; the label
                         ' reads 00:00:03 / 00:00:03, so the position stops at the track's end.
                         ClickTool(v, "Fast Forward")
                         Assert.Equal("00:00:03 / 00:00:03", mc.lblTime.Text)
                         ClickTool(v, "Switch Channel")
                         Assert.Equal(1, mc.Channel)
                         Assert.Equal("Witness", mc.lblChannel.Text)
                         Assert.False(mc.chk1.Checked)
                     End Sub),
            Function() Shown(Of MediaViewer).MediaController.lblTime.Text = "00:00:03 / 00:00:04",
            OnViewer(Sub(v)
                         ' The step before this one is polled every 50 ms and returns False until
                         ' the second track's label reads 00:00:03 / 00:00:04; Stop then sets it
                         ' back to 00:00:00.
                         ClickTool(v, "Stop")
                         Assert.Equal("00:00:00 / 00:00:04", v.MediaController.lblTime.Text)
                         v.Close()
                     End Sub))
    End Sub

    <Fact>
    Public Sub ClosingKeepsVolumesStepAndSpeedForTheNextStart()
        Dim sFolder As String = SampleFolder()
        Run(sFolder,
            OnViewer(Sub(v)
                         Dim mc As MediaController = v.MediaController
                         Assert.Equal(100, mc.tbVolume.Value)
                         ' One click of Volume Down takes the first player from 100 to 0, while
                         ' the second player stays at 100, as the second run confirms.
                         ClickTool(v, "Volume Down")
                         Assert.Equal(0, mc.wmp1.settings.volume)
                         mc.StepValue = 7
                         ' The speed slider is in percent: 150 gives a rate of 1.5.
                         mc.tbPlaybackSpeed.Value = 150
                         Assert.Equal(1.5, mc.wmp2.settings.rate)
                         v.Close()
                     End Sub))
        ' The second run starts on the same root, so it reads the settings the first run stored
        ' when its viewer closed.
        Run(sFolder,
            OnViewer(Sub(v)
                         Dim mc As MediaController = v.MediaController
                         Assert.Equal(0, mc.tbVolume.Value)
                         Assert.Equal(100, mc.wmp2.settings.volume)
                         Assert.Equal(7, mc.StepValue)
                         Assert.Equal(150, mc.tbPlaybackSpeed.Value)
                         v.Close()
                     End Sub))
    End Sub

    <Fact>
    Public Sub VolumesSetsTheVolumeOfTheChannelItsSliderNames()
        Run(SampleFolder(),
            OnViewer(Sub(v) Later(v, Sub() Raise(v.MediaController.linkVolumes, "OnLinkClicked",
                                  New LinkLabelLinkClickedEventArgs(v.MediaController.linkVolumes.Links(0))))),
            OnForm(Of Volumes)(Sub(vl)
                                   ' The link is raised through Later because Volumes is modal:
                                   ' raising it inside the step would not return until that window
                                   ' closed, and the queue would stall.
                                   Assert.Equal("Witness", vl.ToolTip.GetToolTip(vl.tbVolume2))
                                   ' The third slider is disabled because the sample case has only
                                   ' two tracks.
                                   Assert.False(vl.tbVolume3.Enabled)
                                   vl.tbVolume2.Value = 80
                                   ' Setting Value in code does not raise TrackBar.Scroll, so the
                                   ' event is raised here as a user's drag would raise it.
                                   Raise(vl.tbVolume2, "OnScroll", EventArgs.Empty)
                                   vl.Close()
                               End Sub),
            OnViewer(Sub(v)
                         ' Only the player that tbVolume2 names changes.
                         Assert.Equal(80, v.MediaController.wmp2.settings.volume)
                         Assert.Equal(100, v.MediaController.wmp1.settings.volume)
                         v.Close()
                     End Sub))
    End Sub

    <Fact>
    Public Sub FindSelectsTheTextAndKeepsItInItsHistory()
        Dim sSelected As String = Nothing
        Run(SampleFolder(),
            OnViewer(Sub(v) ClickTool(v, "Find")),
            OnForm(Of FindNet)(Sub(f)
                                   ' FindNet was opened by a plain click, not through Later, so
                                   ' the Find window does not hold the step until it closes.
                                   f.cboFind.Text = "courthouse"
                                   f.btnFindNext.PerformClick()
                                   sSelected = Shown(Of MediaViewer).txtWords.SelectedText
                                   f.Close()
                               End Sub),
            OnViewer(Sub(v) ClickTool(v, "Find")),
            OnForm(Of FindNet)(Sub(f)
                                   ' The second opening lists the earlier search first.
                                   Assert.Equal("courthouse", f.cboFind.Items(0).ToString)
                                   f.Close()
                                   Shown(Of MediaViewer).Close()
                               End Sub))
        Assert.Equal("courthouse", sSelected)
        ' NewRoot points XDG_DATA_HOME at the root's data folder, so the search history is written
        ' to data/BririZo/CM.ini there.
        Assert.Contains("QCFindChoice0=courthouse", DataText(Path.Combine("BririZo", "CM.ini")))
    End Sub

    <Fact>
    Public Sub FindUpSelectsTheMatchBeforeTheCaret()
        Dim iSelected, iExpected As Integer
        Run(SampleFolder(),
            OnViewer(Sub(v)
                         iExpected = v.txtWords.Text.IndexOf("Q.  Where")
                         ' An empty selection at the answer puts the caret just after the
                         ' question, so searching up must land on that question's start.
                         v.txtWords.Select(v.txtWords.Text.IndexOf("A.  At"), 0)
                         ClickTool(v, "Find")
                     End Sub),
            OnForm(Of FindNet)(Sub(f)
                                   f.cboFind.Text = "Q."
                                   f.optDirection.Value = "Up"
                                   f.btnFindNext.PerformClick()
                                   iSelected = Shown(Of MediaViewer).txtWords.SelectionStart
                                   f.Close()
                                   Shown(Of MediaViewer).Close()
                               End Sub))
        Assert.Equal(iExpected, iSelected)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsVersion()
        Dim sVersion As String = Nothing
        Run(SampleFolder(),
            OnViewer(Sub(v) Later(v, Sub() ClickTool(v, "About"))),
            OnForm(Of AboutCM)(Sub(a)
                                   ' About was clicked through Later because it opens modally;
                                   ' this step then reads its version label.
                                   sVersion = a.lblVersion.Text
                                   a.Close()
                               End Sub),
            OnViewer(Sub(v) v.Close()))
        ' The expected text has three parts, major.minor.build, taken from the assembly that holds
        ' the form.
        Assert.Equal("Version: " & GetType(AboutCM).Assembly.GetName.Version.ToString(3), sVersion)
    End Sub

    <Fact>
    Public Sub VideoViewerStaysHiddenBesideTheAudioAndKeepsItsSlidersInRange()
        Run(SampleFolder(),
            OnViewer(Sub(v)
                         Assert.False(v.splitMC.Visible)
                         With v.VideoViewer
                             For i As Integer = 1 To 11
                                 ' Eleven clicks end at the 200 ceiling rather than past it.
                                 .PlayBackspeedFaster()
                             Next
                             Assert.Equal(200, .tbPlaybackSpeed.Value)
                             .VolumeDown(True)
                             ' VolumeDown(True) drops the volume to the -10000 floor, and one
                             ' VolumeUp raises it by 100.
                             Assert.Equal(-10000, .tbVolume.Value)
                             .VolumeUp()
                             Assert.Equal(-9900, .tbVolume.Value)
                         End With
                         v.Close()
                     End Sub))
    End Sub

    <Fact>
    Public Sub MissingTrackIsSkippedAndTheNextTakesItsChannel()
        Dim sFolder As String = SampleFolder()
        ' Only the job entry is renamed, so the named file is missing on disk.
        EditJob("Wave=track0.wav", "Wave=lost.wav")
        Run(sFolder,
            OnViewer(Sub(v)
                         ' The remaining track, Witness, becomes the only channel, and the second
                         ' channel's box is disabled.
                         Assert.Equal(1, v.MediaController.ChannelCount)
                         Assert.Equal("Witness", v.MediaController.lblChannel.Text)
                         Assert.False(v.MediaController.chk2.Enabled)
                         v.Close()
                     End Sub))
    End Sub

    <Fact>
    Public Sub CaseWithoutTranscriptOrTracksShowsOnlyWhatItHas()
        Dim sFolder As String = SampleFolder()
        EditJob("Rich Text File=Sample Hearing.rtf", "Rich Text File=lost.rtf")
        ' Each run in this test copies the sample into a new root, so one edit does not carry over
        ' to the next.
        Run(sFolder,
            OnViewer(Sub(v)
                         Assert.False(v.pnlWords.Visible)
                         ' With no transcript, the panel is hidden, the window narrows to 300
                         ' pixels, and Find is not offered.
                         Assert.Equal(300, v.Width)
                         Assert.DoesNotContain("Find", ToolCaptions(v))
                         v.Close()
                     End Sub))
        sFolder = SampleFolder()
        EditJob("WaveFileCount=2", "WaveFileCount=0")
        Run(sFolder,
            OnViewer(Sub(v)
                         ' With no tracks, only Find and About remain on the toolbar.
                         Assert.Equal({"Find", "About"}, ToolCaptions(v))
                         v.Close()
                     End Sub))
        ' Audio acquired for the job, with no recorded track, is played as its own channel.
        sFolder = SampleFolder()
        ' The Acquired Audio section lists one file; its channel label counts from 1, though the
        ' file's key is File0.
        EditJob("WaveFileCount=2", "WaveFileCount=0" & vbCrLf & "[Acquired Audio]" & vbCrLf & "FileCount=1" & vbCrLf & "File0=track1.wav")
        Run(sFolder,
            OnViewer(Sub(v)
                         Assert.Contains("Play", ToolCaptions(v))
                         Assert.Equal(1, v.MediaController.ChannelCount)
                         Assert.Equal("Acquired File 1", v.MediaController.lblChannel.Text)
                         v.Close()
                     End Sub))
    End Sub

    <Fact>
    Public Sub TranscriptLoadsAsRichTextOrPlainTextByItsContent()
        Dim sFolder As String = SampleFolder()
        ' The .rtf name is the same in both runs, and only the content decides the loading, by
        ' whether it starts with {\rtf as IsRichTextFile checks.
        WriteCaseFile("Sample Hearing.rtf", "{\rtf1 Q.  Braces?\par}" & vbCrLf & "A.  {None}.")
        Run(sFolder,
            OnViewer(Sub(v)
                         ' Read as rich text, \par ends the first line and none of the RTF markup
                         ' shows.
                         Assert.Equal("Q.  Braces?", v.txtWords.Lines(0))
                         v.Close()
                     End Sub))
        sFolder = SampleFolder()
        WriteCaseFile("Sample Hearing.rtf", "Q.  Braces?" & vbCrLf & "A.  {None}.")
        Run(sFolder,
            OnViewer(Sub(v)
                         ' Read as plain text, both lines come through as written, braces
                         ' included.
                         Assert.Equal({"Q.  Braces?", "A.  {None}."}, v.txtWords.Lines)
                         v.Close()
                     End Sub))
    End Sub

End Class
