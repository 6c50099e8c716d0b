Imports System.IO
''' <summary>
''' This form lets the user manage their Nuance profile backups.
''' </summary>
Public Class OpenNuanceManager

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' Get the list of possible drives.
        Dim alldrives = DriveInfo.GetDrives()
        ' Populate a List with the names of the drives, and set the index
        ' of the combo box. Default to C if it's present, or the first one
        ' listed otherwise.
        Dim driveNames As New List(Of String)()
        Dim ii As Integer
        ' Stays -1 when no drive is named "C:\". ii tracks each drive's position in driveNames.
        Dim firstCdrive As Integer = -1
        For Each drive As DriveInfo In alldrives
            driveNames.Add(drive.Name)
            If drive.Name = "C:\" Then
                firstCdrive = ii
            End If
            ii += 1
        Next
        cboDrives.DataSource = driveNames
        If firstCdrive >= 0 Then
            ' Changing SelectedIndex raises cboDrives_SelectedIndexChanged, which loads the user
            ' list for that drive.
            cboDrives.SelectedIndex = firstCdrive
        Else
            If driveNames.Any() Then
                cboDrives.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds the newest Dragon users folder under the given local application data folder.
    ''' </summary>
    ''' <param name="driveLetterAppData">Local Application Data folder for the selected drive.</param>
    Private Function DragonUserFolder(ByVal driveLetterAppData As String) As String
        Try
            ' Probes version folders from 26 down to 15 and returns the first one found, so the
            ' newest wins. For example, if NS15 and NS16 both exist, NS16 is returned. Any
            ' exception, such as a path Directory.Exists cannot use, gives String.Empty.
            Dim iVersion As Integer = 26
            Do
                Dim potentialFolder As String = Path.Combine(driveLetterAppData, $"Nuance\NS{iVersion}\Users")
                If Directory.Exists(potentialFolder) Then
                    Return potentialFolder
                End If
                iVersion -= 1
            Loop While iVersion >= 15
            Return String.Empty
        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Same newest-first probe, but under ProgramData on the given drive. startingDrive must
    ''' include its root separator, as DriveInfo names such as "D:\" do.
    ''' </summary>
    Private Function DragonUserFolderProgramData(ByVal startingDrive As String) As String
        Try
            Dim iVersion As Integer = 26
            Do
                Dim potentialFolder As String = Path.Combine(startingDrive, $"ProgramData\Nuance\NaturallySpeaking{iVersion}\Users")
                If Directory.Exists(potentialFolder) Then
                    Return potentialFolder
                End If
                iVersion -= 1
            Loop While iVersion >= 15
            Return String.Empty
        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds userFolders from both the local application data and ProgramData locations, then
    ''' binds the names. Any exception binds an empty list instead, which clearEmptyEntries then
    ''' blanks.
    ''' </summary>
    Private Sub BindLists(driveLetter As String)
        Try
            ' On a computer that belongs to a domain, Nuance seems to put the
            ' User files in the ProgramData folder or their Roaming folder.
            ' Don't know if they're just not copied across, or just not there.
            userFolders = New Dictionary(Of String, String)
            ' This tries to find the folder where the user files are stored.
            Dim defaultAppDataLocal As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            ' Substring(3) drops the three-character root of the current local app data path and
            ' puts the rest under the selected drive. For example, "C:\Users\x\AppData\Local" with
            ' "D:\" gives "D:\Users\x\AppData\Local".
            Dim defaultDriveLetter As String = String.Format("{0}{1}", driveLetter, defaultAppDataLocal.Substring(3))
            Dim userFolderPath As String = Me.DragonUserFolder(defaultDriveLetter)
            ' Any on a String is true when it has at least one character, so String.Empty skips
            ' the scan.
            If userFolderPath.Any Then
                For Each usr As String In Directory.GetDirectories(userFolderPath)
                    userFolders.Add(Path.GetFileName(usr), usr)
                Next
            End If
            ' Seems User files are located on the C: drive, while
            ' program files might be relocated. So adjust the drive letter
            ' to match what's selected.
            userFolderPath = Me.DragonUserFolderProgramData(driveLetter)
            If userFolderPath.Any Then
                For Each usr As String In Directory.GetDirectories(userFolderPath)
                    ' The key is the folder name. A name already added from the first location
                    ' keeps that folder, and this one is skipped.
                    If Not userFolders.ContainsKey(Path.GetFileName(usr)) Then
                        userFolders.Add(Path.GetFileName(usr), usr)
                    End If
                Next
            End If
            ' userFolders now maps each user name to that user's folder.
            Dim userNames As New List(Of String)
            For Each usr As KeyValuePair(Of String, String) In userFolders
                userNames.Add(usr.Key)
            Next
            ' Setting DataSource raises DataSourceChanged, which clearEmptyEntries handles.
            lstUsers.DataSource = userNames
        Catch ex As Exception
            lstUsers.DataSource = New List(Of String)
            Main.gLogger.WriteException(ex, "OpenNuanceManager", "BindLists")
        End Try
    End Sub

    Private Sub cboDrives_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDrives.SelectedIndexChanged
        ' Resets the labels and buttons so the previous drive's user is not left showing while the
        ' new list loads.
        lblUserName.Text = "User: "
        lblBackedUp.Text = "Backed Up: "
        btnBackup.Enabled = False
        btnRestore.Enabled = False
        BindLists(CStr(cboDrives.SelectedValue))
    End Sub

    Private Sub clearEmptyEntries() Handles lstUsers.DataSourceChanged
        ' Enforce the blank status of the form when the list of
        ' users has no items.
        If lstUsers.Items.Count() = 0 Then
            lblUserName.Text = "User: "
            lblBackedUp.Text = "Backed Up: "
            btnBackup.Enabled = False
            btnRestore.Enabled = False
        End If
    End Sub

    Private Sub lstUsers_SelectedValueChanged(sender As Object, e As EventArgs) Handles lstUsers.SelectedValueChanged
        If lstUsers.SelectedValue IsNot Nothing Then
            lblUserName.Text = "User: " + lstUsers.SelectedValue
            ' Every listed name came from userFolders, so the lookup finds the folder that
            ' BindLists stored.
            Dim userFolder As String = userFolders(CStr(lstUsers.SelectedValue))
            ' Counts as backed up only when the backup folder directly holds at least one file;
            ' files inside subfolders do not count. Restore is enabled only in that case.
            Dim backedUp As Boolean = Directory.Exists(userFolder + "\backup") AndAlso Directory.GetFiles(userFolder + "\backup").Count > 0
            lblBackedUp.Text = "Backed Up: " & IIf(backedUp, "Yes", "No")
            btnBackup.Enabled = True
            btnRestore.Enabled = backedUp
        Else
            lblUserName.Text = "User: "
            lblBackedUp.Text = "Backed Up: "
            btnBackup.Enabled = False
            btnRestore.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Maps each user folder name to its full path. BindLists replaces it, and the selection and
    ''' button handlers read it.
    ''' </summary>
    Dim userFolders As Dictionary(Of String, String)
    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        Try
            If MsgBox("Back Up " & lblUserName.Text & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Back Up?") = MsgBoxResult.Yes Then
                ' We get here only if we have a selected user.
                Dim userFolder As String = userFolders(CStr(lstUsers.SelectedValue))
                Dim backupFolder As String = userFolder + "\backup"
                Dim currentFolder As String = userFolder + "\current"
                ' The previous backup is removed first, so backup holds only the latest copy.
                If Directory.Exists(currentFolder) AndAlso Directory.Exists(backupFolder) Then
                    Directory.Delete(backupFolder, True)
                End If
                My.Computer.FileSystem.CopyDirectory(currentFolder, backupFolder, True)
                btnRestore.Enabled = True
                MsgBox(lblUserName.Text & " backed up.")
            End If
        Catch ex As Exception
            ' Errors are only logged, and the user sees no message.
            Main.gLogger.WriteException(ex, "OpenNuanceManager", "btnBackup_Click")
        End Try
    End Sub

    Private Sub btnRestore_Click(sender As Object, e As EventArgs) Handles btnRestore.Click
        Try
            If MsgBox("Restore " & lblUserName.Text & " from most recent back up?", MsgBoxStyle.YesNo, "Restore?") = MsgBoxResult.Yes Then
                ' We get here only if we have a selected user.
                Dim userFolder As String = userFolders(CStr(lstUsers.SelectedValue))
                Dim backupFolder As String = userFolder + "\backup"
                Dim currentFolder As String = userFolder + "\current"
                ' Current is removed first, so it ends up matching the backup exactly.
                If Directory.Exists(backupFolder) AndAlso Directory.Exists(currentFolder) Then
                    Directory.Delete(currentFolder, True)
                End If
                My.Computer.FileSystem.CopyDirectory(backupFolder, currentFolder, True)
                MsgBox(lblUserName.Text & " restored.")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "OpenNuanceManager", "btnRestore_Click")
        End Try
    End Sub
End Class
