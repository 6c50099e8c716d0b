''' <summary>
''' The Job Manager's jobs, each clicked through its own handler behind the licence gate on a
''' job the test makes, with the result seen in the job folders and the list.
''' </summary>
Public Class JobManagerTests
    Implements IDisposable

    Private ReadOnly mFrm As JobMgr
    Private ReadOnly msTitle As String = "JobMgrTest " & Guid.NewGuid.ToString("N").Substring(0, 8)
    Private ReadOnly mJobs As New List(Of String)

    Public Sub New()
        mFrm = JobManagerSupport.StartJobManager()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        JobManagerSupport.Close(mFrm)
        For Each sFile As String In mJobs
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

    Private Sub ShowTab(ByVal sKey As String)
        mFrm.UltraTabStripControl.SelectedTab = mFrm.UltraTabStripControl.Tabs(sKey)
        Application.DoEvents()
    End Sub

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

End Class
