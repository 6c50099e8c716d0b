Imports System.Reflection

''' <summary>
''' What the Job Manager tests share: the program behind the licence gate with its Job Manager
''' shown, jobs the test makes in the job folders, a row selected in the list, a tool clicked
''' through the Job Manager's own handler, and the program's dialogs answered as they open.
''' </summary>
Friend Module JobManagerSupport

    ''' <summary>The globals for SpeechCATPro and the Job Manager that the program creates, shown.</summary>
    Public Function StartJobManager(Optional ByVal fGarrozoLite As Boolean = False) As JobMgr
        Support.EnsureLogger()
        Main.CreateGlobals(Not fGarrozoLite, False, False, False, False, fGarrozoLite)
        Main.gOptions.LoadAllJobs = True
        ' The installer makes the data folder's job folders; MakeDirs makes only the data folder.
        For Each sFolder As String In {Main.gProduct.PathJob, Main.gProduct.PathHistory, Main.gProduct.PathCourtroom}
            Utils.MakeDirs(sFolder)
        Next
        Dim frm As JobMgr = Main.CreateMainWindow()
        frm.Show()
        frm.Activate()
        Application.DoEvents()
        ' The list has the focus, as after a click in it.
        frm.grdFiles.Focus()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>A job with a unique title in the current job folder, as the program makes one.</summary>
    Public Function MakeJob(ByVal sTitle As String) As Job
        Dim oJob As New Job(False)
        oJob.Title = sTitle
        oJob.Status = Product.StatusNew
        Return oJob
    End Function

    ''' <summary>The list rescanned and the row of that job file alone selected; False when it isn't listed.</summary>
    Public Function SelectJob(ByVal frm As JobMgr, ByVal sFile As String) As Boolean
        Rescan(frm)
        Dim fFound As Boolean = False
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In frm.grdFiles.Rows
            Dim f As Boolean = SameFile(row.Cells("File").Text, sFile)
            row.Selected = f
            If f Then frm.grdFiles.ActiveRow = row : fFound = True
        Next
        Return fFound
    End Function

    ''' <summary>The row of that job file alone selected in a dialog's grid, as a click on it selects it.</summary>
    Public Sub ClickRow(ByVal grd As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal sFile As String)
        For Each r As DataGridViewRow In CType(grd, DataGridView).Rows
            ' The row clicked becomes the current one too, so the grid's own first selection can't take its place.
            If SameFile(CType(r.Tag, Infragistics.Win.UltraWinGrid.UltraGridRow).Cells("File").Text, sFile) Then CType(grd, DataGridView).CurrentCell = r.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        Next
        For Each r As DataGridViewRow In CType(grd, DataGridView).Rows
            r.Selected = SameFile(CType(r.Tag, Infragistics.Win.UltraWinGrid.UltraGridRow).Cells("File").Text, sFile)
        Next
    End Sub

    Public Function Listed(ByVal frm As JobMgr, ByVal sFile As String) As Boolean
        Rescan(frm)
        Return frm.grdFiles.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Any(
            Function(r) SameFile(r.Cells("File").Text, sFile))
    End Function

    ''' <summary>Nothing logged as a failure.</summary>
    Public Sub NoFault(ByVal sLogged As String)
        Assert.True(sLogged = "", sLogged)
    End Sub

    ''' <summary>The same file, whichever slashes the two paths use.</summary>
    Public Function SameFile(ByVal s1 As String, ByVal s2 As String) As Boolean
        Return String.Equals(s1.Replace("\", "/"), s2.Replace("\", "/"), StringComparison.OrdinalIgnoreCase)
    End Function

    Public Sub Rescan(ByVal frm As JobMgr)
        GetType(FileMgr).GetMethod("Gather", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)
    End Sub

    ''' <summary>
    ''' The tool clicked through the Job Manager's own dispatch (OnToolbarClick with the key),
    ''' while each window the job opens is handed to answer, once, as it shows. What the handler
    ''' logged as a failure of this key comes back (empty when none).
    ''' </summary>
    Public Function Click(ByVal frm As JobMgr, ByVal sKey As String, Optional ByVal answer As Action(Of Form) = Nothing) As String
        Dim lLogStart As Long = LogLength()
        Using New Answerer(frm, answer)
            GetType(JobMgr).GetMethod("OnToolbarClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {sKey})
            Application.DoEvents()
        End Using
        Return LogSince(lLogStart)
    End Function

    ''' <summary>Runs a job of the Job Manager's with the answerer, for what isn't a tool key (New).</summary>
    Public Function Run(ByVal frm As JobMgr, ByVal job As Action, Optional ByVal answer As Action(Of Form) = Nothing) As String
        Dim lLogStart As Long = LogLength()
        Using New Answerer(frm, answer)
            job()
            Application.DoEvents()
        End Using
        Return LogSince(lLogStart)
    End Function

    ''' <summary>Answers a message box: the button with that caption is pressed.</summary>
    Public Function Press(ByVal sCaption As String) As Action(Of Form)
        Return Sub(f) PressButton(f, sCaption)
    End Function

    Public Sub PressButton(ByVal f As Form, ByVal sCaption As String)
        Dim btn As Button = AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = sCaption)
        If btn IsNot Nothing Then btn.PerformClick() Else f.Close()
    End Sub

    ''' <summary>Clicks the middle of the link of a Links window (Import, Export) whose text starts with sText, as the mouse does.</summary>
    ''' <summary>Show Files' tool of the key clicked, as its toolbar's click handler takes it.</summary>
    Public Sub ClickShowFilesTool(ByVal f As ShowFiles, ByVal sKey As String)
        GetType(ShowFiles).GetMethod("UltraToolbarsManager_ToolClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f,
            {f.UltraToolbarsManager, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(f.UltraToolbarsManager.Tools(sKey))})
    End Sub

    Public Sub FollowLink(ByVal f As Form, ByVal sText As String)
        Dim lnk As LinkLabel = AllControls(f).OfType(Of LinkLabel).First(Function(l) l.Text.StartsWith(sText))
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, lnk.Width \ 2, lnk.Height \ 2, 0)
        For Each sEvent As String In {"OnMouseDown", "OnMouseUp"}
            GetType(LinkLabel).GetMethod(sEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lnk, {e})
        Next
    End Sub

    ''' <summary>Lets the program run until the condition holds, 10 seconds at most.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition() OrElse watch.Elapsed.TotalSeconds > 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Public Sub Close(ByVal frm As JobMgr)
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse.ToArray
            f.Close()
        Next
        frm.Dispose()
    End Sub

    Public Function LogLength() As Long
        Return If(IO.File.Exists(Main.gLogger.fName), New FileInfo(Main.gLogger.fName).Length, 0)
    End Function

    ''' <summary>The failures logged since lStart by the class sClass.</summary>
    Public Function LogSince(ByVal lStart As Long, Optional ByVal sClass As String = "JobMgr") As String
        Using fs As New FileStream(Main.gLogger.fName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            fs.Seek(Math.Min(lStart, fs.Length), SeekOrigin.Begin)
            Dim s As String = New StreamReader(fs).ReadToEnd()
            Return String.Join(vbLf, s.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.Contains("Exception") AndAlso l.Contains("In Class: " & sClass)))
        End Using
    End Function

    ''' <summary>
    ''' A timer that hands each new window to the test's answer once (a message box with no answer
    ''' is answered Yes), and closes any window still open after 15 seconds, so no test hangs.
    ''' </summary>
    Private Class Answerer
        Implements IDisposable
        Private ReadOnly mTimer As New Timer With {.Interval = 150}
        Private ReadOnly mSeen As New HashSet(Of Form)
        Private ReadOnly mWatch As Stopwatch = Stopwatch.StartNew()

        Public Sub New(ByVal frmMain As Form, ByVal answer As Action(Of Form))
            For Each f As Form In Application.OpenForms
                mSeen.Add(f)
            Next
            AddHandler mTimer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                        If mWatch.Elapsed.TotalSeconds > 15 AndAlso f IsNot frmMain Then f.Close() : Continue For
                        If mSeen.Contains(f) OrElse Not f.Visible Then Continue For
                        mSeen.Add(f)
                        ' Answered from the message loop rather than this tick: a dialog that the
                        ' answer opens runs its own loop, in which the tick must come again.
                        Dim frm As Form = f
                        f.BeginInvoke(New Action(Sub() If answer IsNot Nothing Then answer(frm) Else PressButton(frm, "Yes")))
                    Next
                End Sub
            mTimer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mTimer.Dispose()
        End Sub
    End Class

End Module
