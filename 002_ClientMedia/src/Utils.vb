Imports System.IO
Imports System.Text

''' <summary>
''' The file, text and version helpers the viewer's classes call, as Utils.X or unqualified.
''' Failures are logged and answered with an empty or False result rather than thrown.
''' </summary>
Module Utils

    Private miUniqueCounter As Integer

    ''' <summary>
    ''' Ends the path with this system's folder separator, so that a file name can be appended by
    ''' concatenation; an empty path stays empty.
    ''' </summary>
    Public Function AddTrailingSlash(ByVal sPath As String) As String
        If String.IsNullOrEmpty(sPath) Then Return ""
        If sPath.EndsWith("\") OrElse sPath.EndsWith("/") Then Return sPath
        Return sPath & Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' The fixed Windows path as given on Windows. Elsewhere, where there is no drive C:, the same
    ''' path under the user's local data folder, whose folder is created: C:\BririZo\CM.ini becomes
    ''' ~/.local/share/BririZo/CM.ini.
    ''' </summary>
    Public Function SystemPath(ByVal sWindowsPath As String) As String
        If Path.DirectorySeparatorChar = "\"c Then Return sWindowsPath
        Dim sPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData, _
            Environment.SpecialFolderOption.Create), sWindowsPath.Substring(3).Replace("\"c, "/"c))
        Directory.CreateDirectory(Path.GetDirectoryName(sPath))
        Return sPath
    End Function

    ''' <summary>
    ''' The folder that holds the file, or the last folder of a path that ends in a slash:
    ''' C:\Data\Job\a.job and C:\Data\Job\ both give "Job".
    ''' </summary>
    Public Function GetLastFolder(ByVal sPath As String) As String
        Dim asParts() As String = Split(Replace(sPath, "/", "\"), "\")
        If asParts.Length < 2 Then Return ""
        Return asParts(asParts.Length - 2)
    End Function

    ''' <summary>
    ''' A file in sPath that does not exist yet: sPrefix, the date and time, a four-digit counter and
    ''' sSuffix, with the extension, as in 2026_12_15_2107300001.job. asAvoid lists names that are
    ''' taken though not yet on disk.
    ''' </summary>
    Public Function UniqueNewFileName(ByVal sPath As String, ByVal sExtension As String, ByVal asAvoid() As String, _
                                      ByVal sPrefix As String, ByVal sSuffix As String) As String
        Dim sFile As String
        sExtension = If(sExtension, "").TrimStart("."c)
        Do
            miUniqueCounter = (miUniqueCounter + 1) Mod 10000
            sFile = AddTrailingSlash(sPath) & sPrefix & Format(Now, "yyyy_MM_dd_HHmmss") & miUniqueCounter.ToString("0000") & sSuffix
            If sExtension.Length > 0 Then sFile &= "." & sExtension
        Loop While IO.File.Exists(sFile) OrElse (asAvoid IsNot Nothing AndAlso Array.IndexOf(asAvoid, sFile) >= 0)
        Return sFile
    End Function

    ''' <summary>
    ''' The files in sPath with the extension (given without its dot), in name order; False and
    ''' Nothing when there are none.
    ''' </summary>
    Public Function GetFileList(ByVal sPath As String, ByVal sExtension As String, ByRef asFiles() As String) As Boolean
        asFiles = Nothing
        Try
            If Not Directory.Exists(sPath) Then Return False
            Dim asFound() As String = Directory.GetFiles(sPath, "*." & sExtension)
            If asFound.Length = 0 Then Return False
            Array.Sort(asFound)
            asFiles = asFound
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "GetFileList: " & sPath)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The length in bytes; 0 for an empty name or a missing file.
    ''' </summary>
    Public Function FileSize(ByVal sFile As String) As Long
        Try
            If Not String.IsNullOrEmpty(sFile) AndAlso IO.File.Exists(sFile) Then Return New FileInfo(sFile).Length
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "FileSize: " & sFile)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Deletes the file, read-only or not; a missing file counts as deleted.
    ''' </summary>
    Public Function SafeDelete(ByVal sFile As String) As Boolean
        Try
            If IO.File.Exists(sFile) Then
                IO.File.SetAttributes(sFile, FileAttributes.Normal)
                IO.File.Delete(sFile)
            End If
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "SafeDelete: " & sFile)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the file; with fOverwrite False an existing destination is kept and False returned.
    ''' </summary>
    Public Function SafeCopyFile(ByVal sSource As String, ByVal sDestination As String, ByVal fOverwrite As Boolean) As Boolean
        Try
            If Not IO.File.Exists(sSource) Then Return False
            If IO.File.Exists(sDestination) Then
                If Not fOverwrite Then Return False
                IO.File.SetAttributes(sDestination, FileAttributes.Normal)
            End If
            IO.File.Copy(sSource, sDestination, fOverwrite)
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "SafeCopyFile: " & sSource & " to " & sDestination)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The whole file as text; "" when it can't be read.
    ''' </summary>
    Public Function TextFileToString(ByVal sFile As String) As String
        Try
            If IO.File.Exists(sFile) Then Return IO.File.ReadAllText(sFile, Encoding.Default)
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "TextFileToString: " & sFile)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Writes the text as the whole file, creating its folder.
    ''' </summary>
    Public Function StringToTextFile(ByVal sText As String, ByVal sFile As String) As Boolean
        Try
            Dim sFolder As String = Path.GetDirectoryName(sFile)
            If sFolder.Length > 0 Then Directory.CreateDirectory(sFolder)
            IO.File.WriteAllText(sFile, sText, Encoding.Default)
            Return True
        Catch ex As Exception
            If gLogger IsNot Nothing Then gLogger.WriteException(ex, "Utils", "StringToTextFile: " & sFile)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the file's content is rich text: it starts with "{\rtf".
    ''' </summary>
    Public Function IsRichTextFile(ByVal sFile As String) As Boolean
        Return FileStart(sFile, 5) = "{\rtf"
    End Function

    ''' <summary>
    ''' True when the file's content is plain text: its first 4 KB hold no NUL character.
    ''' </summary>
    Public Function IsTextFile(ByVal sFile As String) As Boolean
        Dim sStart As String = FileStart(sFile, 4096)
        Return sStart IsNot Nothing AndAlso sStart.IndexOf(ChrW(0)) < 0
    End Function

    ''' <summary>
    ''' The first iLength characters of the file; Nothing when it can't be read.
    ''' </summary>
    Private Function FileStart(ByVal sFile As String, ByVal iLength As Integer) As String
        Try
            Using sr As New StreamReader(sFile, Encoding.Default)
                Dim ac(iLength - 1) As Char
                Return New String(ac, 0, sr.ReadBlock(ac, 0, iLength))
            End Using
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "FileStart: " & sFile)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The pixels that dInches take on the screen of the window iHwnd, at its horizontal
    ''' resolution.
    ''' </summary>
    Public Function InchesToPixels(ByVal dInches As Double, ByVal iHwnd As Integer) As Integer
        Using g As Graphics = Graphics.FromHwnd(New IntPtr(iHwnd))
            Return CInt(dInches * g.DpiX)
        End Using
    End Function

    ''' <summary>
    ''' The program's version: major.minor, with fLong major.minor.build, and with fRevision the
    ''' revision added as well.
    ''' </summary>
    Public Function ProductVersion(ByVal fLong As Boolean, ByVal fRevision As Boolean) As String
        Dim v As Version = GetType(Utils).Assembly.GetName.Version
        If fRevision Then Return v.ToString(4)
        Return v.ToString(If(fLong, 3, 2))
    End Function

End Module
