Public Class DisplayedJob
    Inherits TitledFile
    Implements IComparable


    ''' <summary>
    ''' Returned by EngineName for engine type 1; the other three constants also serve as the names
    ''' EngineName returns.
    ''' </summary>
    Private Const mksEngineScanSoft As String = "Dragon"
    Private Const mksEngineViaVoice As String = "ViaVoice"
    Private Const mksEngineMicrosoft As String = "Microsoft"
    ''' <summary>
    ''' Besides naming unsupported engines, this is the default that Room, Judge, Division, UserName
    ''' and SpeechGateSpeaker return when their key is absent.
    ''' </summary>
    Private Const mksEngineUnsupported As String = "None"
    ''' <summary>
    ''' Set by the constructor and by the CaseFile setter only when a case path is stored; stays
    ''' Nothing for a job with no case, which CaseOrJobStyleFileChanged and CaseTitle check for.
    ''' </summary>
    Protected mCase As ASCase
    ''' <summary>
    ''' Chosen by CaseOrJobStyleFileChanged from either the job's own style file or the case's;
    ''' StyleTitle and StyleFile read it and return an empty string while it is Nothing.
    ''' </summary>
    Protected mStyle As Style
    Dim jobFil As String

    ''' <summary>
    ''' Lets the base class open or create the settings file first, because loading the case and
    ''' choosing the style both read values from it through mIni.
    ''' </summary>
    Public Sub New(ByVal sFile As String, Optional ByVal fCreate As Boolean = False)
        MyBase.New(sFile, fCreate)
        jobFil = sFile
        ' A job whose Case File key is empty gets no case object, so the style choice that follows
        ' returns at once and mStyle stays Nothing.
        If (Me.CaseFile.Length > 0) Then mCase = New ASCase(CaseFile)
        CaseOrJobStyleFileChanged()
    End Sub

    ''' <summary>
    ''' Orders jobs by their file paths ignoring case: 0 when the paths match, and a negative or
    ''' positive value when this job's path sorts before or after the other one.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is DisplayedJob Then
            Return String.Compare(Me.File.ToUpper, CType(obj, DisplayedJob).File.ToUpper, StringComparison.Ordinal)
        End If
        ' Any other argument, Nothing included, since TypeOf Nothing Is DisplayedJob is False, is
        ' logged and then rejected with the same exception.
        Main.gLogger.WriteException(New ArgumentException("object is not a displayed job"), "DisplayedJob", "CompareTo")
        Throw New ArgumentException("object is not a displayed job")
    End Function

    ''' <summary>
    ''' Compares the file paths case-insensitively by upper-casing both, so "C:\Jobs\A.ini" and
    ''' "c:\jobs\a.INI" count as equal; both arguments must be non-Nothing.
    ''' </summary>
    Public Shared Function IsEqual(ByVal oJob1 As DisplayedJob, ByVal oJob2 As DisplayedJob) As Boolean
        Return oJob1.File.ToUpper = oJob2.File.ToUpper
    End Function

    Public Enum jEngineType

        EngineType_DragonNaturallySpeaking = 1
        EngineType_IBMViaVoice = 2
        EngineType_NoneAvailable = 0
        EngineType_Other = 4
        EngineType_SAPI = 3
        EngineType_TrialExpired = 5
    End Enum

    ''' <summary>
    ''' Every property below points the shared mIni object at a section and key right before reading
    ''' or writing, so those two assignments must stay directly ahead of each GetValue or SetValue
    ''' call.
    ''' </summary>
    Public Property EngineType() As jEngineType
        Get
            Dim iTemp As Integer

            mIni.Section = "Speech"
            mIni.Key = "Engine"
            ' A missing Engine key reads as 0, NoneAvailable.
            mIni.GetValue(iTemp, jEngineType.EngineType_NoneAvailable)
            ' The cast accepts any stored integer, so a value such as 7 comes back as an unnamed
            ' enum value instead of failing.
            Return CType(iTemp, jEngineType)
        End Get
        Set(ByVal Value As jEngineType)
            ' The enum is stored as its integer, so renumbering the enum members would change how
            ' existing settings files are read.
            mIni.Section = "Speech"
            mIni.Key = "Engine"
            mIni.SetValue(CInt(Value))
        End Set
    End Property

    Public ReadOnly Property EngineName() As String
        Get
            'get type then convert to a string
            Dim etTemp As jEngineType = EngineType
            ' Only engine types 1, 2 and 3 have names; NoneAvailable, Other, TrialExpired and any
            ' unnamed value all map to "None".
            Select Case etTemp
                Case jEngineType.EngineType_DragonNaturallySpeaking
                    Return mksEngineScanSoft

                Case jEngineType.EngineType_IBMViaVoice
                    Return mksEngineViaVoice

                Case jEngineType.EngineType_SAPI
                    Return mksEngineMicrosoft

                Case Else
                    Return mksEngineUnsupported
            End Select
        End Get

    End Property

    Public Property Note() As String
        Get
            Dim sTemp As String = ""
            mIni.Section = "General"
            mIni.Key = "Note"
            mIni.GetValue(sTemp, "", False)
            Return sTemp
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "Note"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property RecordTime() As String
        Get
            Dim sTemp As String = ""
            mIni.Section = "General"
            mIni.Key = "RecordTime"
            mIni.GetValue(sTemp, "", False)
            Return sTemp
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "RecordTime"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property Version() As String
        Get
            Dim sTemp As String = ""
            mIni.Section = "General"
            mIni.Key = "Version"
            mIni.GetValue(sTemp, "", False)
            Return sTemp
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "Version"
            mIni.SetValue(Value, False)
        End Set
    End Property


    ' DISPLAY DATE is for presenting the job date in a custom format.
    ' if no Display Date is set, return the Created date
    Public Property DisplayDate() As String
        Get
            Dim sDate As String = ""
            mIni.Section = "General"
            mIni.Key = "Display Date"
            mIni.GetValue(sDate, "", False)
            ' An empty or missing Display Date makes the getter fall back to the job's Created
            ' value.
            If sDate.Length = 0 Then
                ' set the date to the Created value and return it.
                DisplayDate = Me.Created
                mIni.SetValue(Me.Created, False)
            Else
                Return sDate
            End If
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "Display Date"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property HasCompressedFiles() As Boolean
        Get
            Dim bArch As Boolean
            mIni.Section = "General"
            mIni.Key = "HasCompressedFiles"
            mIni.GetValue(bArch, False)
            Return bArch
        End Get
        Set(ByVal Value As Boolean)
            mIni.Section = "General"
            mIni.Key = "HasCompressedFiles"
            mIni.SetValue(Value)
        End Set
    End Property

    ' returns a more descriptive value to determine the archive status of a given job
    Public ReadOnly Property JobArchiveStatus() As String
        Get
            If ArchivedJob Then
                Return "Yes"
            Else
                Return "No"
            End If
        End Get
    End Property

    ' returns a more descriptive value to determine the archive status of a given job
    Public ReadOnly Property AudioArchiveStatus() As String
        Get
            If ArchivedAudio Then
                Return "Yes"
            Else
                Return "No"
            End If
        End Get
    End Property

    Public ReadOnly Property CompressedStatus() As String
        Get
            ' Like the two archive status properties, this turns the stored flag into the
            ' "Yes"/"No" text used for display.
            If Me.HasCompressedFiles Then
                Return "Yes"
            Else
                Return "No"
            End If
        End Get
    End Property

    ' returns a boolean value representing the job archive status
    Public Property ArchivedJob() As Boolean
        Get
            Dim bArch As Boolean
            mIni.Section = "General"
            mIni.Key = "Archived Job"
            mIni.GetValue(bArch, False)
            Return bArch
        End Get
        Set(ByVal Value As Boolean)
            mIni.Section = "General"
            mIni.Key = "Archived Job"
            mIni.SetValue(Value)
        End Set
    End Property

    ' returns a boolean value representing the audio archive status
    Public Property ArchivedAudio() As Boolean
        Get
            Dim bArch As Boolean
            mIni.Section = "General"
            mIni.Key = "Archived Audio"
            mIni.GetValue(bArch, False)
            Return bArch
        End Get
        Set(ByVal Value As Boolean)
            mIni.Section = "General"
            mIni.Key = "Archived Audio"
            mIni.SetValue(Value)
        End Set
    End Property


    ' returns the current status of the job
    Public Property Status() As String
        Get
            Dim sStatus As String = ""
            mIni.Section = "General"
            mIni.Key = "Status"
            ' A job that has never had a status written reads as "Not Set", not as an empty
            ' string.
            mIni.GetValue(sStatus, "Not Set", False)
            Return sStatus
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "Status"
            mIni.SetValue(Value, False)
        End Set
    End Property


    Public Property CaseFile() As String
        Get
            Dim sCase As String = ""
            mIni.Section = "General"
            mIni.Key = "Case File"
            mIni.GetValue(sCase, "", False)
            Return sCase
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "Case File"
            ' The setter writes the path and then rereads it through the getter, so the checks
            ' below see what the settings file now holds.
            mIni.SetValue(Value, False)
            ' Clearing the path drops the case object and its style, as for a job that never had
            ' a case.
            If (Me.CaseFile.Length > 0) Then
                ' A new case object is built only when the stored path differs from the loaded one
                ' ignoring case, so writing the same path again keeps the existing object.
                If (mCase Is Nothing) OrElse (Me.mCase.File.ToUpper <> Me.CaseFile.ToUpper) Then
                    mCase = New ASCase(CaseFile)
                End If
            Else
                mCase = Nothing
                mStyle = Nothing
            End If
            ' Runs after every write, even an unchanged one, so the style is chosen again from the
            ' current case.
            CaseOrJobStyleFileChanged()
        End Set
    End Property

    Public ReadOnly Property StyleTitle() As String
        Get
            Dim sStyle As String = ""
            ' Errors reading the style title are logged and swallowed, and the caller gets an
            ' empty string.
            Try
                If mStyle Is Nothing = False Then
                    sStyle = mStyle.Title
                End If
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "Job", "StyleTitle")
            End Try
            Return sStyle
        End Get
    End Property

    Public Property StyleFileOriginal() As String
        Get
            Dim sStyleFile As String = ""
            mIni.Section = "General"
            mIni.Key = "StyleFileOriginal"
            mIni.GetValue(sStyleFile, "", False)
            Return sStyleFile
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "StyleFileOriginal"
            mIni.SetValue(Value, False)
        End Set
    End Property

    'Return the Pages value in the Job.ini file
    Public Property Pages() As Integer
        Get
            Dim iPages As Integer = 0
            Dim iLines As Integer = countLines()
            mIni.Section = "General"
            mIni.Key = "Pages"
            ' Without a stored Pages value the default comes from countLines, so such a job
            ' reports -1, 0 or -2 pages.
            mIni.GetValue(iPages, iLines)
            Return iPages
        End Get
        Set(ByVal Value As Integer)
            mIni.Section = "General"
            mIni.Key = "Pages"
            mIni.SetValue(Value)
        End Set
    End Property

    ''' <summary>
    ''' Gives -1 when the Rich Text File key holds a path and 0 when it is empty; -2 marks an
    ''' exception, which is logged.
    ''' </summary>
    Public Function countLines() As Integer
        Try
            ' Only tests whether a path is recorded; the file itself is never opened, so no lines
            ' are actually counted.
            If Not Me.tempRichTextFile = "" Then
                Return -1
            End If
            Return 0
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DisplayedJob", "countLines")
            Return -2
        End Try
    End Function

    Public ReadOnly Property tempRichTextFile() As String
        Get
            Dim sRich As String = ""
            mIni.Section = "General"
            mIni.Key = "Rich Text File"
            mIni.GetValue(sRich, "", False)
            Return sRich
        End Get
    End Property

    Public Property StyleFile() As String
        Get
            Dim sStyle As String = ""
            Try
                If mStyle Is Nothing = False Then
                    sStyle = mStyle.File
                End If
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "DisplayedJob", "StyleFile")
            End Try
            ' Returns the path of the style currently loaded in mStyle, which may be the case's
            ' style file, not JobStyleFile.
            Return sStyle
        End Get
        Set(ByVal Value As String)
            ' The value goes wherever the style is currently taken from: a job with no case keeps
            ' it as its own; the case branch writes the case's own settings instead of this job's.
            If UseJobStyleFile OrElse mCase Is Nothing Then
                JobStyleFile = Value
            Else
                mCase.StyleFile = Value
                CaseOrJobStyleFileChanged()
            End If
        End Set
    End Property

    Public Property JobStyleFile() As String
        Get
            Dim sStyle As String = ""
            mIni.Section = "General"
            mIni.Key = "JobStyleFile"
            mIni.GetValue(sStyle, "", False)
            Return sStyle
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "JobStyleFile"
            ' Writing the job's style path triggers a fresh style choice, which picks up the new
            ' path if the job style is in effect.
            mIni.SetValue(Value, False)
            CaseOrJobStyleFileChanged()
        End Set
    End Property

    Public Property UseJobStyleFile() As Boolean
        Get
            Dim bUseJob As Boolean = False
            mIni.Section = "General"
            mIni.Key = "UseJobStyleFile"
            mIni.GetValue(bUseJob, False)
            Return bUseJob
        End Get
        Set(ByVal Value As Boolean)
            mIni.Section = "General"
            mIni.Key = "UseJobStyleFile"
            ' Switching this flag redoes the style choice, so toggling it moves mStyle between the
            ' job's and the case's style file straight away.
            mIni.SetValue(Value)
            CaseOrJobStyleFileChanged()
        End Set
    End Property

    ''' <summary>
    ''' Must follow any change to the case, JobStyleFile or UseJobStyleFile; the constructor and all
    ''' three setters call it so mStyle never falls behind the stored settings.
    ''' </summary>
    Private Sub CaseOrJobStyleFileChanged()
        'this should get called whenever the mCase object changes, or the UseJobStyleFile
        'property changes
        Try
            'if mCase is NOTHING then there is no CASE selected for this job -- assume NO-CASE
            'if mCASE.TITLE is NOTHING then maybe the CASE.INI file is not present
            'if mCase.Title = "NONE" or UseJobStyleFile then use JOB style file

            If mCase Is Nothing OrElse mCase.Title Is Nothing Then Return

            ' Upper-casing and trimming means a case titled " none " also counts as having no
            ' case, so the job's own style file is tried.
            If mCase.Title.ToUpper.Trim = "NONE" OrElse UseJobStyleFile Then
                ' A job style path that points at a missing file is ignored, and control falls
                ' through to the case's style file.
                If System.IO.File.Exists(Me.JobStyleFile) Then
                    mStyle = New Style(Me.JobStyleFile)
                    Return
                Else '  e.g.: JOB.INI points at a non-existent file 
                End If
            End If

            ' Reached when the job style is not wanted or its file is missing; for example a case
            ' titled "Smith" with UseJobStyleFile False always loads the case's style file here.
            mStyle = New Style(Me.mCase.StyleFile) 'If no STYLE.INI file exists, style will be the DEFAULT.ini
            Return


        Catch ex As Exception
            ' Failures while building the style are logged only, so mStyle keeps whatever style it
            ' held before the call.
            Main.gLogger.WriteException(ex, "DisplayedJob", "CaseOrJobStyleFileChanged")
        End Try
    End Sub

    Public ReadOnly Property CaseTitle() As String
        Get
            ' Returns an empty string both for a job with no case and for a case whose title could
            ' not be read.
            If mCase Is Nothing OrElse mCase.Title Is Nothing Then Return ""
            Return Me.mCase.Title
        End Get
    End Property

    Public Property Room() As String
        Get
            Dim sRoom As String = ""
            mIni.Section = "General"
            mIni.Key = "Room"
            ' Room and the four properties after it default to "None", the engine constant, when
            ' their key is missing.
            mIni.GetValue(sRoom, mksEngineUnsupported, False)
            Return sRoom
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "Room"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property Judge() As String
        Get
            Dim sJudge As String = ""
            mIni.Section = "General"
            mIni.Key = "Judge"
            mIni.GetValue(sJudge, mksEngineUnsupported, False)
            Return sJudge
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "Judge"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property Division() As String
        Get
            Dim sDivision As String = ""
            mIni.Section = "General"
            mIni.Key = "Division"
            mIni.GetValue(sDivision, mksEngineUnsupported, False)
            Return sDivision
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "Division"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property UserName() As String
        Get
            Dim sUserName As String = ""
            mIni.Section = "General"
            mIni.Key = "UserName"
            mIni.GetValue(sUserName, mksEngineUnsupported, False)
            Return sUserName
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "UserName"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property SpeechGateSpeaker() As String
        Get
            Dim sSpeaker As String = ""
            mIni.Section = "General"
            mIni.Key = "SpeechGateSpeaker"
            mIni.GetValue(sSpeaker, mksEngineUnsupported, False)
            Return sSpeaker
        End Get
        Set(ByVal Value As String)
            mIni.Section = "General"
            mIni.Key = "SpeechGateSpeaker"
            mIni.SetValue(Value, False)
        End Set
    End Property

End Class
