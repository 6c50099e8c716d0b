''' <summary>
''' The Job Manager's jobs, each clicked through its own handler behind the licence gate on a
''' job the test makes, with the result seen in the job folders and the list.
''' </summary>
Public Class JobManagerTests
    Implements IDisposable

    Private mFrm As JobMgr
    Private ReadOnly msTitle As String = "JobMgrTest " & Guid.NewGuid.ToString("N").Substring(0, 8)
    Private ReadOnly mJobs As New List(Of String)

    Public Sub New()
        mFrm = JobManagerSupport.StartJobManager()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        JobManagerSupport.Close(mFrm)
        For Each sFile As String In mJobs
            Utils.SafeDelete(sFile)
            For Each sFolder As String In {Main.gProduct.PathJob, Main.gProduct.PathHistory, Main.gProduct.PathCourtroom}
                Utils.SafeDelete(sFolder & Path.GetFileName(sFile))
            Next
        Next
    End Sub

    Private Function NewJob() As Job
        Dim oJob As Job = MakeJob(msTitle)
        mJobs.Add(oJob.File)
        Return oJob
    End Function

    ''' <summary>The job as its file holds it now, read past the program's settings cache.</summary>
    Private Shared Function Reread(ByVal sFile As String) As Job
        Main.gMemory.Free()
        Return New Job(sFile)
    End Function

    Private Sub ShowTab(ByVal sKey As String)
        mFrm.UltraTabStripControl.SelectedTab = mFrm.UltraTabStripControl.Tabs(sKey)
        Application.DoEvents()
    End Sub

    ''' <summary>The tool clicked, with nothing logged; the kind of the window it opened, which is closed.</summary>
    Private Function WindowOpenedBy(ByVal sKey As String) As String
        Dim sShown As String = Nothing
        NoFault(Click(mFrm, sKey, Sub(f)
                                      sShown = f.GetType.Name
                                      f.Close()
                                  End Sub))
        Return sShown
    End Function

    Private Function TitledRows() As Integer
        Rescan(mFrm)
        Return mFrm.grdFiles.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Count(Function(r) New Job(r.Cells("File").Text).Title = msTitle)
    End Function

    <Fact>
    Public Sub MoveToHistoryAndBackToCurrent()
        Dim oJob As Job = NewJob()
        Dim sName As String = Path.GetFileName(oJob.File)
        Assert.True(SelectJob(mFrm, oJob.File))
        NoFault(Click(mFrm, "Move To History"))
        Assert.True(IO.File.Exists(Main.gProduct.PathHistory & sName))
        Assert.False(IO.File.Exists(oJob.File))
        Assert.False(Listed(mFrm, oJob.File))

        ShowTab("History")
        Assert.True(SelectJob(mFrm, Main.gProduct.PathHistory & sName))
        NoFault(Click(mFrm, "Move To Current"))
        Assert.True(IO.File.Exists(oJob.File))
        Assert.False(IO.File.Exists(Main.gProduct.PathHistory & sName))
        ShowTab("Current")
        Assert.True(ToolbarTests.ItemsOf(mFrm, "Copy Job").OfType(Of ToolStripButton).Any(Function(i) i.Available))
        Assert.True(Listed(mFrm, oJob.File))
        Assert.Equal(msTitle, New Job(oJob.File).Title)
    End Sub

    <Fact>
    Public Sub MoveToCourtroom()
        Dim oJob As Job = NewJob()
        Assert.True(SelectJob(mFrm, oJob.File))
        NoFault(Click(mFrm, "Move To Courtroom"))
        Assert.True(IO.File.Exists(Main.gProduct.PathCourtroom & Path.GetFileName(oJob.File)))
        Assert.False(Listed(mFrm, oJob.File))
    End Sub

    ''' <summary>A move the user answers No to leaves the job where it is.</summary>
    <Fact>
    Public Sub MoveAnsweredNoMovesNothing()
        Dim oJob As Job = NewJob()
        Assert.True(SelectJob(mFrm, oJob.File))
        NoFault(Click(mFrm, "Move To History", Press("No")))
        Assert.True(IO.File.Exists(oJob.File))
        Assert.True(Listed(mFrm, oJob.File))
    End Sub

    <Fact>
    Public Sub CopyJob()
        Dim oJob As Job = NewJob()
        Assert.True(SelectJob(mFrm, oJob.File))
        NoFault(Click(mFrm, "Copy Job"))
        Assert.Equal(2, TitledRows())
        For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In mFrm.grdFiles.Rows
            If New Job(r.Cells("File").Text).Title = msTitle Then mJobs.Add(r.Cells("File").Text)
        Next
    End Sub

    ''' <summary>A job with voice data is deleted with its word list and voice data, and leaves the list.</summary>
    <Fact>
    Public Sub DeleteJobWithVoiceData()
        Dim oJob As Job = NewJob()
        Dim sAwl As String = Path.ChangeExtension(oJob.File, "awl")
        IO.File.WriteAllText(sAwl, "word")
        oJob.ASWordListFile = sAwl
        oJob.EngineType = DisplayedJob.jEngineType.EngineType_DragonNaturallySpeaking
        IO.File.WriteAllText(oJob.VoiceDataFile, "voice")
        Assert.True(SelectJob(mFrm, oJob.File))
        NoFault(Click(mFrm, "Delete"))
        Assert.False(IO.File.Exists(oJob.File), "job")
        Assert.False(IO.File.Exists(sAwl), "awl")
        Assert.False(IO.File.Exists(oJob.VoiceDataFile), "voice " & oJob.VoiceDataFile)
        Assert.False(Listed(mFrm, oJob.File))
    End Sub

    ''' <summary>Find asks for the text and goes to the next job whose title holds it; Find Next goes on from there, and neither changes a title.</summary>
    <Fact>
    Public Sub FindAndFindNext()
        Dim oFirst As Job = NewJob(), oSecond As Job = NewJob()
        Assert.True(SelectJob(mFrm, oFirst.File))
        NoFault(Click(mFrm, "Find", Sub(f)
                                        If TypeOf f IsNot FindJobList Then PressButton(f, "Yes") : Return
                                        CType(f, FindJobList).txtPrompt.Text = msTitle
                                        CType(f, FindJobList).optField.Value = "Title"
                                        CType(f, FindJobList).btnFindNext.PerformClick()
                                    End Sub))
        Assert.True(SameFile(oSecond.File, mFrm.grdFiles.ActiveRow.Cells("File").Text))
        NoFault(Click(mFrm, "Find Next"))
        Assert.True(SameFile(oFirst.File, mFrm.grdFiles.ActiveRow.Cells("File").Text))
        Assert.Equal(2, TitledRows())
    End Sub

    ''' <summary>Delete Voice Data deletes the word list and voice data and leaves the job without them.</summary>
    <Fact>
    Public Sub DeleteVoiceData()
        Dim oJob As Job = NewJob()
        oJob.ASWordListFile = Path.ChangeExtension(oJob.File, "awl")
        oJob.EngineType = DisplayedJob.jEngineType.EngineType_DragonNaturallySpeaking
        IO.File.WriteAllText(oJob.ASWordListFile, "word")
        IO.File.WriteAllText(oJob.VoiceDataFile, "voice")
        Dim sVoice As String = oJob.VoiceDataFile, sAwl As String = oJob.ASWordListFile
        Assert.True(SelectJob(mFrm, oJob.File))
        NoFault(Click(mFrm, "Delete Voice Data", Press("OK")))
        Assert.False(IO.File.Exists(sAwl) OrElse IO.File.Exists(sVoice))
        oJob = Reread(oJob.File)
        Assert.Equal("", oJob.ASWordListFile)
        Assert.False(oJob.AllowSRE)
    End Sub

    ''' <summary>The display date is taken again from the job file's name (yyyy_MM_dd_HHmmss).</summary>
    <Fact>
    Public Sub ReassignDatesFromJobFileName()
        Dim oJob As Job = NewJob()
        oJob.DisplayDate = "2001/01/01, 00:00:00"
        Dim s As String = Path.GetFileNameWithoutExtension(oJob.File)
        Assert.True(SelectJob(mFrm, oJob.File))
        NoFault(Click(mFrm, "Reassign Dates From Job File Name", Press("OK")))
        Assert.Equal(s.Substring(0, 4) & "/" & s.Substring(5, 2) & "/" & s.Substring(8, 2) & ", " & s.Substring(11, 2) & ":" & s.Substring(13, 2) & ":" & s.Substring(15, 2), Reread(oJob.File).DisplayDate)
    End Sub

    ''' <summary>Login is disabled while Defaults' Use Login is off, and enabled once it is on.</summary>
    <Fact>
    Public Sub LoginFollowsUseLogin()
        Dim fWas As Boolean = Main.gOptions.UseLogin
        Try
            For Each fUse As Boolean In {False, True}
                JobManagerSupport.Close(mFrm)
                Main.gOptions.UseLogin = fUse
                mFrm = StartJobManager()
                With mFrm.UltraToolbarsManager.Tools("Login").SharedProps
                    Assert.Equal(fUse, .Enabled)
                End With
            Next
        Finally
            Main.gOptions.UseLogin = fWas
        End Try
    End Sub

    ''' <summary>New makes the job the dialog describes, with the speakers typed for it, and lists it.</summary>
    <Theory, InlineData(False), InlineData(True)>
    Public Sub NewJobByEdition(ByVal fGarrozoLite As Boolean)
        If fGarrozoLite Then JobManagerSupport.Close(mFrm) : mFrm = StartJobManager(True)
        ' A case of the test's own, with a style, which the new job is given.
        Dim oStyle As New Style(Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style"))
        oStyle.Title = msTitle
        Dim oCase As New ASCase(Main.CreateCase(False, msTitle))
        oCase.StyleFile = oStyle.File
        mJobs.AddRange({oStyle.File, oCase.File})
        Dim sFile As String = Nothing, rOkWithNoCase As DialogResult = DialogResult.None
        NoFault(Run(mFrm, AddressOf mFrm.NewFile,
                    Sub(f)
                        If fGarrozoLite Then
                            CType(f, NewJobDTLite).txtTitle.Text = msTitle
                            sFile = CType(f, NewJobDTLite).File
                        Else
                            With CType(f, NewJob)
                                .txtTitle.Text = msTitle
                                .ucSpeakers.Item(0) = "THE COURT"
                                ' OK with no case keeps the dialog open, with no result for the list to add the job on.
                                .cboCase.Text = ""
                                PressButton(f, "OK")
                                rOkWithNoCase = f.DialogResult
                                .cboCase.SelectedRow = .cboCase.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).First(Function(r) r.Cells("Text1").Text = msTitle)
                                sFile = .File
                            End With
                        End If
                        PressButton(f, "OK")
                    End Sub))
        mJobs.Add(sFile)
        Assert.Equal(DialogResult.None, rOkWithNoCase)
        Assert.True(Listed(mFrm, sFile))
        ' Closed as the program closes: the list's row of the job, begun to be edited as the list
        ' took it, keeps the job's title.
        JobManagerSupport.Close(mFrm)
        Assert.Equal(msTitle, Reread(sFile).Title)
        If Not fGarrozoLite Then Assert.Equal("THE COURT", Reread(sFile).Speakers(0))
    End Sub

    ''' <summary>New with a new case typed into the Case box makes the case and gives the job that case's file as it is named.</summary>
    <Fact>
    Public Sub NewJobWithATypedNewCase()
        Dim sFile As String = Nothing
        NoFault(Run(mFrm, AddressOf mFrm.NewFile,
                    Sub(f)
                        If TypeOf f IsNot NewJob Then PressButton(f, "OK") : Return
                        With CType(f, NewJob)
                            .txtTitle.Text = msTitle
                            .cboCase.Text = msTitle
                            sFile = .File
                        End With
                        PressButton(f, "OK")
                    End Sub))
        mJobs.AddRange({sFile, Reread(sFile).CaseFile})
        Assert.True(IO.File.Exists(Reread(sFile).CaseFile), Reread(sFile).CaseFile)
    End Sub

    ''' <summary>With Use Login on, New gives the job the user, room, division and judge last logged in.</summary>
    <Fact>
    Public Sub NewJobTakesTheLogin()
        Dim fWas As Boolean = Main.gOptions.UseLogin, sWas As String() = {Main.gOptions.User, Main.gOptions.Room, Main.gOptions.Division, Main.gOptions.Judge}
        Dim oStyle As New Style(Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style"))
        Dim oCase As New ASCase(Main.CreateCase(False, msTitle))
        oCase.StyleFile = oStyle.File
        mJobs.AddRange({oStyle.File, oCase.File})
        Dim sFile As String = Nothing
        Try
            Main.gOptions.UseLogin = True
            Main.gOptions.User = "Ann" : Main.gOptions.Room = "4B" : Main.gOptions.Division = "Civil" : Main.gOptions.Judge = "Lee"
            NoFault(Run(mFrm, AddressOf mFrm.NewFile,
                        Sub(f)
                            With CType(f, NewJob)
                                .txtTitle.Text = msTitle
                                .cboCase.SelectedRow = .cboCase.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).First(Function(r) r.Cells("Text2").Text = oCase.File)
                                sFile = .File
                            End With
                            PressButton(f, "OK")
                        End Sub))
        Finally
            Main.gOptions.UseLogin = fWas
            Main.gOptions.User = sWas(0) : Main.gOptions.Room = sWas(1) : Main.gOptions.Division = sWas(2) : Main.gOptions.Judge = sWas(3)
        End Try
        mJobs.Add(sFile)
        Dim oJob As Job = Reread(sFile)
        Assert.Equal({"Ann", "4B", "Civil", "Lee"}, {oJob.UserName, oJob.Room, oJob.Division, oJob.Judge})
    End Sub

    ''' <summary>Job Information shows the job and keeps what is changed in it: a note, and its case's speakers once Case is chosen as their source.</summary>
    <Fact>
    Public Sub JobInformation()
        Dim oJob As Job = NewJob()
        Dim oCase As New ASCase(Main.CreateCase(False, msTitle))
        oCase.Speakers(0) = "THE WITNESS"
        mJobs.Add(oCase.File)
        oJob.CaseFile = oCase.File
        Assert.True(SelectJob(mFrm, oJob.File))
        Dim sShown As String = Nothing
        NoFault(Click(mFrm, "Job Information", Sub(f)
                                                   sShown = CType(f, JobInformation).txtTitle.Text
                                                   CType(f, JobInformation).txtNote.Text = "noted"
                                                   CType(f, JobInformation).rdbCase.PerformClick()
                                                   PressButton(f, "OK")
                                               End Sub))
        Assert.Equal(msTitle, sShown)
        Assert.Equal("noted", Reread(oJob.File).Note)
        Assert.Equal("THE WITNESS", Reread(oJob.File).Speakers(0))
    End Sub

    ''' <summary>
    ''' Job Information's speakers: a name typed is completed from the speakers known, and once a
    ''' Backspace takes the completion back, the next letter typed is not completed again.
    ''' </summary>
    <Fact>
    Public Sub JobInformationSpeakerIsNotCompletedRightAfterABackspace()
        Dim oJob As Job = NewJob()
        Dim sName As String = "SPKTEST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        Main.gSpeakerInfo.Add(New SpeakerInformation With {.ShortName = sName}, True)
        Main.gSpeakerInfo.Dirty = False ' known to this run only, not saved to the data folder
        Assert.True(SelectJob(mFrm, oJob.File))
        Dim asShown As New List(Of String)
        NoFault(Click(mFrm, "Job Information", Sub(f)
                                                   Dim grd = CType(CType(f, JobInformation).ucSpeakers.Controls.Find("grd", True)(0), Infragistics.Win.UltraWinGrid.UltraGrid)
                                                   grd.Rows(0).Cells("Text").Activate()
                                                   grd.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode)
                                                   grd.EditingControl.Text = sName.Substring(0, 9)
                                                   asShown.Add(grd.EditingControl.Text)
                                                   GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grd.EditingControl, {New KeyEventArgs(Keys.Back)})
                                                   grd.EditingControl.Text = sName.Substring(0, 9)
                                                   grd.EditingControl.Text = sName.Substring(0, 10)
                                                   asShown.Add(grd.EditingControl.Text)
                                                   PressButton(f, "Cancel")
                                               End Sub))
        Assert.Equal({sName, sName.Substring(0, 10)}, asShown)
    End Sub

    ''' <summary>Job Information with the speakers from the case and the untranslates from the style: another style chosen gives the job that style's untranslates.</summary>
    <Fact>
    Public Sub JobInformationTakesTheChosenStylesUntranslates()
        Dim oJob As Job = NewJob()
        Dim oStyle As New Style(Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style"))
        oStyle.Title = msTitle
        oStyle.Untranslates(0) = "OBJECTION"
        Dim oCase As New ASCase(Main.CreateCase(False, msTitle))
        oCase.StyleFile = New Style(Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style")) With {.Title = msTitle & " 2"}.File
        mJobs.AddRange({oStyle.File, oCase.File, oCase.StyleFile})
        oJob.CaseFile = oCase.File
        oJob.SpeakerSource = "Case"
        oJob.UntransSource = "Style"
        Assert.True(SelectJob(mFrm, oJob.File))
        NoFault(Click(mFrm, "Job Information", Sub(f)
                                                   With AllControls(f).OfType(Of Infragistics.Win.UltraWinGrid.UltraCombo).First(Function(c) c.Name = "cboStyle")
                                                       .SelectedRow = .Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).First(Function(r) SameFile(r.Cells("Text2").Text, oStyle.File))
                                                   End With
                                                   PressButton(f, "OK")
                                               End Sub))
        Assert.Equal("OBJECTION", Reread(oJob.File).Untranslates(0))
    End Sub

    ''' <summary>The untranslate list sorted by text shows its rows, and a slot written by number is the job's own.</summary>
    <Fact>
    Public Sub AlphabetizedUntranslatesKeepTheirSlots()
        Dim oJob As Job = NewJob()
        oJob.Untranslates(1) = "BBB"
        Main.gOptions.UntransAreAlphabetized = True
        Try
            Using uc As New SpeakerUntrans()
                uc.Populate(oJob.File, "Untranslate")
                uc(0) = "OBJECTION"
                Assert.Equal(250, CType(uc.Controls.Find("grd", True)(0), DataGridView).Rows.Count)
            End Using
        Finally
            Main.gOptions.UntransAreAlphabetized = False
        End Try
        Assert.Equal("OBJECTION", Reread(oJob.File).Untranslates(0))
        Assert.Equal("BBB", Reread(oJob.File).Untranslates(1))
    End Sub

    ''' <summary>Show Files lists the job's own file and its transcript.</summary>
    <Fact>
    Public Sub ShowFiles()
        Dim oJob As Job = NewJob()
        oJob.RichTextFile = Path.ChangeExtension(oJob.File, "rtf")
        IO.File.WriteAllText(oJob.RichTextFile, "{\rtf1 text}")
        Assert.True(SelectJob(mFrm, oJob.File))
        Dim sFiles As String = ""
        NoFault(Click(mFrm, "Show Files", Sub(f)
                                              For Each grd In AllControls(f).OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid)
                                                  For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In grd.Rows
                                                      sFiles &= String.Join("|", r.Cells.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridCell).Select(Function(c) c.Text)) & vbLf
                                                  Next
                                              Next
                                              f.Close()
                                          End Sub))
        Assert.Contains(Path.GetFileName(oJob.File), sFiles)
        Assert.Contains(Path.GetFileName(oJob.RichTextFile), sFiles)
    End Sub

    ''' <summary>
    ''' Show Files deletes the first of two tracks, whose mirror the second track's then takes, and
    ''' the job's only dictation, which leaves the dictation list empty.
    ''' </summary>
    <Fact>
    Public Sub ShowFilesDeletesATrackAndTheLastDictation()
        Dim oJob As Job = NewJob()
        oJob.RichTextFile = Path.ChangeExtension(oJob.File, "rtf")
        oJob.WaveFileCount = 2
        For i As Integer = 0 To 1
            oJob(i) = Path.ChangeExtension(oJob.File, i & ".wav")
            oJob.WaveFileMirror(i) = Path.ChangeExtension(oJob.File, i & ".mirror.wav")
        Next
        Assert.True(SelectJob(mFrm, oJob.File))
        Dim iDictations As Integer = -1
        NoFault(Click(mFrm, "Show Files", Sub(f)
                                              If TypeOf f IsNot ShowFiles Then PressButton(f, "OK") : Return
                                              Dim grid = Function(s As String) AllControls(f).OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid).First(Function(g) g.Name = s)
                                              For Each sGrid As String In {"grdSound", "grdDictation"}
                                                  grid(sGrid).Rows(0).Selected = True
                                                  ClickShowFilesTool(CType(f, ShowFiles), "Delete Selected File")
                                              Next
                                              iDictations = grid("grdDictation").Rows.Count
                                              f.Close()
                                          End Sub))
        Assert.Equal(0, iDictations)
        Assert.Equal(Path.ChangeExtension(oJob.File, "1.mirror.wav"), Reread(oJob.File).WaveFileMirror(0))
    End Sub

    ''' <summary>Search Job(s) lists the jobs whose title holds the text, and only those.</summary>
    <Fact>
    Public Sub SearchJobs()
        Dim oJob As Job = NewJob()
        NoFault(Click(mFrm, "Search Job", Sub(f)
                                              CType(f, SearchJobs).txtSearch.Text = msTitle
                                              CType(f, SearchJobs).optField.Value = "Title"
                                              CType(f, SearchJobs).btnSearch.PerformClick()
                                          End Sub))
        Assert.Equal(1, mFrm.grdFiles.Rows.Count)
        Assert.True(SameFile(oJob.File, mFrm.grdFiles.Rows(0).Cells("File").Text))
    End Sub

    ''' <summary>
    ''' The newest job, first in the list that the program starts with focused, keeps its title
    ''' when the program closes: the list commits no edit that the user didn't make.
    ''' </summary>
    <Fact>
    Public Sub FirstListedJobKeepsItsTitle()
        JobManagerSupport.Close(mFrm)
        Dim oJob As Job = NewJob()
        mFrm = StartJobManager()
        JobManagerSupport.Close(mFrm)
        Assert.Equal(msTitle, Reread(oJob.File).Title)
    End Sub

    ''' <summary>A job of the test's own with a transcript of 4 KB, so that the archive and export dialogs count it.</summary>
    Private Function NewJobWithText() As Job
        Dim oJob As Job = NewJob()
        oJob.RichTextFile = Path.ChangeExtension(oJob.File, "rtf")
        IO.File.WriteAllText(oJob.RichTextFile, "{\rtf1 " & New String("w"c, 4000) & "}")
        mJobs.Add(oJob.RichTextFile)
        Return oJob
    End Function

    ''' <summary>A job of the test's own with a recorded track of 4 KB in the audio folder.</summary>
    Private Function NewJobWithAudio() As Job
        Dim oJob As Job = NewJob()
        oJob.WaveFileCount = 1
        oJob(0) = Main.gProduct.PathAudio & Path.GetFileNameWithoutExtension(oJob.File) & ".wav"
        IO.File.WriteAllBytes(oJob(0), New Byte(4095) {})
        mJobs.Add(oJob(0))
        Return oJob
    End Function

    ''' <summary>Homework on a job with no case and its homework files opens the homework window.</summary>
    <Fact>
    Public Sub HomeworkOnAJobWithNoCase()
        Dim oJob As Job = NewJob()
        oJob.EngineType = DisplayedJob.jEngineType.EngineType_DragonNaturallySpeaking
        oJob.Homework2AWLFile = Path.ChangeExtension(oJob.File, "awl")
        oJob.Homework2RichTextFile = Path.ChangeExtension(oJob.File, "rtf")
        oJob.Homework2StreamFile = Path.ChangeExtension(oJob.File, "stream")
        For Each sFile As String In {oJob.Homework2AWLFile, Path.ChangeExtension(oJob.File, "DRA"), oJob.Homework2RichTextFile, oJob.Homework2StreamFile}
            IO.File.WriteAllText(sFile, "")
            mJobs.Add(sFile)
        Next
        Assert.True(SelectJob(mFrm, oJob.File))
        Assert.Equal("Homework2", WindowOpenedBy("Homework"))
    End Sub

    ''' <summary>
    ''' Job Archive of the history job sFile into a new folder, with sPrefix before the set's
    ''' default name; returns the folder.
    ''' </summary>
    Private Function JobArchive(ByVal sFile As String, ByVal sPrefix As String) As String
        Dim sDest As String = Support.NewFolder() & "/"
        NoFault(Click(mFrm, "Job Archive", Sub(f)
                                               If TypeOf f Is Message Then Return
                                               If TypeOf f IsNot ExportArchiveJob Then PressButton(f, "Yes") : Return
                                               With CType(f, ExportArchiveJob)
                                                   .txtDestination.Text = sDest
                                                   .txtName.Text = sPrefix & .txtName.Text
                                                   ClickRow(.grd, sFile)
                                                   .btnArchive.PerformClick()
                                                   .Close()
                                               End With
                                           End Sub))
        Return sDest
    End Function

    ''' <summary>
    ''' Job Archive moves a history job's files into the archive set and leaves the job pointing
    ''' there; Reopen copies them back and moves the job to the current list.
    ''' </summary>
    <Fact>
    Public Sub JobArchiveAndReopen()
        Dim oJob As Job = NewJobWithText()
        Dim sText As String = oJob.RichTextFile, sFile As String = Main.gProduct.PathHistory & Path.GetFileName(oJob.File)
        IO.File.Move(oJob.File, sFile)
        Dim sDest As String = JobArchive(sFile, "Set-of-")
        oJob = Reread(sFile)
        Assert.True(oJob.ArchivedJob)
        Assert.False(IO.File.Exists(sText))
        Assert.True(oJob.RichTextFile.StartsWith(sDest, StringComparison.OrdinalIgnoreCase) AndAlso IO.File.Exists(oJob.RichTextFile), oJob.RichTextFile)

        ShowTab("History")
        Assert.True(SelectJob(mFrm, sFile))
        NoFault(Click(mFrm, "Reopen"))
        oJob = Reread(Main.gProduct.PathJob & Path.GetFileName(sFile))
        Assert.False(oJob.ArchivedJob)
        Assert.True(oJob.RichTextFile.StartsWith(Main.gProduct.PathText) AndAlso IO.File.Exists(oJob.RichTextFile), oJob.RichTextFile)
        mJobs.Add(oJob.RichTextFile)
    End Sub

    ''' <summary>Audio Archive moves a job's recorded tracks into the archive set.</summary>
    <Fact>
    Public Sub AudioArchive()
        Dim oJob As Job = NewJobWithAudio()
        Dim sWave As String = oJob(0)
        Dim sDest As String = Support.NewFolder() & "/"
        NoFault(Click(mFrm, "Audio Archive", Sub(f)
                                                 If TypeOf f Is Message Then Return
                                                 If TypeOf f IsNot ExportArchiveAudio Then PressButton(f, "Yes") : Return
                                                 With CType(f, ExportArchiveAudio)
                                                     .txtDestination.Text = sDest
                                                     ClickRow(.grd, oJob.File)
                                                     .btnArchive.PerformClick()
                                                     .Close()
                                                 End With
                                             End Sub))
        oJob = Reread(oJob.File)
        Assert.True(oJob.ArchivedAudio)
        Assert.False(IO.File.Exists(sWave))
        Assert.True(oJob(0).StartsWith(sDest, StringComparison.OrdinalIgnoreCase) AndAlso IO.File.Exists(oJob(0)), oJob(0))
    End Sub

    ''' <summary>
    ''' Compress Job hands each track to the MP3 encoder the program installs beside itself
    ''' (lame.exe), which isn't here: the dialog reports the failed start and the job keeps its tracks.
    ''' </summary>
    <Fact>
    Public Sub CompressJobWithoutTheEncoder()
        Dim oJob As Job = NewJobWithAudio()
        Assert.Contains("Cannot find the specified file", CompressJobStatus(oJob))
        oJob = Reread(oJob.File)
        Assert.True(IO.File.Exists(oJob(0)))
        Assert.False(oJob.HasCompressedFiles)
    End Sub

    ''' <summary>Compress Job on oJob, run until its Close button is back; returns its status message.</summary>
    Private Function CompressJobStatus(ByVal oJob As Job) As String
        Assert.True(SelectJob(mFrm, oJob.File))
        Dim sStatus As String = Nothing
        NoFault(Click(mFrm, "Compress Job", Sub(f)
                                                With CType(f, CompressJob)
                                                    .btnCompress.PerformClick()
                                                    WaitFor(Function() .btnClose.Text = "Close")
                                                    sStatus = .Status.Panels("Msg").Text
                                                    .Close()
                                                End With
                                            End Sub))
        Return sStatus
    End Function

    ''' <summary>An encoder that ends in an error and writes no MP3: the job keeps its wave track.</summary>
    <Fact>
    Public Sub CompressJobWhenTheEncoderFails()
        Dim oJob As Job = NewJobWithAudio()
        Dim sLame As String = Main.gProduct.PathBinary & "lame.exe"
        mJobs.Add(sLame)
        IO.File.WriteAllText(sLame, "#!/bin/sh" & vbLf & "exit 1" & vbLf)
        Process.Start("chmod", "+x """ & sLame & """").WaitForExit()
        Assert.Contains("could not be compressed", CompressJobStatus(oJob))
        oJob = Reread(oJob.File)
        Assert.True(IO.File.Exists(oJob(0)))
        Assert.False(oJob.HasCompressedFiles)
    End Sub

    ''' <summary>Delete Orphaned Files lists a recording that no job names, and not a job's, and deletes it.</summary>
    <Fact>
    Public Sub DeleteOrphanedFiles()
        Dim sWave As String = Main.gProduct.PathAudio & msTitle.Replace(" ", "_") & ".wav"
        IO.File.WriteAllBytes(sWave, New Byte(99) {})
        mJobs.Add(sWave)
        Dim sUsed As String = Path.GetFileName(NewJobWithAudio()(0))
        Dim asListed As New List(Of String)
        NoFault(Click(mFrm, "Delete Orphaned Files", Sub(f)
                                                         Dim grd = AllControls(f).OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid).First
                                                         asListed.AddRange(grd.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Select(Function(r) r.Cells("NameWithExtension").Text))
                                                         ClickRow(grd, sWave)
                                                         CType(f, DeleteOrphanedFiles).btnDelete.PerformClick()
                                                         f.Close()
                                                     End Sub))
        Assert.Contains(Path.GetFileName(sWave), asListed)
        Assert.DoesNotContain(sUsed, asListed)
        Assert.False(IO.File.Exists(sWave))
    End Sub

    ''' <summary>Delete Extra Files deletes the stream file of an old job and leaves the job without it.</summary>
    <Fact>
    Public Sub DeleteExtraFiles()
        Dim oJob As Job = NewJob()
        oJob.DisplayDate = "2001/01/01, 00:00:00"
        oJob.StreamFile = Path.ChangeExtension(oJob.File, "stream")
        IO.File.WriteAllText(oJob.StreamFile, "stream")
        Dim sStream As String = oJob.StreamFile
        NoFault(Click(mFrm, "Delete Extra Files", Sub(f)
                                                      If TypeOf f IsNot DeleteExtraFiles Then PressButton(f, "OK") : Return
                                                      With CType(f, DeleteExtraFiles)
                                                          .chkShowPresented.Checked = False
                                                          .chkDeleteStream.Checked = True
                                                          ClickRow(AllControls(f).OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid).First, oJob.File)
                                                          .btnDelete.PerformClick()
                                                          .Close()
                                                      End With
                                                  End Sub))
        Assert.False(IO.File.Exists(sStream))
        Assert.Equal("", Reread(oJob.File).StreamFile)
    End Sub

    ''' <summary>
    ''' Export zips the chosen job into the destination. Once the job is deleted, Import lists that
    ''' export as a set, the job is shown and accepted, and the maker's zip helper beside the program
    ''' (BririZoZipper.exe) puts its files back: the job is listed again with its text. Imported
    ''' again over the job, the export's files that are on the drive are listed, by their titles, before
    ''' anything is replaced; answered No, they come in renamed, and the renamed job names its own files.
    ''' </summary>
    <Fact>
    Public Sub ExportAndImport()
        Dim oJob As Job = NewJobWithText()
        oJob.WaveFileCount = 1
        oJob(0) = Main.gProduct.PathAudio & Path.GetFileNameWithoutExtension(oJob.File) & ".wav"
        IO.File.WriteAllBytes(oJob(0), {1, 2, 3})
        mJobs.Add(oJob(0))
        oJob.AcquiredFileCount = 2
        For i As Integer = 0 To 1
            oJob.AcquiredFile(i) = Main.gProduct.PathAudio & Path.GetFileNameWithoutExtension(oJob.File) & i & ".mp3"
            IO.File.WriteAllBytes(oJob.AcquiredFile(i), {4, 5})
            mJobs.Add(oJob.AcquiredFile(i))
        Next
        Dim sDest As String = Support.NewFolder() & "/"
        Assert.True(SelectJob(mFrm, oJob.File))
        NoFault(Click(mFrm, "Export", Sub(f)
                                          If TypeOf f Is LinksExport Then FollowLink(f, "Export Jobs") : f.Close() : Return
                                          If TypeOf f IsNot ExportExportJob Then PressButton(f, "No") : Return
                                          With CType(f, ExportExportJob)
                                              .txtDestination.Text = sDest
                                              ClickRow(.grd, oJob.File)
                                              .btnCopy.PerformClick()
                                              WaitFor(Function() Directory.GetFiles(sDest).Any)
                                              .Close()
                                          End With
                                      End Sub))
        Assert.StartsWith("EXPORT.", Path.GetFileName(Directory.GetFiles(sDest).Single))

        Dim sText As String = IO.File.ReadAllText(oJob.RichTextFile)
        NoFault(Click(mFrm, "Delete"))
        Assert.False(Listed(mFrm, oJob.File) OrElse IO.File.Exists(oJob.RichTextFile) OrElse IO.File.Exists(oJob(0)))

        Dim iSets As Integer = -1, sShown As String = "", sReplaced As String = Nothing, sAnswer As String = "Cancel"
        Dim lStart As Long = LogLength()
        Dim import As Action = Sub() NoFault(Click(mFrm, "Import", Sub(f)
                                          If TypeOf f Is LinksImport Then FollowLink(f, "Import Jobs") : f.Close() : Return
                                          If TypeOf f Is ViewImport Then sShown = CType(f, ViewImport).lblTitle.Text
                                          If TypeOf f Is FilesDisplay Then sReplaced = f.Text & ": " & String.Join(", ", CType(CType(f.Controls.Find("grd", True)(0), Infragistics.Win.UltraWinGrid.UltraGrid).DataSource, DisplayedFile()).Select(Function(d) d.DisplayName)) : PressButton(f, sAnswer) : Return
                                          If TypeOf f IsNot ImportJobsExported Then PressButton(f, If(TypeOf f Is ViewImport, "Yes", "OK")) : Return
                                          With CType(f, ImportJobsExported)
                                              .txtSource.Text = sDest
                                              iSets = .grd.Rows.Count
                                              .grd.Rows(0).Selected = True
                                              .btnImport.PerformClick()
                                              .Close()
                                          End With
                                      End Sub))
        import()
        Assert.Equal(1, iSets)
        Assert.Equal(msTitle, sShown)
        Assert.Empty(LogSince(lStart, "Unzip"))
        Assert.True(Listed(mFrm, oJob.File))
        Dim sTextFile As String = Reread(oJob.File).RichTextFile
        Assert.Equal(sText, IO.File.ReadAllText(sTextFile))
        Assert.Equal({1, 2, 3}, IO.File.ReadAllBytes(Reread(oJob.File)(0)))

        ' Imported once more over the job itself, the files it would replace are listed, and
        ' Cancel leaves the local text as it was.
        IO.File.WriteAllText(sTextFile, "{\rtf1 edited}")
        import()
        Assert.StartsWith("Files Found On Hard Drive With Same Name As Import Files: ", sReplaced)
        Assert.Contains(msTitle, sReplaced)
        Assert.Equal("{\rtf1 edited}", IO.File.ReadAllText(sTextFile))

        ' Answered No, the export's files come in renamed: the renamed job names its own renamed
        ' transcript, which holds the imported text, and the local text stays as it was.
        sAnswer = "No"
        import()
        Dim oCopy As Job = Reread(Win32API.ActualPath(Path.ChangeExtension(oJob.File, Nothing) & "-1.JOB"))
        mJobs.AddRange({oCopy.File, oCopy.RichTextFile, oCopy(0), oCopy.AcquiredFile(0), oCopy.AcquiredFile(1)})
        Assert.EndsWith("-1.RTF", oCopy.RichTextFile, StringComparison.OrdinalIgnoreCase)
        Assert.EndsWith("1-1.MP3", oCopy.AcquiredFile(1), StringComparison.OrdinalIgnoreCase)
        Assert.Equal(sText, IO.File.ReadAllText(oCopy.RichTextFile))
        Assert.Equal("{\rtf1 edited}", IO.File.ReadAllText(sTextFile))
    End Sub

    ''' <summary>
    ''' The set that Job Archive writes, taken as Import Jobs takes a set from its folder, puts the
    ''' job and its case back into a data root that lacks them, in its own History and Case folders,
    ''' with the transcript and the stream that the job names, and makes no ARCHIVE folder there.
    ''' </summary>
    <Fact>
    Public Sub JobArchiveImported()
        Dim oJob As Job = NewJobWithText()
        Dim oCase As New ASCase(Main.CreateCase(False, msTitle))
        oJob.CaseFile = oCase.File
        oJob.StreamFile = Path.ChangeExtension(oJob.File, "stream")
        IO.File.WriteAllText(oJob.StreamFile, "stream")
        mJobs.AddRange({oCase.File, oJob.StreamFile})
        Dim sFile As String = Main.gProduct.PathHistory & Path.GetFileName(oJob.File)
        IO.File.Move(oJob.File, sFile)
        Dim sDest As String = JobArchive(sFile, "")
        IO.File.Delete(sFile)
        IO.File.Delete(oCase.File)
        Using frm As New ImportJobsExported
            Dim oSet As New JobSetCopied(Directory.GetDirectories(sDest).Single, JobSet.SetType.Archive, frm.Status)
            oSet.Extract(False, False, False, False)
        End Using
        Assert.Empty(Directory.GetDirectories(Main.gProduct.PathData, "ARCHIVE.*", SearchOption.AllDirectories))
        Assert.True(IO.File.Exists(sFile), sFile)
        Assert.True(IO.File.Exists(oCase.File), oCase.File)
        oJob = Reread(sFile)
        Assert.True(IO.File.Exists(oJob.RichTextFile), oJob.RichTextFile)
        Assert.True(IO.File.Exists(oJob.StreamFile), oJob.StreamFile)
    End Sub

    ''' <summary>
    ''' Export Styles zips a style into the destination; once the style is deleted, Import Styles
    ''' from the Import window lists that zip and the zip helper puts the style back with its title,
    ''' making no folder outside the data root (beside the program or at the file system's root).
    ''' </summary>
    <Fact>
    Public Sub ExportAndImportStyles()
        Dim sFile As String = Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style", Nothing, "", "", "")
        mJobs.Add(sFile)
        Dim oStyle As New Style(sFile) With {.Title = msTitle}
        Dim sDest As String = Support.NewFolder() & "/"
        NoFault(Click(mFrm, "Export", Sub(f)
                                          If TypeOf f Is LinksExport Then FollowLink(f, "Export Styles") : f.Close() : Return
                                          If TypeOf f IsNot ExportStyle Then PressButton(f, "No") : Return
                                          With CType(f, ExportStyle)
                                              .txtDestination.Text = sDest
                                              ClickRow(.grd, sFile)
                                              .btnCopy.PerformClick()
                                              WaitFor(Function() Directory.GetFiles(sDest).Any)
                                              .Close()
                                          End With
                                      End Sub))
        IO.File.Delete(sFile)

        Dim iSets As Integer = -1
        NoFault(Click(mFrm, "Import", Sub(f)
                                          If TypeOf f Is LinksImport Then FollowLink(f, "Import Styles") : f.Close() : Return
                                          If TypeOf f IsNot ImportStyle Then PressButton(f, "OK") : Return
                                          With CType(f, ImportStyle)
                                              .txtSource.Text = sDest
                                              iSets = .grd.Rows.Count
                                              .grd.Rows(0).Selected = True
                                              .btnImport.PerformClick()
                                              .Close()
                                          End With
                                      End Sub))
        Assert.Equal(1, iSets)
        Assert.False(Directory.Exists("C:/USR") OrElse Directory.Exists("/USR"))
        Main.gMemory.Free()
        Assert.Equal(msTitle, New Style(sFile).Title)
    End Sub

    ''' <summary>
    ''' The version 6 import reads a style's speaker codes: a bold name whose stop codes are only
    ''' the closing brace gives a bold style with nothing after it.
    ''' </summary>
    <Fact>
    Public Sub SpeechCat6ImportTakesStopCodesOfOnlyABrace()
        Dim sFile As String = Utils.UniqueNewFileName(Main.gProduct.PathStyle, "style", Nothing, "", "", "")
        mJobs.Add(sFile)
        Dim oStyle As New Style(sFile)
        Using frm As New SpeechCat6Import
            GetType(SpeechCat6Import).GetMethod("ParseRtfCodes", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {"{\b ", "}", oStyle, Style.SCATRtfType.Speaker})
        End Using
        Assert.True(oStyle.UseBoldByType(Style.SCATRtfType.Speaker))
        Assert.False(oStyle.UseSymbolFollowingByType(Style.SCATRtfType.Speaker))
    End Sub

    ''' <summary>
    ''' Import Speaker/Untrans for the job, untranslates only, over the existing entries: the job's
    ''' untranslates are the imported ones alone, and its speakers stay.
    ''' </summary>
    <Fact>
    Public Sub ImportUntranslatesOnlyKeepsTheSpeakers()
        Dim oJob As Job = NewJob()
        oJob.Speakers(0) = "THE WITNESS"
        oJob.Untranslates(3) = "OLD"
        Assert.True(SelectJob(mFrm, oJob.File))
        NoFault(Click(mFrm, "Import", Sub(f)
                                          If TypeOf f Is LinksImport Then FollowLink(f, "Import Speaker/Untrans") : f.Close() : Return
                                          If TypeOf f IsNot SpeakerUntransImportExport Then PressButton(f, "OK") : Return
                                          With CType(f, SpeakerUntransImportExport)
                                              .ImportUntrans.Items.Add("1|OBJECTION")
                                              .rbtnImportUntransOnly.Checked = True
                                              .chkOverwriteExistingEntries.Checked = True
                                              .btnComplete.PerformClick()
                                          End With
                                      End Sub))
        Assert.Equal("THE WITNESS", Reread(oJob.File).Speakers(0))
        Assert.Equal("OBJECTION", Reread(oJob.File).Untranslates(1))
        Assert.Equal("", Reread(oJob.File).Untranslates(3))
    End Sub

    ''' <summary>Restore Options answered No restores nothing, and the program keeps running.</summary>
    <Fact>
    Public Sub RestoreOptionsAnsweredNo()
        Directory.CreateDirectory(Main.DataPathRoot() & "SettingsBackup")
        Dim sAsked As String = Nothing
        NoFault(Click(mFrm, "Import", Sub(f)
                                          If TypeOf f Is LinksImport Then FollowLink(f, "Restore Options") : f.Close() : Return
                                          sAsked = f.Text
                                          PressButton(f, "No")
                                      End Sub))
        Assert.Equal("Are You Sure You Want To Replace Files?", sAsked)
    End Sub

    ''' <summary>
    ''' Backup System zips the data folder into the destination, but for its log and its Temp and
    ''' Backup folders; once a file it holds is changed, Restore System lists that backup with its
    ''' created time and puts the file back, and what it replaced is kept in its own Backup folder.
    ''' </summary>
    <Fact>
    Public Sub BackupAndRestoreSystem()
        Dim sIni As String = Main.gProduct.FileApplicationINI
        Dim sDest As String = Support.NewFolder() & "/"
        IO.File.WriteAllText(Main.gProduct.PathBackup & "Left.out", "")
        NoFault(Click(mFrm, "Export", Sub(f)
                                          If TypeOf f Is LinksExport Then FollowLink(f, "Backup System") : f.Close() : Return
                                          If TypeOf f IsNot Backup Then PressButton(f, "OK") : Return
                                          With CType(f, Backup)
                                              .txtDestination.Text = sDest
                                              .btnBackup.PerformClick()
                                              WaitFor(Function() .btnBackup.Enabled)
                                              .Close()
                                          End With
                                      End Sub))
        Dim sZip As String = Directory.GetFiles(sDest).Single
        Assert.StartsWith("BACKUP.", Path.GetFileName(sZip))
        Using zip As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(sZip)
            Assert.DoesNotContain(zip.Entries, Function(e) e.FullName.ToUpper.EndsWith("/AS.LOG") OrElse
                                      e.FullName.ToUpper.Contains("/TEMP/") OrElse e.FullName.ToUpper.Contains("/BACKUP/"))
        End Using

        IO.File.AppendAllText(sIni, "; changed" & vbCrLf)
        Dim sCreated As String = Nothing
        NoFault(Click(mFrm, "Import", Sub(f)
                                          If TypeOf f Is LinksImport Then FollowLink(f, "Restore System") : f.Close() : Return
                                          If TypeOf f IsNot ImportJobsSystemBackup Then PressButton(f, "OK") : Return
                                          With CType(f, ImportJobsSystemBackup)
                                              .txtSource.Text = sDest
                                              sCreated = .grd.Rows(0).Cells("Created").Text
                                              .grd.Rows(0).Selected = True
                                              .btnImport.PerformClick()
                                              .Close()
                                          End With
                                      End Sub))
        Assert.False(String.IsNullOrEmpty(sCreated))
        Assert.DoesNotContain("; changed", IO.File.ReadAllText(sIni))
        Dim sKept As String = Directory.GetDirectories(Main.gProduct.PathBackup).Max() & "/" & Path.GetFileName(sIni).ToUpper
        Assert.Contains("; changed", IO.File.ReadAllText(sKept))
    End Sub

End Class
