Option Strict Off
Option Explicit On

''' <summary>
''' Describes one hidden dictation by the paths of its four files and a creation time, and works
''' out from those files whether it can be unhidden at each level.
''' </summary>
Public Class HiddenDictation

    Private mfHidden As Boolean
    Private msRichTextFile As String = ""
    Private msVoiceDataFile As String = ""
    Private msASWordListFile As String = ""
    Private msStreamFile As String = ""
    Private msTime As String

    ''' <summary>
    ''' The word list path comes before the voice data path here, the reverse of the field
    ''' order, so callers must pass arguments in this order.
    ''' </summary>
    Public Sub New(ByVal sTime As String, ByVal fHidden As Boolean, ByVal sRichTextFile As String, ByVal sASWordListFile As String, ByVal sVoiceDataFile As String, ByVal sStreamFile As String)
        MyBase.New()
        mfHidden = fHidden
        msRichTextFile = sRichTextFile
        msVoiceDataFile = sVoiceDataFile
        msASWordListFile = sASWordListFile
        msStreamFile = sStreamFile
        msTime = sTime
    End Sub

    Public ReadOnly Property RichTextFile() As String
        Get
            RichTextFile = msRichTextFile
        End Get
    End Property

    Public ReadOnly Property RichTextFileExists() As String
        Get
            Try
                ' File.Exists returns False for an empty or malformed path instead of
                ' throwing, so a dictation built with the default empty paths reports "No";
                ' the Catch is a further fallback.
                RichTextFileExists = IIf(System.IO.File.Exists(RichTextFile), "Yes", "No")
            Catch ex As Exception
                RichTextFileExists = "No"
            End Try
        End Get
    End Property

    Public ReadOnly Property VoiceDataFile() As String
        Get
            VoiceDataFile = msVoiceDataFile
        End Get
    End Property

    Public ReadOnly Property VoiceDataFileExists() As String
        Get
            Try
                VoiceDataFileExists = IIf(System.IO.File.Exists(VoiceDataFile), "Yes", "No")
            Catch ex As Exception
                VoiceDataFileExists = "No"
            End Try
        End Get
    End Property

    Public ReadOnly Property ASWordListFile() As String
        Get
            ASWordListFile = msASWordListFile
        End Get
    End Property

    Public ReadOnly Property ASWordListFileExists() As String
        Get
            Try
                ASWordListFileExists = IIf(System.IO.File.Exists(ASWordListFile), "Yes", "No")
            Catch ex As Exception
                ASWordListFileExists = "No"
            End Try
        End Get
    End Property

    Public ReadOnly Property StreamFile() As String
        Get
            StreamFile = msStreamFile
        End Get
    End Property

    Public ReadOnly Property StreamFileExists() As String
        Get
            Try
                StreamFileExists = IIf(System.IO.File.Exists(StreamFile), "Yes", "No")
            Catch ex As Exception
                StreamFileExists = "No"
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Exposed as a "Yes"/"No" string rather than a Boolean; setting it stores True only for
    ''' the exact value "Yes", and any other value clears the flag.
    ''' </summary>
    Public Property Hidden() As String
        Get
            Hidden = IIf(mfHidden, "Yes", "No")
        End Get
        Set(ByVal Value As String)
            Me.mfHidden = ("Yes" = Value)
        End Set
    End Property

    Public ReadOnly Property Time() As String
        Get
            Time = msTime
        End Get
    End Property

    ''' <summary>
    ''' A plain unhide needs only the rich text file; the other three files play no part in this
    ''' answer.
    ''' </summary>
    Public ReadOnly Property AllowUnHide() As String
        Get
            Try
                If ("Yes" = RichTextFileExists) Then
                    Return "Yes"
                Else
                    Return "No"
                End If
            Catch ex As Exception
                Return "No"
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Adds the stream file to the plain unhide rule, so both the rich text and stream files
    ''' must exist; AndAlso skips the stream check once the rich text file is missing.
    ''' </summary>
    Public ReadOnly Property AllowUnHideWithTimes() As String
        Get
            Try
                If ("Yes" = AllowUnHide AndAlso "Yes" = StreamFileExists) Then
                    Return "Yes"
                Else
                    Return "No"
                End If
            Catch ex As Exception
                Return "No"
            End Try
        End Get
    End Property

    ''' <summary>
    ''' "Yes" only when all four files exist, because AllowUnHideWithTimes already covers the
    ''' rich text and stream files. For example, with the rich text, stream and word list files
    ''' present but the voice data file gone, the timed unhide gives "Yes" but this gives "No".
    ''' </summary>
    Public ReadOnly Property AllowUnHideWithSRE() As String
        Get
            If ("Yes" = AllowUnHide AndAlso "Yes" = AllowUnHideWithTimes AndAlso "Yes" = ASWordListFileExists AndAlso "Yes" = VoiceDataFileExists) Then
                Return "Yes"
            Else
                Return "No"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Removes only the two files that AllowUnHideWithSRE needs beyond the timed unhide, so
    ''' afterwards the dictation can still be unhidden with times but not with SRE.
    ''' </summary>
    Public Sub DeleteVoiceData()
        Utils.SafeDelete(VoiceDataFile)
        Utils.SafeDelete(ASWordListFile)
    End Sub

    ''' <summary>
    ''' Removes all four files: the rich text and stream files here, and the other two through
    ''' DeleteVoiceData.
    ''' </summary>
    Public Sub Delete()
        Utils.SafeDelete(RichTextFile)
        Utils.SafeDelete(StreamFile)
        DeleteVoiceData()
    End Sub

End Class

''' <summary>
''' Adds a hidden flag and a containing folder to a File built from one path, which this class
''' reads back through the inherited msFile.
''' </summary>
Public Class HiddenFile
    Inherits File

    Private mfHidden As Boolean

    Public Sub New(ByVal sFile As String, ByVal fHidden As Boolean)
        MyBase.New(sFile)
        mfHidden = fHidden
    End Sub

    Public Property Hidden() As String
        Get
            Hidden = IIf(mfHidden, "Yes", "No")
        End Get
        Set(ByVal Value As String)
            Me.mfHidden = ("Yes" = Value)
        End Set
    End Property

    Public ReadOnly Property Location() As String
        Get
            Try
                ' Takes the folder part of the stored path, so "C:\Rec\a.wav" gives "C:\Rec".
                Location = System.IO.Path.GetDirectoryName(Me.msFile)
            Catch ex As Exception
                ' A path that GetDirectoryName rejects is logged and shown as an empty
                ' location rather than raising an error.
                Main.gLogger.WriteException(ex, "HiddenFile", "Location")
                Location = ""
            End Try
        End Get
    End Property

End Class

Public Class HiddenFileSound
    Inherits HiddenFile

    Private msDescription As String
    Private msFormat As String

    Public Sub New(ByVal sFile As String, ByVal fHidden As Boolean, ByVal sDescription As String, ByVal sFormat As String)
        MyBase.New(sFile, fHidden)
        msDescription = sDescription
        msFormat = sFormat
    End Sub

    Public ReadOnly Property Description() As String
        Get
            Description = msDescription
        End Get
    End Property

    Public ReadOnly Property Format() As String
        Get
            Format = msFormat
        End Get
    End Property

    ''' <summary>
    ''' Judged only by the file name: the extension is upper-cased before comparing, so "a.asf"
    ''' and "a.ASF" both give "Yes", while "a.wav" or a name with no extension gives "No".
    ''' </summary>
    Public ReadOnly Property Compressed() As String
        Get
            Return IIf(System.IO.Path.GetExtension(msFile).ToUpper = ".ASF", "Yes", "No")
        End Get
    End Property
End Class
