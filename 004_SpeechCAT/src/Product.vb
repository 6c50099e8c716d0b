Public Class Product
  ''' <summary>
  ''' When True, most path and file properties answer with a folder on the secure drive
  ''' (msSecureDrive followed by ":\") instead of the folders built under msData; only the
  ''' UseSecurePath setter changes it.
  ''' </summary>
  Private mfUseSecurePath As Boolean

  ''' <summary>
  ''' The program's own folder (where its build puts the files beside it, also when a host such as
  ''' a test runner loads it), which ends with a separator; PreferenceshelpFile relies on it when it
  ''' appends a bare file name.
  ''' </summary>
  Private msBinary As String = AppDomain.CurrentDomain.BaseDirectory
  Private msStreamINI As String = DataPathRoot() & "Stream.INI"
  ''' <summary>
  ''' Field initializers run in declaration order before the constructor body, so FindTopicFiles
  ''' picks the topic folder before any edition flag or msData is known, and the two fields below
  ''' can build on msHomework. If msHomework were declared after them, they would hold only the
  ''' appended names.
  ''' </summary>
  Private msHomework As String = FindTopicFiles()
  Private msScratchPad As String = msHomework & "MyCleanText\"
  Private msVocabulary As String = msHomework & "Vocabulary.txt"
  ''' <summary>
  ''' The two new-job markers are read through the default MacroNewJob property; MacroNewJobCount
  ''' reports 2 so callers can loop over both.
  ''' </summary>
  Private Const mksNewJobMacro1 As String = "*NEWCASE*"
  Private Const mksNewJobMacro2 As String = "*NEWJOB*"
  ''' <summary>
  ''' Drive letter only, without the colon; it starts empty and is filled from
  ''' gOptions.SecureCaseDrive each time UseSecurePath is set while gOptions exists.
  ''' </summary>
  Private msSecureDrive As String = ""

  ''' <summary>
  ''' Shared status labels return the same text to every caller; Scoped below chooses between the
  ''' Scoped and Edited labels by edition.
  ''' </summary>
  Public Shared ReadOnly Property StatusNew() As String
    Get
      Return "New"
    End Get
  End Property
  Public Shared ReadOnly Property StatusBustedOut() As String
    Get
      Return "Busted Out"
    End Get
  End Property
  Public Shared ReadOnly Property StatusDictated() As String
    Get
      Return "Dictated"
    End Get
  End Property
  Public Shared ReadOnly Property StatusRecorded() As String
    Get
      Return "Recorded"
    End Get
  End Property
  Public Shared ReadOnly Property StatusEdited() As String
    Get
      Return "Edited"
    End Get
  End Property
  Public Shared ReadOnly Property StatusScoped() As String
    Get
      Return "Scoped"
    End Get
  End Property
  Public Shared ReadOnly Property StatusMerged() As String
    Get
      Return "Merged"
    End Get
  End Property
  Public Shared ReadOnly Property StatusPresented() As String
    Get
      Return "Presented"
    End Get
  End Property

  ''' <summary>
  ''' Resolves the edition and its data folder, then derives every data path from msData in one
  ''' pass. The order is fixed: msData first, then the subfolders and files, then the INI name,
  ''' which inspects msData, and only then SetAudioAndAcquirePaths, which opens that INI and may
  ''' replace the audio, acquire and video folders. The whole body sits in one Try, so an exception
  ''' at any step is logged and every later field stays Nothing.
  ''' </summary>
  Public Sub New(ByVal fSpeechCAT As Boolean, ByVal fRemoteScopist As Boolean, ByVal fTranscriptionist As Boolean, ByVal fGarrozoPro As Boolean, ByVal fMediaController As Boolean, ByVal fGarrozoLite As Boolean)
    Try

        ' When the running folder begins with C:\SRC, in any letter case, msBinary is replaced by
        ' a fixed install folder under Program Files (x86), so PathBinary and PreferenceshelpFile
        ' point there instead.
        If PathBinary.Substring(0, 6).ToUpper = "C:\SRC" Then
            msBinary = "C:\Program Files (x86)\AudioScribe\Transcription\"
        End If

        ' Any of these four flags puts the instance in the shared court-reporter data folder; the
        ' other two flags are looked at only in the Else branch.
        If fSpeechCAT = True OrElse fRemoteScopist = True OrElse fGarrozoPro = True OrElse fMediaController = True Then
            ' A custom drive is used only if its root exists; otherwise the user is told and the
            ' standard root is used, so msData is always set on this branch. For example drive D
            ' with D:\ present gives a ProgramData folder on D.
            If UseCustomDataDrive Then
                If IO.Directory.Exists(CustomDataDrive & ":\") Then
                    msData = CustomDataDrive & ":\ProgramData\AudioScribe\CourtReporter\"
                Else
                    MsgBox("The selected custom data drive was not found.  The primary drive will be used instead.", MsgBoxStyle.Information, CustomDataDrive & " Drive Not Found")
                    msData = DataPathRoot() & "CourtReporter\"
                End If
            Else
                msData = DataPathRoot() & "CourtReporter\"
            End If

            msCaseIsCalled = "Case"
            ' Each flag is copied only while the one just before it ended False. Trace: fSpeechCAT
            ' False and the next three True gives mfRemoteScopist True, mfGarrozoPro left False
            ' because its test is skipped, and then mfMediaController copied as True since
            ' mfGarrozoPro is False.
            mfSpeechCAT = fSpeechCAT
            If Not mfSpeechCAT Then mfRemoteScopist = fRemoteScopist
            If Not mfRemoteScopist Then mfGarrozoPro = fGarrozoPro
            If Not mfGarrozoPro Then mfMediaController = fMediaController
        Else
            ' The Lite flag is checked before the transcriptionist flag, so passing both keeps
            ' only mfGarrozoLite; with neither, msData and msCaseIsCalled stay Nothing here.
            If fGarrozoLite Then
                msData = DataPathRoot() & "Garrozo\"
                msCaseIsCalled = "Case"
                mfGarrozoLite = True
            ElseIf fTranscriptionist Then
                msCaseIsCalled = "Case"
                msData = DataPathRoot() & "Transcriptionist\"
                mfTranscriptionist = True
            End If
            ' Whenever the court-reporter data folder already exists it replaces the folder just
            ' chosen, even for these two editions; their flag is unchanged, but
            ' GetApplicationININame then returns Application.INI because msData contains
            ' courtreporter.
            If IO.Directory.Exists($"{DataPathRoot()}CourtReporter\") Then msData = $"{DataPathRoot()}CourtReporter\"
        End If


        gLogger.Write(msData & " is the data directory.")

      ' These fields are fixed once from msData; secure mode only redirects the properties that
      ' test mfUseSecurePath, so steno, carlin, exceptions, layout, include, style, seating chart,
      ' print set and display set paths stay under msData in secure mode.
      msStenoFile = msData & "Steno.txt"
      msStenoFileBackup = msData & "StenoBackup.txt"
      msCarlin = msData & "carlin.txt"
      msSeatingChart = msData & "SeatingChart\"
      msExceptions = msData & "exceptions.txt"
      msBackup = msData & "Backup\"
      msLayout = msData & "Layout\"
      msInclude = msData & "Include\"
      msPresent = msData & "Present\"
      msJob = msData & "Job\"
      msSpeakerUntransManage = msData & "SpeakerUntrans\"
      msRealtimeRules = msData & "Rules\"
      msHistory = msData & "History\"
      msCase = msData & "Case\"
      msStyle = msData & "Style\"
      msVideo = msData & "Video\"
      msVoice = msData & "Voice\"
      msText = msData & "Text\"
      msAudio = msData & "Audio\"
      msNotes = msData & "Notes\"
      msPrintSet = msData & "PrintSet\"
      msDisplaySet = msData & "DisplaySet\"
      msTemp = msData & "Temp\"
      msAcquire = msData & "Acquire\"
      msCourtroom = msData & "Courtroom\"

      ' Must come after the edition flags and msData, both inspected by GetApplicationININame, and
      ' before SetAudioAndAcquirePaths, which opens this INI.
      msApplicationINI = msData & GetApplicationININame()
      msLogFile = msData & "AS.LOG"
      msSpeakerFile = msData & "Speakers.txt"
      msClientFile = msData & "Clients.txt"
      msTranslationsFile = msData & "Translations.txt"
      msSpeakerFileBackup = msData & "SpeakersBackup.txt"
      msClientFileBackup = msData & "ClientsBackup.txt"

      MakeDirs(msData)
      ' The folders the paths above name, so that a new data folder holds the tree the jobs use.
      For Each sDir As String In New String() {msSeatingChart, msBackup, msLayout, msInclude, msPresent, msJob, msSpeakerUntransManage, msRealtimeRules, msHistory, msCase, msStyle, msVideo, msVoice, msText, msAudio, msNotes, msPrintSet, msDisplaySet, msTemp, msAcquire, msCourtroom}
        MakeDirs(sDir)
      Next
      Try
        ' The scratch pad under the topic folder is created only for these three editions; a
        ' failure here is logged and the constructor carries on.
        If (mfSpeechCAT OrElse mfGarrozoPro) OrElse mfTranscriptionist Then
          IO.Directory.CreateDirectory(msScratchPad)
        End If
      Catch ex As Exception
        gLogger.WriteException(ex, "Product", "Creating Scratch Pad Directory")
      End Try
      ' msMirror is assigned only inside this call, so it is Nothing until it runs; the call also
      ' overrides the audio, acquire and video folders set above.
      SetAudioAndAcquirePaths()

      ' The help PDF sits in the data folder and follows its own priority order, with
      ' mfMediaController first; when no other flag is set the default name is used.
      msHelpFile = msData
        If mfMediaController Then
            msHelpFile &= "Media Controller.pdf"
        ElseIf mfGarrozoPro Then
            msHelpFile &= "Garrozo Pro.pdf"
        ElseIf mfGarrozoLite Then
            msHelpFile &= "Garrozo Lite.pdf"
        ElseIf mfRemoteScopist Then
            msHelpFile &= "Remote Scopist.pdf"
        ElseIf mfTranscriptionist Then
            msHelpFile &= "Transcriptionist.pdf"
        Else
            msHelpFile &= "SpeechCAT Pro.pdf"
        End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Product", "New")
    End Try
  End Sub
  ''' <summary>
  ''' Can only look at fixed locations because it runs before the constructor: C:\Topic Files\ when
  ''' that folder exists, otherwise Topic Files under the user's Documents folder. Path.Combine
  ''' keeps the trailing backslash of its second part, so both results end in one.
  ''' </summary>
  Private Function FindTopicFiles() As String
    Try
      Dim FolderToUseCDrive As String = "C:\Topic Files\"
      Dim FolderToUseMyDocs As String = System.IO.Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.Personal), "Topic Files\")
      If System.IO.Directory.Exists(FolderToUseCDrive) Then
        Return FolderToUseCDrive
      Else
        Return FolderToUseMyDocs
      End If
    Catch
      Return "C:\Topic Files\" 'right now, to be overwritten by data path in Options Menu, or quickly by loaded Options object
    End Try
  End Function

  ''' <summary>
  ''' Normally returns PathJob, so secure mode is honoured. It reads MediaController from the global
  ''' gProduct, not this instance, and when that and gOptions.GarrozoLiteDataPath are both True it
  ''' returns the Job folder of the Garrozo data root instead, ignoring secure mode.
  ''' </summary>
  Public Function SetJobPath() As String
    Dim RetVal As String = PathJob
    If Main.gProduct.MediaController AndAlso Main.gOptions.GarrozoLiteDataPath = True Then
      RetVal = DataPathRoot() & "Garrozo\Job\"
    End If
    Return RetVal
  End Function

  ''' <summary>
  ''' Reads the General section of the application INI once per media kind; each kind uses its
  ''' custom folder only when its UseStandard key is False and its path key is non-empty, otherwise
  ''' it falls back under msData. Being public, it can be run again after the INI changes, but
  ''' msData and msApplicationINI must already be set.
  ''' </summary>
  Public Sub SetAudioAndAcquirePaths()
    Try
      Dim oIni As Ini = New Ini(msApplicationINI, "General", "")
      Dim fStandard As Boolean = True
      Dim sNewAudioPath As String = ""
      With oIni
        .Key = "UseStandardAudioPath"
        .GetValue(fStandard, True)
        If Not fStandard Then
          .Key = "NewAudioPath"
          .GetValue(sNewAudioPath, "", False)
        End If
      End With

      ' Example: NewAudioPath E:\Rec\ gives E:\Rec\Acquire\ and E:\Rec\Audio\.
      If sNewAudioPath.Length > 0 Then
        AddTrailingSlash(sNewAudioPath)
        msAcquire = sNewAudioPath & "Acquire\"
        msAudio = sNewAudioPath & "Audio\"
        Try
          ' The subfolders are created only if the base folder exists; when it does not, the
          ' custom paths are still kept and AudioPathExists reports False. Only an exception
          ' during creation falls back to msData.
          If IO.Directory.Exists(sNewAudioPath) Then
            If Not IO.Directory.Exists(msAcquire) Then IO.Directory.CreateDirectory(msAcquire)
            If Not IO.Directory.Exists(msAudio) Then IO.Directory.CreateDirectory(msAudio)
          End If
        Catch ex As Exception
          msAudio = msData & "Audio\"
          msAcquire = msData & "Acquire\"
          gLogger.WriteException(ex, "Product", "SetAudioAndAcquirePaths3")
          gLogger.Write("Using standard audio, caught exception.")
        End Try
      Else
        msAudio = msData & "Audio\"
        msAcquire = msData & "Acquire\"
      End If

      ' Reset so each kind starts from the default rather than the value read for the previous
      ' kind.
      fStandard = True
      Dim sNewMirrorPath As String = ""
      With oIni
        .Key = "UseStandardMirrorPath"
        .GetValue(fStandard, True)
        If Not fStandard Then
          .Key = "NewMirrorPath"
          .GetValue(sNewMirrorPath, "", False)
        End If
      End With

      ' Unlike audio, the mirror folder is created without checking the base first, and
      ' CreateDirectory builds any missing parents, so only an error such as a missing drive sends
      ' it back to msData.
      If sNewMirrorPath.Length > 0 Then
        AddTrailingSlash(sNewMirrorPath)
        msMirror = sNewMirrorPath & "Mirror\"
        Try
          If Not IO.Directory.Exists(msMirror) Then IO.Directory.CreateDirectory(msMirror)
        Catch ex As Exception
          msMirror = msData & "Mirror\"
          gLogger.Write("Using standard audio mirror, caught exception.")
          gLogger.WriteException(ex, "Product", "SetAudioAndAcquirePaths2")
        End Try
      Else
        msMirror = msData & "Mirror\"
      End If

      fStandard = True
      Dim sNewVideoPath As String = ""
      With oIni
        .Key = "UseStandardVideoPath"
        .GetValue(fStandard, True)
        If Not fStandard Then
          .Key = "NewVideoPath"
          .GetValue(sNewVideoPath, "", False)
        End If
      End With
      If sNewVideoPath.Length > 0 Then
        AddTrailingSlash(sNewVideoPath)
        ' The video path is used as given, with no subfolder appended, unlike the audio and mirror
        ' paths.
        msVideo = sNewVideoPath
        Try
          If Not IO.Directory.Exists(msVideo) Then IO.Directory.CreateDirectory(msVideo)
        Catch ex As Exception
          msVideo = msData & "Video\"
          gLogger.Write("Using standard video path, caught exception.")
          gLogger.WriteException(ex, "Product", "SetAudioAndAcquirePaths2")
        End Try
      Else
        msVideo = msData & "Video\"
      End If
    Catch ex As Exception
      ' An error outside the inner handlers, such as while reading the INI, leaves the folders not
      ' yet reached at their earlier values, which for the mirror on the first call is Nothing.
      gLogger.WriteException(ex, "Product", "SetAudioAndAcquirePaths")
    End Try
  End Sub
  ''' <summary>
  ''' Always the folder chosen by the constructor, even in secure mode, unlike PathData.
  ''' </summary>
  Public ReadOnly Property PathHardCodedData() As String
    Get
      Return msData
    End Get
  End Property
  Public ReadOnly Property PathData() As String
    Get
      ' In secure mode the data folder is the secure drive root itself: drive S gives S:\. The
      ' secure properties below follow the same pattern, such as S:\Job\ for PathJob.
      If mfUseSecurePath Then
        Return msSecureDrive & ":\"
      Else
        Return msData
      End If
    End Get
  End Property
  Public ReadOnly Property PathBinary() As String
    Get
      Return msBinary
    End Get
  End Property
  Private msData As String
  Public ReadOnly Property PathBackup() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Backup\"
      Else
        Return msBackup
      End If
    End Get
  End Property
  Private msBackup As String
  Public ReadOnly Property CarlinFile() As String
    Get
      Return msCarlin
    End Get
  End Property
  Private msCarlin As String
  Public ReadOnly Property PathSeatingChart() As String
    Get
      Return msSeatingChart
    End Get
  End Property
  Private msSeatingChart As String
  Public ReadOnly Property ExceptionsFile() As String
    Get
      Return msExceptions
    End Get
  End Property
  Private msExceptions As String
  Public ReadOnly Property PathLayout() As String
    Get
      Return msLayout
    End Get
  End Property
  Private msLayout As String
  Public ReadOnly Property PathInclude() As String
    Get
      Return msInclude
    End Get
  End Property
  Private msInclude As String
  Public ReadOnly Property PathPresent() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Present\"
      Else
        Return msPresent
      End If
    End Get
  End Property
  Private msPresent As String
  Public ReadOnly Property PathJob() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Job\"
      Else
        Return msJob
      End If
    End Get
  End Property
  Private msJob As String

  Public ReadOnly Property PathSpeakerUntrans() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\SpeakerUntrans\"
      Else
        Return msSpeakerUntransManage
      End If
    End Get
  End Property
  Private msSpeakerUntransManage As String

  Public ReadOnly Property PathRealtimeRules() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Rules\"
      Else
        Return msRealtimeRules
      End If
    End Get
  End Property

  Private msRealtimeRules As String

  Public ReadOnly Property PathHistory() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\History\"
      Else
        Return msHistory
      End If
    End Get
  End Property
  Private msHistory As String
  Public ReadOnly Property PathCase() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Case\"
      Else
        Return msCase
      End If
    End Get
  End Property
  Private msCase As String
  Public ReadOnly Property PathStyle() As String
    Get
      Return msStyle
    End Get
  End Property
  Private msStyle As String
  Public ReadOnly Property PathVoice() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Voice\"
      Else
        Return msVoice
      End If
    End Get
  End Property
  Private msVoice As String
  Public ReadOnly Property PathText() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Text\"
      Else
        Return msText
      End If
    End Get
  End Property
  Private msText As String
  Public ReadOnly Property PathAudio() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Audio\"
      Else
        Return msAudio
      End If
    End Get
  End Property
  Private msAudio As String
  Public ReadOnly Property PathNotes() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Notes\"
      Else
        Return msNotes
      End If
    End Get
  End Property
  Private msNotes As String
  Public ReadOnly Property PathWaveMirror() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Mirror\"
      Else
        Return msMirror
      End If
    End Get
  End Property
  Private msMirror As String
  Public ReadOnly Property PathDisplaySet() As String
    Get
      Return msDisplaySet
    End Get
  End Property
  Private msDisplaySet As String
  Public ReadOnly Property PathPrintSet() As String
    Get
      Return msPrintSet
    End Get
  End Property
  Private msPrintSet As String
  Public ReadOnly Property PathTemp() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Temp\"
      Else
        Return msTemp
      End If
    End Get
  End Property
  Private msTemp As String
  Public ReadOnly Property PathAcquire() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Acquire\"
      Else
        Return msAcquire
      End If
    End Get
  End Property
  Private msAcquire As String
  Public ReadOnly Property PathCourtroom() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\CourtRoom\"
      Else
        Return msCourtroom
      End If
    End Get
  End Property
  Private msCourtroom As String
  Public ReadOnly Property PathVideo() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Video\"
      Else
        Return msVideo
      End If
    End Get
  End Property
  Private msVideo As String
  ''' <summary>
  ''' On the secure drive the three topic properties use a Topic Files folder at the drive root
  ''' rather than the folder FindTopicFiles picked.
  ''' </summary>
  Public ReadOnly Property PathVocabulary() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Topic Files\Vocabulary.txt"
      Else
        Return msVocabulary
      End If
    End Get
  End Property
  Public ReadOnly Property PathScratchPad() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Topic Files\MyCleanText\"
      Else
        Return msScratchPad
      End If
    End Get
  End Property
  Public ReadOnly Property PathHomework() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Topic Files\"
      Else
        Return msHomework
      End If
    End Get
  End Property
  Public ReadOnly Property MacroNewJobCount() As Integer
    Get
      Return 2
    End Get
  End Property
  ''' <summary>
  ''' Index 0 returns the first marker; any other index returns the second.
  ''' </summary>
  Default Public ReadOnly Property MacroNewJob(ByVal iIndex As String) As String
    Get
      If iIndex = 0 Then
        Return mksNewJobMacro1
      Else
        Return mksNewJobMacro2
      End If
    End Get
  End Property

  Public ReadOnly Property FileApplicationINI() As String
    Get
      Return msApplicationINI
    End Get
  End Property
  Private msApplicationINI As String

    Public ReadOnly Property FileHelp() As String
        Get
            Return msHelpFile
        End Get
    End Property
    Private msHelpFile As String

    Public ReadOnly Property FileStreamINI() As String
    Get
      Return msStreamINI
    End Get
  End Property
  ''' <summary>
  ''' These two files always sit under DataPathRoot and never switch to the secure drive.
  ''' </summary>
  Public ReadOnly Property FileSpeechGateINI() As String
    Get
      Return DataPathRoot() & "SpeechGate.ini"
    End Get
  End Property
  Public ReadOnly Property FileRecorderINI() As String
    Get
      Return DataPathRoot() & "Recorder.ini"
    End Get
  End Property
  Public ReadOnly Property FileLog() As String
    Get
      Return msLogFile
    End Get
  End Property
  Private msLogFile As String
  ''' <summary>
  ''' Secure mode wins over a custom data drive; both put the boot log in a ProgramData folder on
  ''' that drive, otherwise it lies directly under DataPathRoot.
  ''' </summary>
  Public ReadOnly Property FileBootLog() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\ProgramData\AudioScribe\SCATBoot.Log"
      ElseIf UseCustomDataDrive Then
        Return CustomDataDrive & ":\ProgramData\AudioScribe\SCATBoot.Log"
      Else
        Return DataPathRoot() & "SCATBoot.Log"
      End If
    End Get
  End Property
  Private msBootLog As String
  ''' <summary>
  ''' The secure-mode names differ from the normal ones (Speaker.txt against Speakers.txt, and
  ''' likewise for clients), so the two modes keep separate lists.
  ''' </summary>
  Public ReadOnly Property FileSpeaker() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Speaker.txt"
      Else
        Return msSpeakerFile
      End If
    End Get
  End Property
  Private msSpeakerFile As String
  Public ReadOnly Property FileSpeakerBackup() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\SpeakerBackup.txt"
      Else
        Return msSpeakerFileBackup
      End If
    End Get
  End Property
  Private msSpeakerFileBackup As String
  Public ReadOnly Property FileClient() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\Client.txt"
      Else
        Return msClientFile
      End If
    End Get
  End Property
  Private msClientFile As String
  Public ReadOnly Property FileClientBackup() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\ClientBackup.txt"
      Else
        Return msClientFileBackup
      End If
    End Get
  End Property
  Private msClientFileBackup As String

  ''' <summary>
  ''' In secure mode the PDF is looked for at the secure drive root, otherwise beside the
  ''' executable.
  ''' </summary>
  Public ReadOnly Property PreferenceshelpFile() As String
    Get
      If mfUseSecurePath Then
        Return msSecureDrive & ":\PreferencesHelp.pdf"
      End If
      Return PathBinary & "PreferencesHelp.pdf"
    End Get
  End Property
  Private msPreferencesHelpFile As String

  Private msCaseIsCalled As String
  Private mfSpeechCAT As Boolean
  Private mfRemoteScopist As Boolean
  Private mfTranscriptionist As Boolean
  Private mfGarrozoPro As Boolean
  Private mfMediaController As Boolean
  Private mfGarrozoLite As Boolean

  Public ReadOnly Property CaseIsCalled() As String
    Get
      Return msCaseIsCalled
    End Get
  End Property

  Public ReadOnly Property MediaController() As Boolean
    Get
      Return mfMediaController
    End Get
  End Property

  ''' <summary>
  ''' Registration can register a Legal Pro edition, but hands Product none of its flags, so no
  ''' product of this program is Legal Pro.
  ''' </summary>
  Public ReadOnly Property LegalPro() As Boolean
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property GarrozoLite() As Boolean
    Get
      Return mfGarrozoLite
    End Get
  End Property

  Public ReadOnly Property GarrozoPro() As Boolean
    Get
      Return mfGarrozoPro
    End Get
  End Property

  Public ReadOnly Property RemoteScopist() As Boolean
    Get
      Return mfRemoteScopist
    End Get
  End Property

  Public ReadOnly Property SpeechCATPro() As Boolean
    Get
      Return mfSpeechCAT
    End Get
  End Property

  Public ReadOnly Property Transcriptionist() As Boolean
    Get
      Return mfTranscriptionist
    End Get
  End Property

  ''' <summary>
  ''' Status label for a scoped job: the transcriptionist edition gets Edited instead of Scoped.
  ''' </summary>
  Public ReadOnly Property Scoped() As String
    Get
      If Not mfTranscriptionist Then
        Return StatusScoped
      Else
        Return StatusEdited
      End If
    End Get
  End Property

  ''' <summary>
  ''' Tests msAudio directly, not PathAudio, so it reports on the normal or custom audio folder even
  ''' in secure mode; Nothing or empty gives False.
  ''' </summary>
  Public ReadOnly Property AudioPathExists() As Boolean
    Get
      If msAudio IsNot Nothing AndAlso msAudio.Length > 0 AndAlso IO.Directory.Exists(msAudio) Then
        Return True
      End If
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Setting True points most paths at the secure drive and, on first use of that drive, builds its
  ''' folders and seeds a case file; setting False only clears the flag and copies nothing back.
  ''' </summary>
  Public Property UseSecurePath() As Boolean
    Get
      Return mfUseSecurePath
    End Get
    Set(ByVal value As Boolean)
      Try
        ' The flag is set before the setup below, so PathCase already returns the secure Case
        ' folder when the seed file is checked and copied.
        mfUseSecurePath = value
        ' Without gOptions the flag still changes but the drive letter keeps its previous value,
        ' which is empty until a set succeeds with gOptions present.
        If gOptions Is Nothing = False Then
          msSecureDrive = gOptions.SecureCaseDrive
          If value = True Then
            ClearTempDir(False)
            ' A missing Audio folder on the secure drive is taken as first use; MakeDirs is then
            ' run on the drive root and the topic scratch pad is created for the topic properties.
            If IO.Directory.Exists(msSecureDrive & ":\Audio") = False Then
              MakeDirs(msSecureDrive & ":\")
              IO.Directory.CreateDirectory(msSecureDrive & ":\Topic Files\MyCleanText")
              Dim asCaseFiles() As String = Nothing
              ' Seeds the secure Case folder with None.case copied from NONE.CASE under the global
              ' gProduct's data folder when that exists; failing that, if GetFileList finds no
              ' case files, the user is asked to create one.
              If IO.File.Exists(PathCase & "None.case") = False Then
                If IO.File.Exists(gProduct.PathHardCodedData & "case\NONE.CASE") Then
                  SafeCopyFile(gProduct.PathHardCodedData & "case\NONE.CASE", PathCase & "None.case", False)
                ElseIf Sharp.FileUtils.GetFileList(PathCase, "case", asCaseFiles, 0) = False Then
                  MsgBox("There are no secure cases defined.  Please create a new case!", MsgBoxStyle.Information, "Create A Case!")
                End If
              End If
            End If
          End If
        End If
      Catch ex As Exception
        gLogger.WriteException(ex, "Product", "UseSecurePath")
        ' Any failure during the switch is fatal: after logging and a message, End stops the whole
        ' process at once.
        MsgBox("Problem switching to secure drive, stopping execution...", MsgBoxStyle.Information, "Problem With Secure, Program Ending...")
        End
      End Try
    End Set
  End Property

  Public ReadOnly Property TranslationsFile() As String
    Get
      Return msTranslationsFile
    End Get
  End Property
  Private msTranslationsFile As String

  Public ReadOnly Property StenoFile() As String
    Get
      Return msStenoFile
    End Get
  End Property
  Private msStenoFile As String
  Public ReadOnly Property StenoBackupFile() As String
    Get
      Return msStenoFileBackup
    End Get
  End Property
  Private msStenoFileBackup As String
  ''' <summary>
  ''' Any data folder containing courtreporter, in any case, selects Application.INI before the
  ''' edition checks. Example: the Lite flag with msData under Garrozo gives DTLiteApplication.INI,
  ''' but the same flag redirected to the court-reporter folder gives Application.INI; the
  ''' transcriptionist edition falls to the last branch.
  ''' </summary>
  Private Function GetApplicationININame() As String
    Dim RetVal As String
    If mfSpeechCAT OrElse msData.ToLower.Contains("courtreporter") Then
      RetVal = "Application.INI"
    ElseIf mfMediaController Then
      RetVal = "MCApplication.INI"
    ElseIf mfGarrozoPro Then
      RetVal = "DTApplication.INI"
    ElseIf mfGarrozoLite Then
      RetVal = "DTLiteApplication.INI"
    ElseIf mfRemoteScopist Then
      RetVal = "RSApplication.INI"
    Else
      RetVal = "Application.INI"
    End If
    Return RetVal
  End Function

  ''' <summary>
  ''' Reads the flags of the global gProduct, not this instance, checking mfMediaController first;
  ''' with none of the listed flags set, Application.ProductName supplies the assembly's product
  ''' name.
  ''' </summary>
  Public ReadOnly Property ProductName() As String
    Get
      If gProduct.MediaController Then
        Return "Media Controller"
      ElseIf gProduct.RemoteScopist Then
        Return "Remote Scopist"
      ElseIf gProduct.Transcriptionist Then
        Return "Transcriptionist"
      ElseIf gProduct.GarrozoPro Then
        Return "GarroZo Pro"
      ElseIf gProduct.GarrozoLite Then
        Return "GarroZo Lite"
      Else
        Return Application.ProductName
      End If
    End Get
  End Property

  ''' <summary>
  ''' Names other editions with the same strings GetProdPath accepts. For the four court-reporter
  ''' editions the list is only the first three names, with nothing removed. Otherwise all seven are
  ''' added and the current ProductName is removed, so the transcriptionist edition gets six names.
  ''' </summary>
  Public ReadOnly Property GetAllProgramsButCurrent As List(Of String)
    Get
      Dim lstReturn As New List(Of String)
      lstReturn.Add("GarroZo Lite")
      lstReturn.Add("Legal Pro")
      lstReturn.Add("Transcriptionist")
      If Not mfSpeechCAT AndAlso Not mfRemoteScopist AndAlso Not mfGarrozoPro AndAlso Not mfMediaController Then
        lstReturn.Add("Media Controller")
        lstReturn.Add("Remote Scopist")
        lstReturn.Add("GarroZo Pro")
        lstReturn.Add("SpeechCAT")
        lstReturn.Remove(ProductName)
      End If
      Return lstReturn
    End Get
  End Property

  ''' <summary>
  ''' Two-digit identifier per edition, checked on the global gProduct in the same order as
  ''' ProductName; the last value is used when no listed flag is set.
  ''' </summary>
  Public ReadOnly Property ProductPKID() As String
    Get
      If gProduct.MediaController Then
        Return "12"
      ElseIf gProduct.RemoteScopist Then
        Return "20"
      ElseIf gProduct.Transcriptionist Then
        Return "17"
      ElseIf gProduct.GarrozoPro Then
        Return "07"
      ElseIf gProduct.GarrozoLite Then
        Return "14"
      Else
        Return "19"
      End If
    End Get
  End Property

  ''' <summary>
  ''' Maps an edition name to its data folder under DataPathRoot; the four court-reporter names and
  ''' SpeechCART share one folder, and any other name returns an empty string.
  ''' </summary>
  Public ReadOnly Property GetProdPath(ByVal SomeProductType As String) As String
    Get
      Dim sPath As String = DataPathRoot()
      Select Case SomeProductType
        Case "SpeechCAT", "Remote Scopist", "GarroZo Pro", "Media Controller", "SpeechCART"
          Return sPath & "CourtReporter\"
        Case "Legal Pro"
          Return sPath & "LegalPro\"
        Case "GarroZo Lite"
          Return sPath & "Garrozo\"
        Case "Transcriptionist"
          Return sPath & "Transcriptionist\"
        Case Else
          Return ""
      End Select
    End Get
  End Property

End Class
