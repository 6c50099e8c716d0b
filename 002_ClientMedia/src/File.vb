Option Strict On
Option Explicit On

Imports System.IO

''' <summary>
''' Wraps one file path in msFile and reports facts about it on demand. Each property goes to the
''' disk when read, and failures become empty strings or zero rather than exceptions. The shared
''' functions classify a path by its extension only, without checking that the file exists.
''' </summary>
Public Class File

    Protected msFile As String

#Region " Constructor "

    Public Sub New(ByVal sFile As String)

        msFile = sFile

    End Sub

#End Region

#Region " File Info "

    Public ReadOnly Property Created() As String
        Get

            Try
                ' Produces text in the pattern "yyyy/MM/dd, HH:mm:ss"; a missing file or any error
                ' from the path gives "". Modified works the same way with the last write time.
                If Not IO.File.Exists(msFile) Then Return ""
                Return Format(IO.File.GetCreationTime(msFile), "yyyy/MM/dd, HH:mm:ss")
            Catch ex As Exception
                Return ""
            End Try

        End Get
    End Property

    Public ReadOnly Property Modified() As String
        Get

            Try
                If Not IO.File.Exists(msFile) Then Return ""
                Return Format(IO.File.GetLastWriteTime(msFile), "yyyy/MM/dd, HH:mm:ss")
            Catch ex As Exception
                Return ""
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Overridable; the base version only replaces msFile, and every other member reads the new
    ''' path from then on.
    ''' </summary>
    Public Overridable Property File() As String
        Get
            Return msFile
        End Get
        Set(ByVal Value As String)
            msFile = Value
        End Set
    End Property

    Public ReadOnly Property Size() As Integer
        Get

            Try

                ' A missing file makes the lookup throw, and a length above Integer.MaxValue
                ' (about 2 GB) makes CInt throw; both cases return 0.
                Dim fi As New FileInfo(msFile)
                Return CInt(fi.Length)

            Catch ex As Exception
                Return 0
            End Try

        End Get
    End Property

    Public ReadOnly Property NameOnly() As String
        Get

            Try
                ' Errors are logged before "" is returned, whereas Created, Modified and Size fail
                ' silently.
                Return Path.GetFileNameWithoutExtension(msFile)
            Catch ex As Exception
                gLogger.WriteException(ex, "File", "NameOnly")
                Return ""
            End Try

        End Get
    End Property

    Public ReadOnly Property NameWithExtension() As String
        Get

            Try
                Return Path.GetFileName(msFile)
            Catch ex As Exception
                gLogger.WriteException(ex, "File", "NameWithExtension")
                Return ""
            End Try

        End Get
    End Property

#End Region

#Region " Shared Functions "

    Public Shared Function IsAudioFile(ByVal sFile As String) As Boolean

        ' The extension includes the dot and is lower-cased, so "Memo.WAV" gives ".wav" and
        ' matches; every Is... function below works the same way.
        Dim sExtension As String = Path.GetExtension(sFile).ToLower

        Select Case sExtension
            Case ".wav", ".mp2", ".mp3", ".mpeg", ".asf", ".mov", ".wma", ".mpg"
                Return True
            Case Else
                Return False
        End Select

    End Function

    Public Shared Function IsVoiceData(ByVal sFile As String) As Boolean

        Dim sExtension As String = Path.GetExtension(sFile).ToLower

        Select Case sExtension
            Case ".vps", ".awl", ".dra"
                Return True
            Case Else
                Return False
        End Select

    End Function

    Public Shared Function IsTagFile(ByVal sFile As String) As Boolean

        Dim sExtension As String = Path.GetExtension(sFile).ToLower

        Select Case sExtension
            Case ".tag"
                Return True
            Case Else
                Return False
        End Select

    End Function

    Public Shared Function IsJobFile(ByVal sFile As String) As Boolean

        Dim sExtension As String = Path.GetExtension(sFile).ToLower

        Select Case sExtension
            Case ".job"
                Return True
            Case Else
                Return False
        End Select

    End Function

    Public Shared Function IsRichTextFile(ByVal sFile As String) As Boolean

        Dim sExtension As String = Path.GetExtension(sFile).ToLower

        Select Case sExtension
            Case ".rtf"
                Return True
            Case Else
                Return False
        End Select

    End Function

    Public Shared Function IsTextFile(ByVal sFile As String) As Boolean

        Dim sExtension As String = Path.GetExtension(sFile).ToLower

        Select Case sExtension
            Case ".txt"
                Return True
            Case Else
                Return False
        End Select

    End Function

    Public Shared Function IsExportFile(ByVal sFile As String) As Boolean

        Dim sExtension As String = Path.GetExtension(sFile).ToLower

        If sExtension = ".zip" Then
            ' Left returns the whole name when it has fewer than six characters. Example:
            ' "Export_01.ZIP" gives ".zip" and "export", so the result is True. "exp.zip" gives
            ' "exp.zip", so the result is False.
            If Left(Path.GetFileName(sFile), 6).ToLower = "export" Then
                Return True
            End If
        End If

        Return False

    End Function

    Public Shared Function IsWavFile(ByVal sFile As String) As Boolean

        Dim sExtension As String = Path.GetExtension(sFile).ToLower

        ' ".wav" is also accepted by IsAudioFile; this test matches that one extension alone.
        If sExtension = ".wav" Then
            Return True
        Else
            Return False
        End If

    End Function


#End Region

End Class
