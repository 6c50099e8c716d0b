''' <summary>
''' Holds the job sets to import and four include flags. Backup uses the flags through
''' FindCollision, and Import passes them to each set's Extract, so they should be set before either
''' is called.
''' </summary>
Public Class JobSets
    Inherits FileSets

    ''' <summary>
    ''' The flags default to False, so audio, voice data, video and mirror data are left out unless
    ''' set.
    ''' </summary>
    Private mfIncludeAudio As Boolean
    Private mfIncludeVoiceData As Boolean
    Private mfIncludeVideo As Boolean
    Private mfIncludeMirror As Boolean

    Public Property IncludeVideo() As Boolean
        Get
            IncludeVideo = mfIncludeVideo
        End Get
        Set(ByVal Value As Boolean)
            mfIncludeVideo = Value
        End Set
    End Property
    Public Property IncludeMirror() As Boolean
        Get
            IncludeMirror = mfIncludeMirror
        End Get
        Set(ByVal Value As Boolean)
            mfIncludeMirror = Value
        End Set
    End Property
    Public Property IncludeAudio() As Boolean
        Get
            IncludeAudio = mfIncludeAudio
        End Get
        Set(ByVal Value As Boolean)
            mfIncludeAudio = Value
        End Set
    End Property
    Public Property IncludeVoiceData() As Boolean
        Get
            IncludeVoiceData = mfIncludeVoiceData
        End Get
        Set(ByVal Value As Boolean)
            mfIncludeVoiceData = Value
        End Set
    End Property
    ''' <summary>
    ''' Grows the array by one per call and keeps the sets in the order added. Backup, Import and
    ''' LogImport process them in that order.
    ''' </summary>
    Public Sub Add(ByVal oJobSet As JobSet)
        ReDim Preserve mFileSet(miCount)
        mFileSet(miCount) = oJobSet
        miCount += 1
    End Sub
    ''' <summary>
    ''' Saves the existing files that the restore would overwrite into a new timestamped folder
    ''' under PathBackup. It works only when the first set is a Backup set, and returns False for an
    ''' empty list, another set type or any exception.
    ''' </summary>
    Public Function Backup(ByVal Status As StatusWrapper) As Boolean
        Dim i As Integer ' Used for the outer loop index 
        Dim j As Integer ' Used for the inner loop index 
        Dim sFileName As String
        Dim sLastFolder As String
        Dim fError As Boolean
        Dim sBackupDir As String

        ' The files in the list are those files to be backed up in preparation for 
        ' a restore before file collisions are resolved.

        If miCount <= 0 OrElse CType(mFileSet(0), JobSet).JobSetType <> JobSet.SetType.Backup Then Return False

        ' Initializing these so we have them if we need them when something fails.
        sFileName = Nothing
        sLastFolder = Nothing

        Try
            Status.AttentionMsg("Backing up files to prepare for Restore.  This could take a few minutes, please wait...")
            Status.Refresh()
            ' The folder name has one-second resolution, so two backups started within the same
            ' second share one folder.
            sBackupDir = Main.gProduct.PathBackup & Format(Now, "yyyy-MM-dd-HHmmss") & "\"
            System.IO.Directory.CreateDirectory(sBackupDir)
            MakeDirs(sBackupDir)

            For i = 0 To miCount - 1

                ' Process files.
                For j = 0 To mFileSet(i).ContainedFileCount - 1
                    ' mFileSet(i)(j) reads each set's default indexer. FindCollision below returns
                    ' False for omitted file types, so those files are never backed up.
                    If FindCollision(fError, mFileSet(i)(j), i, j) Then
                        sFileName = System.IO.Path.GetFileName(mFileSet(i)(j))
                        sLastFolder = GetLastFolder(mFileSet(i)(j))

                        ' Files whose parent folder is one of these root names go straight into
                        ' the backup folder. Other files keep their parent folder, so
                        ' "...\Case1\A.JOB" is copied to sBackupDir & "Case1\A.JOB".
                        If sLastFolder.ToUpper() = "TRANSCRIPTION" OrElse sLastFolder.ToUpper() = "COURTREPORTER" OrElse sLastFolder.ToUpper() = "TRANSCRIPTIONIST" Then
                            sLastFolder = ""
                        Else
                            sLastFolder += "\"
                        End If

                        ' No folder is created here, so a file whose parent folder is missing from
                        ' the backup folder is not backed up.
                        If System.IO.Directory.Exists(sBackupDir & sLastFolder) Then
                            ' Copy the existing file to the backup directory
                            SafeCopyFile(mFileSet(i)(j), sBackupDir & sLastFolder & sFileName, True)
                        End If
                    End If
                Next j
            Next i
            Status.Reset()
            Return True
        Catch err As Exception
            gLogger.WriteException(err, "Backup", "JobSets")
            ' Added extra trace lines.
            If Not sFileName Is Nothing Then gLogger.Write("File: " & sFileName)
            If Not sLastFolder Is Nothing Then gLogger.Write("Directory: " & sLastFolder)
            ' i and j pinpoint the set and the file that failed.
            gLogger.Write("i: " & i.ToString() & ", j: " & j.ToString())
            Status.Reset()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Drops the file types the user chose to omit before asking the base class, so they never
    ''' count as collisions. If anything throws, fError is set and the function returns its default,
    ''' False.
    ''' </summary>
    Protected Overrides Function FindCollision(ByRef fError As Boolean, ByVal sFile As String, ByVal iJobSetIndex As Integer, ByVal iContainedFileIndex As Integer) As Boolean
        Try
            ' Omit data the user asked to omit.
            Dim s As String = System.IO.Path.GetExtension(sFile).ToUpper()

            ' Return Nothing in a Boolean function yields False.
            If Not mfIncludeVideo AndAlso s = ".AVI" Then Return Nothing
            If Not mfIncludeAudio AndAlso Not mfIncludeMirror AndAlso s = ".WAV" Then Return Nothing

            If Not mfIncludeVoiceData Then
                If s = ".AWL" OrElse _
                    s = ".DRA" OrElse _
                    s = ".VPS" OrElse _
                    s = ".MSS" Then Return Nothing
            End If

            Return MyBase.FindCollision(fError, sFile, iJobSetIndex, iContainedFileIndex)
        Catch oEX As Exception
            fError = True
            gLogger.WriteException(oEX, "JobSets", "FindCollision")
        End Try
    End Function
    ''' <summary>
    ''' Extracts each set in order, then applies renames and an optional data drive rewrite. It
    ''' returns True when the loop finishes, including after a cancel, and False only on an
    ''' exception.
    ''' </summary>
    Public Function Import(ByVal frmParent As System.Windows.Forms.Form, ByVal fSystemRestore As Boolean) As Boolean
        ' Import a Job Set.
        ' The parent form needs to be passed in as part of a set-up for a Copy From operation.  
        ' The JobSet based object will use it to pop up a message prompt and to synchronize the
        ' return from that function.

        Dim i As Integer
        Dim j As Integer
        Dim fCancel As Boolean
        Dim oSet As JobSet
        Dim k As Integer
        Dim s As String


        Try
            For i = 0 To miCount - 1
                mStatus.Panels("Msg").Text = "Job Set " & (i + 1).ToString() & " of " & miCount.ToString()
                mStatus.Panels("ProgressMajor").ProgressBarInfo.Value = 0
                oSet = mFileSet(i)
                ' OrElse short-circuits, so the user is prompted only when this is neither a
                ' system restore nor a media controller run. Prompt may set fCancel.
                If fSystemRestore OrElse gProduct.MediaController OrElse oSet.Prompt(fCancel, frmParent) = True Then
                    ' Extract and restore if not being canceled.
                    oSet.Extract(mfIncludeAudio, mfIncludeVoiceData, mfIncludeVideo, mfIncludeMirror)

                    ' Runs right after extraction. When a custom data drive is chosen and its root
                    ' exists, every .CASE, .SET, .JOB, .STYLE or .TAG file in the set is then
                    ' rewritten in place. All matches of DataPathRoot(), ignoring case, are
                    ' replaced with the drive's PROGRAMDATA\AudioScribe folder, so drive "E" gives
                    ' "E:\PROGRAMDATA\AudioScribe\".
                    HandleRenamedFiles(i)

                    ' Are we trying to map to a custom drive in the Copy To Windows wizard?
                    If UseCustomDataDrive = True AndAlso CustomDataDrive <> "" AndAlso _
                        System.IO.Directory.Exists(CustomDataDrive & ":\") = True Then
                        ' We are trying to change our data paths as referenced by the configuration
                        ' files from based on a symbolic link to a custom drive.

                        For k = 0 To oSet.ContainedFileCount - 1
                            ' Get the extension of the imported file in this JobSet (i)
                            s = System.IO.Path.GetExtension(oSet(k)).ToUpper()
                            ' What type of file are we importing that we need to edit?
                            If s = ".CASE" OrElse s = ".SET" OrElse s = ".JOB" OrElse s = ".STYLE" OrElse s = ".TAG" Then
                                ' These are the file types with which we are concerned.

                                ' Remember the DataPathRoot function returns the location of the 
                                ' data on the system drive without a trailing slash.
                                ' Our font paths are stored with a trailing slash.
                                ' This may be an issue in the future.   At this time, since our
                                ' configuration files don't (and shouldn't) reference the font
                                ' directory,  I will not concern myself with this apparent issue.
                                StringToTextFile(Replace(TextFileToString(oSet(k)), DataPathRoot(), CustomDataDrive & ":\PROGRAMDATA\AudioScribe\", 1, -1, CompareMethod.Text), oSet(k))

                            End If
                        Next k
                    End If
                ElseIf fCancel = True Then
                    ' A cancel stops all remaining sets, while a set declined without cancelling
                    ' is just skipped.
                    Exit For
                End If
            Next i

            Import = True
        Catch oEX As Exception
            gLogger.WriteException(oEX, "JobSets", "Import")
        End Try
    End Function
    ''' <summary>
    ''' Writes one log line for each .JOB file across all sets. Each line is tagged with the audio
    ''' and voice data flags as they stand when this is called.
    ''' </summary>
    Public Sub LogImport()
        Dim oSet As JobSet
        Dim i As Integer
        Dim j As Integer

        Try
            For i = 0 To miCount - 1
                oSet = mFileSet(i)
                For j = 0 To oSet.ContainedFileCount - 1
                    If System.IO.Path.GetExtension(oSet(j)).ToUpper() = ".JOB" Then
                        ' Only visually verifying Job files at this time.

                        gLogger.Write("From Job Set Name: " & oSet.SetName & ", Type: " & oSet.JobSetType.ToString() & ", Imported Job: " & oSet(j) & IIf(mfIncludeAudio, ", Including Audio", ", Without Audio") & IIf(mfIncludeVoiceData, ", Including Voice Data", ", Without Voice Data"))
                    End If
                Next j
            Next i
        Catch oEX As Exception
            gLogger.WriteException(oEX, "JobSets", "LogImport")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the status bar to FileSets. Sets are added afterwards with Add.
    ''' </summary>
    Public Sub New(ByVal oStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar)
        MyBase.New(oStatus)
    End Sub
End Class
