Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports ClientMedia

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as its user does, CMMain.Main on a folder, and works its windows from a timer
''' on the same thread while Main runs. Each step returns False while it can't act yet and is tried
''' again; a step may open a modal window, which the next steps then work.
''' </summary>
Friend Module Start

    Private msRoot As String

    ''' <summary>
    ''' A new empty folder for one test; the program's log and CM.ini go into its "data" folder.
    ''' </summary>
    Public Function NewRoot() As String
        msRoot = Path.Combine(Path.GetTempPath(), "ClientMedia.Tests", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(msRoot)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(msRoot, "data"))
        Return msRoot
    End Function

    ''' <summary>
    ''' A copy of the sample case folder in a new root; returns the folder that holds Sample.cm.
    ''' </summary>
    Public Function SampleFolder() As String
        Dim sSample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "sample", "Sample.cm")
        Dim sCase As String = Path.Combine(NewRoot(), "Sample.cm")
        Directory.CreateDirectory(sCase)
        For Each sFile As String In Directory.GetFiles(sSample)
            IO.File.Copy(sFile, Path.Combine(sCase, Path.GetFileName(sFile)))
        Next
        Return msRoot
    End Function

    ''' <summary>
    ''' Replaces a line of the copied case's CM.JOB, which keeps its CRLF line endings.
    ''' </summary>
    Public Sub EditJob(ByVal sLine As String, ByVal sNewLine As String)
        Dim sJob As String = Path.Combine(msRoot, "Sample.cm", "CM.JOB")
        Dim sText As String = IO.File.ReadAllText(sJob)
        Assert.Contains(sLine & vbCrLf, sText)
        IO.File.WriteAllText(sJob, sText.Replace(sLine & vbCrLf, sNewLine & vbCrLf))
    End Sub

    Public Sub WriteCaseFile(ByVal sName As String, ByVal sText As String)
        IO.File.WriteAllText(Path.Combine(msRoot, "Sample.cm", sName), sText)
    End Sub

    ''' <summary>
    ''' The text of a file in the program's data folder, which may still be open for writing.
    ''' </summary>
    Public Function DataText(ByVal sName As String) As String
        Using sr As New StreamReader(New FileStream(Path.Combine(msRoot, "data", sName), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return sr.ReadToEnd
        End Using
    End Function

    Public Sub Run(ByVal sFolder As String, ByVal ParamArray steps() As Func(Of Boolean))
        Dim queue As New List(Of Func(Of Boolean))(steps)
        Dim failure As Exception = Nothing
        Dim fail As Action(Of Exception) =
            Sub(ex)
                If failure Is Nothing Then failure = ex
                queue.Clear()
                For Each frm As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
                    frm.Close()
                Next
            End Sub
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                If queue.Count = 0 Then Return
                Dim stepNow As Func(Of Boolean) = queue(0)
                Try
                    If stepNow() Then queue.Remove(stepNow)
                Catch ex As Exception
                    fail(ex)
                End Try
            End Sub
        ' A window that waits for its user when no step expects it is closed after a while.
        Dim marshal As New Control
        marshal.CreateControl()
        Dim watchdog As New Threading.Timer(
            Sub(state) marshal.BeginInvoke(New Action(Sub() fail(New TimeoutException("A window waited for its user.")))),
            Nothing, 30000, Threading.Timeout.Infinite)
        Dim sCurrent As String = Directory.GetCurrentDirectory()
        timer.Start()
        Try
            CMMain.Main(New String() {sFolder})
        Finally
            watchdog.Dispose()
            timer.Dispose()
            marshal.Dispose()
            Directory.SetCurrentDirectory(sCurrent)
            ' One program runs in this process after another: the log is let go as at an exit.
            If CMMain.gLogger IsNot Nothing Then CMMain.gLogger.Close()
        End Try
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
        Assert.True(queue.Count = 0, "The program ended before every step ran.")
    End Sub

    ''' <summary>
    ''' Does the action once the current step has returned, as a click that opens a modal window
    ''' does: the timer's steps then go on in that window.
    ''' </summary>
    Public Sub Later(ByVal ctl As Control, ByVal action As Action)
        ctl.BeginInvoke(action)
    End Sub

    ''' <summary>
    ''' A step on the viewer once it has loaded: its Load shows the wait cursor until it is done.
    ''' </summary>
    Public Function OnViewer(ByVal action As Action(Of MediaViewer)) As Func(Of Boolean)
        Return Function()
                   Dim v As MediaViewer = Shown(Of MediaViewer)()
                   If v Is Nothing OrElse v.Cursor IsNot Cursors.Default Then Return False
                   action(v)
                   Return True
               End Function
    End Function

    Public Function OnForm(Of T As Form)(ByVal action As Action(Of T)) As Func(Of Boolean)
        Return Function()
                   Dim frm As T = Shown(Of T)()
                   If frm Is Nothing Then Return False
                   action(frm)
                   Return True
               End Function
    End Function

    Public Function Shown(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).LastOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' Clicks the toolbar button with the caption, as the user does.
    ''' </summary>
    Public Sub ClickTool(ByVal frm As Form, ByVal sCaption As String)
        Dim item As ToolStripItem = ToolStrips(frm).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)) _
            .First(Function(i) i.Text = sCaption AndAlso i.Available)
        item.PerformClick()
    End Sub

    Public Function ToolCaptions(ByVal frm As Form) As List(Of String)
        Return ToolStrips(frm).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)).Where(Function(i) i.Available AndAlso i.Text <> "").Select(Function(i) i.Text).ToList
    End Function

    Private Function ToolStrips(ByVal ctl As Control) As IEnumerable(Of ToolStrip)
        Dim strips As IEnumerable(Of ToolStrip) = ctl.Controls.OfType(Of ToolStrip)()
        Return strips.Concat(ctl.Controls.Cast(Of Control).SelectMany(Function(c) ToolStrips(c)))
    End Function

    ''' <summary>
    ''' Raises a control's event as the user's action does, through its protected On method.
    ''' </summary>
    Public Sub Raise(ByVal ctl As Control, ByVal sOnMethod As String, ByVal e As EventArgs)
        ctl.GetType.GetMethod(sOnMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, New Object() {e})
    End Sub

End Module
