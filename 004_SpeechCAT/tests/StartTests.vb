Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The start: the licence gate on a machine with no registration, and the start behind the gate,
''' which builds the globals and opens the Job Manager for each edition.
''' </summary>
Public Class StartTests

    Public Sub New()
        Support.EnsureLogger()
        Main.TermApp = True
        Main.ShowRegForm = False
    End Sub

    <Fact>
    Public Sub UnregisteredStartStopsAtTheGate()
        Assert.False(Main.CheckRegistration(New CmdLineArgs(Nothing), True))
        Assert.False(Main.gRegistration.Registered)
        Assert.True(Main.TermApp)
        Assert.False(Main.ShowRegForm)
        Assert.Equal("BririZo", Main.gRegistration.ProductName)
    End Sub

    ''' <summary>
    ''' Stored values that aren't a registration made for this machine pass neither the scan of
    ''' all editions nor the check of the one the command line names.
    ''' </summary>
    <Theory>
    <InlineData("")>
    <InlineData("SPEECHCATPRO")>
    Public Sub ForeignStoredValuesDoNotPassTheGate(ByVal sSwitch As String)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\BririZo")
            key.SetValue("X", "00112233445566778899AABBCCDDEEFF")
            key.SetValue("19", "PASS||||")
        End Using
        Try
            Dim args() As String = If(sSwitch = "", New String() {}, New String() {sSwitch})
            Assert.False(Main.CheckRegistration(New CmdLineArgs(args), True))
            Assert.False(Main.gRegistration.SpeechCATPro)
            Assert.True(Main.TermApp)
        Finally
            Registry.CurrentUser.DeleteSubKeyTree("Software\BririZo", False)
        End Try
    End Sub

    ''' <summary>
    ''' StartProgram for one edition: Product has that edition, the globals are there, and the Job
    ''' Manager (MCJobMgr for the Media Controller) runs with its menus and the edition's tools.
    ''' </summary>
    <Theory>
    <InlineData("SpeechCATPro", True, True, True)>
    <InlineData("RemoteScopist", False, False, True)>
    <InlineData("Transcriptionist", False, False, False)>
    <InlineData("GarrozoPro", True, False, False)>
    <InlineData("MediaController", False, False, False)>
    <InlineData("GarrozoLite", True, False, False)>
    Public Sub StartBehindTheGateOpensTheJobManager(ByVal sEdition As String, ByVal fRecord As Boolean, ByVal fHomework As Boolean, ByVal fReceiveFeed As Boolean)
        Dim frmSeen As JobMgr = Nothing
        Dim asMissing As New List(Of String)
        TranscriptJobs.RunTool(Nothing,
            Sub(sJob, frm)
                frmSeen = frm
                With frm.UltraToolbarsManager
                    For Each sMenu As String In New String() {"File", "Edit", "View", "Help"}
                        If Not .Toolbars("Menu").Tools.Exists(sMenu) Then asMissing.Add("menu " & sMenu)
                    Next
                    For Each sTool As String In New String() {"New", "Open", "Present", "Import", "Export", "Defaults"}
                        If Not .Toolbars("Main").Tools.Exists(sTool) Then asMissing.Add("tool " & sTool)
                    Next
                    If .Toolbars("Main").Tools.Exists("Record") <> fRecord Then asMissing.Add("Record shown: " & (Not fRecord).ToString)
                    If .Toolbars("Main").Tools.Exists("Homework") <> fHomework Then asMissing.Add("Homework shown: " & (Not fHomework).ToString)
                    If .Toolbars("Main").Tools.Exists("Receive (Scope) Realtime Feed") <> fReceiveFeed Then asMissing.Add("Receive shown: " & (Not fReceiveFeed).ToString)
                End With
            End Sub, sJob:="", sEdition:=sEdition)

        Assert.NotNull(frmSeen)
        Assert.Equal(sEdition = "MediaController", TypeOf frmSeen Is MCJobMgr)
        Assert.Equal(sEdition = "SpeechCATPro", Main.gProduct.SpeechCATPro)
        Assert.Equal(sEdition = "GarrozoLite", Main.gProduct.GarrozoLite)
        Assert.Equal(sEdition = "MediaController", Main.gProduct.MediaController)
        Assert.NotNull(Main.gOptions)
        Assert.NotNull(Main.gAppAppearance)
        Assert.Empty(asMissing)
    End Sub

End Class
