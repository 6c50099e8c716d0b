Imports System.IO
Imports Microsoft.Win32

Namespace Global.Sharp

    ''' <summary>
    ''' File lists of the data folders.
    ''' </summary>
    Public NotInheritable Class FileUtils

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The files in sPath with the extension sExtension (any case; "*" for every file), newest
        ''' first, at most iLimit of them when iLimit is above 0. False, with an empty list, when
        ''' there are none or the folder is missing.
        ''' </summary>
        Public Shared Function GetFileList(ByVal sPath As String, ByVal sExtension As String, ByRef asFiles() As String, ByVal iLimit As Integer) As Boolean
            asFiles = New String() {}
            sPath = Global.SpeechCAT.Win32API.ActualPath(sPath)
            If String.IsNullOrEmpty(sPath) OrElse Not Directory.Exists(sPath) Then Return False
            Dim sWanted As String = "." & sExtension.TrimStart("."c)
            Dim files As New List(Of FileInfo)
            For Each sFile As String In Directory.GetFiles(sPath)
                If sExtension = "*" OrElse String.Compare(Path.GetExtension(sFile), sWanted, True) = 0 Then files.Add(New FileInfo(sFile))
            Next
            files.Sort(Function(f1, f2) f2.LastWriteTime.CompareTo(f1.LastWriteTime))
            If iLimit > 0 AndAlso files.Count > iLimit Then files.RemoveRange(iLimit, files.Count - iLimit)
            ' Named under the folder as the caller spells it, as the program builds its own paths, or as
            ' it is spelled on disk where the caller's spelling names no folder.
            Dim sFolder As String = If(sPath.EndsWith("\") OrElse sPath.EndsWith("/"), sPath, sPath & "\")
            asFiles = (From f In files Select sFolder & f.Name).ToArray
            Return asFiles.Length > 0
        End Function

    End Class

    ''' <summary>
    ''' Facts read from a wave file's header.
    ''' </summary>
    Public NotInheritable Class WavUtils

        Private Sub New()
        End Sub

        ''' <summary>
        ''' True for a RIFF wave file whose format chunk gives two channels.
        ''' </summary>
        Public Shared Function IsStereo(ByVal sFile As String) As Boolean
            Return Channels(sFile) = 2
        End Function

        ''' <summary>
        ''' The channel count of a wave file, 0 for a file that isn't one.
        ''' </summary>
        Public Shared Function Channels(ByVal sFile As String) As Integer
            Try
                If Not Global.System.IO.File.Exists(sFile) Then Return 0
                Using r As New BinaryReader(Global.System.IO.File.OpenRead(sFile))
                    If New String(r.ReadChars(4)) <> "RIFF" Then Return 0
                    r.ReadInt32()
                    If New String(r.ReadChars(4)) <> "WAVE" Then Return 0
                    Do While r.BaseStream.Position + 8 <= r.BaseStream.Length
                        Dim sChunk As String = New String(r.ReadChars(4))
                        Dim iSize As Integer = r.ReadInt32()
                        If sChunk = "fmt " Then
                            r.ReadInt16()
                            Return r.ReadInt16()
                        End If
                        r.BaseStream.Seek(iSize + (iSize And 1), SeekOrigin.Current)
                    Loop
                End Using
            Catch ex As Exception
                Return 0
            End Try
            Return 0
        End Function

    End Class

    ''' <summary>
    ''' The stored registration of an edition.
    ''' </summary>
    Public NotInheritable Class Registration

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Removes the edition's stored registration (the values named by its code as a number, 7 for
        ''' "07" as Registration reads it, and that number
        ''' followed by "Reg") from every key where registrations are kept, so the next start finds
        ''' it unregistered. A key that can't be opened for writing is left as it is.
        ''' </summary>
        Public Shared Sub Clear(ByVal sProductPKID As String)
            For Each sKey As String In New String() {"SOFTWARE\BririZo", "SOFTWARE\AudioScribe"}
                For Each hive As RegistryKey In New RegistryKey() {Registry.CurrentUser, Registry.LocalMachine}
                    Try
                        Using key As RegistryKey = hive.OpenSubKey(sKey, True)
                            If Not key Is Nothing Then
                                key.DeleteValue(CInt(sProductPKID).ToString, False)
                                key.DeleteValue(CInt(sProductPKID).ToString & "Reg", False)
                            End If
                        End Using
                    Catch ex As Exception
                        SpeechCAT.Main.gLogger.WriteException(ex, "Sharp.Registration", "Clear")
                    End Try
                Next
            Next
        End Sub

    End Class

End Namespace
