Imports System.IO

Public Class SettingsBackup
    ''' <summary>
    ''' Folder under the data root that receives the copies; Create makes it and Restore reads from
    ''' it.
    ''' </summary>
    Private msTargetDir As String
    Private msDirectories As String()
    Private msFiles As String()
    ''' <summary>
    ''' Source folder for the settings; file names are joined with Path.Combine but directory names
    ''' are appended by plain concatenation, so this value has to end with a path separator.
    ''' </summary>
    Private msPathData As String

    ''' <summary>
    ''' Any error here is caught and passed to the logger, leaving the file and directory lists
    ''' unset; Restore then returns False because looping over Nothing throws.
    ''' </summary>
    Sub New()
        Try
            If gProduct Is Nothing Then
                msPathData = DataPathRoot() & "CourtReporter\"
            Else
                msPathData = gProduct.PathHardCodedData
            End If

            msTargetDir = DataPathRoot() & "SettingsBackup"

            Dim sFiles As String() = {"Application.ini", "phrasereplacements.txt", "wordreplacements.txt", "Speakers.txt", "SpeakersBackup.txt"}
            ' Each directory is later copied into a subfolder of msTargetDir named after its last
            ' path segment, e.g. msPathData & "Include" maps to msTargetDir\Include.
            Dim sDirs As String() = {msPathData & "Include", msPathData & "Case", msPathData & "Style", msPathData & "Rules"}
            If gProduct IsNot Nothing Then sDirs = sDirs.Concat({gProduct.PathHomework}).ToArray()

            msFiles = sFiles
            msDirectories = sDirs

        Catch ex As Exception
            gLogger.WriteException(ex, "SettingsBackup", "New")
        End Try

    End Sub

    Private Sub BackupFile(ByVal sFile As String)
        Try
            ' Overwrites any earlier copy; an error such as a missing source file is caught here,
            ' so Create goes on with the next file.
            IO.File.Copy(System.IO.Path.Combine(msPathData, sFile), System.IO.Path.Combine(msTargetDir, sFile), True)
        Catch ex As Exception
            gLogger.WriteException(ex, "SettingsBackup", "BackupFile")
        End Try
    End Sub

    Private Sub RestoreFile(ByVal sFile As String)
        Try
            IO.File.Copy(System.IO.Path.Combine(msTargetDir, sFile), System.IO.Path.Combine(msPathData, sFile), True)
        Catch ex As Exception
            gLogger.WriteException(ex, "SettingsBackup", "RestoreFile")
        End Try
    End Sub

    ''' <summary>
    ''' Copies every file of sourceDirName into destDirName, overwriting same-named files but
    ''' leaving extra destination files in place, then recurses into subfolders when copySubDirs is
    ''' set; a restore therefore does not remove files added since the backup.
    ''' </summary>
    Private Shared Sub DirectoryCopy(ByVal sourceDirName As String, ByVal destDirName As String, ByVal copySubDirs As Boolean)
        Try
            Dim dir As DirectoryInfo = New DirectoryInfo(sourceDirName)
            Dim dirs() As DirectoryInfo = dir.GetDirectories()

            If (Not dir.Exists) Then
                Throw New DirectoryNotFoundException("Source directory does not exist or could not be found: " & sourceDirName)
            End If

            If (Not Directory.Exists(destDirName)) Then
                Directory.CreateDirectory(destDirName)
            End If

            Dim files() As FileInfo = dir.GetFiles()
            For Each file As FileInfo In files
                Dim temppath As String = System.IO.Path.Combine(destDirName, file.Name)
                file.CopyTo(temppath, True)
            Next

            If (copySubDirs) Then
                For Each subdir As DirectoryInfo In dirs
                    Dim temppath As String = System.IO.Path.Combine(destDirName, subdir.Name)
                    ' Each recursive call has its own Try, so a failing subfolder stops only its
                    ' own branch and its siblings are still copied.
                    DirectoryCopy(subdir.FullName, temppath, copySubDirs)
                Next
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SettingsBackup", "DirectoryCopy")
        End Try
    End Sub

    Private Sub BackupDirectory(ByVal sDirectory As String)
        Try
            DirectoryCopy(sDirectory, System.IO.Path.Combine(msTargetDir, System.IO.Path.GetFileName(sDirectory)), True)
        Catch ex As Exception
            gLogger.WriteException(ex, "SettingsBackup", "BackupDirectory")
        End Try
    End Sub

    Private Sub RestoreDirectory(ByVal sDirectory As String)
        Try
            DirectoryCopy(System.IO.Path.Combine(msTargetDir, System.IO.Path.GetFileName(sDirectory)), sDirectory, True)
        Catch ex As Exception
            gLogger.WriteException(ex, "SettingsBackup", "RestoreDirectory")
        End Try
    End Sub

    Public ReadOnly Property Exists() As Boolean
        Get
            ' True only means the backup folder is there; it says nothing about which files or
            ' folders it holds.
            Exists = Directory.Exists(msTargetDir)
        End Get
    End Property

    Public Sub Create()
        Try
            If Not Directory.Exists(msTargetDir) Then
                Directory.CreateDirectory(msTargetDir)
            End If

            ' Loose files go first, then the folder trees; running Create again refreshes the same
            ' copies in place.
            For Each sFile In msFiles
                BackupFile(sFile)
            Next

            For Each sDir In msDirectories
                BackupDirectory(sDir)
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "SettingsBackup", "Create")
        End Try
    End Sub

    Public Function Restore() As Boolean
        Try
            For Each sFile In msFiles
                RestoreFile(sFile)
            Next

            For Each sDir In msDirectories
                RestoreDirectory(sDir)
            Next

            ' Every copy helper catches its own errors, so a failed copy still ends in True; False
            ' comes back only when a loop itself throws.
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "SettingsBackup", "Create")
        End Try
        Return False
    End Function

End Class
