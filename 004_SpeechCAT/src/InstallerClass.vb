' Custom setup installer whose event handlers run in the order setup raises them. BeforeInstall
' opens the log that Commit, AfterInstall and the private helpers write to. AfterInstall finds the
' desktop user from the owner of explorer.exe and copies topic files and a Word startup template
' into that user's folders. It then seeds a new data folder from the saved install data unless a
' data folder already exists, and grants the Users group full control of the data roots.
' AfterUninstall opens its own log and deletes the template from every ordinary profile under
' C:\Users. Failures are logged and shown in a message box rather than rethrown, so setup does not
' stop because of them.
Imports System.IO
Imports System.Configuration.Install
Imports System.Management

<System.ComponentModel.RunInstaller(True)> _
Public Class InstallerClass
    Inherits System.Configuration.Install.Installer

    Private mLogger As Logger = Nothing
    ''' <summary>
    ''' This root holds Installer.log; the other methods repeat the same path as literals, so
    ''' changing it here moves only the log.
    ''' </summary>
    Const mksInstallRoot As String = "C:\ProgramData\BririZoBase\"


#Region " Component Designer generated code "

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    'Installer overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base class is disposed even if disposing the component container
        ' throws.
        Try
            If disposing Then
                If (Not (components) Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Logs only when BeforeInstall managed to create the logger; an error is shown in a message
    ''' box instead of failing the commit.
    ''' </summary>
    Public Overrides Sub Commit(ByVal savedState As System.Collections.IDictionary)
        Try
            If mLogger IsNot Nothing Then
                mLogger.Write("The install was committed")
            End If
        Catch ex As Exception
            TopMostMessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the shared logger; if this fails, mLogger can stay Nothing while later handlers
    ''' still run.
    ''' </summary>
    Private Sub MyInstaller_BeforeInstall(ByVal sender As Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles MyBase.BeforeInstall
        Try
            ' changed to C:\programdata
            Dim sLogFile As String = Path.Combine(mksInstallRoot, "Installer.log")
            mLogger = New Logger(sLogFile, True)
            Dim ver As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
            mLogger.Write(String.Format("INSTALLER for {0} begins.", ver))
        Catch ex As Exception
            If mLogger IsNot Nothing Then mLogger.WriteException(ex, "Installer", "BeforeInstall")
            TopMostMessageBox.Show(ex.Message)
        End Try
    End Sub

    ' The main bulk of the Installation Code when the application is being set up.
    Private Sub MyInstaller_AfterInstall(ByVal sender As Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles MyBase.AfterInstall
        Try

            ' The owner of explorer.exe is taken as the desktop user because the installer's own
            ' account may differ; if the lookup fails this is Nothing, and the concatenations
            ' below then produce paths with an empty user segment.
            Dim sUser As String = GetUsernameByProcessName("explorer.exe")
            mLogger.Write("Install For Windows User Name: " & sUser)

            'New Topic File location (User Documents)
            Dim sTopicFolder As String = GetDocuments(sUser)
            'User Roaming AppData location
            Dim sWordTemplatePath As String = "C:\Users\" & sUser & "\AppData\Roaming\"

            'Determine if AppCenter applications exist
            Dim bGarrozoIniApp As Boolean = IO.File.Exists("C:\ProgramData\BririZoBase\Garrozo LITE.lnk.save")
            ' Only the Garrozo and Transcriptionist shortcut flags are read later, where they
            ' decide whether those apps' data folders count as existing data.
            Dim bTranscriptionistIniApp As Boolean = IO.File.Exists("C:\ProgramData\BririZoBase\Transcriptionist.lnk.save")
            Dim bMediaControllerIniApp As Boolean = IO.File.Exists("C:\ProgramData\BririZoBase\Media Controller.lnk.save")
            Dim bRemoteScopistIniApp As Boolean = IO.File.Exists("C:\ProgramData\BririZoBase\Remote Scopist.lnk.save")

            ' Copy Topic Files to topic file directory. (C:\Documents and Settings\<current login>\My Documents\Topic Files

            Try

                ' if the topic files exist in C:\ProgramData but not in C:\, copy it
                If Directory.Exists("C:\ProgramData\BririZoBase\Topic Files") Then
                    ' and if they don't exist in c:\ AND they don't exist in the user's my documents folder
                    If Not Directory.Exists("C:\Topic Files") AndAlso Not Directory.Exists(sTopicFolder & "Topic Files") Then
                        ' Copies only when neither the legacy C:\Topic Files nor the user's copy
                        ' exists, so existing topic files are never overwritten; errors here are
                        ' logged and the install goes on.
                        My.Computer.FileSystem.CopyDirectory("C:\ProgramData\BririZoBase\Topic Files", sTopicFolder & "Topic Files")
                    End If
                End If
            Catch ex As Exception
                mLogger.WriteException(ex, "InstallerClass", "MyInstaller_AfterInstall")
            End Try

            'Copy AS.dot to (C:\Documents and Settings\<username>\Application Data\Microsoft\Word\STARTUP)
            If IO.File.Exists("C:\ProgramData\BririZoBase\AS.dot") Then
                ' The template is copied only if the user has none, so an existing copy is kept;
                ' unlike the topic copy, an error here reaches the outer catch and skips the
                ' remaining steps.
                If Not IO.File.Exists(sWordTemplatePath & "Microsoft\Word\STARTUP\AS.dot") Then
                    My.Computer.FileSystem.CreateDirectory(sWordTemplatePath & "Microsoft\Word\STARTUP")
                    My.Computer.FileSystem.CopyFile("C:\ProgramData\BririZoBase\AS.dot", sWordTemplatePath & "Microsoft\Word\STARTUP\AS.dot")
                End If
            End If

            ' Data is seeded only on a machine with no data yet: an existing CourtReporter folder
            ' blocks it. So does a Garrozo or Transcriptionist folder when that app's shortcut was
            ' saved, e.g. a saved Garrozo shortcut plus an existing Garrozo folder leaves this
            ' False.
            Dim bCopyDataToNewDataFolder As Boolean = True
            Dim sNewDataFolder As String = "C:\ProgramData\BririZo\CourtReporter"
            If Directory.Exists(sNewDataFolder) Then
                bCopyDataToNewDataFolder = False
            End If

            If bGarrozoIniApp AndAlso Directory.Exists("C:\ProgramData\BririZo\Garrozo") Then
                bCopyDataToNewDataFolder = False
            End If

            If bTranscriptionistIniApp AndAlso Directory.Exists("C:\ProgramData\BririZo\Transcriptionist") Then
                bCopyDataToNewDataFolder = False
            End If

            If bCopyDataToNewDataFolder Then
                CopyToNewDataFolder(sNewDataFolder)
            Else
                mLogger.Write("A data folder was found, data will not be copied.")
            End If

            ' Rights are set whether or not data was copied.
            SetRightsOnBririZoDataFolderRoot()

            mLogger.Write("The install is completed.")

        Catch ex As Exception
            If mLogger IsNot Nothing Then
                mLogger.WriteException(ex, "Installer", "AfterInstall")
                If ex.Data IsNot Nothing Then
                    ' Extra context attached to the exception is logged as key: value pairs.
                    For Each d In ex.Data
                        Dim dd As DictionaryEntry = CType(d, DictionaryEntry)
                        mLogger.Write(dd.Key & ": " & dd.Value)
                    Next
                End If
            End If
            TopMostMessageBox.Show(ex.Message, "BririZo Install")

        End Try
    End Sub

    ''' <summary>
    ''' Trusts the running account's Documents folder only if its path contains the user name,
    ''' compared without case. Otherwise it tries the user's OneDrive Documents, then the profile
    ''' Documents, and falls back to the running account's folder if neither exists. The Finally
    ''' adds a trailing backslash, so callers can append "Topic Files" directly.
    ''' </summary>
    Private Function GetDocuments(ByVal sWindowsUser As String) As String
        Dim sDocuments As String = String.Empty
        Try
            sDocuments = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If sDocuments.IndexOf(sWindowsUser, StringComparison.OrdinalIgnoreCase) < 0 Then
                If Directory.Exists(String.Format("C:\users\{0}\onedrive\documents", sWindowsUser)) Then
                    sDocuments = String.Format("C:\users\{0}\onedrive\documents\", sWindowsUser)
                Else
                    sDocuments = String.Format("C:\users\{0}\documents\", sWindowsUser)
                End If

                ' last ditch effort is to use what's currently logged in.
                If Not Directory.Exists(sDocuments) Then
                    sDocuments = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                End If
            End If
        Catch ex As Exception
            sDocuments = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Finally
            If Not sDocuments.EndsWith("\") Then
                sDocuments &= "\"
            End If
        End Try
        Return sDocuments
    End Function
    ''' <summary>
    ''' Uses a local logger because mLogger is set only in BeforeInstall. Profiles are skipped when
    ''' their full path merely contains "All Users", "Default" or "Public", so a user folder with
    ''' such a name is skipped too. An exception stops the loop for the remaining profiles.
    ''' </summary>
    Private Sub MyInstaller_AfterUninstall(ByVal sender As Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles MyBase.AfterUninstall
        Dim logger As Logger = Nothing
        Try
            Dim sLogFile As String = Path.Combine(mksInstallRoot, "Installer.log")
            logger = New Logger(sLogFile, True)
            Dim ver As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
            logger.Write(String.Format("UNINSTALLER for {0} begins.", ver))
            Dim sUsers() As String = Directory.GetDirectories("C:\Users")
            For Each sUser As String In sUsers
                If (Not sUser.Contains("All Users")) AndAlso (Not sUser.Contains("Default")) AndAlso (Not sUser.Contains("Default User")) AndAlso (Not sUser.Contains("Public")) Then
                    Dim sPath As String = sUser & "\"
                    logger.Write("Path: " & sPath)
                    Dim sFile As String = sPath & "AppData\Roaming\Microsoft\Word\STARTUP\AS.dot"
                    logger.Write("Checking: " & sFile)
                    If IO.File.Exists(sFile) Then
                        logger.Write("Deleting " & sFile)
                        IO.File.Delete(sFile)
                    End If
                End If
            Next
            logger.Write("The uninstall is completed.")
        Catch ex As Exception
            If logger IsNot Nothing Then
                logger.WriteException(ex, "Unistaller", "Afteruninstall")
            End If
            TopMostMessageBox.Show(ex.Message, "BririZo Uninstall")
        End Try
    End Sub
    ''' <summary>
    ''' For each of the Case, DisplaySet and Style subfolders, rewrites every file with the matching
    ''' extension. It replaces two legacy absolute data paths with the new folder, e.g.
    ''' "...\Application Data\BririZo\CourtReporter" becomes "C:\ProgramData\BririZo\CourtReporter".
    ''' Replace is case-sensitive, and a missing subfolder makes GetFiles throw, ending all
    ''' remaining rewrites.
    ''' </summary>
    Private Sub ReplaceOldPathsWithNewPaths(ByVal sNewPath As String)
        Try
            ' change paths in these files to the new program data path.
            Dim specialNames() As String = {"Case", "DisplaySet", "Style"}
            For Each specialname As String In specialNames
                Dim filenames As String() = Directory.GetFiles(Path.Combine(sNewPath, specialname), "*." & specialname)
                For Each sFile As String In filenames
                    Dim stream As String = Utils.TextFileToString(sFile)
                    stream = stream.Replace("C:\Documents and Settings\All Users\Application Data\BririZo\Transcription", sNewPath)
                    stream = stream.Replace("C:\Documents and Settings\All Users\Application Data\BririZo\CourtReporter", sNewPath)
                    Utils.StringToTextFile(stream, sFile)
                Next
            Next
        Catch ex As Exception
            If mLogger IsNot Nothing Then
                mLogger.WriteException(ex, "Installer", "ReplaceOldPathsWithNewPaths")
            End If
            TopMostMessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Function GetUsernameByProcessName(ByVal processName As String) As String
        Try
            ' Escapes backslashes and quotes so the name stays inside the WQL string literal.
            Dim safeName As String = processName.Replace("\", "\\").Replace("'", "\'")
            Dim search = New ManagementObjectSearcher(String.Format("SELECT * FROM Win32_Process WHERE Name = '{0}'", safeName))
            Dim processList = search.Get()

            For Each proc As ManagementObject In processList
                Dim argList = New Object(1) {}
                ' GetOwner fills the array as out parameters: element 0 is the user name and
                ' element 1 the domain.
                proc.InvokeMethod("GetOwner", argList)

                ' Returns the owner of the first matching process in WMI's enumeration order;
                ' Nothing is returned when no process matches or on error.
                Return TryCast(argList(0), String)
            Next
        Catch ex As Exception
            If mLogger IsNot Nothing Then
                mLogger.WriteException(ex, "Installer", "GetUsernameByProcessName")
            End If
            TopMostMessageBox.Show(ex.Message)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Precondition: the target must not exist; the exception thrown otherwise is caught by
    ''' AfterInstall.
    ''' </summary>
    Private Sub CopyToNewDataFolder(ByVal sNewDataFolder As String)

        'CR= "C:\ProgramData\BririZo\CourtReporter"

        If Directory.Exists(sNewDataFolder) Then
            Throw New System.Exception("Can't copy to existing data folder.")
        End If
        mLogger.Write(String.Format("{0} does not exist.  Creating...", sNewDataFolder))
        Directory.CreateDirectory(sNewDataFolder)
        Dim sOldDataFolder As String = "C:\ProgramData\BririZoBase\Save"
        mLogger.Write("Copying " & sOldDataFolder & " to " & sNewDataFolder)
        My.Computer.FileSystem.CopyDirectory(sOldDataFolder, sNewDataFolder)

        ' Parent folder of the data folder, e.g. "C:\ProgramData\BririZo\CourtReporter" gives
        ' "C:\ProgramData\BririZo".
        Dim iStart As Integer = sNewDataFolder.LastIndexOf("\")
        Dim sDataFolderRoot As String = sNewDataFolder.Substring(0, iStart)
        ' The two ini files are moved up to the shared root only when the root has none; otherwise
        ' the copied ones stay in the data folder. MoveFile throws if the Save folder lacked them.
        If Not IO.File.Exists(sDataFolderRoot & "\Stream.ini") Then
            My.Computer.FileSystem.MoveFile(sNewDataFolder & "\Stream.ini", sDataFolderRoot & "\Stream.ini")
        End If
        If Not IO.File.Exists(sDataFolderRoot & "\SpeechGate.ini") Then
            My.Computer.FileSystem.MoveFile(sNewDataFolder & "\SpeechGate.ini", sDataFolderRoot & "\SpeechGate.ini")
        End If
        ReplaceOldPathsWithNewPaths(sNewDataFolder)

    End Sub
    Private Sub SetRightsOnBririZoDataFolderRoot()
        Try
            'C:\ProgramData\BririZo
            If Not Directory.Exists("C:\ProgramData\BririZo") Then
                mLogger.Write("Data folder does not exist.")
            Else
                mLogger.Write("Setting rights...")
                ' S-1-5-32-545 is the built-in Users group. (OI)(CI)F grants full control
                ' inherited by files and subfolders, /T applies it to existing items, and
                ' Wait=True runs the two grants one after the other.
                Shell("C:\Windows\System32\icacls.exe C:\ProgramData\BririZo /grant *S-1-5-32-545:(OI)(CI)F /T", AppWinStyle.MinimizedFocus, True)
                Shell("C:\Windows\System32\icacls.exe C:\ProgramData\BririZoBase /grant *S-1-5-32-545:(OI)(CI)F /T", AppWinStyle.MinimizedFocus, True)
                mLogger.Write("Done setting rights.")
            End If
        Catch ex As Exception
            mLogger.WriteException(ex, "InstallerClass", "SetRightsOnDataFolder")
        End Try
    End Sub
End Class
