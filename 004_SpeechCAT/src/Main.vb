Imports System.IO

''' <summary>
''' The program's shared state and its start. Sub Main opens the boot log, reads the command line
''' and runs the licence check (Registration); only a registered edition goes on to StartProgram,
''' which builds Product with that edition, the options and the other globals, and runs the Job
''' Manager (for the Media Controller edition MCJobMgr, or the start screen its options name) as
''' the main window.
''' Inside this module the globals are written without "Main.", which would name Sub Main here.
''' </summary>
Module Main
    Public gLogger As LoggerWithDependencies
    Public gRegistration As Registration
    Public gProduct As Product
    Public gOptions As Options
    Public gOptionsSpeechGate As OptionsSpeechGate
    Public gOptionsRecorder As OptionsRecorder
    Public gOptionsStream As OptionsStream
    Public gfLogState As Boolean = False
    Public gAppAppearance As AppAppearance
    Public gMemory As New IniMemory
    Public gSpeakerInfo As DatabaseSpeakerInformation
    Public gClients As DatabaseClient
    Public gTranslations As Translations
    Public gCarlin As Carlin
    Public gCapExceptions As CapExceptions
    Public gCloud As Cloud
    Public gFootPedal As FootPedal
    Public gSpchGate As SpchGateLib.SpchGate
    Public gSGUtil As SgUtilLib.ISgUtil
    ''' <summary>
    ''' The controller of a program whose jobs come from a database (JobEditor shuts it down for
    ''' the Historic Edit Manager). This program keeps its jobs in files, so none is made.
    ''' </summary>
    Public gControl As Object
    ''' <summary>
    ''' The date and time format of file times shown in the lists.
    ''' </summary>
    Public gsFormatString As String = "yyyy/MM/dd, HH:mm:ss"
    ''' <summary>
    ''' A speech engine dialog waiting to be opened (command and kind); -1 when none.
    ''' </summary>
    Public giCmd As Integer = -1
    Public giCmdType As Integer = Options.CmdType.None

    ''' <summary>
    ''' The licence check's answers: TermApp stays True until an edition registers, and
    ''' ShowRegForm is set when the user asks to register.
    ''' </summary>
    Public TermApp As Boolean = True
    Public ShowRegForm As Boolean = False

    Private Const ksSettingsApp As String = "AudioScribe"
    Private Const ksSettingsSection As String = "Settings"

    <STAThread()> _
    Sub Main(ByVal sCmdArgs() As String)
        Try
            Application.EnableVisualStyles()
            MakeDirs(Path.GetDirectoryName(BootLogFile()))
            gLogger = New LoggerWithDependencies(BootLogFile(), True)
            gLogger.Write("SpeechCAT Starts")

            Dim args As New CmdLineArgs(sCmdArgs)
            If Not CheckRegistration(args, False) Then
                ' The check has told the user; an unregistered start ends here.
                gLogger.Write("SpeechCAT is not registered and exits.")
                Exit Sub
            End If

            StartProgram(gRegistration.SpeechCATPro, gRegistration.RemoteScopist, gRegistration.Transcriptionist, _
                         gRegistration.GarrozoPro, gRegistration.MediaController, gRegistration.GarrozoLite, args)
            gLogger.Write("SpeechCAT exited normally.")
        Catch ex As Exception
            If Not gLogger Is Nothing Then
                gLogger.WriteException(ex, "Main", "Main")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The licence gate. Registration checks the stored keys (only the edition the command line
    ''' names, if any). When the user asked to register, the registration form opens, and the
    ''' program ends when it closes. True only for a registered edition.
    ''' </summary>
    Friend Function CheckRegistration(ByVal args As CmdLineArgs, ByVal fSilentMode As Boolean) As Boolean
        gRegistration = New Registration(fSilentMode, args.OnlySpeechCAT, args.OnlyRemoteScopist, args.OnlyTranscriptionist, _
                                         args.OnlyGarrozoPro, args.OnlyMediaController, args.OnlyGarrozoLite)
        If ShowRegForm Then
            Dim frm As New SGAuth2
            frm.ShowDialog()
            Return False
        End If
        Return Not TermApp AndAlso gRegistration.Registered
    End Function

    ''' <summary>
    ''' What follows the licence gate, for the edition it found: the edition's Product, the
    ''' options and the other globals, and the main window (the Job Manager, or the Media
    ''' Controller's start screen), which runs until it closes.
    ''' </summary>
    Friend Sub StartProgram(ByVal fSpeechCAT As Boolean, ByVal fRemoteScopist As Boolean, ByVal fTranscriptionist As Boolean, _
            ByVal fGarrozoPro As Boolean, ByVal fMediaController As Boolean, ByVal fGarrozoLite As Boolean, ByVal args As CmdLineArgs)
        CreateGlobals(fSpeechCAT, fRemoteScopist, fTranscriptionist, fGarrozoPro, fMediaController, fGarrozoLite)

        ' SIX on the command line, or the option, sets up six sound channels.
        If args.ForceSixChannelSetup OrElse gOptions.ForceSixChannelSoundSetup Then gOptions.SixChannelSoundSetup = True

        ' The Media Controller edition starts where its options say: the Job Manager, or its audio
        ' browser, first running the file or archive browse when that is the choice. The window
        ' runs until it closes.
        If gProduct.MediaController AndAlso gOptions.MediaControllerStartScreen <> Options.MediaControllerStarts.FromJobMgr Then
            Using frmBrowse As New LinksMCAudio
                CloseSplashScreen(True)
                Select Case gOptions.MediaControllerStartScreen
                    Case Options.MediaControllerStarts.FromBrowseFiles
                        frmBrowse.UseAudioFromFile()
                    Case Options.MediaControllerStarts.FromBrowseArchives
                        frmBrowse.UseAudioFromArchive()
                End Select
                Application.Run(frmBrowse)
            End Using
            gLogger.Write("Media Controller browser closed.")
        Else
            Dim frm As JobMgr = CreateMainWindow()
            ' The cloud companion (a stand-in here, see stubs/Cloud) runs beside the Job Manager.
            SpeechCATCloud.CloudWindow.Open()
            Application.Run(frm)
            gLogger.Write("Job Manager closed.")
        End If
    End Sub

    ''' <summary>
    ''' Builds the globals in the order they need each other: Product (with the edition), the
    ''' options, the log in the data folder, then what reads them.
    ''' </summary>
    Friend Sub CreateGlobals(ByVal fSpeechCAT As Boolean, ByVal fRemoteScopist As Boolean, ByVal fTranscriptionist As Boolean, _
            ByVal fGarrozoPro As Boolean, ByVal fMediaController As Boolean, ByVal fGarrozoLite As Boolean)
        gProduct = New Product(fSpeechCAT, fRemoteScopist, fTranscriptionist, fGarrozoPro, fMediaController, fGarrozoLite)
        gOptions = New Options()
        ' The program's log starts afresh each run unless the options say to let it grow (an
        ' exception logged sets that, so its record is kept). A log already open there goes on.
        If gLogger Is Nothing OrElse String.Compare(gLogger.fName, gProduct.FileLog, True) <> 0 Then
            MakeDirs(Path.GetDirectoryName(gProduct.FileLog))
            gLogger = New LoggerWithDependencies(gProduct.FileLog, gOptions.GrowLog)
        End If

        gfLogState = gOptions.LogState
        gOptionsSpeechGate = New OptionsSpeechGate
        gOptionsRecorder = New OptionsRecorder
        gOptionsStream = New OptionsStream
        gAppAppearance = New AppAppearance()
        ' The list is read whole: a list still there (an earlier start) would make its read an append.
        gSpeakerInfo = Nothing
        gSpeakerInfo = New DatabaseSpeakerInformation()
        gClients = New DatabaseClient()
        gTranslations = New Translations()
        gCarlin = New Carlin(gProduct.CarlinFile)
        gCapExceptions = New CapExceptions(gProduct.ExceptionsFile)
        gCloud = New Cloud()
        gSGUtil = New SgUtilLib.SgUtilClass
        gSpchGate = New SpchGateLib.SpchGate
        giCmd = -1
        giCmdType = Options.CmdType.None
    End Sub

    ''' <summary>
    ''' The Job Manager, or its Media Controller variant for that edition.
    ''' </summary>
    Friend Function CreateMainWindow() As JobMgr
        If gProduct.MediaController Then
            Return New MCJobMgr
        Else
            Return New JobMgr
        End If
    End Function

#Region " Data folders "
    ''' <summary>
    ''' The root of the program's data on the system drive, where the installer puts it
    ''' (C:\ProgramData\BririZo\ on Windows), with a trailing slash.
    ''' </summary>
    Public Function DataPathRoot() As String
        Return AddTrailingSlash(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "BririZo"))
    End Function

    Private Function BootLogFile() As String
        If UseCustomDataDrive AndAlso CustomDataDrive <> "" Then
            Return CustomDataDrive & ":\ProgramData\AudioScribe\SCATBoot.Log"
        Else
            Return DataPathRoot() & "SCATBoot.Log"
        End If
    End Function

    ''' <summary>
    ''' The data drive choice decides where the data folder is, so it is kept outside it, in the
    ''' user's program settings.
    ''' </summary>
    Public Property UseCustomDataDrive() As Boolean
        Get
            Return CBool(GetSetting(ksSettingsApp, ksSettingsSection, "UseCustomDataDrive", "False"))
        End Get
        Set(ByVal Value As Boolean)
            SaveSetting(ksSettingsApp, ksSettingsSection, "UseCustomDataDrive", Value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' The letter of the custom data drive, without the colon.
    ''' </summary>
    Public Property CustomDataDrive() As String
        Get
            Return GetSetting(ksSettingsApp, ksSettingsSection, "CustomDataDrive", "")
        End Get
        Set(ByVal Value As String)
            SaveSetting(ksSettingsApp, ksSettingsSection, "CustomDataDrive", Value)
        End Set
    End Property

    Public Property DataShowAllDrives() As Boolean
        Get
            Return CBool(GetSetting(ksSettingsApp, ksSettingsSection, "DataShowAllDrives", "False"))
        End Get
        Set(ByVal Value As Boolean)
            SaveSetting(ksSettingsApp, ksSettingsSection, "DataShowAllDrives", Value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Moves the program's data from one data drive to another: the ProgramData\AudioScribe folder
    ''' of the old drive (the standard data root when the old drive is blank) is copied to the new
    ''' drive's, and with fDeleteSource removed from the old one. True when every file was copied.
    ''' </summary>
    Public Function MoveDirectoryTest(ByVal sOldDrive As String, ByVal sNewDrive As String, ByVal fDeleteSource As Boolean) As Boolean
        Try
            Dim sSource As String
            If String.IsNullOrEmpty(sOldDrive) Then sSource = DataPathRoot() Else sSource = sOldDrive & ":\ProgramData\AudioScribe\"
            Dim sDestination As String = sNewDrive & ":\ProgramData\AudioScribe\"
            If Not Directory.Exists(sSource) Then Return False
            gLogger.Write("Moving data from " & sSource & " to " & sDestination)
            If Not copyDirectoryTransfer(sSource, sDestination, False) Then Return False
            If fDeleteSource Then Directory.Delete(sSource, True)
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "Main", "MoveDirectoryTest")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Empties the temp folder. fSlow deletes file by file, keeping what is still in use;
    ''' otherwise the folder is removed and made again.
    ''' </summary>
    Public Sub ClearTempDir(ByVal fSlow As Boolean)
        Dim sTemp As String = gProduct.PathTemp
        Try
            If Not Directory.Exists(sTemp) Then
                MakeDirs(sTemp)
            ElseIf fSlow Then
                For Each sFile As String In Directory.GetFiles(sTemp, "*", SearchOption.AllDirectories)
                    SafeDelete(sFile)
                Next
                For Each sDir As String In Directory.GetDirectories(sTemp)
                    Try
                        Directory.Delete(sDir, True)
                    Catch ex As Exception
                        gLogger.WriteException(ex, "Main", "ClearTempDir")
                    End Try
                Next
            Else
                Directory.Delete(sTemp, True)
                MakeDirs(sTemp)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Main", "ClearTempDir")
            If Not fSlow Then ClearTempDir(True)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Tells the splash launcher the program is up (or, with False, that a prompt follows) by
    ''' writing the done file it watches in the program's folder, as ClientMedia does.
    ''' </summary>
    Sub CloseSplashScreen(ByVal fDummy As Boolean)
        StringToTextFile("Done", Path.Combine(Application.StartupPath, "done.txt"))
    End Sub

#Region " Speech engine "
    ''' <summary>
    ''' Opens a dialog of the speech engine: with fTopic a topic command (5 is General Training),
    ''' otherwise a setup command. False when the engine could not open it.
    ''' </summary>
    Public Function ShowWithHelp(ByVal fTopic As Boolean, ByVal iCmd As Integer, ByVal frmOwner As Form, ByVal oStatus As StatusWrapper) As Boolean
        Try
            If gSpchGate Is Nothing Then Return False
            Dim rc As SpchGateLib.asrc
            If fTopic Then
                rc = gSpchGate.ShowTopics(0, CType(iCmd, SpchGateLib.eTopicCommand))
            Else
                rc = gSpchGate.ShowSetup(0, CType(iCmd, SpchGateLib.eSetupCommand))
            End If
            giCmd = -1
            giCmdType = Options.CmdType.None
            Return rc >= 0
        Catch ex As Exception
            gLogger.WriteException(ex, "Main", "ShowWithHelp")
            If Not oStatus Is Nothing Then oStatus.ErrorMsg("The speech engine dialog could not be opened.")
            Return False
        End Try
    End Function

    Public Sub SpeechGateOptions(ByVal hWnd As IntPtr)
        ShowWithHelp(False, SpchGateLib.eSetupCommand.SetupCommand_SpeechGate, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Puts the engine choice (label and combo) beside a prompt's last row, at y or below lbl.
    ''' </summary>
    Public Sub AddEnginePrompt(ByVal ctrls As Control.ControlCollection, ByVal lbl As Control, ByVal cbo As Control, _
            ByRef lblEngine As Infragistics.Win.Misc.UltraLabel, ByRef cboEngine As Infragistics.Win.UltraWinGrid.UltraCombo, _
            ByVal engine As SpchGateLib.eEngineType, ByVal y As Integer)
        lblEngine = New Infragistics.Win.Misc.UltraLabel
        cboEngine = New Infragistics.Win.UltraWinGrid.UltraCombo
        If y < 0 Then y = lbl.Top + lbl.Height + 8
        lblEngine.Text = "Engine:"
        lblEngine.Left = lbl.Left
        lblEngine.Top = y
        lblEngine.Width = lbl.Width
        cboEngine.Left = cbo.Left
        cboEngine.Top = y
        cboEngine.Width = cbo.Width
        ' A row an engine: its number (Count, the value that NewJob and Transcribe read) and its name.
        Dim engines As Array = [Enum].GetValues(GetType(SpchGateLib.eEngineType))
        Dim mt(engines.Length - 1) As MemoryCountedText
        For i As Integer = 0 To engines.Length - 1
            mt(i) = New MemoryCountedText(CInt(engines(i)), engines(i).ToString)
        Next
        cboEngine.DataSource = mt
        cboEngine.ValueMember = "Count"
        cboEngine.DisplayMember = "Text"
        cboEngine.Value = CStr(CInt(engine))
        ctrls.Add(lblEngine)
        ctrls.Add(cboEngine)
    End Sub
#End Region

#Region " Dialogs "
    ''' <summary>
    ''' The options dialog of the edition and view.
    ''' </summary>
    Public Sub ShowOptions(ByVal frmOwner As Form)
        Dim frm As Form
        If gProduct.MediaController Then
            frm = New MediaControllerOptions()
        ElseIf gProduct.GarrozoLite Then
            frm = New ApplicationOptionsDTLite()
        ElseIf gOptions.ViewIs(Options.View.CART, False) Then
            frm = New ApplicationOptionsCART()
        Else
            frm = New ApplicationOptions()
        End If
        frm.ShowDialog(frmOwner)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the file with the program the system gives it.
    ''' </summary>
    Public Sub ViewFile(ByVal sFile As String, ByVal oStatus As StatusWrapper)
        Try
            If String.IsNullOrEmpty(sFile) OrElse Not Global.System.IO.File.Exists(sFile) Then
                If Not oStatus Is Nothing Then oStatus.WarningMsg("The file " & sFile & " was not found.")
                Exit Sub
            End If
            Process.Start(sFile)
        Catch ex As Exception
            gLogger.WriteException(ex, "Main", "ViewFile")
            If Not oStatus Is Nothing Then oStatus.ErrorMsg("The file could not be opened.")
        End Try
    End Sub

    ''' <summary>
    ''' Makes a new case file titled sName in the case folder and returns the file. With fPrompt
    ''' and no name given, the name is asked for first; "" when none is given.
    ''' </summary>
    Public Function CreateCase(ByVal fPrompt As Boolean, ByVal sName As String) As String
        If fPrompt AndAlso String.IsNullOrEmpty(sName) Then
            sName = InputBox("Name of the new " & gProduct.CaseIsCalled & ":", "New " & gProduct.CaseIsCalled)
        End If
        If String.IsNullOrEmpty(sName) Then Return ""
        MakeDirs(gProduct.PathCase)
        Dim sFile As String = UniqueNewFileName(gProduct.PathCase, "case")
        Dim oCase As New ASCase(sFile)
        oCase.Title = sName
        Return sFile
    End Function

    ''' <summary>
    ''' Copies the job's speakers (fSpeakers) and untranslates (fUntrans) into its case; with
    ''' fReplace the case's entries past the job's are cleared. Both lists run until the first
    ''' empty entry.
    ''' </summary>
    Public Sub SaveSpeakersUntrans(ByVal oJob As Job, ByVal oCase As ASCase, ByVal fSpeakers As Boolean, ByVal fUntrans As Boolean, ByVal fReplace As Boolean)
        Dim i As Integer
        Try
            If oJob Is Nothing OrElse oCase Is Nothing Then Exit Sub
            If fSpeakers Then
                i = 0
                Do While oJob.Speakers(i) <> ""
                    oCase.Speakers(i) = oJob.Speakers(i)
                    i += 1
                Loop
                If fReplace Then
                    Do While oCase.Speakers(i) <> ""
                        oCase.Speakers(i) = ""
                        i += 1
                    Loop
                End If
            End If
            If fUntrans Then
                i = 0
                Do While oJob.Untranslates(i) <> ""
                    oCase.Untranslates(i) = oJob.Untranslates(i)
                    i += 1
                Loop
                If fReplace Then
                    Do While oCase.Untranslates(i) <> ""
                        oCase.Untranslates(i) = ""
                        i += 1
                    Loop
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Main", "SaveSpeakersUntrans")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the client with that short name (a new one when it is empty or unknown) in the client
    ''' editor, then keeps the result in the client database: OK stores it, Delete removes it.
    ''' </summary>
    Public Sub ShowClientForShortName(ByVal sShortName As String, ByVal sCreated As String, ByVal frmOwner As Form)
        Dim oClient As Client
        gClients.MatchComplete = True
        Dim fExists As Boolean = sShortName <> "" AndAlso gClients.Find(sShortName, sCreated)
        If fExists Then
            oClient = gClients.Client
        Else
            oClient = New Client
            oClient.ShortName = sShortName
            oClient.Created = Now.ToString
        End If
        Using frm As New ClientInformation(oClient, fExists)
            Select Case frm.ShowDialog(frmOwner)
                Case DialogResult.OK
                    If Not fExists Then gClients.Add(oClient, True)
                    gClients.Dirty = True
                    gClients.Save()
                Case DialogResult.Abort
                    If fExists Then
                        gClients.RemoveSelected()
                        gClients.Dirty = True
                        gClients.Save()
                    End If
            End Select
        End Using
    End Sub

    ''' <summary>
    ''' Shows the speaker with that short name in the speaker editor (a new speaker when it is
    ''' empty or unknown) and keeps the result in the speaker database. Returns the short name it
    ''' ends with, or Nothing when the editor was cancelled or the speaker deleted.
    ''' </summary>
    Public Function ShowSpeakerInfoForShortName(ByVal sShortName As String, ByVal iCount As Integer, ByVal sCreated As String, ByVal frmOwner As Form) As String
        Dim oSpeaker As SpeakerInformation
        gSpeakerInfo.MatchComplete = True
        Dim fExists As Boolean = sShortName <> "" AndAlso gSpeakerInfo.Find(sShortName, sCreated)
        If fExists Then
            oSpeaker = gSpeakerInfo.Speaker
        Else
            oSpeaker = New SpeakerInformation
            oSpeaker.ShortName = sShortName
            oSpeaker.Created = Now.ToString
        End If
        Using frm As New AdditionalSpeakerInformation(oSpeaker, fExists)
            Select Case frm.ShowDialog(frmOwner)
                Case DialogResult.OK
                    If Not fExists Then gSpeakerInfo.Add(oSpeaker, True)
                    gSpeakerInfo.Dirty = True
                    gSpeakerInfo.Save()
                    Return oSpeaker.ShortName
                Case DialogResult.Abort
                    If fExists Then
                        gSpeakerInfo.RemoveSelected()
                        gSpeakerInfo.Dirty = True
                        gSpeakerInfo.Save()
                    End If
            End Select
        End Using
        Return Nothing
    End Function
#End Region

#Region " Jobs "
    ''' <summary>
    ''' Presents the job with the word processor its style names: a print set (PDF), Word,
    ''' WordPerfect or another program. False when presenting failed or was cancelled.
    ''' </summary>
    Public Function PresentJob(ByVal sFile As String, ByVal frmOwner As Form, ByVal txtWords As TXTextControl.TextControl, ByVal txtLinesPerPage As TXTextControl.TextControl) As Boolean
        Dim oJob As New Job(sFile)
        Dim oStyle As New Style(oJob.StyleFile)
        Dim oPresent As Present
        If Global.System.IO.File.Exists(oStyle.PrintSetFile) Then
            Dim oPrintSet As New PresentPrintSet(sFile)
            oPrintSet.frmParent = frmOwner
            oPrintSet.txtPrint = txtWords
            oPrintSet.txtLinesPerPage = txtLinesPerPage
            oPresent = oPrintSet
        Else
            Select Case oStyle.WordProcessor
                Case "Word"
                    If gOptions.WordEarlyBinding Then oPresent = New PresentWordEarlyBinding(sFile) Else oPresent = New PresentWord(sFile)
                Case "WordPerfect"
                    oPresent = New PresentWordPerfect(sFile)
                Case Else
                    oPresent = New PresentOther(sFile)
            End Select
        End If
        Return oPresent.Present()
    End Function

    ''' <summary>
    ''' A present file made from a tag file's text, or "" when there is none.
    ''' </summary>
    Public Function CreatePresentFromTag(ByVal sTagFile As String) As String
        Try
            If Not Global.System.IO.File.Exists(sTagFile) Then Return ""
            Dim sPresent As String = UniqueNewFileName(gProduct.PathPresent, "txt")
            If SafeCopyFile(sTagFile, sPresent, False) Then Return sPresent
        Catch ex As Exception
            gLogger.WriteException(ex, "Main", "CreatePresentFromTag")
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' The audio files a tag file names (one a line, beside it or with a full path), added to
    ''' asAudioFiles. False when it names none that exists.
    ''' </summary>
    Public Function GetAudioFromTag(ByRef asAudioFiles() As String, ByVal sTagFile As String) As Boolean
        Dim fFound As Boolean
        For Each sLine As String In Split(TextFileToString(sTagFile), vbCrLf)
            Dim sName As String = sLine.Trim
            If sName.Length > 0 AndAlso Global.SpeechCAT.File.IsAudioFile(sName) Then
                If Not Path.IsPathRooted(sName) Then sName = Path.Combine(Path.GetDirectoryName(sTagFile), sName)
                If Global.System.IO.File.Exists(sName) Then
                    AddArrayElement(asAudioFiles, sName)
                    fFound = True
                End If
            End If
        Next
        Return fFound
    End Function

    ''' <summary>
    ''' True when the job's text or present file is archived away and the user doesn't bring it
    ''' back (the caller then stops).
    ''' </summary>
    Public Function PresentArchiveCheck(ByVal oJob As Job, ByVal frmOwner As Form, ByVal oStatus As StatusWrapper) As Boolean
        Try
            Dim sTestFile As String = ""
            If oJob.Presented AndAlso oJob.PresentFile.Length > 0 AndAlso Not Global.System.IO.File.Exists(oJob.PresentFile) Then
                sTestFile = oJob.PresentFile
            ElseIf oJob.RichTextFile.Length > 0 AndAlso Not Global.System.IO.File.Exists(oJob.RichTextFile) Then
                sTestFile = oJob.RichTextFile
            End If
            If sTestFile.Length = 0 Then Return False

            Dim oForm As New PromptSetName
            oForm.Status = oStatus
            oForm.Job = oJob
            oForm.TestFile = sTestFile
            Dim fStop As Boolean = True
            If oForm.ShowDialog(frmOwner) <> DialogResult.Cancel Then fStop = Not oForm.Success
            oForm.Dispose()
            Return fStop
        Catch ex As Exception
            gLogger.WriteException(ex, "Main", "PresentArchiveCheck")
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick audio files and acquires them into the job.
    ''' </summary>
    Public Sub AcquireFiles(ByVal frmOwner As Form, ByVal oJob As Job)
        Dim asFiles As List(Of String) = Nothing
        If BrowseForAudio(frmOwner, asFiles) AndAlso asFiles.Count > 0 Then
            AcquireFromArray(asFiles.ToArray, oJob, "")
        End If
    End Sub

    ''' <summary>
    ''' Copies each file into the acquire folder and adds it to the job's acquired files
    ''' (sOffset, when given, as the offset of each).
    ''' </summary>
    Public Sub AcquireFromArray(ByVal asFiles() As String, ByVal oJob As Job, ByVal sOffset As String)
        If asFiles Is Nothing Then Exit Sub
        For Each sFile As String In asFiles
            Try
                Dim sNew As String = UniqueNewFileName(gProduct.PathAcquire, Path.GetExtension(sFile))
                If SafeCopyFile(sFile, sNew, False) Then
                    Dim i As Integer = oJob.AcquiredFileCount
                    oJob.AcquiredFileCount = i + 1
                    oJob.AcquiredFile(i) = sNew
                    oJob.AcquiredFileOriginal(i) = sFile
                    If sOffset.Length > 0 Then oJob.AcquiredFileOffset(i) = SafeCDouble(sOffset, False)
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "Main", "AcquireFromArray")
            End Try
        Next
    End Sub

    ''' <summary>
    ''' How many lines of that font fit on the page between the top and bottom margins. A line is
    ''' the font's height, or the absolute line spacing (in twips, as TX Text Control keeps it)
    ''' when that is larger. dLineYPositions gets the top of each line from the top of the page,
    ''' in twips, for the line numbers the PDF printer draws.
    ''' </summary>
    Public Function LinesPerPage(ByVal txt As TXTextControl.TextControl, ByVal fBold As Boolean, ByVal fItalic As Boolean, ByVal fUnderline As Boolean, _
            ByVal dPageHeightInches As Double, ByVal dPageWidthInches As Double, ByVal iLineSpacing As Integer, ByVal sFontName As String, ByVal sngFontSize As Single, _
            ByVal dTopInches As Double, ByVal dBottomInches As Double, ByRef dLineYPositions() As Double) As Integer
        Dim style As FontStyle = FontStyle.Regular
        If fBold Then style = style Or FontStyle.Bold
        If fItalic Then style = style Or FontStyle.Italic
        If fUnderline Then style = style Or FontStyle.Underline
        Dim dLine As Double
        Using fnt As New Font(sFontName, sngFontSize, style, GraphicsUnit.Point)
            dLine = Math.Max(fnt.GetHeight(1440), iLineSpacing)
        End Using
        Dim dUsable As Double = (dPageHeightInches - dTopInches - dBottomInches) * 1440
        Dim iLines As Integer = If(dLine > 0 AndAlso dUsable > 0, CInt(Math.Floor(dUsable / dLine)), 0)
        ReDim dLineYPositions(iLines - 1)
        For i As Integer = 0 To iLines - 1
            dLineYPositions(i) = dTopInches * 1440 + i * dLine
        Next
        Return iLines
    End Function
#End Region

End Module
