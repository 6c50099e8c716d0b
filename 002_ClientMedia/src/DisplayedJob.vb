Option Strict On
Option Explicit On

Imports dz

''' <summary>
''' Job whose settings live in the key store mIni inherited from TitledFile, under the sections
''' "Speech" and "General". Each property reads or writes mIni directly, so stored values are not
''' held in fields here. The job also holds its case and the style chosen from either the job's own
''' style file or the case's style file. CaseOrJobStyleFileChanged keeps that style current whenever
''' the case file, the job style file or the UseJobStyleFile flag changes.
''' </summary>
Public Class DisplayedJob
    Inherits TitledFile
    Implements IComparable

    ''' <summary>
    ''' Display names returned by EngineName; any engine without a name of its own maps to
    ''' mksEngineUnsupported.
    ''' </summary>
    Private Const mksEngineScanSoft As String = "Dragon"
    Private Const mksEngineViaVoice As String = "ViaVoice"
    Private Const mksEngineMicrosoft As String = "Microsoft"
    Private Const mksEngineUnsupported As String = "None"
    '
    Protected mCase As ASCase
    ''' <summary>
    ''' Style in effect for the job, chosen only by CaseOrJobStyleFileChanged; it is Nothing until
    ''' a case with a title has been loaded, and again once the case path is cleared.
    ''' </summary>
    Protected mStyle As Style

    Public Sub New(ByVal sFile As String, Optional ByVal fCreate As Boolean = False)

        MyBase.New(sFile, fCreate)

        ' CaseFile reads mIni, so it can only be used after the base constructor has run.
        If CaseFile.Length > 0 Then

            mCase = New ASCase(CaseFile)

        End If

        ' With no case loaded this returns at once and mStyle stays Nothing, so StyleTitle and
        ' StyleFile then return "".
        CaseOrJobStyleFileChanged()

    End Sub

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo

        If TypeOf obj Is DisplayedJob Then

            Return String.Compare(Me.File.ToUpper, CType(obj, DisplayedJob).File.ToUpper, StringComparison.Ordinal)

        Else

            ' Only another DisplayedJob can be compared; any other object, including Nothing,
            ' raises ArgumentException.
            Throw New ArgumentException("object is not a displayed job")

        End If

    End Function

    Public Shared Function IsEqual(ByVal oJob1 As DisplayedJob, ByVal oJob2 As DisplayedJob) As Boolean

        ' Paths are compared upper-cased, so "a.job" and "A.JOB" in the same folder count as
        ' equal; a Nothing argument raises an exception.
        Return oJob1.File.ToUpper = oJob2.File.ToUpper

    End Function


#Region " JobIni "

#Region " Speech "

    ''' <summary>
    ''' Members are saved as integers under Speech/Engine, so renumbering a member changes the
    ''' meaning of every job already stored.
    ''' </summary>
    Public Enum jEngineType
        EngineType_DragonNaturallySpeaking = 1
        EngineType_IBMViaVoice = 2
        EngineType_NoneAvailable = 0
        EngineType_Other = 4
        EngineType_SAPI = 3
        EngineType_TrialExpired = 5
    End Enum

    Public Property EngineType() As jEngineType
        Get
            Dim iEngine As Integer

            With mIni
                .Section = "Speech"
                .Key = "Engine"
                ' A missing key yields 0, which is EngineType_NoneAvailable; an integer outside
                ' the enum still passes through CType unchanged.
                .GetValue(iEngine, jEngineType.EngineType_NoneAvailable)
            End With

            Return CType(iEngine, jEngineType)

        End Get
        Set(ByVal Value As jEngineType)

            With mIni
                .Section = "Speech"
                .Key = "Engine"
                .SetValue(CInt(Value))
            End With

        End Set
    End Property

    Public ReadOnly Property EngineName() As String
        Get

            ' Only the three named engines get a name; NoneAvailable, Other, TrialExpired and
            ' unknown numbers all give "None".
            Select Case EngineType
                Case jEngineType.EngineType_DragonNaturallySpeaking : Return mksEngineScanSoft
                Case jEngineType.EngineType_IBMViaVoice : Return mksEngineViaVoice
                Case jEngineType.EngineType_SAPI : Return mksEngineMicrosoft
                Case Else : Return mksEngineUnsupported
            End Select

        End Get
    End Property

#End Region

    Public Property Note() As String
        Get
            Dim sNote As String = ""

            With mIni
                .Section = "General"
                .Key = "Note"
                .GetValue(sNote, "", False)
            End With

            Return sNote
        End Get

        Set(ByVal sNote As String)

            With mIni
                .Section = "General"
                .Key = "Note"
                .SetValue(sNote, False)
            End With

        End Set
    End Property

    Public Property DisplayDate() As String
        Get

            Dim sDisplayDate As String = ""

            With mIni
                .Section = "General"
                .Key = "Display Date"
                .GetValue(sDisplayDate, "", False)

                Dim dtCreated As String
                ' On the first read with no stored date, the creation time formatted by Created is
                ' written into the store. Later reads then keep that value even if the file's
                ' creation time changes. If Created fails it gives "", which is stored, and the
                ' next read tries again.
                If sDisplayDate.Length = 0 Then
                    dtCreated = Created
                    .SetValue(Me.Created, False)
                Else
                    dtCreated = sDisplayDate
                End If
                Return dtCreated
            End With

        End Get

        Set(ByVal Value As String)

            With mIni
                .Section = "General"
                .Key = "Display Date"
                .SetValue(Value, False)
            End With

        End Set
    End Property

    Public Property HasCompressedFiles() As Boolean
        Get
            Dim bHasCompressedFiles As Boolean

            With mIni
                .Section = "General"
                .Key = "HasCompressedFiles"
                .GetValue(bHasCompressedFiles, False)
            End With

            Return bHasCompressedFiles

        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "HasCompressedFiles"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Yes/No text for display, derived from ArchivedJob; AudioArchiveStatus and CompressedStatus
    ''' do the same for their own flags.
    ''' </summary>
    Public ReadOnly Property JobArchiveStatus() As String
        Get
            Dim sJobArchiveStatus As String

            If ArchivedJob Then
                sJobArchiveStatus = "Yes"
            Else
                sJobArchiveStatus = "No"
            End If

            Return sJobArchiveStatus

        End Get
    End Property

    Public ReadOnly Property AudioArchiveStatus() As String
        Get
            Dim sAudioArchiveStatus As String

            If ArchivedAudio Then
                sAudioArchiveStatus = "Yes"
            Else
                sAudioArchiveStatus = "No"
            End If

            Return sAudioArchiveStatus

        End Get
    End Property

    Public ReadOnly Property CompressedStatus() As String
        Get
            Dim sCompressedStatus As String
            If HasCompressedFiles Then
                sCompressedStatus = "Yes"
            Else
                sCompressedStatus = "No"
            End If

            Return sCompressedStatus

        End Get
    End Property

    Public Property ArchivedJob() As Boolean
        Get
            Dim bArchivedJob As Boolean

            With mIni
                .Section = "General"
                .Key = "Archived Job"
                .GetValue(bArchivedJob, False)
            End With

            Return bArchivedJob

        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "Archived Job"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property ArchivedAudio() As Boolean
        Get
            Dim bArchivedAudio As Boolean

            With mIni
                .Section = "General"
                .Key = "Archived Audio"
                .GetValue(bArchivedAudio, False)
            End With

            Return bArchivedAudio

        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "Archived Audio"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property Status() As String
        Get
            Dim sStatus As String = ""

            With mIni
                .Section = "General"
                .Key = "Status"
                ' A job with no stored status reads as "Not Set".
                .GetValue(sStatus, "Not Set", False)
            End With

            Return sStatus

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Status"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property CaseFile() As String
        Get

            Dim sCaseFile As String = ""

            With mIni
                .Section = "General"
                .Key = "Case File"
                .GetValue(sCaseFile, "", False)
            End With

            Return sCaseFile

        End Get
        Set(ByVal Value As String)

            With mIni
                .Section = "General"
                .Key = "Case File"
                .SetValue(Value, False)
            End With

            ' The stored value is read back here. An empty path drops the case and its style, as
            ' for a job that never had a case. A case is rebuilt only when the path differs from
            ' the loaded one ignoring case, so setting the same path again keeps the current object.
            If CaseFile.Length > 0 Then

                If mCase Is Nothing OrElse mCase.File.ToUpper <> CaseFile.ToUpper Then
                    mCase = New ASCase(CaseFile)
                End If

            Else
                mCase = Nothing
                mStyle = Nothing
            End If

            ' The style is recomputed after every case change, since the case's title and style
            ' file decide which style applies.
            CaseOrJobStyleFileChanged()

        End Set
    End Property

    Public ReadOnly Property StyleTitle() As String
        Get
            Dim sTitle As String = ""

            ' Errors from the style object are logged and the title falls back to "".
            Try

                If Not mStyle Is Nothing Then
                    sTitle = mStyle.Title
                End If

            Catch ex As Exception
                gLogger.WriteException(ex, "Job", "StyleTitle")
            End Try

            Return sTitle
        End Get
    End Property

    ''' <summary>
    ''' Stored and returned as is; nothing in this class reads it when choosing a style.
    ''' </summary>
    Public Property StyleFileOriginal() As String
        Get
            Dim sStyleFileOriginal As String = ""
            With mIni
                .Section = "General"
                .Key = "StyleFileOriginal"
                .GetValue(sStyleFileOriginal, "", False)
            End With

            Return sStyleFileOriginal
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "StyleFileOriginal"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property StyleFile() As String
        Get
            Dim sStyleFile As String = ""

            ' Returns the file of the style actually in effect, which may be the case's style
            ' rather than JobStyleFile.
            Try

                If Not mStyle Is Nothing Then
                    sStyleFile = mStyle.File
                End If

            Catch ex As Exception
                gLogger.WriteException(ex, "Job", "StyleFile")
            End Try

            Return sStyleFile

        End Get
        Set(ByVal sStyleFile As String)

            ' Writes go to the job when UseJobStyleFile is set, otherwise to the case, which must
            ' then be loaded.
            If UseJobStyleFile Then
                JobStyleFile = sStyleFile
            Else
                mCase.StyleFile = sStyleFile
                CaseOrJobStyleFileChanged()
            End If

        End Set
    End Property

    Public Property JobStyleFile() As String
        Get
            Dim sJobStyleFile As String = ""

            With mIni
                .Section = "General"
                .Key = "JobStyleFile"
                .GetValue(sJobStyleFile, "", False)
            End With

            Return sJobStyleFile

        End Get
        Set(ByVal Value As String)

            With mIni
                .Section = "General"
                .Key = "JobStyleFile"
                .SetValue(Value, False)
            End With

            ' The JobStyleFile and UseJobStyleFile setters both rebuild mStyle, so a changed
            ' choice takes effect at once.
            CaseOrJobStyleFileChanged()

        End Set
    End Property

    Public Property UseJobStyleFile() As Boolean
        Get
            Dim bUseJobStyle As Boolean = False

            With mIni
                .Section = "General"
                .Key = "UseJobStyleFile"
                .GetValue(bUseJobStyle, False)
            End With

            Return bUseJobStyle

        End Get
        Set(ByVal Value As Boolean)

            With mIni
                .Section = "General"
                .Key = "UseJobStyleFile"
                .SetValue(Value)
            End With

            CaseOrJobStyleFileChanged()

        End Set
    End Property

    ''' <summary>
    ''' The job's own style file is used when the case title, trimmed and upper-cased, is "NONE" (so
    ''' " none " counts) or when UseJobStyleFile is set. Even then it is used only if that file
    ''' exists on disk; otherwise the case's style file is used. Example: the flag is set and
    ''' JobStyleFile is missing, so the case style is used.
    ''' </summary>
    Private Sub CaseOrJobStyleFileChanged()
        Try
            ' Without a case or a case title nothing is chosen. In that case, and when an
            ' exception is logged below, mStyle keeps the value it had before the call.
            If mCase Is Nothing OrElse mCase.Title Is Nothing Then Return

            If mCase.Title.ToUpper.Trim() = "NONE" OrElse UseJobStyleFile = True Then

                If IO.File.Exists(JobStyleFile) Then
                    mStyle = New Style(JobStyleFile)
                Else
                    mStyle = New Style(mCase.StyleFile)
                End If

            Else
                mStyle = New Style(mCase.StyleFile)
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "Job", "CaseOrJobStyleFileChanged")
        End Try
    End Sub

#End Region


    Public ReadOnly Property CaseTitle() As String
        Get

            ' An empty title is returned when there is no case or the case has no title.
            If mCase Is Nothing OrElse mCase.Title Is Nothing Then
                Return ""
            End If

            Return mCase.Title

        End Get
    End Property


End Class
