Imports System.Reflection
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

    <Fact>
    Public Sub ExitClosesTheJobManager()
        Dim frmSeen As JobMgr = Nothing
        RunTool("Exit", Sub(j) frmSeen = Application.OpenForms.OfType(Of JobMgr).First, Nothing, Nothing)
        Assert.True(frmSeen.IsDisposed OrElse Not frmSeen.Visible)
    End Sub

#Region " Helpers "

    ''' <summary>
    ''' The title each job was made with, given again to a job listed anew: the job file loses it
    ''' once the Job Manager has had the job as its active row (see the report).
    ''' </summary>
    Private msCloudLog As String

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
    ''' the tool. Every other window is handed to answer until done holds (or 20 s pass), then
    ''' all windows close and the program's start returns.
    ''' </summary>
    Private Sub RunTool(ByVal sTool As String, ByVal prepare As Action(Of Job), ByVal answer As Func(Of Form, Boolean),
                        ByVal done As Func(Of Boolean), Optional ByVal jobGiven As Job = Nothing, Optional ByVal sEdition As String = "SpeechCATPro")
        Dim fStarted, fClicked, fAnswering As Boolean
        Dim exSeen As Exception = Nothing
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Try
                    ' The shared speaker list may hold a duplicate that another run left; the start
                    ' then asks whether to review it, which is no part of these tools.
                    For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "Duplicate Speaker").ToArray
                        ClickButton(f, "No", False)
                    Next
                    Dim frm As JobMgr = Application.OpenForms.OfType(Of JobMgr).FirstOrDefault
                    If Not fStarted AndAlso frm IsNot Nothing AndAlso frm.Visible Then
                        fStarted = True
                        ' Clicked from the message loop rather than this tick, so that the tick
                        ' comes again while the tool's dialogs run.
                        frm.BeginInvoke(New Action(
                            Sub()
                                Try
                                    Dim job As Job = If(jobGiven, NewJob())
                                    job.Title = mTitles(job.File)
                                    If prepare IsNot Nothing Then prepare(job)
                                    GetType(FileMgr).GetMethod("AddFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {job.File})
                                    frm.grdFiles.ActiveRow = frm.grdFiles.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).First(
                                        Function(r) String.Equals(CStr(r.Cells("File").Value), job.File, StringComparison.OrdinalIgnoreCase))
                                    GetType(JobMgr).GetMethod("OnToolbarClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {sTool})
                                Catch ex As Exception
                                    exSeen = ex
                                End Try
                                fClicked = True
                            End Sub))
                    ElseIf fStarted AndAlso answer IsNot Nothing AndAlso Not fAnswering Then
                        fAnswering = True
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                            If TypeOf f IsNot JobMgr AndAlso f.Text <> "SpeechCAT Cloud" AndAlso f.Visible Then answer(f)
                        Next
                        fAnswering = False
                    End If
                Catch ex As Exception
                    exSeen = ex
                    fClicked = True
                End Try
                If (fClicked AndAlso (done Is Nothing OrElse exSeen IsNot Nothing OrElse done())) OrElse watch.Elapsed.TotalSeconds > 20 Then
                    For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "SpeechCAT Cloud")
                        msCloudLog = String.Join(vbLf, CType(f.Controls(0), ListBox).Items.Cast(Of Object))
                    Next
                    For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse.ToArray
                        f.Close()
                    Next
                End If
            End Sub
        ' The gate first, which the program passes before it starts (no registration is made here).
        Main.TermApp = True
        Main.ShowRegForm = False
        Main.CheckRegistration(New CmdLineArgs(Nothing), True)
        timer.Start()
        Try
            Main.StartProgram(sEdition = "SpeechCATPro", False, False, sEdition = "GarrozoPro", False, False, New CmdLineArgs(Nothing))
        Finally
            timer.Dispose()
        End Try
        If exSeen IsNot Nothing Then Throw New Exception("The tool's start failed", exSeen)
        Assert.True(fClicked, sTool & " was not clicked")
    End Sub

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
