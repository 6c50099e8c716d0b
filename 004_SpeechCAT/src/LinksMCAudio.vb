Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Public Class LinksMCAudio

    ''' <summary>
    ''' The progress window exists only while UnzipAudioToTemp is extracting and is Nothing at all
    ''' other times. UnzipProgressFileName writes to it and depends on it being set.
    ''' </summary>
    Private mfrmMessageProgress As MessageProgress

    ''' <summary>
    ''' Reset to False at the start of the file and archive choices, and set True when their browse
    ''' dialog is dismissed. The Cancel property exposes it.
    ''' </summary>
    Private mfCancel As Boolean

    ''' <summary>
    ''' Each audio source entry gathers a list of audio paths and an optional tag file and passes
    ''' them to OpenMediaController. The options entry is added only under MediaController.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

        Me.Text = "Media Controller Browse Audio"

        AddChoice("Use Audio From File (SC Job, SC Export, SC 6 Tag, Wave, Mp3, etc...)", AddressOf UseAudioFromFile)
        AddChoice("Use Audio From SC 7 Archive", AddressOf UseAudioFromArchive)
        AddChoice("Use Audio From Folder", AddressOf UseAudioFromMartel)
        If gProduct.MediaController Then
            AddChoice("Media Controller Options", AddressOf MCOptions)
        End If

    End Sub

    Public Sub UseAudioFromFile()
        Try
            mfCancel = False

            Dim sTagFile As String = Nothing
            Dim sAudioFiles() As String = Nothing


            'default browse to burner!
            Dim sPath As String = "C:\"
            ' The dialog starts at the first burner drive when one is reported and the path
            ' exists; otherwise it starts at C:\.
            Dim oCDROM As New CdRomDevices
            If oCDROM.FirstBurner.Length > 0 Then
                If System.IO.Directory.Exists(oCDROM.FirstBurner) Then
                    sPath = oCDROM.FirstBurner
                End If
            End If

            Dim frmOpenFileDialog As New System.Windows.Forms.OpenFileDialog
            With frmOpenFileDialog
                .AddExtension = True
                .CheckFileExists = True
                .Title = "Select The File(s) To Use"
                .InitialDirectory = sPath

                .Multiselect = True
                'display MP2 files
                .Filter = "Sound Files (*.wav, *.mp2, *.mp3, *.mpeg, *.mpg, *.asf, *.mov, *.wma)|*.wav; *.mp2; *.mp3; *.mpeg; *.mpg; *.asf; *.mov; *.wma|SpeechCAT Archive (*.job)|*.job|SpeechCAT Exported Files (export.*.zip)|export.*.zip|SpeechCAT 6 Tag Files (*.tag)|*.tag|All Files (*.*)|*.*"
                .FilterIndex = 0
                .ValidateNames = True
            End With
            If frmOpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
                ' Picking a DSS file brings up one prompt. Cancel abandons the whole selection. OK
                ' stops the DSS check (Exit For) and goes on to collect the files.
                For i As Int32 = 0 To frmOpenFileDialog.FileNames.GetUpperBound(0)
                    If Path.GetExtension(frmOpenFileDialog.FileNames(i)).ToUpper = ".DSS" Then
                        Select Case MsgBox("The DSS Sound File format must be converted to another supported format such as Wave.  You can select OK if you want to continue, but you will not be able to play this DSS file.  Please convert the DSS file first.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information Or MsgBoxStyle.DefaultButton2, "Select Cancel And Convert The DSS File To A Supported Sound File Such As Wave")
                            Case MsgBoxResult.Cancel
                                Exit Sub
                            Case Else
                                Exit For
                        End Select
                    End If
                Next i

                Cursor = Cursors.WaitCursor

                ' Each chosen file is tested in this order: plain audio, export zip, SpeechCAT 6
                ' tag, job archive. Every kind appends to the same sAudioFiles array. The tag file
                ' is the one set by the last export or tag file that supplied one, or by the last
                ' job file.
                For iFile As Int32 = 0 To frmOpenFileDialog.FileNames.GetUpperBound(0)
                    If IsAudioFile(frmOpenFileDialog.FileNames(iFile)) Then
                        Utils.AddArrayElement(sAudioFiles, frmOpenFileDialog.FileNames(iFile))
                    ElseIf IsExportFile(frmOpenFileDialog.FileNames(iFile)) Then
                        UnzipAudioToTemp(sAudioFiles, sTagFile, frmOpenFileDialog.FileNames(iFile))
                    ElseIf IsTagFile(frmOpenFileDialog.FileNames(iFile)) Then
                        If Not Main.GetAudioFromTag(sAudioFiles, frmOpenFileDialog.FileNames(iFile)) Then
                            MsgBox("For SpeechCAT 6 Tag File: " & frmOpenFileDialog.FileNames(iFile) & ", no sound files were found to acquire.", MsgBoxStyle.Information, "No Audio Found For SpeechCAT 6 Tag File")
                        Else
                            sTagFile = frmOpenFileDialog.FileNames(iFile)
                        End If
                    ElseIf IsJobFile(frmOpenFileDialog.FileNames(iFile)) Then
                        Dim sJobFile As String = frmOpenFileDialog.FileNames(iFile)
                        Dim sJobPath As String = System.IO.Path.GetDirectoryName(sJobFile)
                        ' A job file must sit in a folder ending in \HISTORY, because its AUDIO,
                        ' ACQUIRE and NOTES folders are found next to that folder. Any other
                        ' location ends the whole selection, and files already gathered are
                        ' dropped.
                        If Microsoft.VisualBasic.Right(sJobPath.ToUpper.Replace("/", "\"), 8) <> "\HISTORY" Then
                            MsgBox("The job file was not in a history folder.")
                            Exit Sub
                        End If

                        ' Removing 7 characters drops "HISTORY" but keeps the backslash. For
                        ' example, "D:\Archive1\History" becomes "D:\Archive1\", so "AUDIO\" can
                        ' be appended directly.
                        sJobPath = Microsoft.VisualBasic.Left(sJobPath, sJobPath.Length - 7)

                        Dim oJob As New Job(sJobFile)
                        For iJobFile As Int32 = 0 To oJob.WaveFileCount - 1
                            ' Only file names are taken from the job. The folders stored in the
                            ' job are replaced by this archive's own folders, so an archive found
                            ' at a new location still resolves.
                            Utils.AddArrayElement(sAudioFiles, Win32API.ActualPath(sJobPath & "AUDIO\" & System.IO.Path.GetFileName(oJob.WaveFile(iJobFile))))
                        Next
                        For iJobFile As Int32 = 0 To oJob.AcquiredFileCount - 1
                            Utils.AddArrayElement(sAudioFiles, Win32API.ActualPath(sJobPath & "ACQUIRE\" & System.IO.Path.GetFileName(oJob.AcquiredFile(iJobFile))))
                        Next
                        sTagFile = Win32API.ActualPath(sJobPath & "NOTES\" & System.IO.Path.GetFileName(oJob.TagFile))
                    End If
                Next iFile

                Cursor = Cursors.Default

                ' Called even when nothing was gathered. OpenMediaController reports that there is
                ' no audio when the array is still Nothing.
                OpenMediaController(sAudioFiles, sTagFile)
            Else
                mfCancel = True
            End If

            frmOpenFileDialog = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "LinksMCAudio", "UseAudioFromFile")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the zip's list first and overwrites each entry in Files with a path in the temp
    ''' folder, keeping only the file name. Audio and tag paths are recorded before anything is
    ''' extracted. When there are no audio entries, nothing is extracted and False is returned,
    ''' though sTagFile may already have been set.
    ''' </summary>
    Private Function UnzipAudioToTemp(ByRef sAudioFiles() As String, ByRef sTagFile As String, ByVal sZipFile As String) As Boolean
        Try
            Dim sFilePath As String
            Dim fHaveSndExtractedFiles As Boolean
            Dim frmUnzipService As New Unzip(Me.Handle.ToInt32)
            frmUnzipService.File = sZipFile

            For i As Int32 = 0 To frmUnzipService.FileCount - 1
                sFilePath = gProduct.PathTemp & System.IO.Path.GetFileName(frmUnzipService.Files(i))
                frmUnzipService.Files(i) = sFilePath
                If IsAudioFile(sFilePath) Then
                    fHaveSndExtractedFiles = True
                    Utils.AddArrayElement(sAudioFiles, sFilePath)
                ElseIf IsTagFile(sFilePath) Then
                    sTagFile = sFilePath
                End If
            Next

            If fHaveSndExtractedFiles = False Then Return False

            mfrmMessageProgress = New MessageProgress
            mfrmMessageProgress.MessageText = "Extracting Files To Temporary Locations, Please Wait..."
            mfrmMessageProgress.Show()


            ' The paths added to sAudioFiles above point to real files only after this call
            ' returns.
            frmUnzipService.Extract(True, False, True, False, False)

            mfrmMessageProgress.Close()
            mfrmMessageProgress = Nothing
            GC.Collect()
            Return fHaveSndExtractedFiles
        Catch ex As Exception
            gLogger.WriteException(ex, "LinksMCAudio", "UnzipAudioToTemp")
            If mfrmMessageProgress IsNot Nothing Then mfrmMessageProgress.Close()
            mfrmMessageProgress = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows the current item's name and puts iPercent on the progress bar. The message form must
    ''' exist, which is true only during UnzipAudioToTemp.
    ''' </summary>
    Private Sub UnzipProgressFileName(ByVal sItemName As String, ByVal iPercent As Integer)
        Try
            mfrmMessageProgress.MessageText = "Extracting " & sItemName & " To Temporary Location, Please Wait..."
            mfrmMessageProgress.ProgressValue = iPercent
        Catch ex As Exception
            gLogger.WriteException(ex, "LinksMCAudio", "UnzipProgressFileName")
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the gathered files in a temporary job: a uniquely named .job in the temp folder,
    ''' titled "Media Controller". Its acquired files are the audio paths in order, and its tag file
    ''' is set only when one is given. The media controller form then opens that job file by path
    ''' while this menu hides.
    ''' </summary>
    Private Sub OpenMediaController(ByVal sAudioFiles() As String, Optional ByVal sTagFile As String = Nothing)
        Try
            If sAudioFiles Is Nothing Then
                MsgBox("There was no audio to load.", MsgBoxStyle.Information, "No Audio Was Found")
                Exit Sub
            End If
            Cursor = Cursors.WaitCursor

            Dim sTempJobFile As String = Utils.UniqueNewFileName(gProduct.PathTemp, "job", Nothing, "", "", "")
            Dim oJob As New Job(sTempJobFile)
            oJob.Title = "Media Controller"
            If Not sTagFile Is Nothing Then oJob.TagFile = sTagFile

            ' Setting AcquiredFileCount first lets the loop assign each index. For example, three
            ' paths give a count of 3 and indices 0 to 2.
            oJob.AcquiredFileCount = sAudioFiles.GetLength(0)
            Dim i As Int32
            For i = 0 To oJob.AcquiredFileCount - 1
                oJob.AcquiredFile(i) = sAudioFiles(i)
            Next

            Dim frmOnlyMediaController As New OnlyMediaController(sTempJobFile, True)

            Cursor = Cursors.Default
            Visible = False
            Try
                frmOnlyMediaController.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "LinksMCAudio", "OpenMediaController2")
            End Try

            Visible = True

        Catch ex As Exception
            gLogger.WriteException(ex, "LinksMCAudio", "OpenMediaController")
        End Try
        ' Resets the cursor on every path, including when an exception skipped the reset above.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Cancel is checked before the audio result, so a dismissed folder dialog ends quietly instead
    ''' of reporting that no audio was found.
    ''' </summary>
    Public Sub UseAudioFromArchive()
        Try
            mfCancel = False
            Dim sAudioFiles() As String = Nothing
            Dim sTagFile As String = Nothing
            Dim fHaveAudio As Boolean = BrowseForArchiveFolder(mfCancel, sAudioFiles, sTagFile)
            If mfCancel Then
                Exit Sub
            End If
            If Not fHaveAudio Then
                MsgBox("No Audio was found to use.", MsgBoxStyle.Information, "No Audio Was Found")
                Exit Sub
            End If
            OpenMediaController(sAudioFiles, sTagFile)
        Catch ex As Exception
            gLogger.WriteException(ex, "LinksMCAudio", "UseAudioFromArchive")
        End Try
    End Sub

    Private Sub UseAudioFromMartel()
        Try

            ' sCommonPath starts at the user's Documents folder, is passed to the folder browse,
            ' and is then searched for .wav files only. No tag file is used for this source.
            Dim sCommonPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)

            If Utils.BrowseForFolderMartel(Me, sCommonPath) Then
                Dim sAudioFiles() As String = Nothing
                If Sharp.FileUtils.GetFileList(sCommonPath, "wav", sAudioFiles, 0) Then
                    OpenMediaController(sAudioFiles)
                Else
                    MsgBox("No wav audio was found to load in the folder: " & sCommonPath, MsgBoxStyle.Information, ".WAV Audio Not Found")
                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "LinksMCAudio", "UseAudioFromMartel")
        End Try
    End Sub

    ''' <summary>
    ''' Expects an archive folder with Audio, Acquire and Notes subfolders. fCancel is set only when
    ''' the dialog is cancelled. The result is True when at least one audio file was found in Audio
    ''' or Acquire.
    ''' </summary>
    Private Function BrowseForArchiveFolder(ByRef fCancel As Boolean, ByRef sAudioFiles() As String, ByRef sTagFile As String) As Boolean
        Try
            Dim Bfe As FolderBrowserDialog = New FolderBrowserDialog()
            Dim sFiles() As String = Nothing
            Dim fAudio As Boolean = False

            'default browse to burner!
            Dim sPath As String = "C:\"
            ' When a burner exists, the start folder moves into the first of its top-level folders
            ' whose name begins with "archive" in any letter case, for example "E:\Archive2".
            ' Otherwise it stays at the drive root.
            Dim oCDrom As New CdRomDevices
            If oCDrom.FirstBurner.Length > 0 Then
                If System.IO.Directory.Exists(oCDrom.FirstBurner) Then
                    sPath = oCDrom.FirstBurner
                    Dim di As New IO.DirectoryInfo(sPath)
                    Dim dir As IO.DirectoryInfo
                    For Each dir In di.GetDirectories
                        If Microsoft.VisualBasic.Left(dir.Name, 7).ToLower = "archive" Then
                            sPath = sPath & dir.Name
                            Exit For
                        End If
                    Next
                End If
            End If

            With Bfe
                .ShowNewFolderButton = False
                .Description = "Browse To The Archive Folder To Use"
                .SelectedPath = sPath
                If .ShowDialog(Me) = DialogResult.Cancel Then
                    fCancel = True
                    Return False
                End If
                Dim sArchivePath As String = .SelectedPath
                ' The trailing separator lets the subfolder names be appended directly.
                Utils.AddTrailingSlash(sArchivePath)
                If Sharp.FileUtils.GetFileList(sArchivePath & "Audio", "*", sFiles, 0) Then
                    For i As Int32 = 0 To sFiles.GetUpperBound(0)
                        If IsAudioFile(sFiles(i)) Then
                            Utils.AddArrayElement(sAudioFiles, sFiles(i))
                            fAudio = True
                        End If
                    Next
                End If
                ' sFiles is cleared before each listing so that results from the previous folder
                ' do not carry over.
                sFiles = Nothing
                If Sharp.FileUtils.GetFileList(sArchivePath & "Acquire", "*", sFiles, 0) Then
                    For i As Int32 = 0 To sFiles.GetUpperBound(0)
                        If IsAudioFile(sFiles(i)) Then
                            Utils.AddArrayElement(sAudioFiles, sFiles(i))
                            fAudio = True
                        End If
                    Next
                End If
                sFiles = Nothing
                If Sharp.FileUtils.GetFileList(sArchivePath & "Notes", "tag", sFiles, 0) Then
                    ' Only the first tag file listed in Notes is used.
                    sTagFile = sFiles(0)
                End If
            End With

            Return fAudio

        Catch ex As Exception
            gLogger.WriteException(ex, "LinksMCAudio", "BrowseForArchiveFolder")
            Return False
        End Try
    End Function

    Public ReadOnly Property Cancel() As Boolean
        Get
            Return mfCancel
        End Get
    End Property

    ''' <summary>
    ''' After the options dialog closes, the global log state is read again from the options, so a
    ''' change takes effect at once.
    ''' </summary>
    Private Sub MCOptions()
        Try
            Dim frmOptions As New MediaControllerOptions()
            frmOptions.ShowDialog(Me)
            gfLogState = gOptions.LogState
        Catch ex As Exception
            gLogger.WriteException(ex, "OnlyMediaController", "Options")
        End Try
    End Sub

End Class
