Imports Microsoft.Win32

''' <summary>
''' The Job Manager's cloud, support and help tools, each run as the program runs it: the program
''' started behind the licence gate, a job of the test's own selected in the grid, the tool's key
''' handed to OnToolbarClick, and the dialogs it opens answered from a timer.
''' </summary>
Public Class CloudTests
    Implements IDisposable

    Private ReadOnly msCloud As String = Support.NewFolder()

    Public Sub New()
        Support.EnsureLogger()
        Environment.SetEnvironmentVariable("SPEECHCAT_CLOUD", msCloud)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("SPEECHCAT_CLOUD", Nothing)
    End Sub

    ''' <summary>
    ''' About shows the edition and version; the machine details WMI gives are left out where it
    ''' fails, as under Mono, and the box still opens.
    ''' </summary>
    <Fact>
    Public Sub AboutShowsTheVersion()
        Dim sVersion As String = Nothing
        RunTool("About", Nothing,
                Function(f)
                    If TypeOf f IsNot About Then Return False
                    sVersion = CType(f, About).lblVersion.Text
                    f.Close()
                    Return True
                End Function, Function() sVersion IsNot Nothing)
        Assert.Equal(Main.gRegistration.ProductName & " " & Utils.ProductVersion(True), sVersion)
    End Sub

    ''' <summary>
    ''' Clear Registration, twice confirmed, removes the edition's stored registration and ends
    ''' the program; the next start meets the licence gate.
    ''' </summary>
    <Fact>
    Public Sub ClearRegistrationLeavesTheNextStartAtTheGate()
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\BririZo")
            key.SetValue("X", "00112233445566778899AABBCCDDEEFF")
            key.SetValue("7", "stored registration")
        End Using
        Dim iAnswered As Integer
        Try
            RunTool("Clear Registration", Nothing,
                    Function(f)
                        Dim fClicked As Boolean
                        If ClickButton(f, "Yes", fClicked) OrElse ClickButton(f, "OK", fClicked) Then iAnswered += 1
                        Return fClicked
                    End Function, Nothing, sEdition:="GarrozoPro")
            Assert.Equal(3, iAnswered)
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\BririZo")
                Assert.Null(key.GetValue("7"))
            End Using
            Main.TermApp = True
            Assert.False(Main.CheckRegistration(New CmdLineArgs(Nothing), True))
        Finally
            Registry.CurrentUser.DeleteSubKeyTree("Software\BririZo", False)
        End Try
    End Sub

    ''' <summary>
    ''' Give Permission starts DropboxPermissions.exe from the Dropbox folder beside the program,
    ''' which grants the companion the cloud folder.
    ''' </summary>
    <Fact>
    Public Sub GivePermissionGrantsTheCloud()
        GivePermission()
    End Sub

    ''' <summary>
    ''' Upload puts the job, archived, in the cloud folder the prompt names; Download, with the
    ''' job's transcript changed here since, brings the uploaded job back unchanged.
    ''' </summary>
    <Fact>
    Public Sub UploadThenDownloadBringsTheJobBackUnchanged()
        Dim job As Job = Nothing
        GivePermission()
        RunTool("Upload", Sub(j) job = j, AnswerFolder("Jobs"), Function() IO.File.Exists(CloudZip(job)))
        Assert.True(IO.File.Exists(CloudZip(job)), msCloudLog)
        Dim sText As String = IO.File.ReadAllText(job.RichTextFile)
        IO.File.WriteAllText(job.RichTextFile, "changed here")
        RunTool("Download", Nothing, AnswerFolder(Nothing), Function() IO.File.ReadAllText(job.RichTextFile) = sText, job)
        Assert.True(sText = IO.File.ReadAllText(job.RichTextFile), msCloudLog)
    End Sub

    ''' <summary>
    ''' New Download brings back, by its cloud folder and title, an uploaded job that is gone here:
    ''' its job file, titled, and its transcript unchanged.
    ''' </summary>
    <Fact>
    Public Sub NewDownloadBringsBackAJobThatIsGone()
        Dim job As Job = Nothing
        GivePermission()
        RunTool("Upload", Sub(j) job = j, AnswerFolder("Jobs"), Function() IO.File.Exists(CloudZip(job)))
        Dim sText As String = IO.File.ReadAllText(job.RichTextFile)
        IO.File.Delete(job.RichTextFile)
        IO.File.Delete(job.File)
        RunTool("New Download", Nothing, AnswerFolder("Jobs", mTitles(job.File)), Function() IO.File.Exists(job.RichTextFile))
        Assert.True(IO.File.Exists(job.File), msCloudLog)
        Assert.Contains("Title=" & mTitles(job.File), IO.File.ReadAllText(job.File))
        Assert.Equal(sText, IO.File.ReadAllText(job.RichTextFile))
    End Sub

    ''' <summary>Upload Transcript copies the job file and its transcript into the cloud folder, readable there.</summary>
    <Fact>
    Public Sub UploadTranscriptCopiesTheJobAndTranscript()
        Dim job As Job = Nothing
        Dim sFolder As String = Path.Combine(msCloud, "Transcripts")
        GivePermission()
        RunTool("Upload Transcript", Sub(j) job = j, AnswerFolder("Transcripts"),
                Function() IO.File.Exists(Path.Combine(sFolder, Path.GetFileName(job.RichTextFile))))
        Assert.True(IO.File.Exists(Path.Combine(sFolder, Path.GetFileName(job.File))), msCloudLog)
        Assert.Equal(IO.File.ReadAllText(job.RichTextFile), IO.File.ReadAllText(Path.Combine(sFolder, Path.GetFileName(job.RichTextFile))))
    End Sub

    ''' <summary>
    ''' Send Job To Support, sent, packs the job's files into a ForSupport archive in the temp
    ''' folder; Close, enabled again then, closes the window.
    ''' </summary>
    <Fact>
    Public Sub SendJobToSupportPacksTheJobsFiles()
        Dim job As Job = Nothing, fSent As Boolean, asNames As String() = Nothing
        RunTool("Send Job To Support", Sub(j) job = j,
                Function(f)
                    If TypeOf f IsNot SendToSupport Then Return False
                    If Not fSent Then Return ClickButton(f, "Send", fSent)
                    ' Close is enabled again once the archive is done.
                    If Not f.Controls.Find("btnCancel", True)(0).Enabled Then Return False
                    Dim sTemp As String = Main.gProduct.PathTemp
                    Dim sZip As String = If(Directory.Exists(sTemp), Directory.GetFiles(sTemp, "ForSupport-*").FirstOrDefault, Nothing)
                    If sZip Is Nothing Then Return False
                    Using zip As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(sZip)
                        asNames = zip.Entries.Select(Function(e) e.Name).ToArray
                    End Using
                    Return ClickButton(f, "Close", fSent)
                End Function, Nothing)
        Assert.Contains(Path.GetFileName(job.File), asNames)
        Assert.Contains(Path.GetFileName(job.RichTextFile), asNames)
    End Sub

    ''' <summary>
    ''' The web links start the browser as the program does (Process.Start with the address);
    ''' Mono can't start one here, and each link logs its own failure.
    ''' </summary>
    <Fact>
    Public Sub WebLinksLogWhereNoBrowserStarts()
        RunTool("www.bririzo.com", Nothing, Nothing, Nothing)
        Assert.Contains("In Function: www.bririzo.com Redirect, In Class: JobMgr", msLogged)
        RunTool("BririZo Forum", Nothing, Nothing, Nothing)
        Assert.Contains("In Function: Bririzo Forum Redirect, In Class: JobMgr", msLogged)
    End Sub

    ''' <summary>
    ''' Manual starts the first browser listed (xdg-open here) with the help file; with none listed
    ''' it hands the file to the shell, which Mono can't start, and logs that.
    ''' </summary>
    <Fact>
    Public Sub ManualStartsTheBrowserWithTheHelpFile()
        RunTool("Manual", Nothing, Nothing, Nothing)
        Assert.Equal(Utils.WebBrowserList.Count = 0, msLogged.Contains("In Function: Manual, In Class: UtilitiesWithDependencies"))
    End Sub

    ''' <summary>
    ''' Email Log File To Support copies the log to C:\AS.LOG, tells the user to attach it, and
    ''' starts the mail program with the mailto address; Mono can't, and the Job Manager logs that.
    ''' </summary>
    <Fact>
    Public Sub EmailLogFileToSupportTriesTheMailProgram()
        RunTool("Email Log File To Support", Nothing, Nothing, Nothing)
        Assert.DoesNotContain("SafeCopyFile", msLogged)
        Assert.Contains("In Function: OnToolbarClick Email Log File To Support, In Class: JobMgr", msLogged)
    End Sub

    ''' <summary>
    ''' USB Sleep Settings opens its PDF in the PDF program; where it can't be started, as under
    ''' Mono, the failure is logged and a message box says so.
    ''' </summary>
    <Fact>
    Public Sub UsbSleepSettingsSaysWhereThePdfCannotOpen()
        Dim fAnswered As Boolean
        RunTool("USB Sleep Settings", Nothing, Function(f) ClickButton(f, "OK", fAnswered), Function() fAnswered)
        Assert.True(fAnswered)
        Assert.Contains("In Function: UsbSleepSettings, In Class: JobMgr", msLogged)
    End Sub

#Region " Helpers "

    ''' <summary>The lines the companion window showed at the end of the run.</summary>
    Private msCloudLog As String

    ''' <summary>What the program logged from the tool's click on.</summary>
    Private msLogged As String

    ''' <summary>
    ''' The title each job was made with, given again to a job listed anew: the job file loses it
    ''' once the Job Manager, closing, commits its grid's edit cell (see the report).
    ''' </summary>
    Private Shared ReadOnly mTitles As New Dictionary(Of String, String)

    ''' <summary>Clicks the button of a message box or dialog that reads sText.</summary>
    Private Shared Function ClickButton(ByVal ctl As Control, ByVal sText As String, ByRef fClicked As Boolean) As Boolean
        For Each c As Control In ctl.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = sText Then
                CType(c, Button).PerformClick()
                fClicked = True
                Return True
            End If
            If ClickButton(c, sText, fClicked) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Starts the program as sEdition and, once the Job Manager shows, makes a job (or takes
    ''' jobGiven) with a transcript, lists and selects it, lets prepare change it, and clicks
    ''' the tool. Every other window is handed to answer until done holds, then all windows
    ''' close and the program's start returns.
    ''' </summary>
    Private Sub RunTool(ByVal sTool As String, ByVal prepare As Action(Of Job), ByVal answer As Func(Of Form, Boolean),
                        ByVal done As Func(Of Boolean), Optional ByVal jobGiven As Job = Nothing, Optional ByVal sEdition As String = "SpeechCATPro")
        Dim fAnswering As Boolean
        Dim sLog As String = Path.Combine(msCloud, "Tool.log"), logProgram As LoggerWithDependencies = Nothing
        ' The gate first, which the program passes before it starts (no registration is made here).
        Main.CheckRegistration(New CmdLineArgs(Nothing), True)
        Dim run As JobRun = TranscriptJobs.RunTool(sTool,
            Sub(s, frm)
                Dim job As Job = If(jobGiven, NewJob())
                job.Title = mTitles(job.File)
                If prepare IsNot Nothing Then prepare(job)
                TranscriptJobs.ListJob(frm, job.File)
                ' The program logs into a file of the test's own from the click on.
                logProgram = Main.gLogger
                Main.gLogger = New LoggerWithDependencies(sLog, False)
            End Sub,
            If(answer Is Nothing, Nothing,
               Function(f)
                   ' Not again while an answer runs: a dialog it opens runs the tick again.
                   If fAnswering Then Return False
                   fAnswering = True
                   answer(f)
                   fAnswering = False
                   Return False
               End Function),
            "",
            Function()
                For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "SpeechCAT Cloud")
                    msCloudLog = String.Join(vbLf, CType(f.Controls(0), ListBox).Items.Cast(Of Object))
                Next
                Return done Is Nothing OrElse done()
            End Function, sEdition)
        If logProgram IsNot Nothing Then
            Main.gLogger.Close()
            Main.gLogger = logProgram
            msLogged = IO.File.ReadAllText(sLog)
        End If
        If run.Failure IsNot Nothing Then Throw New Exception("The tool's start failed", run.Failure)
        Assert.True(run.Status IsNot Nothing, sTool & " was not clicked")
    End Sub

    ''' <summary>
    ''' Give Permission, which a user runs before the first upload, until the companion is granted
    ''' the cloud folder.
    ''' </summary>
    Private Sub GivePermission()
        Dim sGrant As String = Path.Combine(msCloud, ".permission")
        RunTool("Give Permission", Nothing, Nothing, Function() IO.File.Exists(sGrant))
        Assert.True(IO.File.Exists(sGrant), Main.gProduct.PathBinary)
    End Sub

    ''' <summary>
    ''' Answers the cloud prompt: the folder (Nothing keeps the one shown) and, in New Download's,
    ''' the job's title, then OK.
    ''' </summary>
    Private Function AnswerFolder(ByVal sFolder As String, Optional ByVal sJob As String = Nothing) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim txt As Control() = f.Controls.Find("txtFolderName", True)
                   If txt.Length = 0 Then Return False
                   If sFolder IsNot Nothing Then txt(0).Text = sFolder
                   If sJob IsNot Nothing Then f.Controls.Find("txtJobName", True)(0).Text = sJob
                   Return ClickButton(f, "OK", False)
               End Function
    End Function

    Private Function CloudZip(ByVal job As Job) As String
        Return Path.Combine(msCloud, "Jobs", "CLOUD." & mTitles(job.File) & ".zip")
    End Function

    ''' <summary>A new job in the job folder, with a title of its own and a transcript.</summary>
    Private Shared Function NewJob() As Job
        Dim job As New Job(False)
        job.Title = "Cloud" & Guid.NewGuid.ToString("N").Substring(0, 8)
        job.RichTextFile = Path.ChangeExtension(job.File, "rtf")
        IO.File.WriteAllText(job.RichTextFile, "{\rtf1 " & job.Title & " said so.}")
        mTitles(job.File) = job.Title
        Return job
    End Function

#End Region

End Class
