''' <summary>
''' Settings and reference data: each job run from the Job Manager's tool, behind the licence gate
''' (the globals built as StartProgram builds them), its dialog answered from a timer; then the
''' rules those jobs rest on.
''' </summary>
Public Class SettingsTests
    Implements IDisposable

    Private ReadOnly mMgr As SettingsJobMgr

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test starts with freshly
    ''' built globals and its own Job Manager. The globals are made before the manager because the
    ''' tests and the manager's tools read Main.gOptions and the other globals. The manager is shown
    ''' so that the tools it runs have an open owner window.
    ''' </summary>
    Public Sub New()
        Support.EnsureLogger()
        Main.CreateGlobals(True, False, False, False, False, False)
        mMgr = New SettingsJobMgr
        mMgr.Show()
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test. The manager is closed before it is disposed, so no Job
    ''' Manager window is left open for the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mMgr.Close()
        mMgr.Dispose()
    End Sub

    <Fact>
    Public Sub DefaultSpeakerAndUntransSourcesKeepTheChoice()
        Dim sOld As String = Main.gOptions.DefaultSpeakerSource
        Try
            Main.gOptions.DefaultSpeakerSource = "Style"
            Dim sShown As Object = Nothing
            ' The first run records what the dialog shows at the start, picks another source and
            ' presses OK. The dialog is expected to show "Style", the value set in gOptions just
            ' before.
            mMgr.RunTool(Of DefaultSources)("Default Speaker and Untrans Sources", Sub(f)
                    sShown = f.optSpeakers.Value
                    f.optSpeakers.Value = "Case"
                    f.btnOK.PerformClick()
                End Sub)
            Assert.Equal("Style", sShown)
            ' A new Options object reads the stored settings, not the in-memory gOptions. This
            ' proves that OK wrote the choice through rather than only changing the dialog.
            Assert.Equal("Case", New Options().DefaultSpeakerSource)
            ' The second run only reads the dialog. It proves that the dialog opens on the stored
            ' choice the first run made.
            mMgr.RunTool(Of DefaultSources)("Default Speaker and Untrans Sources", Sub(f) sShown = f.optSpeakers.Value)
            Assert.Equal("Case", sShown)
        Finally
            Main.gOptions.DefaultSpeakerSource = sOld
        End Try
    End Sub

    <Fact>
    Public Sub SetProgramViewKeepsTheView()
        ' ViewNumber is kept as an Integer so that the Finally block can put back whichever view
        ' was current before the test.
        Dim iOld As Integer = Main.gOptions.ViewNumber
        Try
            Main.gOptions.ViewNumber = Options.View.All
            Dim oShown As Object = Nothing
            mMgr.RunTool(Of SetView)("Set Program View", Sub(f)
                    oShown = f.optView.Value
                    ' optView.Value is an Object, so the enum is converted to an Integer before it
                    ' is stored, matching what the option group holds.
                    f.optView.Value = CInt(Options.View.CourtReporting)
                    f.btnOK.PerformClick()
                End Sub)
            ' Both sides are converted to Integer so that Assert.Equal compares two numbers rather
            ' than a boxed enum against a boxed Integer, which would not count as equal.
            Assert.Equal(CInt(Options.View.All), CInt(oShown))
            Assert.Equal(CInt(Options.View.CourtReporting), New Options().ViewNumber)
            ' The manager's caption is expected to name the new view, using the same text that
            ' ViewToText gives for it.
            Assert.Contains(Main.gOptions.ViewToText(Options.View.CourtReporting), mMgr.Text)
        Finally
            Main.gOptions.ViewNumber = iOld
        End Try
    End Sub

    <Fact>
    Public Sub LoginKeepsTheUserWithoutBadCharactersAndTitlesTheWindow()
        ' The gate keeps the registration whose name the Login title shows.
        If Main.gRegistration Is Nothing Then
            ' These steps run only when no registration is loaded yet, so a registration from an
            ' earlier check is reused. Whatever these two flags do, they are set before
            ' CheckRegistration runs.
            Main.TermApp = True
            Main.ShowRegForm = False
            Main.CheckRegistration(New CmdLineArgs(Nothing), True)
        End If
        ' Both UseLogin and User are stored options, so both are saved here and restored in
        ' reverse order in the Finally block.
        Dim fOld As Boolean = Main.gOptions.UseLogin
        Dim sOld As String = Main.gOptions.User
        Try
            Main.gOptions.UseLogin = True
            Main.gOptions.User = "Ann"
            Dim sShown As String = Nothing
            mMgr.RunTool(Of Login)("Login", Sub(f)
                    sShown = f.txtUser.Text
                    f.txtUser.Text = "B.o/b"
                    f.btnOK.PerformClick()
                End Sub)
            Assert.Equal("Ann", sShown)
            Assert.Equal("Bob", New Options().User)
            ' The window caption is checked for "User: " followed by the cleaned name. This shows
            ' that the title uses the stored form of the name, not the typed one.
            Assert.Contains("User: Bob", mMgr.Text)
        Finally
            Main.gOptions.User = sOld
            Main.gOptions.UseLogin = fOld
        End Try
    End Sub

    ''' <summary>
    ''' Defaults opens the options of the edition and view (SpeechCAT, its CART view, GarrozoLite);
    ''' each shows an option as stored and keeps it changed.
    ''' </summary>
    <Fact>
    Public Sub DefaultsKeepAnOptionOfEachEdition()
        ' ViewNumber is saved because the second check switches to the CART view; it is restored
        ' before the globals are rebuilt.
        Dim iView As Integer = Main.gOptions.ViewNumber
        Try
            ' In the view held at the start, Defaults is expected to open ApplicationOptions. The
            ' read and write lambdas let DefaultsKeep test any Boolean option the same way.
            DefaultsKeep(Of ApplicationOptions)("chkOldRealtimeRulesHotkeys", Function(o) o.OldRealtimeRulesHotkeys, Sub(o, f) o.OldRealtimeRulesHotkeys = f)
            ' With the CART view set, the same Defaults tool is expected to open
            ' ApplicationOptionsCART, which is checked on the same option.
            Main.gOptions.ViewNumber = Options.View.CART
            DefaultsKeep(Of ApplicationOptionsCART)("chkOldRealtimeRulesHotkeys", Function(o) o.OldRealtimeRulesHotkeys, Sub(o, f) o.OldRealtimeRulesHotkeys = f)
        Finally
            Main.gOptions.ViewNumber = iView
        End Try
        ' The globals are rebuilt with the last flag set, and Defaults is then expected to open
        ' ApplicationOptionsDTLite. The next test's constructor builds the globals again with its
        ' own flags, so this change ends with the test.
        Main.CreateGlobals(False, False, False, False, False, True)
        DefaultsKeep(Of ApplicationOptionsDTLite)("chkIgnoreDuplicateNotes", Function(o) o.IgnoreDuplicateNotes, Sub(o, f) o.IgnoreDuplicateNotes = f)
    End Sub

    ''' <summary>
    ''' Transfer RTF Files, opened from Defaults, copies another program's Main realtime rules
    ''' without overwriting the current ones into a new numbered Main folder under Rules.
    ''' </summary>
    <Fact>
    Public Sub TransferRTFFilesPutsAnotherProgramsMainRulesInANewMainFolder()
        ' GetProdPath gives the data folder of another installed program. Its Rules folder and
        ' this program's realtime rules folder are created so that the transfer has both ends.
        Dim sOther As String = Main.gProduct.GetProdPath("GarroZo Lite")
        Utils.MakeDirs(sOther & "Rules\")
        Utils.MakeDirs(Main.gProduct.PathRealtimeRules)
        Dim asMade As String() = {sOther & "phrasereplacements.txt", sOther & "wordreplacements.txt", Main.gProduct.PathData & "phrasereplacements.txt", Main.gProduct.PathData & "wordreplacements.txt"}.Where(Function(s) Not IO.File.Exists(s)).ToArray
        For Each sFile As String In asMade
            IO.File.WriteAllText(sFile, "")
        Next
        ' The rules subfolders are listed before the transfer, so that the folder it creates can
        ' be found as the set difference afterwards.
        Dim asBefore As String() = Directory.GetDirectories(Main.gProduct.PathRealtimeRules)
        ' Control.OnClick is protected and is reached by reflection. Invoking it raises the Click
        ' event directly, without the CanSelect check that Button.PerformClick makes.
        Dim click As Reflection.MethodInfo = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Try
            JobManagerSupport.NoFault(JobManagerSupport.Click(mMgr, "Defaults",
                Sub(f)
                    If TypeOf f Is ApplicationOptions Then
                        ' The click is deferred with BeginInvoke so that it runs once the options
                        ' form's message loop is going. The transfer dialog it opens is modal, so
                        ' the options form is closed only after that dialog returns.
                        f.BeginInvoke(New Action(Sub()
                                                     click.Invoke(CType(f, ApplicationOptions).btnTransferRTFFiles, {EventArgs.Empty})
                                                     f.Close()
                                                 End Sub))
                    ElseIf TypeOf f Is TransferRTFFiles Then
                        With CType(f, TransferRTFFiles)
                            ' The other program is chosen first, then the realtime-rules radio
                            ' button, and then the last source entry is picked from the list those
                            ' choices fill.
                            .cboOtherPrograms.SelectedItem = "GarroZo Lite"
                            .radioRR.Checked = True
                            .SourceList.SelectedIndex = .SourceList.Items.Count - 1
                            .btnTransferSingle.PerformClick()
                            .Close()
                        End With
                    End If
                End Sub))
            ' Single throws unless exactly one new folder appeared. Both no new folder and more
            ' than one fail the test here, before the file checks.
            Dim sNew As String = Directory.GetDirectories(Main.gProduct.PathRealtimeRules).Except(asBefore).Single
            Assert.True(IO.File.Exists(Path.Combine(sNew, "phrasereplacements.txt")) AndAlso IO.File.Exists(Path.Combine(sNew, "wordreplacements.txt")), sNew)
        Finally
            ' Every folder that was not there before is deleted, even when an assertion failed, so
            ' a rerun again finds exactly one new folder.
            For Each sDir As String In Directory.GetDirectories(Main.gProduct.PathRealtimeRules).Except(asBefore)
                Directory.Delete(sDir, True)
            Next
            For Each sFile As String In asMade
                IO.File.Delete(sFile)
            Next
        End Try
    End Sub

    ''' <summary>A media channel whose volume was never saved, as on a new install, plays at full volume.</summary>
    <Fact>
    Public Sub AMediaChannelNeverSavedHasFullVolume()
        ' Channel 7 has no saved volume in the test settings, so the default of 100 is expected.
        Assert.Equal(100, New Options().MediaVolume(7))
    End Sub

    <Fact>
    Public Sub SeatingChartEditorKeepsACreatedSeatInTheJob()
        Main.gOptions.LoadAllJobs = True
        ' The "N" format of a GUID gives 32 hex digits with no hyphens. The job name is therefore
        ' unique for each run and is safe to use in a file name.
        Dim oJob As Job = JobManagerSupport.MakeJob("T" & Guid.NewGuid.ToString("N"))
        Dim sText As String = Nothing
        Try
            ' SelectJob returns whether the job's row was found and selected. The tool below works
            ' on the selected job.
            Assert.True(JobManagerSupport.SelectJob(mMgr, oJob.File))
            JobManagerSupport.NoFault(JobManagerSupport.Click(mMgr, "Seating Chart Editor",
                Sub(f)
                    If TypeOf f Is SeatingChartEditor Then
                        ' Create Item opens the seat editor; closing the chart asks to save it.
                        f.BeginInvoke(New Action(Sub()
                                                     ' Create Item opens the SeatEditor modally inside
                                                     ' this deferred action. The SeatEditor branch below
                                                     ' answers it, and only then are the seat's text read
                                                     ' and the chart closed.
                                                     ClickTool(CType(f, SeatingChartEditor).UltraToolbarsManager, "Create Item")
                                                     ' The seat is placed at left 40 and top 30, so the
                                                     ' point (45, 35) lies 5 pixels inside its corner.
                                                     sText = ChartShown(f).GetSeat(New Drawing.Point(45, 35)).Text
                                                     f.Close()
                                                 End Sub))
                    ElseIf TypeOf f Is SeatEditor Then
                        With CType(f, SeatEditor)
                            .cboNumber.SelectedIndex = 2
                            .txtLeft.Text = "40"
                            .txtTop.Text = "30"
                            .btnOK.PerformClick()
                        End With
                    Else
                        ' Any other window is the prompt to save that comes when the chart closes;
                        ' Yes saves the chart to the job file.
                        JobManagerSupport.PressButton(f, "Yes")
                    End If
                End Sub))
            ' Read as the editor was handed the job (the list's path, whose copy the settings cache holds).
            Dim sFile As String = Nothing
            ' The job's path is read from the File column of the selected grid row, the same path
            ' the editor was given.
            Utils.GetSelectedValue(mMgr.grdFiles, "File", sFile, 0)
            Dim oChart As New SeatingChart
            oChart.Load(sFile)
            Assert.Equal(3, oChart.GetSeat(New Drawing.Point(45, 35)).Number)
            ' Labelled by the seat's own text, not by the seat dialog's caption.
            Assert.Equal(New Seat().Text, sText)
        Finally
            ' The job file is deleted even when an assertion fails.
            IO.File.Delete(oJob.File)
        End Try
    End Sub

    ''' <summary>Text typed on one seat stays on it when another seat is right-clicked.</summary>
    <Fact>
    Public Sub SeatingChartEditorKeepsInlineTextOnItsSeat()
        ' GetTempFileName creates an empty file with a unique name, which the chart then
        ' overwrites on Save.
        Dim sFile As String = IO.Path.GetTempFileName()
        Dim oChart As New SeatingChart
        ' The two seats are the same size and 100 pixels apart: the first covers y 0 to 50 and the
        ' second covers y 100 to 150. So y 25 falls inside the first seat and y 125 inside the
        ' second.
        oChart.Add(New Seat With {.Left = 0, .Top = 0, .Width = 100, .Height = 50})
        oChart.Add(New Seat With {.Left = 0, .Top = 100, .Width = 100, .Height = 50})
        oChart.Save(sFile)
        Using f As New SeatingChartEditor(sFile)
            f.Show()
            ' OnMouseDown is protected and is invoked on pnlMain by reflection. It sends a
            ' right-button press at x 50 and the given y, as a user's right click would.
            Dim rightClick = Sub(y As Integer) GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.pnlMain, {New MouseEventArgs(MouseButtons.Right, 1, 50, y, 0)})
            rightClick(25)
            ' The text is typed into the inline box while the first seat is the one that was
            ' right-clicked.
            f.txt.Text = "MR. SMITH"
            rightClick(125)
            ' The first seat must hold the typed text, and the second must keep a new Seat's
            ' default text. This shows that right-clicking the second seat did not move the text
            ' onto it.
            Assert.Equal({"MR. SMITH", New Seat().Text}, {ChartShown(f).GetSeat(New Drawing.Point(50, 25)).Text, ChartShown(f).GetSeat(New Drawing.Point(50, 125)).Text})
        End Using
        IO.File.Delete(sFile)
    End Sub

    ''' <summary>
    ''' The editor's Seating Chart shows the job's chart, each speaker seat named by the job's
    ''' speaker of its number, and so is a seat made in it.
    ''' </summary>
    <Fact>
    Public Sub TheSeatingChartViewerNamesASeatByTheJobsSpeaker()
        Dim sShown As String = Nothing, sCreated As String = Nothing
        Dim iTracks As Integer = New GarrozoBase().TrackCount
        Dim run As JobRun = TranscriptJobs.RunTool("Open",
            Sub(sJob, mgr)
                ' One recording track, as Sound Setup leaves it for a single microphone.
                Dim g As New GarrozoBase With {.TrackCount = 1}
                Dim oChart As New SeatingChart
                ' The seat has number 2 and the job's Speakers(1) is set. The test expects the
                ' speaker at index 1 to name seat number 2, one below the seat number.
                oChart.Add(New Seat With {.Type = Seat.SeatType.Speaker, .Number = 2, .Left = 10, .Top = 10, .Width = 100, .Height = 50})
                oChart.Save(sJob)
                Dim oJob As New Job(sJob)
                oJob.Speakers(1) = "MR. SMITH"
            End Sub,
            Function(f)
                ' The first branch clicks the Seating Chart tool only while nothing has been read
                ' and no viewer is open. Together with the Ready check, this keeps a later pass
                ' from opening a second viewer.
                If TypeOf f Is JobEditor AndAlso sShown Is Nothing AndAlso Not Application.OpenForms.OfType(Of SeatingChartViewer).Any Then
                    If TranscriptJobs.Ready(CType(f, JobEditor)) Then TranscriptJobs.ClickTool(CType(f, JobEditor), "Seating Chart")
                ElseIf TypeOf f Is SeatingChartViewer AndAlso sShown Is Nothing Then
                    ' The point (20, 20) is 10 pixels inside the seat placed at left 10 and top
                    ' 10.
                    sShown = ChartShown(f).GetSeat(New Drawing.Point(20, 20)).Text
                    ' Create Item is deferred so the viewer finishes showing first. The SeatEditor
                    ' it opens is answered by the next branch.
                    f.BeginInvoke(New Action(Sub() ClickTool(CType(f, SeatingChartViewer).UltraToolbarsManager, "Create Item")))
                ElseIf TypeOf f Is SeatEditor Then
                    With CType(f, SeatEditor)
                        ' Index 1 is expected to give seat number 2, the same number as the first
                        ' seat, so the new seat should carry the same speaker's name.
                        .cboNumber.SelectedIndex = 1
                        .txtLeft.Text = "300"
                        .txtTop.Text = "10"
                        .btnOK.PerformClick()
                    End With
                ElseIf TypeOf f Is SeatingChartViewer AndAlso sCreated Is Nothing Then
                    ' The new seat is at left 300 and top 10, so the point (305, 15) is 5 pixels
                    ' inside it. GetSeat returns Nothing until the seat exists.
                    Dim oSeat As Seat = ChartShown(f).GetSeat(New Drawing.Point(305, 15))
                    ' Saved, the viewer closes without asking.
                    If oSeat IsNot Nothing Then sCreated = oSeat.Text : f.BeginInvoke(New Action(Sub() ClickTool(CType(f, SeatingChartViewer).UltraToolbarsManager, "Save")))
                End If
                ' The callback returns True when the run is done. That needs a created seat's
                ' text, and then either a viewer with nothing left to save or no viewer open at
                ' all.
                Return sCreated IsNot Nothing AndAlso If(TypeOf f Is SeatingChartViewer, Not ChartShown(f).NeedsSave, Not Application.OpenForms.OfType(Of SeatingChartViewer).Any)
            End Function)
        Dim g2 As New GarrozoBase With {.TrackCount = iTracks}
        Assert.True(sShown = "MR. SMITH" AndAlso sCreated = "MR. SMITH", run.Describe & " shown: " & sShown & ", made: " & sCreated)
    End Sub

    <Fact>
    Public Sub ClientMaintenanceSavesAnEditedClient()
        ' "T" followed by 8 hex digits gives a 9-character short name that is unlikely to match a
        ' real client.
        Dim sShort As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
        IO.File.AppendAllText(Main.gProduct.FileClient, sShort & "|1|Old Name" & New String("|"c, 28) & Environment.NewLine)
        ' A new DatabaseClient reads the client file again, so the appended line is in the global
        ' list that the maintenance window shows.
        Main.gClients = New DatabaseClient()
        Try
            ' EditCell returns the cell's value from before the edit, so this checks both what the
            ' grid showed and, below, what was saved.
            Assert.Equal("Old Name", EditCell(Of ClientMaintenance)("Client Maintenance", sShort, "LegalName", "New Name"))
            ' A separate DatabaseClient reads the file afresh, proving that the edit reached the
            ' disk.
            Dim db As New DatabaseClient()
            Assert.True(db.Find(sShort))
            Assert.Equal("New Name", db.Client.LegalName)
        Finally
            RemoveClient(sShort)
        End Try
    End Sub

    ''' <summary>
    ''' Client Maintenance's New opens the client editor; the client typed there is stored.
    ''' </summary>
    <Fact>
    Public Sub ClientMaintenanceAddsAClientInItsEditor()
        Dim sShort As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Try
            JobManagerSupport.NoFault(JobManagerSupport.Click(mMgr, "Client Maintenance",
                Sub(f)
                    If TypeOf f Is ClientMaintenance Then
                        ' New is clicked once the maintenance window shows, and the window is
                        ' closed afterwards; closing may bring up the Yes prompt handled below.
                        ClickToolAndClose(f, CType(f, ClientMaintenance).UltraToolbarsManager, "New")
                    ElseIf TypeOf f Is ClientInformation Then
                        ' The text boxes are taken in the order AllControls returns them. The
                        ' first is filled with the short name and the second with the legal name.
                        Dim txt = JobManagerSupport.AllControls(f).OfType(Of TextBox).ToArray
                        txt(0).Text = sShort
                        txt(1).Text = "Legal Name"
                        JobManagerSupport.PressButton(f, "OK")
                    Else
                        JobManagerSupport.PressButton(f, "Yes")
                    End If
                End Sub))
            Dim db As New DatabaseClient()
            Assert.True(db.Find(sShort))
            Assert.Equal("Legal Name", db.Client.LegalName)
        Finally
            RemoveClient(sShort)
        End Try
    End Sub

    ''' <summary>
    ''' A job's client tags take that client's record: the number of dependants is how many
    ''' dependants are named, and the spouse's SSN stays with its own tag.
    ''' </summary>
    <Fact>
    Public Sub ClientTagsTakeTheValuesOfTheJobsClient()
        Dim sShort As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' In VB the array's upper bound is 30, so it has 31 slots. Slots left unset are Nothing,
        ' and String.Join writes them as empty fields.
        Dim asFields(30) As String
        asFields(0) = sShort
        ' Field 18 holds the spouse's SSN, and fields 19 and 20 hold two dependants' names. So the
        ' dependants tag should give "2" and the SSN tag should give this number.
        asFields(18) = "123-45-6789"
        asFields(19) = "Ann"
        asFields(20) = "Bob"
        IO.File.AppendAllText(Main.gProduct.FileClient, String.Join("|", asFields) & Environment.NewLine)
        Main.gClients = New DatabaseClient()
        Dim oJob As Job = JobManagerSupport.MakeJob("T" & Guid.NewGuid.ToString("N"))
        Try
            oJob.Client = sShort
            Dim rc As New ReplacementClient(oJob.File)
            rc.Populate()
            Dim sText As String = "*CLIENT(Number of Dependants)* *CLIENT(Spouse's SSN)*"
            ' Replace rewrites sText in place, replacing each *CLIENT(...)* tag with the value
            ' from the job's client.
            rc.Replace(sText, False)
            Assert.Equal("2 123-45-6789", sText)
        Finally
            IO.File.Delete(oJob.File)
            RemoveClient(sShort)
        End Try
    End Sub

    <Fact>
    Public Sub SpeakerInformationMaintenanceSavesAnEditedSpeaker()
        Dim sShort As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' StoreSpeaker appends the record and reloads the global list, so the maintenance grid
        ' shows the new row.
        StoreSpeaker(sShort, "Old")
        Try
            Assert.Equal("Old", EditCell(Of SpeakerInformationMaintenance)("Speaker Information Maintenance", sShort, "Last", "New"))
            ' The list is read again so that the check uses what Save wrote to disk, not the
            ' grid's in-memory copy.
            ReloadSpeakers()
            Assert.True(Main.gSpeakerInfo.Find(sShort))
            Assert.Equal("New", Main.gSpeakerInfo.Speaker.Last)
        Finally
            RemoveSpeaker(sShort)
        End Try
    End Sub

    ''' <summary>
    ''' Speaker Information Maintenance's New opens the speaker editor, whose Copy From Speaker takes
    ''' a short name through its prompt and copies that speaker's firm; the new speaker is stored,
    ''' with both lines of its Address. OK with the short name still blank keeps the editor open.
    ''' </summary>
    <Fact>
    Public Sub SpeakerInformationMaintenanceAddsASpeakerCopiedFromAnother()
        Dim sFrom As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim sShort As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim fBlankKept As Boolean
        IO.File.AppendAllText(Main.gProduct.FileSpeaker, sFrom & "|Mr.|A||From|False|False|False|Firm LLC|||||" & Environment.NewLine)
        ReloadSpeakers()
        Try
            JobManagerSupport.NoFault(JobManagerSupport.Click(mMgr, "Speaker Information Maintenance",
                Sub(f)
                    If TypeOf f Is SpeakerInformationMaintenance Then
                        ClickToolAndClose(f, CType(f, SpeakerInformationMaintenance).UltraToolbarsManager, "New")
                    ElseIf TypeOf f Is AdditionalSpeakerInformation Then
                        Dim frm = CType(f, AdditionalSpeakerInformation)
                        ' OK is pressed while the short name is still blank. The timer below
                        ' checks that the editor stays visible after this.
                        frm.btnOK.PerformClick()
                        ' The rest comes once the editor's modal loop has run on.
                        Dim later As New Timer With {.Interval = 500, .Enabled = True}
                        AddHandler later.Tick, Sub()
                                                   ' The timer is disposed on its first tick, so the
                                                   ' body runs only once.
                                                   later.Dispose()
                                                   ' Visibility is read before anything else, because
                                                   ' it is the evidence that the blank OK left the
                                                   ' editor open.
                                                   fBlankKept = frm.Visible
                                                   ' ItemsOf can return more than one item for the key;
                                                   ' the first Available one is clicked. The
                                                   ' PromptShortName it opens is answered by the branch
                                                   ' below.
                                                   ToolbarTests.ItemsOf(frm, "Copy From Speaker").First(Function(i) i.Available).PerformClick()
                                                   frm.txtShortName.Text = sShort
                                                   frm.txtLast.Text = "New"
                                                   frm.txtAddress.Lines = {"1 Main St", "Springfield"}
                                                   frm.btnOK.PerformClick()
                                               End Sub
                    ElseIf TypeOf f Is PromptShortName Then
                        CType(f, PromptShortName).txtPrompt.Text = sFrom
                        CType(f, PromptShortName).btnAdd.PerformClick()
                    Else
                        JobManagerSupport.PressButton(f, "Yes")
                    End If
                End Sub))
            Assert.True(fBlankKept)
            ReloadSpeakers()
            Assert.True(Main.gSpeakerInfo.Find(sShort))
            Assert.Equal("New", Main.gSpeakerInfo.Speaker.Last)
            Assert.Equal("Firm LLC", Main.gSpeakerInfo.Speaker.JudiciaryFirm)
            Assert.Equal("1 Main St" & vbCrLf & "Springfield", Main.gSpeakerInfo.Speaker.Address)
        Finally
            ' Both speakers are removed, the new one and the one it was copied from, even when an
            ' assertion fails.
            RemoveSpeaker(sShort)
            RemoveSpeaker(sFrom)
        End Try
    End Sub

    ''' <summary>
    ''' Include Directory Setup makes a named include file through its prompt and lists it; opened,
    ''' it asks for a style, which is kept for that file, and the file opens in the editor.
    ''' </summary>
    <Fact>
    Public Sub IncludeDirectorySetupMakesAFileAndKeepsTheStyleItOpensWith()
        ' CreateDirectory does nothing if the folder already exists, so this only makes sure the
        ' include folder is there.
        Directory.CreateDirectory(Main.gProduct.PathInclude)
        Dim sName As String = "T" & Guid.NewGuid.ToString("N")
        Dim sFile As String = Main.gProduct.PathInclude & sName & ".rtf"
        ' A new style file with its own title is made so that PromptStyle has a row the test can
        ' pick by file.
        Dim sStyle As String = Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style", Nothing, "", "", "")
        Dim oStyle As New Style(sStyle)
        oStyle.Title = "T" & Guid.NewGuid.ToString("N")
        Dim asShown As New List(Of String)
        Dim fEditor As Boolean
        Try
            JobManagerSupport.NoFault(JobManagerSupport.Click(mMgr, "Include Directory Setup",
                Sub(f)
                    If TypeOf f Is IncludeDirectorySetup Then
                        Dim frm = CType(f, IncludeDirectorySetup)
                        ' The grid is found by its control name, searching nested controls.
                        ' Indexing with (0) throws if no such grid exists.
                        Dim grd = DirectCast(f.Controls.Find("grd", True)(0), Infragistics.Win.UltraWinGrid.UltraGrid)
                        f.BeginInvoke(New Action(Sub()
                                                     ClickTool(frm.UltraToolbarsManager, "New")
                                                     asShown.AddRange(grd.Rows.Select(Function(r) DirectCast(r.ListObject, SpeechCAT.File).NameWithExtension))
                                                     ' First throws if the new file's row is missing.
                                                     ' Making that row active is what Open works on.
                                                     grd.ActiveRow = grd.Rows.First(Function(r) DirectCast(r.ListObject, SpeechCAT.File).NameWithExtension = sName & ".rtf")
                                                     ClickTool(frm.UltraToolbarsManager, "Open")
                                                     f.Close()
                                                 End Sub))
                    ElseIf TypeOf f Is PromptText Then
                        CType(f, PromptText).txtPrompt.Text = sName
                        CType(f, PromptText).btnAdd.PerformClick()
                    ElseIf TypeOf f Is PromptStyle Then
                        Dim grd = DirectCast(f.Controls.Find("grd", True)(0), Infragistics.Win.UltraWinGrid.UltraGrid)
                        ' The style's row is found by comparing paths with SameFile, not by text.
                        ' Play is then pressed to accept the choice.
                        grd.ActiveRow = grd.Rows.First(Function(r) JobManagerSupport.SameFile(CStr(r.Cells("File").Value), sStyle))
                        CType(f, PromptStyle).btnPlay.PerformClick()
                    Else
                        ' OrElse keeps the flag True once an Editor has been seen, whatever
                        ' windows come after it.
                        fEditor = fEditor OrElse TypeOf f Is Editor
                        JobManagerSupport.PressButton(f, "Yes")
                    End If
                End Sub))
            Assert.Contains(sName & ".rtf", asShown)
            Assert.True(IO.File.Exists(sFile))
            ' The chosen style is stored against the include file's path and read back through a
            ' new Options object.
            Assert.True(JobManagerSupport.SameFile(sStyle, New Options().IncludeFileStyleFile(sFile)))
            Assert.True(fEditor)
        Finally
            IO.File.Delete(sFile)
            IO.File.Delete(sStyle)
        End Try
    End Sub

    <Fact>
    Public Sub EditCasesWithNoCasesCreatesTheNoneCase()
        Dim sCases As String = Main.gProduct.PathCase
        ' The trailing separator is trimmed so the moved-aside folder sits next to the cases
        ' folder. For example, "...\Cases\" becomes "...\Cases.aside" followed by the GUID digits.
        Dim sAside As String = sCases.TrimEnd("\"c, "/"c) & ".aside" & Guid.NewGuid.ToString("N")
        If Directory.Exists(sCases) Then Directory.Move(sCases, sAside)
        Try
            Dim iRows As Integer = -1
            ' With the cases folder moved away, opening Edit Cases is expected to create the NONE
            ' case and list exactly that one row.
            mMgr.RunTool(Of CaseMgr)("Edit Cases", Sub(f) iRows = f.grdFiles.Rows.Count)
            Assert.Equal(1, iRows)
            Assert.Single(Directory.GetFiles(sCases, "*.case"))
            Assert.Equal("NONE", New ASCase(Directory.GetFiles(sCases, "*.case")(0)).Title.ToUpper)
        Finally
            ' The original folder is put back only if it was moved aside. Whatever folder the test
            ' created is deleted first so that the move can succeed.
            If Directory.Exists(sAside) Then
                If Directory.Exists(sCases) Then Directory.Delete(sCases, True)
                Directory.Move(sAside, sCases)
            End If
        End Try
    End Sub

    <Fact>
    Public Sub EditCasesKeepsATitleChangedInTheCaseEditor()
        ' CreateCase returns the new case file. EditInManager deletes it when it finishes.
        Dim sFile As String = Main.CreateCase(False, "T" & Guid.NewGuid.ToString("N"))
        EditInManager(Of OnlyCaseEditor, CaseMgr)("Edit Cases", sFile, Function() New ASCase(sFile).Title, Sub(f, sTitle)
                f.ucCaseEditor.txtTitle.Text = sTitle
                f.btnOK.PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' A style opened from the list takes a new title, a replacement field added through its
    ''' prompt and a print set picked by its title; all are in the style file, and the list shows
    ''' the new title.
    ''' </summary>
    <Fact>
    Public Sub EditStylesKeepsATitleAndAReplacementFieldAdded()
        Dim sFile As String = Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style", Nothing, "", "", "")
        Dim oStyle As New Style(sFile)
        oStyle.Title = "T" & Guid.NewGuid.ToString("N")
        ' A print set with a unique title is made so the style editor's combo box can select it
        ' with FindStringExact.
        Dim oSet As New PrintSet(Utils.UniqueNewFileName(Main.gProduct.PathPrintSet, "printset"))
        oSet.Title = "T" & Guid.NewGuid.ToString("N")
        Dim sField As String = Nothing
        Dim sPrintSet As String = Nothing
        EditInManager(Of StyleEditor, StyleMgr)("Edit Styles", sFile,
            Function()
                Dim oRead As New Style(sFile)
                ' The replacement field added by the prompt is the last one, at index
                ' ReplacementFieldCount − 1.
                sField = oRead.ReplacementField(oRead.ReplacementFieldCount - 1)
                sPrintSet = oRead.PrintSetFile
                Return oRead.Title
            End Function,
            Sub(f, sTitle)
                f.txtTitle.Text = sTitle
                f.cboPrintSet.SelectedIndex = f.cboPrintSet.FindStringExact(oSet.Title)
                ' The Replacement Fields tab is selected before its add button is pressed.
                f.tabStyle.SelectedTab = f.tabStyle.Tabs("ReplacementFields")
                f.btnAddReplacementField.PerformClick()
                f.btnOK.PerformClick()
            End Sub,
            Sub(f)
                With CType(f, PromptText)
                    .txtPrompt.Text = "Witness"
                    .btnAdd.PerformClick()
                    ' The prompt is closed after Add, in case Add does not close it.
                    .Close()
                End With
            End Sub)
        ' The print set is deleted here. The style file is deleted by EditInManager.
        IO.File.Delete(oSet.File)
        Assert.Equal("Witness", sField)
        Assert.True(JobManagerSupport.SameFile(oSet.File, sPrintSet), sPrintSet)
    End Sub

    ''' <summary>
    ''' In a style's replacement fields, a disabled field renamed stays disabled, and two rows
    ''' deleted together take those two fields and no other.
    ''' </summary>
    <Fact>
    Public Sub EditStylesRenamesAndDeletesReplacementFields()
        Dim sFile As String = Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style", Nothing, "", "", "")
        Dim oStyle As New Style(sFile)
        oStyle.Title = "T" & Guid.NewGuid.ToString("N")
        Dim asNames() As String = {"Plaintiff", "Defendant", "Witness"}
        For i As Integer = 0 To 2
            oStyle.ReplacementField(i) = asNames(i)
            ' Only the first two fields are enabled: the first two names are in use and the third
            ' is disabled.
            oStyle.UseReplacementField(i) = i < 2
        Next
        oStyle.ReplacementFieldCount = 3
        Dim sFields As String = Nothing
        EditInManager(Of StyleEditor, StyleMgr)("Edit Styles", sFile,
            Function()
                Dim oRead As New Style(sFile)
                sFields = oRead.ReplacementFieldCount & " " & oRead.ReplacementField(0) & " " & oRead.UseReplacementField(0)
                Return oRead.Title
            End Function,
            Sub(f, sTitle)
                f.txtTitle.Text = sTitle
                f.tabStyle.SelectedTab = f.tabStyle.Tabs("ReplacementFields")
                Dim grd = DirectCast(f.Controls.Find("grdReplacementField", True)(0), Infragistics.Win.UltraWinGrid.UltraGrid)
                ' Row 2, the disabled field, is renamed through the prompt below.
                grd.Rows(2).Selected = True
                f.btnEditReplacementField.PerformClick()
                ' Rows 0 and 1 are then selected together and deleted. That should leave one
                ' field, the renamed one, still disabled: "1 Expert False".
                For Each r In grd.Rows
                    r.Selected = r.Index < 2
                Next
                f.btnDeleteReplacementField.PerformClick()
                f.btnOK.PerformClick()
            End Sub,
            Sub(f)
                With CType(f, PromptText)
                    .txtPrompt.Text = "Expert"
                    .btnAdd.PerformClick()
                    .Close()
                End With
            End Sub)
        Assert.Equal("1 Expert False", sFields)
    End Sub

    <Fact>
    Public Sub EditDisplaySetsKeepsATitleChangedInTheEditor()
        Dim sFile As String = Utils.UniqueNewFileName(Main.gProduct.PathDisplaySet, "set", Nothing, "", "", "")
        ' The title is written straight into the set's General section, so the file exists with a
        ' title before the manager lists it.
        Call New Ini(sFile, "General", "Title").SetValue("T" & Guid.NewGuid.ToString("N"), False)
        EditInManager(Of DisplaySetEditor, DisplaySetMgr)("Edit Display Sets", sFile, Function() New DisplaySet(sFile).Title, Sub(f, sTitle)
                f.txtTitle.Text = sTitle
                f.btnOK.PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' A display set whose font size is past the editor's spinner keeps its other values, such as
    ''' Bold, when its title is changed in the editor.
    ''' </summary>
    <Fact>
    Public Sub EditDisplaySetsKeepsTheValuesOfASetWithALargeFont()
        Dim sFile As String = Utils.UniqueNewFileName(Main.gProduct.PathDisplaySet, "set", Nothing, "", "", "")
        Call New Ini(sFile, "General", "Title").SetValue("T" & Guid.NewGuid.ToString("N"), False)
        With New DisplaySet(sFile)
            .FontSize = 120
            .Bold = True
        End With
        Dim fBold As Boolean
        EditInManager(Of DisplaySetEditor, DisplaySetMgr)("Edit Display Sets", sFile,
            Function()
                Dim oRead As New DisplaySet(sFile)
                fBold = oRead.Bold
                Return oRead.Title
            End Function,
            Sub(f, sTitle)
                f.txtTitle.Text = sTitle
                f.btnOK.PerformClick()
            End Sub)
        Assert.True(fBold)
    End Sub

    ''' <summary>The Print Set Editor lists each style by its title and keeps a name changed in it.</summary>
    <Fact>
    Public Sub EditPrintSetsKeepsANameChangedInTheEditor()
        Dim sFile As String = Utils.UniqueNewFileName(Main.gProduct.PathPrintSet, "printset", Nothing, "", "", "")
        Dim oSet As New PrintSet(sFile)
        oSet.Title = "T" & Guid.NewGuid.ToString("N")
        Dim oStyle As New Style(Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style", Nothing, "", "", ""))
        ' The style's title is unique, so finding it among the combo box entries shows that styles
        ' are listed by title.
        Dim sStyleTitle As String = "T" & Guid.NewGuid.ToString("N")
        oStyle.Title = sStyleTitle
        Dim asShown As String() = {}
        EditInManager(Of PrintSetEditor, PrintSetMgr)("Edit Print Sets", sFile, Function() New PrintSet(sFile).Title, Sub(f, sTitle)
                ' GetItemText returns each entry's text as the combo box displays it.
                asShown = f.cboStyle.Items.Cast(Of Object).Select(Function(o) f.cboStyle.GetItemText(o)).ToArray
                f.txtName.Text = sTitle
                f.btnOK.PerformClick()
            End Sub)
        ' The extra style is deleted here. The print set file is deleted by EditInManager.
        IO.File.Delete(oStyle.File)
        Assert.Contains(sStyleTitle, asShown)
    End Sub

    <Fact>
    Public Sub CustomRuleFoldersWithNoRulesFolderListsMainAlone()
        ' With no Rules folder in the data folder (set aside), the Main rules alone are listed.
        Dim sRules As String = Main.gProduct.PathHardCodedData & "Rules"
        Dim sAside As String = sRules & ".aside" & Guid.NewGuid.ToString("N")
        If Directory.Exists(sRules) Then Directory.Move(sRules, sAside)
        Dim asShown As New List(Of String)
        Try
            ' Each rule folder is shown as a check box, so the check-box captions are the listed
            ' folders.
            mMgr.RunTool(Of CustomRulesFolders)("Custom Rule Folders", Sub(f) asShown.AddRange(f.Controls.OfType(Of CheckBox).Select(Function(c) c.Text)))
        Finally
            ' The folder is restored only if it was moved aside. A Rules folder the tool made
            ' meanwhile is deleted first so the move can succeed.
            If Directory.Exists(sAside) Then
                If Directory.Exists(sRules) Then Directory.Delete(sRules, True)
                Directory.Move(sAside, sRules)
            End If
        End Try
        Assert.Equal({"Main"}, asShown)
    End Sub

    ''' <summary>
    ''' Custom Rule Folders adds a folder named through its prompt; a rule added to it, once its
    ''' box is checked, is among the rules loaded, and the folder shows checked when opened anew.
    ''' </summary>
    <Fact>
    Public Sub CustomRuleFoldersAddsAFolderWhoseRulesLoadWhenChecked()
        Dim sName As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' The "zq" prefix with 6 hex digits makes a word that no existing rule is expected to
        ' match.
        Dim sWord As String = "zq" & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim click As Reflection.MethodInfo = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Try
            JobManagerSupport.NoFault(JobManagerSupport.Click(mMgr, "Custom Rule Folders",
                Sub(f)
                    If TypeOf f Is CustomRulesFolders Then
                        f.BeginInvoke(New Action(Sub()
                                                     ' The folder actions are Labels, and Label.OnClick
                                                     ' is protected, so it is invoked by reflection. The
                                                     ' PromptText that this opens is answered by the
                                                     ' branch below.
                                                     click.Invoke(f.Controls.OfType(Of Label).First(Function(l) l.Text = "Add New Folder"), {EventArgs.Empty})
                                                     f.Controls.OfType(Of CheckBox).First(Function(c) c.Text = sName).Checked = True
                                                     ' Each folder has its own "Add Phrase or Word"
                                                     ' label, and the label's Tag selects the one
                                                     ' belonging to the new folder.
                                                     click.Invoke(f.Controls.OfType(Of Label).First(Function(l) l.Text = "Add Phrase or Word" AndAlso CStr(l.Tag) = sName), {EventArgs.Empty})
                                                     f.Close()
                                                 End Sub))
                    ElseIf TypeOf f Is PromptText Then
                        CType(f, PromptText).txtPrompt.Text = sName
                        CType(f, PromptText).btnAdd.PerformClick()
                    ElseIf TypeOf f Is AddRealtimeRules Then
                        Dim frm = CType(f, AddRealtimeRules)
                        f.BeginInvoke(New Action(Sub()
                                                     frm.txtLHS.Text = sWord
                                                     frm.txtRHS.Text = "foldered"
                                                     frm.btnAddRule.PerformClick()
                                                     f.Close()
                                                 End Sub))
                    Else
                        JobManagerSupport.PressButton(f, "Yes")
                    End If
                End Sub))
            Dim rules As New Translations()
            ' The rules are loaded for the whole view set. The word is expected to be found only
            ' because its folder's box was checked.
            rules.Load(Nothing, Options.View.All)
            Assert.True(rules.Find(sWord))
            Assert.Equal("foldered", rules.Translation.Destination)
            Dim fShown As Boolean
            ' A second run of the tool reads the check box's state again, showing that the checked
            ' state was stored.
            mMgr.RunTool(Of CustomRulesFolders)("Custom Rule Folders", Sub(f) fShown = f.Controls.OfType(Of CheckBox).First(Function(c) c.Text = sName).Checked)
            Assert.True(fShown)
        Finally
            ' The new folder is removed even when an assertion fails.
            Dim sFolder As String = Main.gProduct.PathHardCodedData & "Rules\" & sName
            If Directory.Exists(sFolder) Then Directory.Delete(sFolder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Realtime Rules offers the rule locations; a rule added for the CART view, with an unless
    ''' clause written in its own dialog, goes to that view's phrase file, and an edit made from
    ''' the location's rule list replaces it there.
    ''' </summary>
    <Fact>
    Public Sub RealtimeRulesAddsAndEditsARuleOfALocation()
        ' The third argument is True, which gives the phrase file of the CART location.
        Dim sFile As String = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCART, Nothing, True, Nothing)
        Dim asShown As New List(Of String)
        KeepRulesFile(sFile, Sub(sWord)
            If Not IO.File.Exists(sFile) Then IO.File.WriteAllText(sFile, "")
            Dim sAdded As String = Nothing
            JobManagerSupport.NoFault(JobManagerSupport.Click(mMgr, "Realtime Rules",
                Sub(f)
                    If TypeOf f Is RealtimeRules Then
                        Dim frm = CType(f, RealtimeRules)
                        asShown.AddRange(frm.cboManageLocation.Items.Cast(Of Object).Select(Function(o) o.ToString))
                        f.BeginInvoke(New Action(Sub()
                                                     frm.btnAdd.PerformClick()
                                                     ' The file is read straight after Add, so the added
                                                     ' line can be checked before the edit replaces it.
                                                     sAdded = IO.File.ReadAllText(sFile)
                                                     ' The managed location is set to CART before
                                                     ' Edit/Delete, so the rule list that opens is the
                                                     ' CART list.
                                                     frm.cboManageLocation.Text = "CART"
                                                     frm.btnEditDelete.PerformClick()
                                                     f.Close()
                                                 End Sub))
                    ElseIf TypeOf f Is EditRealtimeRule Then
                        Dim frm = CType(f, EditRealtimeRule)
                        f.BeginInvoke(New Action(Sub()
                                                     frm.txtRHS.Text = "second"
                                                     frm.btnAddRule.PerformClick()
                                                 End Sub))
                    ElseIf TypeOf f Is AddRealtimeRules Then
                        Dim frm = CType(f, AddRealtimeRules)
                        f.BeginInvoke(New Action(Sub()
                                                     frm.txtLHS.Text = sWord
                                                     frm.txtRHS.Text = "first"
                                                     frm.cboDestination.Text = "CART"
                                                     ' OnLinkClicked is protected and is invoked by
                                                     ' reflection. It opens the EditUnlessClause dialog,
                                                     ' which the branch below fills before the rule is
                                                     ' added.
                                                     GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.btnEditUnlessText, {New LinkLabelLinkClickedEventArgs(Nothing)})
                                                     frm.btnAddRule.PerformClick()
                                                     f.Close()
                                                 End Sub))
                    ElseIf TypeOf f Is EditUnlessClause Then
                        CType(f, EditUnlessClause).UnlessClause = "not here"
                        CType(f, EditUnlessClause).btnOK.PerformClick()
                    ElseIf TypeOf f Is RulesForLocation Then
                        Dim frm = CType(f, RulesForLocation)
                        f.BeginInvoke(New Action(Sub()
                                                     ' FindIndex gives the position of the test's rule in
                                                     ' the list, and Edit then opens EditRealtimeRule on
                                                     ' that rule.
                                                     frm.lstRules.SelectedIndex = frm.lstRules.Items.Cast(Of RealtimeRulesPanel).ToList.FindIndex(Function(r) r.LHS = sWord)
                                                     ClickTool(frm.UltraToolbarsManager, "Edit")
                                                     f.Close()
                                                 End Sub))
                    Else
                        JobManagerSupport.PressButton(f, "Yes")
                    End If
                End Sub))
            Assert.Equal({"Main", "Court Reporting", "Captioning", "CART"}, asShown)
            ' A rule line is stored as the word, the replacement and the unless clause, separated
            ' by "|".
            Assert.Contains(sWord & "|first|not here", sAdded)
            Dim sNow As String = IO.File.ReadAllText(sFile)
            Assert.Contains(sWord & "|second|not here", sNow)
            ' The edit must replace the first line, not add a second one beside it.
            Assert.DoesNotContain(sWord & "|first", sNow)
        End Sub)
    End Sub

    ''' <summary>
    ''' A word rule kept for the Court Reporting view is loaded for that view, with its upper-case
    ''' twin, and not for another view.
    ''' </summary>
    <Fact>
    Public Sub AWordRuleOfAViewAppliesInThatViewOnly()
        ' The third argument is False, which gives the word file for the Court Reporting view.
        Dim sFile As String = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCourt, Nothing, False, Nothing)
        KeepRulesFile(sFile, Sub(sWord)
            IO.File.WriteAllText(sFile, sWord & "|replaced" & vbCrLf)
            Dim rules As New Translations()
            rules.Load(Nothing, Options.View.CourtReporting)
            Assert.True(rules.Find(sWord))
            Assert.Equal("replaced", rules.Translation.Destination)
            ' Loading also adds an upper-case form of the rule: the word in capitals maps to
            ' "REPLACED".
            Assert.True(rules.Find(sWord.ToUpper))
            Assert.Equal("REPLACED", rules.Translation.Destination)
            ' Reloaded for the CART view, the Court Reporting word file is not read, so the word
            ' is not found.
            rules.Load(Nothing, Options.View.CART)
            Assert.False(rules.Find(sWord))
        End Sub)
    End Sub

    ''' <summary>
    ''' A phrase rule whose replacement ends a sentence keeps its other periods, such as an
    ''' abbreviation's, among the words it puts in.
    ''' </summary>
    <Fact>
    Public Sub APhraseRuleKeepsEveryPeriodOfItsReplacement()
        Dim sFile As String = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCourt, Nothing, True, Nothing)
        KeepRulesFile(sFile, Sub(sWord)
            ' The replacement "Dr. Smith.  Next" has two periods. One belongs to the abbreviation
            ' and one ends the sentence.
            IO.File.WriteAllText(sFile, sWord & " smith|Dr. Smith.  Next" & vbCrLf)
            Dim rules As New Translations()
            rules.Load(Nothing, Options.View.CourtReporting)
            Dim p As Phrase = rules.phraseList().First(Function(x) x.PhraseText = sWord & " smith")
            ' The expected words are "Dr.", "Smith", ".", "Next". The sentence-ending period
            ' becomes a word of its own, while "Dr." keeps its period.
            Assert.Equal({"Dr.", "Smith", ".", "Next"}, Enumerable.Range(0, p.ReplacementWordCount).Select(Function(i) p.ReplacementWord(i)))
        End Sub)
    End Sub

    <Fact>
    Public Sub ADuplicateSpeakerIsFound()
        Dim sShort As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
        StoreSpeaker(sShort, "One")
        ' The same short name is stored twice, so the reloaded list has one duplicate.
        StoreSpeaker(sShort, "Two")
        Try
            Assert.True(Main.gSpeakerInfo.Find(sShort))
            Assert.Equal(1, Main.gSpeakerInfo.DuplicateCount)
            ' A name that only starts with the stored one must not match.
            Assert.False(Main.gSpeakerInfo.Find(sShort & "X"))
        Finally
            ' Each call removes one matching record, so two calls are needed to clear both.
            RemoveSpeaker(sShort)
            RemoveSpeaker(sShort)
        End Try
    End Sub

    <Fact>
    Public Sub ACaseKeepsItsFields()
        Dim sFile As String = Main.CreateCase(False, "T" & Guid.NewGuid.ToString("N"))
        Try
            Dim oCase As New ASCase(sFile)
            ' Each setter is expected to write the case file at once, because a second ASCase
            ' reads the values back from disk.
            oCase.Speakers(2) = "MR. SMITH"
            oCase.Untranslates(1) = "xyzzy"
            oCase(3) = "Docket 12"
            oCase.StyleFile = "Basic.style"
            Dim oRead As New ASCase(sFile)
            Assert.Equal("MR. SMITH", oRead.Speakers(2))
            Assert.Equal("xyzzy", oRead.Untranslates(1))
            Assert.Equal("Docket 12", oRead(3))
            Assert.Equal("Basic.style", oRead.StyleFile)
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' A case typed into New Job, and made when its prompt is answered OK, is the job's case by its
    ''' title; no upper-cased tree is made beside the data root.
    ''' </summary>
    <Fact>
    Public Sub NewJobMakesACaseTypedIntoIt()
        Dim sTitle As String = "T" & Guid.NewGuid.ToString("N")
        Dim sFile As String = Nothing
        JobManagerSupport.NoFault(JobManagerSupport.Run(mMgr, AddressOf mMgr.NewFile,
            Sub(f)
                If TypeOf f Is NewJob Then
                    With CType(f, NewJob)
                        .txtTitle.Text = sTitle
                        .cboCase.Text = sTitle
                        ' The job's file path is read from the form after the title is typed.
                        sFile = .File
                    End With
                End If
                ' Every window in the run, including New Job itself and the case prompt, is
                ' answered with OK.
                JobManagerSupport.PressButton(f, "OK")
            End Sub))
        ' The case is reached through the job's CaseFile, which shows that the job refers to the
        ' new case.
        Dim oCase As New ASCase(New Job(sFile).CaseFile)
        Try
            Assert.Equal(sTitle, oCase.Title)
            Assert.False(Directory.Exists(Main.DataPathRoot.ToUpper))
        Finally
            IO.File.Delete(sFile)
            IO.File.Delete(oCase.File)
        End Try
    End Sub

    ''' <summary>
    ''' Delete Case deletes the case selected in Edit Cases, but not the NONE case.
    ''' </summary>
    <Fact>
    Public Sub DeleteCaseDeletesACaseButNotNone()
        Dim sFile As String = Main.CreateCase(False, "T" & Guid.NewGuid.ToString("N"))
        Dim sNone As String = Nothing
        ' The first pass deletes the test's case. The second pass passes Nothing, which means the
        ' NONE case.
        For Each sDelete As String In {sFile, Nothing}
            JobManagerSupport.NoFault(JobManagerSupport.Click(mMgr, "Edit Cases",
                Sub(f)
                    If TypeOf f Is CaseMgr Then
                        Dim mgr As CaseMgr = CType(f, CaseMgr)
                        f.BeginInvoke(New Action(Sub()
                                                     For Each r In mgr.grdFiles.Rows
                                                         ' On the second pass the NONE row's file is recorded
                                                         ' before the comparison below, so If(sDelete, sNone)
                                                         ' already has a path for that row.
                                                         If sDelete Is Nothing AndAlso CStr(r.Cells("Title").Value).ToUpper = "NONE" Then sNone = r.Cells("File").Text
                                                         r.Selected = JobManagerSupport.SameFile(r.Cells("File").Text, If(sDelete, sNone))
                                                         If r.Selected Then mgr.grdFiles.ActiveRow = r
                                                     Next
                                                     ClickTool(mgr.UltraToolbarsManager, "Delete")
                                                     f.Close()
                                                 End Sub))
                    Else
                        ' Any confirmation or message that Delete raises is answered with OK.
                        JobManagerSupport.PressButton(f, "OK")
                    End If
                End Sub))
        Next
        ' The test's case must be gone while the NONE case file remains after its Delete.
        Assert.False(IO.File.Exists(sFile))
        Assert.True(IO.File.Exists(sNone))
    End Sub

    <Fact>
    Public Sub AStyleSavedIsReadBack()
        Dim sFile As String = Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style", Nothing, "", "", "")
        Try
            ' The style's setters are expected to write the file, because a second Style object
            ' reads the values back.
            Dim oStyle As New Style(sFile)
            oStyle.Title = "Read Back"
            oStyle.SpeakerCharacterCount = 7
            oStyle.QACapitalize = True
            oStyle.CustomText = "BY MS. JONES:"
            Dim oRead As New Style(sFile)
            Assert.Equal("Read Back", oRead.Title)
            Assert.Equal(7, oRead.SpeakerCharacterCount)
            Assert.True(oRead.QACapitalize)
            Assert.Equal("BY MS. JONES:", oRead.CustomText)
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' The titles a file manager opened by the tool lists.
    ''' </summary>
    Private Function ListedTitles(Of T As FileMgr)(ByVal sKey As String) As List(Of String)
        Dim asShown As New List(Of String)
        ' The manager window is opened, its Title column is read, and RunTool closes the window
        ' again.
        mMgr.RunTool(Of T)(sKey,
            Sub(f)
                For Each r In f.grdFiles.Rows
                    asShown.Add(CStr(r.Cells("Title").Value))
                Next
            End Sub)
        Return asShown
    End Function

    ''' <summary>
    ''' A user's edit of one cell, made in the grid as shown by the window T the tool opens: the
    ''' cell sKey of the row of sShort takes value, and the window closes. Returns what it showed.
    ''' </summary>
    Private Function EditCell(Of T As Form)(ByVal sTool As String, ByVal sShort As String, ByVal sKey As String, ByVal value As Object) As String
        Dim sShown As String = Nothing
        ' The row is found by its short name, the cell is written and the window is closed.
        ' Closing may save the grid's edit.
        mMgr.RunTool(Of T)(sTool, Sub(f)
                Dim grd = DirectCast(f.Controls.Find("grd", True)(0), Infragistics.Win.UltraWinGrid.UltraGrid)
                Dim row = FindRow(grd, sShort)
                ' The value is read before it is written, so the caller sees what the grid showed
                ' first.
                sShown = CStr(row.Cells(sKey).Value)
                CType(grd, DataGridView).Rows(row.Index).Cells(sKey).Value = value
                f.Close()
            End Sub)
        Return sShown
    End Function

    ''' <summary>
    ''' The tool's file manager opens the file's row (its Open tool) in the editor T, where edit
    ''' gives it a new title; a window the editor opens goes to prompt (else, as a message box,
    ''' Yes). The file read anew (readTitle) and the list of the manager TMgr hold the title; the
    ''' file is deleted after.
    ''' </summary>
    Private Sub EditInManager(Of T As Form, TMgr As FileMgr)(ByVal sKey As String, ByVal sFile As String, ByVal readTitle As Func(Of String), ByVal edit As Action(Of T, String), Optional ByVal prompt As Action(Of Form) = Nothing)
        ' The title is unique, so both the file and the manager's list can be checked for this
        ' exact value.
        Dim sTitle As String = "T" & Guid.NewGuid.ToString("N")
        Dim fEdited As Boolean
        Try
            JobManagerSupport.NoFault(JobManagerSupport.Click(mMgr, sKey,
                Sub(f)
                    ' Once the manager's window is running, the file's row is selected and made
                    ' active, Open is clicked, and the manager is closed when the editor returns.
                    If TypeOf f Is FileMgr Then
                        Dim mgr As FileMgr = CType(f, FileMgr)
                        f.BeginInvoke(New Action(
                            Sub()
                                For Each r In mgr.grdFiles.Rows
                                    r.Selected = JobManagerSupport.SameFile(r.Cells("File").Text, sFile)
                                    If r.Selected Then mgr.grdFiles.ActiveRow = r
                                Next
                                ClickTool(mgr.UltraToolbarsManager, "Open")
                                f.Close()
                            End Sub))
                    ElseIf TypeOf f Is T Then
                        fEdited = True
                        f.BeginInvoke(New Action(Sub() edit(CType(f, T), sTitle)))
                    ElseIf prompt IsNot Nothing Then
                        prompt(f)
                    Else
                        JobManagerSupport.PressButton(f, "Yes")
                    End If
                End Sub))
            Assert.True(fEdited, sKey & " opened no " & GetType(T).Name)
            Assert.Equal(sTitle, readTitle())
            ' The manager is opened once more to check that its list reads the saved title.
            Assert.Contains(sTitle, ListedTitles(Of TMgr)(sKey))
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' The options form T from Defaults shows the check box as stored, takes the other value on
    ''' OK, and the options read anew hold it; the stored value is put back.
    ''' </summary>
    Private Sub DefaultsKeep(Of T As Form)(ByVal sCheck As String, ByVal read As Func(Of Options, Boolean), ByVal write As Action(Of Options, Boolean))
        ' The stored value is read from gOptions before the test, so it can be written back in the
        ' Finally block.
        Dim fOld As Boolean = read(Main.gOptions)
        Try
            Dim fShown As Boolean = Not fOld
            mMgr.RunTool(Of T)("Defaults", Sub(f)
                    Dim chk = DirectCast(f.Controls.Find(sCheck, True)(0), CheckBox)
                    fShown = chk.Checked
                    chk.Checked = Not fOld
                    DirectCast(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                End Sub)
            Assert.Equal(fOld, fShown)
            Assert.Equal(Not fOld, read(New Options()))
        Finally
            write(Main.gOptions, fOld)
        End Try
    End Sub

    ''' <summary>
    ''' Runs test on the rules file sFile, with a word of its own; the file is put back as it was.
    ''' </summary>
    Friend Shared Sub KeepRulesFile(ByVal sFile As String, ByVal test As Action(Of String))
        ' Nothing stands for "no file before". The Finally block then deletes the file instead of
        ' writing it back.
        Dim sOld As String = If(IO.File.Exists(sFile), IO.File.ReadAllText(sFile), Nothing)
        Try
            ' The rules folder is created first, because the test writes the rules file inside it.
            Utils.MakeDirs(Main.gProduct.PathRealtimeRules)
            test("zq" & Guid.NewGuid.ToString("N").Substring(0, 6))
        Finally
            If sOld Is Nothing Then IO.File.Delete(sFile) Else IO.File.WriteAllText(sFile, sOld)
        End Try
    End Sub

    ''' <summary>The seating chart that the editor (or viewer) shows.</summary>
    Private Shared Function ChartShown(ByVal f As Form) As SeatingChart
        ' The private field is read by reflection. GetValue needs f to be a SeatingChartEditor or
        ' a type derived from it, and otherwise it throws.
        Return CType(GetType(SeatingChartEditor).GetField("_seatingChart", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), SeatingChart)
    End Function

    Private Shared Sub ClickTool(ByVal mgr As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal sKey As String)
        ' The toolbar's PerformClick is non-public and is invoked by reflection with the tool
        ' found by key. This raises the same handling that a user's click on the tool would.
        GetType(Infragistics.Win.UltraWinToolbars.UltraToolbarsManager).GetMethod("PerformClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(mgr, {mgr.Tools(sKey)})
    End Sub

    ''' <summary>The window's tool clicked once the window shows, and the window closed after.</summary>
    Private Shared Sub ClickToolAndClose(ByVal f As Form, ByVal mgr As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal sKey As String)
        ' BeginInvoke defers the click until the window's message loop runs. Any modal window the
        ' tool opens is handled before the window closes.
        f.BeginInvoke(New Action(Sub()
                                     ClickTool(mgr, sKey)
                                     f.Close()
                                 End Sub))
    End Sub

    Private Shared Function FindRow(ByVal grd As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal sShort As String) As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim row = grd.Rows.FirstOrDefault(Function(r) CStr(r.Cells("ShortName").Value) = sShort)
        ' A missing row fails with every short name in the grid and the row count, so the message
        ' shows what the grid did hold.
        If row Is Nothing Then Throw New Exception(sShort & " not among " & String.Join(",", grd.Rows.Select(Function(r) CStr(r.Cells("ShortName").Value))) & " rows: " & grd.Rows.Count)
        Return row
    End Function

    Private Shared Sub StoreSpeaker(ByVal sShort As String, ByVal sLast As String)
        ' This writes a 14-field record: the short name in field 0, the last name in field 4 and
        ' three False flags in fields 5 to 7.
        IO.File.AppendAllText(Main.gProduct.FileSpeaker, sShort & "|Mr.|A||" & sLast & "|False|False|False||||||" & Environment.NewLine)
        ReloadSpeakers()
    End Sub

    ''' <summary>
    ''' The speaker list read anew as the start reads it, with no list before it (a list read
    ''' beside another keeps only the speakers that differ from it).
    ''' </summary>
    Private Shared Sub ReloadSpeakers()
        Main.gSpeakerInfo = Nothing
        Main.gSpeakerInfo = New DatabaseSpeakerInformation()
    End Sub

    Private Shared Sub RemoveClient(ByVal sShort As String)
        ' The client file is read again, so the record appended by the test is in the list.
        Main.gClients = New DatabaseClient()
        If Main.gClients.Find(sShort) Then
            Main.gClients.RemoveSelected()
            ' The list is marked changed before Save, so the removal is written back to the client
            ' file.
            Main.gClients.Dirty = True
            Main.gClients.Save()
        End If
    End Sub

    Private Shared Sub RemoveSpeaker(ByVal sShort As String)
        ' The list is read again before each search, and one call removes one matching record.
        ReloadSpeakers()
        If Main.gSpeakerInfo.Find(sShort) Then
            Main.gSpeakerInfo.RemoveSelected()
            Main.gSpeakerInfo.Dirty = True
            Main.gSpeakerInfo.Save()
        End If
    End Sub

End Class

''' <summary>
''' The Job Manager, with its toolbar handler reachable by a tool's key, and a modal dialog that
''' the tool opens answered from a timer.
''' </summary>
Friend Class SettingsJobMgr
    Inherits JobMgr

    ''' <summary>
    ''' Clicks the tool; once a visible dialog of type T shows, runs answer on it and closes it if
    ''' it is still open. A dialog that never shows fails once the windows are closed (15 s).
    ''' </summary>
    Public Sub RunTool(Of T As Form)(ByVal sKey As String, ByVal answer As Action(Of T))
        ' Only the first form of type T that appears is answered. Later forms of that type, and
        ' all other forms, are ignored.
        Dim frmSeen As T = Nothing
        Dim exAnswer As Exception = Nothing
        ' The tool is clicked through the manager's own toolbar handler, using the tool's key.
        JobManagerSupport.Run(Me, Sub() OnToolbarClick(sKey),
            Sub(f)
                If frmSeen IsNot Nothing OrElse TypeOf f IsNot T Then Return
                frmSeen = CType(f, T)
                Try
                    answer(frmSeen)
                Catch ex As Exception
                    exAnswer = ex
                Finally
                    ' The dialog is closed only if the answer left it open and visible.
                    If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                End Try
            End Sub)
        Assert.True(frmSeen IsNot Nothing, sKey & " showed no " & GetType(T).Name)
        ' The exception is wrapped with the tool's key, and the original is kept as its inner
        ' exception.
        If exAnswer IsNot Nothing Then Throw New Exception(sKey & ": " & exAnswer.Message, exAnswer)
    End Sub

End Class
