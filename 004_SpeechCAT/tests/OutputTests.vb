''' <summary>
''' Output: presenting a job with a transcript through Main.PresentJob as the Job Manager's Present
''' calls it, for each word processor kind, and the copy the Client Media Creator stages its case with.
''' </summary>
Public Class OutputTests
    Implements IDisposable

    Private ReadOnly mFolder As String
    Private ReadOnly mJobFile As String
    Private msPrompts As String = ""

    Public Sub New()
        Support.EnsureLogger()
        ' Behind the licence gate: the globals as the start builds them (for SpeechCAT Pro unless a
        ' start has built them already).
        If Main.gProduct Is Nothing Then Main.CreateGlobals(True, False, False, False, False, False)
        mFolder = Support.NewFolder()
        mJobFile = Path.Combine(mFolder, "output.job")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim oJob As New Job(mJobFile)
        If oJob.PresentFile.Length > 0 Then Utils.SafeDelete(oJob.PresentFile)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>
    ''' A job whose transcript holds the given text, with a style of its own for the word processor.
    ''' </summary>
    Private Function NewJob(ByVal sWordProcessor As String, ByVal sText As String) As Job
        Dim sRtf As String = Path.Combine(mFolder, "output.rtf")
        IO.File.WriteAllText(sRtf, "{\rtf1\ansi " & sText & "\par}")
        Dim oStyle As New Style(Path.Combine(mFolder, "output.sty"))
        oStyle.WordProcessor = sWordProcessor
        Dim oCase As New ASCase(Path.Combine(mFolder, "output.cas"))
        oCase.Title = "Output " & Guid.NewGuid.ToString("N")
        oCase.StyleFile = oStyle.File
        Dim oJob As New Job(mJobFile)
        oJob.CaseFile = oCase.File
        oJob.RichTextFile = sRtf
        Return New Job(mJobFile)
    End Function

    ''' <summary>
    ''' Closes any modal prompt (the layout prompt, a message) so that a wrong path fails, not hangs.
    ''' </summary>
    Private Function PresentAnsweringPrompts() As Boolean
        Dim timer As New Timer With {.Interval = 3000}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If f.Modal Then msPrompts &= f.GetType.Name & ":" & f.Text & ":" & String.Join("|", AllTexts(f)) & ";" : f.Close()
                                   Next
                               End Sub
        timer.Start()
        Try
            Return Main.PresentJob(mJobFile, Nothing, Nothing, Nothing)
        Finally
            timer.Dispose()
        End Try
    End Function

    Private Function AllTexts(ByVal c As Control) As IEnumerable(Of String)
        Return New String() {c.Text}.Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) AllTexts(x)))
    End Function

    <Fact>
    Public Sub PresentOtherWritesThePresentFileAndOpensTheWordProcessor()
        NewJob("Other", "Hello present")
        Dim sOpened As String = Path.Combine(mFolder, "opened.txt")
        Dim sScript As String = Path.Combine(mFolder, "editor.sh")
        IO.File.WriteAllText(sScript, "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > '" & sOpened & "'" & vbLf)
        Process.Start("chmod", "+x """ & sScript & """").WaitForExit()
        Dim oStyle As New Style(Path.Combine(mFolder, "output.sty"))
        oStyle.OtherWordProcessor = sScript

        Assert.True(PresentAnsweringPrompts(), msPrompts)

        Dim oJob As New Job(mJobFile)
        Assert.True(oJob.Presented)
        Assert.True(IO.File.Exists(oJob.PresentFile))
        Assert.Contains("Hello present", IO.File.ReadAllText(oJob.PresentFile))
        Dim watch As Stopwatch = Stopwatch.StartNew
        Do Until IO.File.Exists(sOpened) OrElse watch.Elapsed.TotalSeconds > 10
            Threading.Thread.Sleep(100)
        Loop
        Assert.Equal(oJob.PresentFile, IO.File.ReadAllText(sOpened).Trim)
    End Sub

    ''' <summary>
    ''' Word present, early and late binding: the transcript's paragraphs go into the style's layout
    ''' in order, before its text, Word opens the present file and the job is presented. The
    ''' transcript ends without a \par, as the editor saves it: its last paragraph still ends before
    ''' the layout's first.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub PresentWordFillsTheLayout(ByVal fEarlyBinding As Boolean)
        Dim fSaved As Boolean = Main.gOptions.WordEarlyBinding
        Main.gOptions.WordEarlyBinding = fEarlyBinding
        Try
            IO.File.WriteAllText(NewJob("Word", "").RichTextFile, "{\rtf1\ansi Hello\par Word}")
            Dim sLayout As String = Path.Combine(mFolder, "layout.rtf")
            IO.File.WriteAllText(sLayout, "{\rtf1\ansi Caption\par}")
            Dim oStyle As New Style(Path.Combine(mFolder, "output.sty"))
            oStyle.Layout = sLayout

            Assert.True(PresentAnsweringPrompts(), msPrompts)

            Dim oJob As New Job(mJobFile)
            Assert.True(oJob.Presented)
            Dim oWord As Microsoft.Office.Interop.Word.Application = New Microsoft.Office.Interop.Word.Document().Application
            Assert.Contains(Path.GetFileName(oJob.PresentFile), oWord.Documents.Cast(Of Microsoft.Office.Interop.Word.Document).Select(Function(d) d.Name))
            Assert.Contains("Hello" & vbCr & "Word" & vbCr & "Caption", oWord.Documents.Open(oJob.PresentFile).Sections(1).Range.Text)
        Finally
            Main.gOptions.WordEarlyBinding = fSaved
        End Try
    End Sub

    ''' <summary>
    ''' A transcript of three sections presented into an RTF layout of three: each part of the text,
    ''' with its paragraphs in order, goes to its own section of the layout, with no prompt about the
    ''' layout, and the file written keeps the layout's section breaks and its page break.
    ''' </summary>
    <Fact>
    Public Sub PresentOfSeveralSectionsFillsEachSection()
        NewJob("Word", "Cover**SectionBreak**Body**PageBreak**More**SectionBreak**Index")
        Dim sLayout As String = Path.Combine(mFolder, "layout.rtf")
        IO.File.WriteAllText(sLayout, "{\rtf1\ansi One\par\sect Two\page Two on\par\sect Three\par}")
        Dim oStyle As New Style(Path.Combine(mFolder, "output.sty"))
        oStyle.Layout = sLayout

        Assert.True(PresentAnsweringPrompts(), msPrompts)

        Dim oJob As New Job(mJobFile)
        Dim oWord As New Microsoft.Office.Interop.Word.Document
        oWord.Application.Documents.Open(oJob.PresentFile)
        Dim oDoc As Microsoft.Office.Interop.Word.Document = oWord.Application.ActiveDocument
        Assert.Equal(3, oDoc.Sections.Count)
        Dim sPresented As String = IO.File.ReadAllText(oJob.PresentFile)
        Assert.DoesNotContain("Break**", sPresented)
        Assert.Matches("(?s)\\sect .*\\page .*\\sect ", sPresented)
        Assert.Contains("Two" & vbFormFeed & "Two on", oDoc.Sections(2).Range.Text)
        Dim asParts() As String = {"Cover", "Body" & vbFormFeed & "More", "Index"}
        For i As Integer = 1 To 3
            Assert.Single(asParts, Function(sPart) oDoc.Sections(i).Range.Text.Contains(sPart))
            Assert.Contains(asParts(i - 1), oDoc.Sections(i).Range.Text)
        Next
    End Sub

    ''' <summary>
    ''' WordPerfect present: the present file is written, and presenting again reopens it in
    ''' WordPerfect (through PerfectScript, which CreateObject makes).
    ''' </summary>
    <Fact>
    Public Sub PresentWordPerfectWritesAndReopensThePresentFile()
        NewJob("WordPerfect", "Hello WordPerfect")

        Assert.True(PresentAnsweringPrompts(), msPrompts)
        Dim oJob As New Job(mJobFile)
        Assert.True(oJob.Presented)
        Assert.Contains("Hello WordPerfect", IO.File.ReadAllText(oJob.PresentFile))

        Assert.True(PresentAnsweringPrompts(), msPrompts)
        Assert.Equal(oJob.PresentFile, New Job(mJobFile).PresentFile)
    End Sub

    ''' <summary>
    ''' Print Set present prints to a PDF printer driver, which this machine lacks: the print fails,
    ''' the user is told, and the job is left unpresented.
    ''' </summary>
    <Fact>
    Public Sub PresentPrintSetWithNoPdfPrinterReportsAndStaysUnpresented()
        NewJob("Word", "Printed text")
        Dim sPrintSet As String = Path.Combine(mFolder, "output.prs")
        IO.File.WriteAllText(sPrintSet, "[General]" & vbCrLf)
        Dim oStyle As New Style(Path.Combine(mFolder, "output.sty"))
        oStyle.PrintSetFile = sPrintSet

        Dim fPresented As Boolean
        Dim timer As New Timer With {.Interval = 3000}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If f.Modal Then msPrompts &= String.Join("|", AllTexts(f)) & ";" : f.Close()
                                   Next
                               End Sub
        timer.Start()
        Try
            fPresented = Main.PresentJob(mJobFile, Nothing, New TXTextControl.TextControl, New TXTextControl.TextControl)
        Finally
            timer.Dispose()
        End Try

        Assert.False(fPresented)
        ' The message box that tells of the failed print (its text is drawn, not a control's).
        Assert.Contains("SpeechCAT|OK;", msPrompts)
        Assert.False(New Job(mJobFile).Presented)
    End Sub

    ''' <summary>
    ''' A print set's page numbers that start at 5 still start at 5 when the print set is read again.
    ''' </summary>
    <Fact>
    Public Sub PrintSetKeepsThePageNumbersStartNumber()
        Dim sPrintSet As String = Path.Combine(mFolder, "numbers.prs")
        Dim oSet As New PrintSet(sPrintSet)
        oSet.FormatSection(PrintSet.FormatType.PageNumbers) = New FormatSectionPageNumbering() {New FormatSectionPageNumbering With {.StartNumber = 5}}
        oSet.SaveSections()

        Dim fsRead As FormatSectionPageNumbering = CType(New PrintSet(sPrintSet).FormatSection(PrintSet.FormatType.PageNumbers).Single, FormatSectionPageNumbering)
        Assert.Equal(5, fsRead.StartNumber)
    End Sub

    ''' <summary>
    ''' Deleting the first entry of an index page in its editor: the entry after it moves up with its
    ''' own page and line.
    ''' </summary>
    <Fact>
    Public Sub IndexPageEditorDeletesAnEntryAndKeepsTheNextOnesLine()
        Dim oJob As Job = NewJob("Word", "Indexed")
        For i As Integer = 0 To 1
            oJob.IndexName(1, i) = "Exhibit " & (i + 1).ToString
            oJob.IndexPage(1, i) = i + 1
            oJob.IndexLine(1, i) = 10 + i
        Next
        oJob.IndexCount(1) = 2
        Using frm As New IndexPageEditor(mJobFile, 1)
            frm.Show()
            Application.DoEvents()
            Dim grd As Infragistics.Win.UltraWinGrid.UltraGrid = CType(frm.Controls.Find("grd", True)(0), Infragistics.Win.UltraWinGrid.UltraGrid)
            grd.ActiveRow = grd.Rows(0)
            JobManagerSupport.Run(Nothing, Sub() GetType(IndexPageEditor).GetMethod("UltraToolbarsManager_ToolClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm,
                {frm.UltraToolbarsManager, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(frm.UltraToolbarsManager.Tools("Delete"))}))
        End Using

        Dim oRead As New Job(mJobFile)
        Assert.Equal(1, oRead.IndexCount(1))
        Assert.Equal("Exhibit 2", oRead.IndexName(1, 0))
        Assert.Equal(2, oRead.IndexPage(1, 0))
        Assert.Equal(11, oRead.IndexLine(1, 0))
    End Sub

    ''' <summary>
    ''' Generate Ascii File from the scope file, with page and line numbers, limited to two lines a
    ''' page: the file is written with each line numbered, the last one too, and the pages from the
    ''' starting page.
    ''' </summary>
    <Fact>
    Public Sub GenerateAsciiFileNumbersPagesAndLines()
        NewJob("Word", "First line\par Second line\par Third line\par Fourth line")
        Dim sAscii As String = Path.Combine(mFolder, "out.txt")
        Using frm As New GenerateASCIIFile(mJobFile)
            frm.Show()
            Application.DoEvents()
            frm.cboSource.SelectedIndex = 0
            frm.txtFileName.Text = sAscii
            frm.chkPageAndLineNumbers.Checked = True
            frm.chkLimitToLinesOnPage.Checked = True
            frm.txtMinimumLinesPerPage.Text = "2"
            frm.txtStartingPageNumber.Text = "5"
            frm.btnGo.PerformClick()
            frm.Close()
        End Using
        Assert.True(IO.File.Exists(sAscii))
        Dim sText As String = IO.File.ReadAllText(sAscii)
        ' Every line, the last one too, two a page, each numbered within its page; in this limited
        ' mode a page's number is written where that page ends and the next begins.
        Dim sNl As String = Environment.NewLine
        Assert.Equal(" 1" & vbTab & "First line" & sNl & " 2" & vbTab & "Second line" & sNl & "5" & sNl & " 1" & vbTab & "Third line" & sNl & " 2" & vbTab & "Fourth line" & sNl, sText)
    End Sub

    ''' <summary>
    ''' Generate Ascii File from a Word present file: a character that plain text can't hold is
    ''' dropped, the one after it kept, and Word is left without the document.
    ''' </summary>
    <Fact>
    Public Sub GenerateAsciiFileFromTheWordPresentFile()
        Dim sAscii As String = GenerateFromPresentFile("Word", "See 5", "{\rtf1\ansi See \'a75}")
        Assert.Contains("See 5", IO.File.ReadAllText(sAscii))
        Dim oWord As Microsoft.Office.Interop.Word.Application = New Microsoft.Office.Interop.Word.Document().Application
        Assert.DoesNotContain("present.rtf", oWord.Documents.Cast(Of Microsoft.Office.Interop.Word.Document).Select(Function(d) d.Name))
    End Sub

    ''' <summary>
    ''' Generate Ascii File from a WordPerfect present file whose last line has no paragraph mark:
    ''' that last line is written too.
    ''' </summary>
    <Fact>
    Public Sub GenerateAsciiFileFromTheWordPerfectPresentFileKeepsTheLastLine()
        Dim sAscii As String = GenerateFromPresentFile("WordPerfect", "Two lines", "{\rtf1\ansi One\par Two}")
        Assert.Equal({"01   One", "02   Two"}, IO.File.ReadAllLines(sAscii).Skip(1))
    End Sub

    ''' <summary>
    ''' Generate Ascii File from the present file, holding sRtf, of a new job on a style of the word
    ''' processor given; the ASCII file's path is returned.
    ''' </summary>
    Private Function GenerateFromPresentFile(ByVal sWordProcessor As String, ByVal sText As String, ByVal sRtf As String) As String
        NewJob(sWordProcessor, sText)
        Dim oJob As New Job(mJobFile)
        oJob.PresentFile = Path.Combine(mFolder, "present.rtf")
        IO.File.WriteAllText(oJob.PresentFile, sRtf)
        Dim sAscii As String = Path.Combine(mFolder, "present.txt")
        Using frm As New GenerateASCIIFile(mJobFile)
            frm.Show()
            Application.DoEvents()
            frm.cboSource.SelectedIndex = 1
            frm.txtFileName.Text = sAscii
            frm.btnGo.PerformClick()
            frm.Close()
        End Using
        Return sAscii
    End Function

    ''' <summary>
    ''' The Client Media Creator stages its case in the temp folder and copies it to the destination,
    ''' where it then looks for the Temp folder itself.
    ''' </summary>
    <Fact>
    Public Sub SafeCopyDirectoryPutsTheFolderItselfIntoTheDestination()
        Dim sSource As String = Path.Combine(mFolder, "Temp")
        Directory.CreateDirectory(Path.Combine(sSource, "Audio"))
        IO.File.WriteAllText(Path.Combine(sSource, "Audio", "a.wav"), "x")
        Dim sDestination As String = Path.Combine(mFolder, "Out")

        Assert.True(Utils.SafeCopyDirectory(sSource & Path.DirectorySeparatorChar, sDestination))

        Assert.True(IO.File.Exists(Path.Combine(sDestination, "Temp", "Audio", "a.wav")))
    End Sub

End Class

''' <summary>
''' The output jobs clicked through the Job Manager's own handler behind the licence gate, on a
''' presented job with a transcript that the test makes.
''' </summary>
Public Class OutputJobTests
    Implements IDisposable

    Private ReadOnly mFrm As JobMgr
    Private ReadOnly mFolder As String = Support.NewFolder()
    Private ReadOnly mJob As Job

    Public Sub New()
        mFrm = JobManagerSupport.StartJobManager()
        mJob = MakeJob("Output " & Guid.NewGuid.ToString("N").Substring(0, 8))
        Dim oStyle As New Style(Path.Combine(mFolder, "output.sty"))
        oStyle.WordProcessor = "Word"
        Dim oCase As New ASCase(Path.Combine(mFolder, "output.cas"))
        oCase.StyleFile = oStyle.File
        mJob.CaseFile = oCase.File
        mJob.RichTextFile = Path.Combine(mFolder, "output.rtf")
        IO.File.WriteAllText(mJob.RichTextFile, "{\rtf1\ansi The witness was sworn.\par}")
        mJob.PresentFile = Path.Combine(mFolder, "present.rtf")
        IO.File.Copy(mJob.RichTextFile, mJob.PresentFile)
        mJob.Presented = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        JobManagerSupport.Close(mFrm)
        Utils.SafeDelete(mJob.File)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>
    ''' The job as the Job Manager names it.
    ''' </summary>
    Private Function SelectedJob() As Job
        Dim sFile As String = Nothing
        Utils.GetSelectedValue(mFrm.grdFiles, "File", sFile, 0)
        Return New Job(sFile)
    End Function

    ''' <summary>
    ''' Present from the Job Manager, after its media controller prompt: the transcript put into the
    ''' style's layout in Word's present file, and the job presented.
    ''' </summary>
    <Fact>
    Public Sub PresentWritesThePresentFile()
        Dim oStyle As New Style(Path.Combine(mFolder, "output.sty"))
        oStyle.Layout = Path.Combine(mFolder, "layout.rtf")
        IO.File.WriteAllText(oStyle.Layout, "{\rtf1\ansi Caption\par}")
        mJob.Presented = False
        mJob.PresentFile = ""
        Assert.True(SelectJob(mFrm, mJob.File))
        NoFault(Click(mFrm, "Present", Press("OK")))
        Dim oJob As Job = SelectedJob()
        Assert.True(oJob.Presented)
        Dim sPresented As String = IO.File.ReadAllText(oJob.PresentFile)
        Utils.SafeDelete(oJob.PresentFile)
        Assert.Contains("Caption", sPresented)
        Assert.Contains("The witness was sworn.", sPresented)
    End Sub

    ''' <summary>The words of each minute of the job's word list, as the engine counts them.</summary>
    <Fact>
    Public Sub AnalysisShowsTheWordsOfEachMinute()
        mJob.ASWordListFile = Path.Combine(mFolder, "words.awl")
        IO.File.WriteAllText(mJob.ASWordListFile, "0 the" & vbTab & "400 witness" & vbLf & "61000 sworn" & vbLf)
        Dim sShown As String = Nothing
        Assert.True(SelectJob(mFrm, mJob.File))
        NoFault(Click(mFrm, "Analysis", Sub(f)
                                            If TypeOf f Is Analysis2 Then sShown = CType(f, Analysis2).txtHistogram.Text : f.Close() Else PressButton(f, "No")
                                        End Sub))
        Assert.Equal("Number of Minutes: 2|Words In Minute 1: 2|Words In Minute 2: 1|", sShown.Replace(vbCrLf, "|"))
    End Sub

    ''' <summary>
    ''' Export's Create Client Media: with no disc recorder the destination is the desktop, and the case
    ''' goes to the folder chosen instead, as a .CM folder that ClientMedia's own start opens.
    ''' </summary>
    <Fact>
    Public Sub ClientMediaCreatorWritesACaseThatClientMediaOpens()
        Dim sWave As String = Path.Combine(mFolder, "judge.wav")
        Audio.WriteWave(sWave, 8000, 1, 1, False)
        mJob.WaveFileCount = 1
        mJob.WaveFile(0) = sWave
        mJob.TrackName(0) = "Judge"
        Dim sAcquired As String = Path.Combine(mFolder, "exhibit.wav")
        Audio.WriteWave(sAcquired, 8000, 1, 1, False)
        mJob.AcquiredFileCount = 1
        mJob.AcquiredFile(0) = sAcquired
        Dim sOut As String = Path.Combine(mFolder, "out") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(sOut)
        Dim sDefault As String = Nothing
        Assert.True(SelectJob(mFrm, mJob.File))
        NoFault(Click(mFrm, "Export",
            Sub(f)
                If TypeOf f Is LinksExport Then
                    FollowLink(f, "Create Client Media")
                ElseIf TypeOf f Is ClientMediaCreator Then
                    Dim frm As ClientMediaCreator = CType(f, ClientMediaCreator)
                    sDefault = frm.txtDestination.Text
                    frm.txtDestination.Text = sOut
                    For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In CType(frm.Controls.Find("grdAudio", True)(0), Infragistics.Win.UltraWinGrid.UltraGrid).Rows
                        row.Cells("Use").Value = True
                    Next
                    f.BeginInvoke(Sub()
                                      frm.btnCreate.PerformClick()
                                      f.Close()
                                  End Sub)
                Else
                    f.Close()
                End If
            End Sub))
        Assert.Equal(Utils.AddTrailingSlash(Environment.GetFolderPath(Environment.SpecialFolder.Desktop)), sDefault)
        Dim sCase As String = sOut & Path.GetFileName(mJob.File) & ".CM"
        Assert.True(IO.File.Exists(Path.Combine(sCase, mJob.Title & ".rtf")))
        Assert.True(IO.File.Exists(Path.Combine(sCase, "judge.wav")))

        ' ClientMedia started on the folder, on a client's machine without the job's own files, finds
        ' the case and reads its CM.JOB, whose transcript and audio are the case's own copies.
        For Each sFile As String In {mJob.RichTextFile, mJob.PresentFile, sWave, sAcquired}
            IO.File.Delete(sFile)
        Next
        Dim sTitle As String = Nothing, sText As String = Nothing, sChannel As String = Nothing, iChannels As Integer
        Dim timer As New Timer With {.Interval = 50}
        Dim watch As Stopwatch = Stopwatch.StartNew
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If f.GetType.Name = "MediaViewer" AndAlso f.Visible AndAlso f.Cursor Is Cursors.Default Then sTitle = f.Text : sText = f.Controls.Find("txtWords", True)(0).Text : sChannel = f.Controls.Find("lblChannel", True)(0).Text : iChannels = CObj(f.Controls.Find("MediaController", True)(0)).ChannelCount
                                       ' The viewer once it has loaded the text and audio, its wait cursor gone (a message at once).
                                       If f.Modal AndAlso (f.GetType.Name <> "MediaViewer" OrElse (sText IsNot Nothing AndAlso sText.Contains("sworn")) OrElse watch.Elapsed.TotalSeconds > 10) Then f.Close()
                                   Next
                               End Sub
        Dim sCurrent As String = Directory.GetCurrentDirectory
        timer.Start()
        Try
            Reflection.Assembly.LoadFrom(Path.Combine(Path.GetDirectoryName(New Uri(GetType(OutputJobTests).Assembly.CodeBase).LocalPath), "ClientMedia.exe")).EntryPoint.Invoke(Nothing, {New String() {sOut}})
        Finally
            timer.Dispose()
            Directory.SetCurrentDirectory(sCurrent)
        End Try
        Assert.Equal(mJob.Title, sTitle)
        Assert.Contains("The witness was sworn.", sText)
        Assert.Equal("Judge", sChannel)
        Assert.Equal(2, iChannels)
    End Sub

    ''' <summary>Create Client Media for a job not yet presented: the program asks for a present, and opens nothing.</summary>
    <Fact>
    Public Sub ClientMediaCreatorAsksForAPresentFirst()
        mJob.Presented = False
        Dim fAsked As Boolean, fOpened As Boolean
        Assert.True(SelectJob(mFrm, mJob.File))
        NoFault(Click(mFrm, "Export",
            Sub(f)
                If TypeOf f Is LinksExport Then
                    FollowLink(f, "Create Client Media")
                ElseIf TypeOf f Is ClientMediaCreator Then
                    fOpened = True
                    f.Close()
                Else
                    fAsked = True
                    PressButton(f, "OK")
                End If
            End Sub))
        Assert.True(fAsked)
        Assert.False(fOpened)
    End Sub

    ''' <summary>
    ''' A new print set from Edit Print Sets: a format section of each kind added and named in its own
    ''' editor, and all five kept in the print set's file.
    ''' </summary>
    <Fact>
    Public Sub PrintSetEditorKeepsASectionOfEachKind()
        Dim sFile As String = Nothing
        NoFault(NewPrintSet(Function(frm) {frm.fsmPageNumbers, frm.fsmLineNumbers, frm.fsmImages, frm.fsmBorders, frm.fsmTextBlocks},
                            Sub(f)
                                ' A format section's editor: the section named after the editor.
                                f.Controls.Find("txtName", True)(0).Text = f.GetType.Name
                                CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                            End Sub, sFile))

        Try
            Dim oSet As New PrintSet(sFile)
            Assert.Equal({"FSPageNumbersEditor", "FSLineNumbersEditor", "FSImagesEditor", "FSBordersEditor", "FSTextBlocksEditor"},
                         {PrintSet.FormatType.PageNumbers, PrintSet.FormatType.LineNumbers, PrintSet.FormatType.Images, PrintSet.FormatType.Borders, PrintSet.FormatType.TextBlocks}.Select(Function(t) oSet.FormatSection(t).Single.Name))
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' A format section's editor given a number it can't read, OK pressed and then Cancel: the section
    ''' stays as it was, so the name typed before OK doesn't reach the print set's file.
    ''' </summary>
    <Theory>
    <InlineData(PrintSet.FormatType.PageNumbers, "txtStartNumber")>
    <InlineData(PrintSet.FormatType.Borders, "txtHeight")>
    <InlineData(PrintSet.FormatType.Images, "txtTop")>
    Public Sub PrintSetEditorSectionCancelledAfterAnUnreadNumberStaysAsItWas(ByVal type As PrintSet.FormatType, ByVal sBox As String)
        Dim sFile As String = Nothing
        NewPrintSet(Function(frm) {{frm.fsmPageNumbers, frm.fsmBorders, frm.fsmImages}.Single(Function(m) m.Type = type)},
                    Sub(f)
                        f.Controls.Find("txtName", True)(0).Text = "Changed"
                        f.Controls.Find(sBox, True)(0).Text = "abc"
                        CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                        CType(f.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                    End Sub, sFile)

        Try
            Assert.Equal("Untitled", New PrintSet(sFile).FormatSection(type).Single.Name)
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' A new print set from Edit Print Sets, under a title of its own: on the tab of each section
    ''' manager given, a section added and opened in its editor, where the step given acts; then OK.
    ''' Returns what was logged, and the print set's file in sFile.
    ''' </summary>
    Private Function NewPrintSet(ByVal managers As Func(Of PrintSetEditor, FormatSectionsManager()), ByVal editSection As Action(Of Form), ByRef sFile As String) As String
        Dim sTitle As String = "Output " & Guid.NewGuid.ToString("N")
        Dim sLogged As String = Click(mFrm, "Edit Print Sets",
            Sub(f)
                If TypeOf f Is PrintSetMgr Then
                    f.BeginInvoke(Sub()
                                      CType(f, PrintSetMgr).NewFile()
                                      f.Close()
                                  End Sub)
                ElseIf TypeOf f Is PrintSetEditor Then
                    Dim frm As PrintSetEditor = CType(f, PrintSetEditor)
                    frm.txtName.Text = sTitle
                    f.BeginInvoke(Sub()
                                      For Each fsm As FormatSectionsManager In managers(frm)
                                          frm.tab.SelectedTab = frm.tab.Tabs.Cast(Of Infragistics.Win.UltraWinTabControl.UltraTab).First(Function(t) t.TabPage Is fsm.Parent)
                                          fsm.btnAdd.PerformClick()
                                          fsm.btnEdit.PerformClick()
                                      Next
                                      frm.btnOK.PerformClick()
                                  End Sub)
                Else
                    editSection(f)
                End If
            End Sub)
        sFile = Directory.GetFiles(Main.gProduct.PathPrintSet).Single(Function(s) New PrintSet(s).Title = sTitle)
        Return sLogged
    End Function

    ''' <summary>The choice of a links window that starts with that text, clicked; the window closed after.</summary>
    Private Sub FollowLink(ByVal f As Form, ByVal sChoice As String)
        f.BeginInvoke(Sub()
                          JobManagerSupport.FollowLink(f, sChoice)
                          f.Close()
                      End Sub)
    End Sub

    ''' <summary>
    ''' Media Controller Audio Browse's choice that starts with sChoice, its dialog answered with
    ''' sPath as a user answers it: typed into the file dialog's name box, and Open; or, in the folder
    ''' dialog, My Computer's tree opened down to the folder, the folder clicked, and OK. What the
    ''' Media Controller then shows comes back: its caption, its channel count, the channel label it
    ''' shows and each audio channel's label (its button's tooltip); else the caption of the message
    ''' shown instead.
    ''' </summary>
    Private Function BrowseAudio(ByVal sChoice As String, ByVal sPath As String) As String()
        ' The file dialog starts in the folder it last used, the desktop here, which may be gone.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        Dim asShown() As String = {}
        NoFault(Click(mFrm, "Media Controller Audio Browse",
            Sub(f)
                If TypeOf f Is LinksMCAudio Then
                    FollowLink(f, sChoice)
                ElseIf TypeOf f Is OnlyMediaController Then
                    Dim mc As MediaController = CType(f, OnlyMediaController).MediaController
                    asShown = {f.Text, mc.ChannelCount.ToString, mc.lblChannel.Text}.Concat(
                        {mc.chk1, mc.chk2}.Take(mc.ChannelCount - 1).Select(Function(c) mc.ToolTip.GetToolTip(c))).ToArray
                    f.Close()
                Else
                    Dim cbo As ComboBox = Nothing, tv As TreeView = Nothing
                    ' Its controls may come a little after the dialog shows.
                    WaitFor(Function()
                                Dim lbl As Label = AllControls(f).OfType(Of Label).FirstOrDefault(Function(l) l.Text = "File name:")
                                cbo = AllControls(f).OfType(Of ComboBox).FirstOrDefault(Function(c) lbl IsNot Nothing AndAlso Math.Abs(c.Top - lbl.Top) < 10)
                                tv = AllControls(f).OfType(Of TreeView).FirstOrDefault
                                Return cbo IsNot Nothing OrElse tv IsNot Nothing
                            End Function)
                    If cbo IsNot Nothing Then
                        cbo.Text = sPath
                        PressButton(f, "Open")
                    ElseIf tv IsNot Nothing Then
                        ' Under Desktop, My Computer holds the file system's root, whose node is tagged "/".
                        Dim node As TreeNode = tv.Nodes(0)
                        For Each sName As String In {"My Computer", "/"}.Concat(sPath.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries))
                            node.Expand()
                            node = node.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = sName OrElse sName.Equals(n.Tag))
                        Next
                        tv.SelectedNode = node
                        PressButton(f, "OK")
                    Else
                        ' A message (a remembered folder that is gone, or no audio found) is answered OK.
                        asShown = {f.Text}
                        PressButton(f, "OK")
                    End If
                End If
            End Sub))
        Return asShown
    End Function

    ''' <summary>
    ''' Media Controller Audio Browse: a WAV file chosen in the file dialog plays in the media controller.
    ''' </summary>
    <Fact>
    Public Sub AudioBrowseOpensAChosenWaveInTheMediaController()
        Dim sWave As String = Path.Combine(mFolder, "witness.wav")
        Audio.WriteWave(sWave, 8000, 1, 2, False)
        ' The voice track's channel, and the file's.
        Assert.Equal({"Media Controller", "2", "File 1 (WITNESS.WAV)", "File 1 (WITNESS.WAV)"}, BrowseAudio("Use Audio From File", sWave))
    End Sub

    ''' <summary>
    ''' The job's two acquired WAVs written into the folder, each in its own name's case; the job
    ''' names them where they were before. Returns the files written.
    ''' </summary>
    Private Function AcquiredWaves(ByVal sFolder As String) As String()
        Directory.CreateDirectory(sFolder)
        Dim asNames() As String = {"Witness.wav", "Judge.wav"}
        Dim asWaves() As String = asNames.Select(Function(s) Path.Combine(sFolder, s)).ToArray
        mJob.AcquiredFileCount = 2
        For i As Integer = 0 To 1
            mJob.AcquiredFile(i) = Path.Combine(mFolder, asNames(i))
            Audio.WriteWave(asWaves(i), 8000, 1, 1, False)
            ' A folder is listed newest first: the witness first, as in the job.
            IO.File.SetLastWriteTime(asWaves(i), Date.Now.AddMinutes(-i))
        Next
        Return asWaves
    End Function

    ''' <summary>
    ''' The set that Audio Archive writes of the job's two acquired WAVs, laid out as
    ''' ExportArchive.CopyFiles lays it: ARCHIVE.&lt;name&gt;/ACQUIRE/. Returns the set's folder.
    ''' </summary>
    Private Function AudioArchiveSet() As String
        Dim sSet As String = Path.Combine(mFolder, "ARCHIVE.Output")
        AcquiredWaves(Path.Combine(sSet, "ACQUIRE"))
        Return sSet
    End Function

    ''' <summary>
    ''' Use Audio From File with the .job of a job moved to History, in the data root's History
    ''' folder: the job's acquired WAVs are opened from the data root's Acquire folder.
    ''' </summary>
    <Fact>
    Public Sub AudioBrowseOpensAHistoryJobsAcquiredWaves()
        Dim sJob As String = Path.Combine(Main.gProduct.PathHistory, Path.GetFileName(mJob.File))
        Dim asWaves() As String = AcquiredWaves(Main.gProduct.PathAcquire)
        IO.File.Copy(mJob.File, sJob)
        Try
            Assert.Equal({"Media Controller", "3", "File 1 (WITNESS.WAV)", "File 1 (WITNESS.WAV)", "File 2 (JUDGE.WAV)"}, BrowseAudio("Use Audio From File", sJob))
        Finally
            For Each sFile As String In asWaves.Concat({sJob})
                Utils.SafeDelete(sFile)
            Next
        End Try
    End Sub

    ''' <summary>Use Audio From SC 7 Archive with an Audio Archive set's folder opens the set's WAVs.</summary>
    <Fact>
    Public Sub AudioBrowseOpensTheWavesOfAnArchiveSet()
        Assert.Equal({"Media Controller", "3", "File 1 (WITNESS.WAV)", "File 1 (WITNESS.WAV)", "File 2 (JUDGE.WAV)"}, BrowseAudio("Use Audio From SC 7 Archive", AudioArchiveSet()))
    End Sub

    ''' <summary>
    ''' Each indexing job writes the configuration for the outside program (here a script that keeps
    ''' what it is handed) with the present file and the job's own output file, and starts it.
    ''' </summary>
    <Theory>
    <InlineData("Indexing / Condensing", "Indexing")>
    <InlineData("Indexing", "Indexing")>
    <InlineData("Condensing", "Compression")>
    Public Sub IndexingHandsTheOutsideProgramTheJobsConfiguration(ByVal sKey As String, ByVal sOperation As String)
        Dim sReceived As String = Path.Combine(mFolder, "received.xml")
        ' The program is handed the path as the code writes it, with Windows separators.
        Dim sProgram As String = Path.Combine(mFolder, "TranscriptCI.sh")
        IO.File.WriteAllText(sProgram, "#!/bin/sh" & vbLf & "cp ""$(echo ""$1"" | tr '\\' /)"" '" & sReceived & "'" & vbLf)
        Process.Start("chmod", "+x """ & sProgram & """").WaitForExit()
        Dim sSaved As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", mFolder)
        Try
            Dim sSettings As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CYRIDEX", "TranscriptCI")
            Directory.CreateDirectory(sSettings)
            Using fs As FileStream = IO.File.Create(Path.Combine(sSettings, "Configuration.xml"))
                Call New Xml.Serialization.XmlSerializer(GetType(List(Of EVDARIA.DocumentConfiguration.ConfigurationItem(Of String, String)))).Serialize(fs,
                    New List(Of EVDARIA.DocumentConfiguration.ConfigurationItem(Of String, String)) From {New EVDARIA.DocumentConfiguration.ConfigurationItem(Of String, String)("ApplicationExecutableLocation", sProgram)})
            End Using
            Assert.True(SelectJob(mFrm, mJob.File))
            NoFault(Click(mFrm, sKey))
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sSaved)
        End Try

        Dim watch As Stopwatch = Stopwatch.StartNew
        Do Until IO.File.Exists(sReceived) OrElse watch.Elapsed.TotalSeconds > 10
            Threading.Thread.Sleep(100)
        Loop
        Dim items As Dictionary(Of String, String) = New EVDARIA.DocumentConfiguration.DocumentConfigurationHelper().GetConfigurationListFromFile(sReceived).ToDictionary(Function(i) i.Key, Function(i) i.Value)
        Assert.Equal(sOperation, items("OperationType"))
        Assert.Equal(mJob.PresentFile, items("DocumentPath"))
        Dim oJob As Job = SelectedJob()
        Dim sOutput As String = If(sOperation = "Indexing", oJob.BookmarkedFile, oJob.CondensedFile)
        Assert.StartsWith(Main.gProduct.PathData, sOutput)
        Assert.Contains(sOutput, items.Values)
    End Sub

End Class
