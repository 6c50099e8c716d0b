Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The program's grid screens, opened from the Job Manager behind the licence gate: their
''' handlers of the grid's events run as the user edits a cell and as the code sets one.
''' </summary>
Public Class GridTests
    Implements IDisposable

    Private ReadOnly mFrm As JobMgr
    Private ReadOnly mJob As Job

    Public Sub New()
        mFrm = JobManagerSupport.StartJobManager()
        mJob = MakeJob("GridTest " & Guid.NewGuid.ToString("N").Substring(0, 8))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        JobManagerSupport.Close(mFrm)
        Utils.SafeDelete(mJob.File)
    End Sub

    Private Shared Function Grid(ByVal f As Form, ByVal sName As String) As UltraGrid
        Return CType(f.GetType.GetProperty(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f), UltraGrid)
    End Function

    ''' <summary>
    ''' Key Pad on a job, with key 0 set to "Speaker 2": the start of a speaker's name typed in
    ''' that key's text is completed by the grid's CellChange handler, which sets the cell's
    ''' value; the editor shows the whole name, and AfterCellUpdate stores it as the job's
    ''' speaker 2.
    ''' </summary>
    <Fact>
    Public Sub KeyPadCompletesASpeakersNameAndStoresItInTheJob()
        Dim sName As String = "GRIDTEST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        Dim sOldCommand As String = Main.gOptions.KeyPadCommand(0)
        Dim sOldText As String = Main.gOptions.KeyPadText(0)
        Main.gSpeakerInfo.Add(New SpeakerInformation With {.ShortName = sName}, True)
        Main.gSpeakerInfo.Dirty = False ' known to this run only, not saved to the data folder
        Try
            Main.gOptions.KeyPadCommand(0) = "Speaker 2"
            Assert.True(SelectJob(mFrm, mJob.File))
            ' The job as the list names it, which Key Pad opens.
            Dim sFile As String = mFrm.grdFiles.ActiveRow.Cells("File").Text
            Dim sShown As String = Nothing
            NoFault(Click(mFrm, "Key Pad",
                Sub(f)
                    Dim grd As UltraGrid = Grid(f, "grd")
                    Assert.Equal(10, grd.Rows.Count)
                    Assert.Equal("Speaker 2", grd.Rows(0).Cells("Command").Text)
                    grd.Rows(0).Cells("Text").Activate()
                    Assert.True(grd.PerformAction(UltraGridAction.EnterEditMode))
                    grd.EditingControl.Text = sName.Substring(0, 10)
                    grd.PerformAction(UltraGridAction.ExitEditMode)
                    sShown = grd.Rows(0).Cells("Text").Text
                    f.Close()
                End Sub))
            Assert.Equal(sName, sShown)
            Assert.Equal(sName, New Job(sFile).Speakers(1))
        Finally
            Main.gOptions.KeyPadCommand(0) = sOldCommand
            Main.gOptions.KeyPadText(0) = sOldText
        End Try
    End Sub

    ''' <summary>
    ''' Job Information on a job: a case's title typed into the case combo selects that case's
    ''' row, and OK stores the row's case file in the job.
    ''' </summary>
    <Fact>
    Public Sub JobInformationStoresTheCaseWhoseTitleIsTyped()
        Dim sCaseFile As String = Utils.UniqueNewFileName(Main.gProduct.PathCase, "case")
        Dim oCase As New ASCase(sCaseFile)
        oCase.Title = "GridTest " & Guid.NewGuid.ToString("N").Substring(0, 8)
        Try
            Assert.True(SelectJob(mFrm, mJob.File))
            Dim sFile As String = mFrm.grdFiles.ActiveRow.Cells("File").Text
            NoFault(Click(mFrm, "Job Information",
                Sub(f)
                    If Not TypeOf f Is JobInformation Then f.Close() : Return
                    Dim cbo As UltraCombo = CType(f.GetType.GetProperty("cboCase", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f), UltraCombo)
                    cbo.Text = oCase.Title
                    PressButton(f, "OK")
                End Sub))
            Assert.True(SameFile(sCaseFile, New Job(sFile).CaseFile))
        Finally
            Utils.SafeDelete(sCaseFile)
        End Try
    End Sub

End Class
