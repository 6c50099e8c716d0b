''' <summary>
''' Wraps a zipped job archive behind the JobSet interface and hands file listing and extraction to
''' an Unzip object built in the constructor. Extract unpacks the chosen kinds of media and scans
''' the Recovered folder. It sorts the .wav files into plain audio, mirror and acquired groups by
''' whether their paths contain MIRROR or ACQUIRE. It then opens each job file in the archive and
''' copies those recordings back to the paths the job names, or to a fallback folder whose path it
''' writes into the job. A second pass matches files left in the unzip temp folder to job entries by
''' file name. The status bar passed to the base class supplies the progress panels that Extract and
''' ExtractFilesUsingOriginalNames reset.
''' </summary>
Public Class JobSetZipped
    Inherits JobSet
    ''' <summary>
    ''' The archive reader created in the constructor; every member below reads or extracts through
    ''' it, so it must be set before any of them runs.
    ''' </summary>
    Public WithEvents mUnzip As Unzip

    ''' <summary>
    ''' The window handle goes only to the Unzip object; the file path and status bar go to the base
    ''' class.
    ''' </summary>
    Public Sub New(ByVal sFile As String, ByVal SetType As SetType, ByVal hwnd As Integer, ByVal oStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar)
        ' SetName later reads the archive path back as msFile, and the extract methods read the
        ' status bar as mStatus.
        MyBase.New(sFile, SetType, oStatus)
        ' Unzip is given the window handle at creation and the archive path on the next line,
        ' before any listing or extraction call.
        mUnzip = New Unzip(hwnd)
        mUnzip.File = sFile
    End Sub

    ''' <summary>
    ''' Returns the archive's file name without its extension and without everything up to and
    ''' including the first dot.
    ''' </summary>
    Public Overrides ReadOnly Property SetName() As String
        Get
            ' Example: for "...\Job.Set1.zip" the name without extension is "Job.Set1".
            Dim sTemp As String = IO.Path.GetFileNameWithoutExtension(msFile)
            ' InStr is one-based and returns 0 when there is no dot, so Mid then starts at
            ' character 1 and the whole name is returned; "a.b.c" gives "b.c".
            Dim iPos As Integer = InStr(sTemp, ".")
            Return Mid(sTemp, iPos + 1)
        End Get
    End Property

    ''' <summary>
    ''' Reading upper-cases the stored name, but writing stores the value as given, so reading an
    ''' entry back after setting it returns it in upper case.
    ''' </summary>
    Default Public Overrides Property ContainedFiles(ByVal iIndex As Integer) As String
        Get
            ContainedFiles = mUnzip.Files(iIndex).ToUpper()
        End Get
        Set(ByVal value As String)
            mUnzip.Files(iIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' The count comes straight from the archive, so callers can loop 0 to ContainedFileCount - 1
    ''' over ContainedFiles.
    ''' </summary>
    Public Overrides ReadOnly Property ContainedFileCount() As Integer
        Get
            ContainedFileCount = mUnzip.FileCount()
        End Get
    End Property

    ''' <summary>
    ''' Unpacks the chosen media kinds, puts the recovered recordings where each job in the archive
    ''' expects them, and re-points job entries that must move. The three stages (first pass, temp
    ''' pass, HandleBadPaths) each catch and log their own failures, so a failure in one still lets
    ''' the later ones run.
    ''' </summary>
    Public Overrides Sub Extract(ByVal fIncludeAudio As Boolean, ByVal fIncludeVoiceData As Boolean, ByVal fIncludeVideo As Boolean, ByVal fIncludeMirror As Boolean)
        ' The major progress panel is put on a 0–100 scale and emptied before extraction starts.
        Dim OStatusMajor As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = mStatus.Panels("ProgressMajor")
        OStatusMajor.ProgressBarInfo.Maximum = 100
        OStatusMajor.ProgressBarInfo.Value = 0

        ' The minor panel is fetched here only so it can be hidden once all steps are done.
        Dim OStatusMinor As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = mStatus.Panels("ProgressMinor")

        ' The scans below read this folder, and Directory.GetFiles throws on a folder that does
        ' not exist, so it is created first if absent.
        If Not IO.Directory.Exists(gProduct.PathData & "Recovered") Then
            IO.Directory.CreateDirectory(gProduct.PathData & "Recovered")
        End If

        ' The caller's four flags are passed through, and the third argument is always False
        ' whatever the caller asks.
        mUnzip.Extract(fIncludeAudio, fIncludeVoiceData, False, fIncludeVideo, fIncludeMirror)

        Try
            ' An empty archive skips the whole matching pass and goes straight to the temp-folder
            ' pass.
            If mUnzip.FileCount > 0 Then
                ' Each path list below holds full recovered paths, and each name list holds the
                ' bare file names derived from them; both shrink as files are used.
                Dim AcquireToImport As List(Of String)
                Dim AudioToImport As List(Of String)
                Dim MirrorToImport As List(Of String)
                Dim VideoToImport As List(Of String)
                Dim AudioFilesToImport As List(Of String)
                Dim NewMirrorList As List(Of String)
                Dim VideoFilesToImport As List(Of String)
                Dim AcquireFilesToImport As List(Of String)

                ' The case-insensitive tests run on the full path, so folder names count as well
                ' as file names.
                Dim sAudioNames() As String = IO.Directory.GetFiles(gProduct.PathData & "Recovered", "*.wav", IO.SearchOption.AllDirectories)
                ' Example: "...\Recovered\Take1.wav" is plain audio,
                ' "...\Recovered\Mirror\Take1.wav" is a mirror and "...\Recovered\Acquire\A1.wav"
                ' is acquired; a path containing both words lands in none of the three lists.
                AudioToImport = sAudioNames.Where(Function(i) Not i.ToUpper.Contains("Mirror".ToUpper()) AndAlso Not i.ToUpper.Contains("ACQUIRE".ToUpper)).ToList()

                Dim sMirrorFiles() As String = IO.Directory.GetFiles(gProduct.PathData & "Recovered", "*.wav", IO.SearchOption.AllDirectories)
                MirrorToImport = sMirrorFiles.Where(Function(i) i.ToUpper.Contains("Mirror".ToUpper()) AndAlso Not i.ToUpper.Contains("ACQUIRE".ToUpper)).ToList()

                ' Every .wmv under Recovered is taken, with no name filtering.
                VideoToImport = IO.Directory.GetFiles(gProduct.PathData & "Recovered", "*.wmv", IO.SearchOption.AllDirectories).ToList()

                ' Acquired recordings are the .wav paths with ACQUIRE but no MIRROR in them, the
                ' counterpart of the mirror filter above.
                Dim sAcquireFiles() As String = IO.Directory.GetFiles(gProduct.PathData & "Recovered", "*.wav", IO.SearchOption.AllDirectories)
                AcquireToImport = sAcquireFiles.Where(Function(i) Not i.ToUpper.Contains("Mirror".ToUpper()) AndAlso i.ToUpper.Contains("Acquire".ToUpper)).ToList()

                AudioFilesToImport = New List(Of String)
                NewMirrorList = New List(Of String)
                VideoFilesToImport = New List(Of String)
                AcquireFilesToImport = New List(Of String)
                ' Keeps only the text after the last backslash; these bare names are what get
                ' searched for inside the job's stored paths.
                For Each sPath As String In AcquireToImport
                    Dim iStart As Integer = sPath.LastIndexOf("\")
                    Dim sFile As String = sPath.Substring(iStart + 1)
                    AcquireFilesToImport.Add(sFile)
                Next

                ' While being built, NewMirrorList is index-aligned with AudioFilesToImport. It
                ' holds the audio name when some mirror path contains it, and "" otherwise. Later
                ' code looks entries up by name, not by position, so the alignment is not relied
                ' on once removals start.
                For Each sAudioPath As String In AudioToImport
                    Dim iStart As Integer = sAudioPath.LastIndexOf("\")
                    Dim sAudioFile As String = sAudioPath.Substring(iStart + 1)
                    ' This is a substring test, so "Take1.wav" also counts as mirrored when only
                    ' "...\Mirror\XTake1.wav" exists.
                    If MirrorToImport.Where(Function(i) i.ToUpper.Contains(sAudioFile.ToUpper())).Count > 0 Then 'Mirror exists
                        NewMirrorList.Add(sAudioFile)
                    Else 'Mirror does not exist
                        NewMirrorList.Add("")
                    End If
                    AudioFilesToImport.Add(sAudioFile)
                Next

                For Each sVideoPath As String In VideoToImport
                    Dim iStart As Integer = sVideoPath.LastIndexOf("\")
                    Dim sVideoFile As String = sVideoPath.Substring(iStart + 1)
                    VideoFilesToImport.Add(sVideoFile)
                Next

                ' Walks the archive entries by index; only those IsJobFile accepts are loaded as
                ' Job objects and processed.
                For i = 0 To mUnzip.FileCount - 1
                    If IsJobFile(mUnzip.Files(i)) Then
                        Dim oJob As New Job(mUnzip.Files(i))
                        ' GetLogicalDrives returns roots in the form "C:\", which is why
                        ' three-character prefixes are compared against this list below.
                        Dim sDrives As List(Of String) = IO.Directory.GetLogicalDrives().ToList
                        ' For each file type the job lists, a missing first path is retried on
                        ' every drive by swapping its first three characters. A vanished
                        ' E:\Jobs\a.wav is tried as C:\Jobs\a.wav, D:\Jobs\a.wav and so on, and
                        ' the first that exists is written back.
                        For Each FileType As Job.SCATFileType In oJob.GetAllFiles()
                            If Not IO.File.Exists(oJob.Paths(FileType, 0)) Then
                                Dim sFilePath As String = oJob.Paths(FileType, 0)
                                ' The logged path is the stored one that was not found, written
                                ' before any drive is tried.
                                gLogger.Write("New File path: " & sFilePath)
                                For Each sDrive In sDrives
                                    ' Drives with no ready root, such as an empty removable drive,
                                    ' are skipped so the file test is not made on them.
                                    If IO.Directory.Exists(sDrive) Then
                                        If IO.File.Exists(sDrive & Mid(sFilePath, 4)) Then
                                            oJob.Paths(FileType, 0) = sDrive & Mid(sFilePath, 4)
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        Next

                        ' Acquired recordings are placed before wave and mirror files, each
                        ' through one of three cases: the drive is present and ready, it is listed
                        ' but not ready, or it is not listed at all.
                        If oJob.AcquiredFileCount > 0 Then
                            For iXAcq = 0 To oJob.AcquiredFileCount - 1
                                ' The first three characters are taken as the drive root.
                                ' List.Contains is an exact, case-sensitive string test, so "c:\"
                                ' would not match "C:\". A path shorter than three characters
                                ' makes Substring throw here, outside the inner Try, which jumps
                                ' to the outer Catch and ends the rest of this pass.
                                Dim sDrive As String = oJob.AcquiredFile(iXAcq).Substring(0, 3)
                                If sDrives.Contains(sDrive) Then
                                    Dim iPath As Integer = oJob.AcquiredFile(iXAcq).LastIndexOf("\")
                                    ' Keeps the folder part with its trailing backslash, for
                                    ' example "D:\Rec\" from "D:\Rec\a.wav".
                                    Dim sNewPath As String = oJob.AcquiredFile(iXAcq).Substring(0, iPath + 1)
                                    Try
                                        ' The drive is listed and its root is readable, so the
                                        ' recording can go back to the job's own path.
                                        If IO.Directory.Exists(sDrive) Then
                                            ' A copy is made only when this folder had to be
                                            ' created; if the folder already exists, this case
                                            ' copies nothing and leaves the job path as stored.
                                            If Not IO.Directory.Exists(sNewPath) Then
                                                IO.Directory.CreateDirectory(sNewPath)

                                                ' Finds the first remaining acquired name that
                                                ' occurs, case-insensitively, in the job's path,
                                                ' then the recovered file whose path contains that
                                                ' name.
                                                For iVideoX = 0 To AcquireFilesToImport.Count - 1
                                                    If oJob.AcquiredFile(iXAcq).ToUpper().IndexOf(AcquireFilesToImport(iVideoX).ToUpper()) > -1 Then
                                                        For Each sFile In AcquireToImport
                                                            If sFile.ToUpper().IndexOf(AcquireFilesToImport(iVideoX).ToUpper()) > -1 Then
                                                                ' The index is copied to a local so the lambda
                                                                ' captures a fixed value; FirstOrDefault returns the
                                                                ' same first matching path the loop just found.
                                                                Dim iMatch As Integer = iVideoX
                                                                Dim sMirrorPath As String = AcquireToImport.FirstOrDefault(Function(m) m.ToUpper.Contains(AcquireFilesToImport(iMatch).ToUpper()))
                                                                Utils.SafeCopyFile(sMirrorPath, oJob.AcquiredFile(iXAcq), True)
                                                                gLogger.Write("File written to: " & oJob.AcquiredFile(iXAcq))
                                                                ' Removing the used file from both lists stops it
                                                                ' from being given to another entry. The Exit For
                                                                ' right after is needed: List(Of T) throws on the
                                                                ' next For Each step after a change, and the index
                                                                ' loop's upper bound was fixed before the removal.
                                                                AcquireToImport.Remove(sMirrorPath)
                                                                AcquireFilesToImport.Remove(AcquireFilesToImport(iMatch))
                                                                Exit For
                                                            End If
                                                        Next
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Else
                                            ' The drive letter is listed but its root is not
                                            ' readable. The matching recording is copied into the
                                            ' product's acquire folder under its recovered name,
                                            ' and the job entry is re-pointed there.
                                            For iVideoX = 0 To AcquireFilesToImport.Count - 1
                                                If oJob.AcquiredFile(iXAcq).ToUpper().IndexOf(AcquireFilesToImport(iVideoX).ToUpper()) > -1 Then
                                                    For Each sFile In AcquireToImport
                                                        If sFile.ToUpper().IndexOf(AcquireFilesToImport(iVideoX).ToUpper()) > -1 Then
                                                            Dim sNewPathLocation As String = gProduct.PathAcquire & AcquireFilesToImport(iVideoX)
                                                            Utils.SafeCopyFile(sFile, sNewPathLocation, True)
                                                            gLogger.Write("File written to: " & sNewPathLocation)
                                                            oJob.AcquiredFile(iXAcq) = sNewPathLocation
                                                            AcquireToImport.Remove(sFile)
                                                            AcquireFilesToImport.Remove(AcquireFilesToImport(iVideoX))
                                                            Exit For
                                                        End If
                                                    Next
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception
                                        gLogger.WriteException(ex, "JobSetZipped", "Extract Acquire Import")
                                    End Try
                                Else 'Drive isnt available, backup check
                                    ' The drive letter is not present, so the code looks for the
                                    ' same folder path, minus the drive, on any present drive. For
                                    ' example, a stored Z:\Rec\a.wav with C:\Rec\ existing is
                                    ' copied to C:\Rec\a.wav.
                                    Try
                                        Dim iStart As Integer = oJob.AcquiredFile(iXAcq).LastIndexOf("\")
                                        Dim sFilePathBit As String = oJob.AcquiredFile(iXAcq).Substring(0, iStart + 1)
                                        Dim bFoundDrive As Boolean = False
                                        For Each DriveLetter In sDrives
                                            ' Substring(3) drops the "X:\" prefix, so the folder
                                            ' is tested on each drive root in turn.
                                            If IO.Directory.Exists(DriveLetter & sFilePathBit.Substring(3)) Then
                                                For iAcqX = 0 To AcquireFilesToImport.Count - 1
                                                    ' Name tests in this fallback use IndexOf without
                                                    ' upper-casing, so unlike the ready-drive case above
                                                    ' they are case-sensitive.
                                                    If oJob.AcquiredFile(iXAcq).IndexOf(AcquireFilesToImport(iAcqX)) > -1 Then
                                                        For Each sFile In AcquireToImport
                                                            If sFile.IndexOf(AcquireFilesToImport(iAcqX)) > -1 Then
                                                                Dim sNewPath As String = DriveLetter & oJob.AcquiredFile(iXAcq).Substring(3)
                                                                Utils.SafeCopyFile(sFile, sNewPath, True)
                                                                oJob.AcquiredFile(iXAcq) = sNewPath
                                                                gLogger.Write("New file written to: " & sNewPath)
                                                                AcquireToImport.Remove(sFile)
                                                                AcquireFilesToImport.Remove(AcquireFilesToImport(iAcqX))
                                                                bFoundDrive = True
                                                                Exit For
                                                            End If
                                                        Next
                                                        Exit For
                                                    End If
                                                Next
                                                ' The drive loop stops at the first drive whose
                                                ' folder exists, even if no recovered file matched
                                                ' there; bFoundDrive is set only when a copy was
                                                ' actually made.
                                                Exit For
                                            End If
                                        Next

                                        ' Continue For moves to the next acquired entry, skipping
                                        ' the acquire-folder fallback once a drive copy succeeded.
                                        If bFoundDrive Then
                                            Continue For
                                        End If

                                        ' As a last resort the recording goes to the product's
                                        ' acquire folder. If no remaining name occurs in the job
                                        ' path, nothing is copied and the entry keeps its old
                                        ' path.
                                        For iAcqX = 0 To AcquireFilesToImport.Count - 1
                                            If oJob.AcquiredFile(iXAcq).IndexOf(AcquireFilesToImport(iAcqX)) > -1 Then
                                                For Each sFile In AcquireToImport
                                                    If sFile.IndexOf(AcquireFilesToImport(iAcqX)) > -1 Then
                                                        Dim sNewPathLocation As String = gProduct.PathAcquire & AcquireFilesToImport(iAcqX)
                                                        Utils.SafeCopyFile(sFile, sNewPathLocation, True)
                                                        gLogger.Write("new file written to: " & sNewPathLocation)
                                                        oJob.AcquiredFile(iXAcq) = sNewPathLocation
                                                        AcquireToImport.Remove(sFile)
                                                        AcquireFilesToImport.Remove(AcquireFilesToImport(iAcqX))
                                                        Exit For
                                                    End If
                                                Next
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                        ' A failure here is logged and the loop carries on with
                                        ' the next acquired entry.
                                        gLogger.WriteException(ex, "JobSetZipped", "Extract Acqire Import Invalid drive")
                                    End Try
                                End If
                            Next
                        End If

                        ' Each wave entry is handled in two steps, first its mirror file (if one
                        ' is recorded) and then the audio file itself, each using the same three
                        ' drive cases as above.
                        If oJob.WaveFileCount > 0 Then
                            For iX = 0 To oJob.WaveFileCount - 1
                                ' Indexing the Job directly (oJob(iX)) reads the wave path; as
                                ' with acquired files, a path under three characters throws
                                ' outside the inner Try.
                                Dim sDrive As String = oJob(iX).Substring(0, 3)
                                ' When no mirror path is recorded the mirror step is skipped and
                                ' only the audio step below runs.
                                If oJob.WaveFileMirror(iX) <> "" Then
                                    Dim sMirrorDrive As String = oJob.WaveFileMirror(iX).Substring(0, 3)
                                    If sDrives.Contains(sMirrorDrive) Then
                                        Dim iPath As Integer = oJob.WaveFileMirror(iX).LastIndexOf("\")
                                        Dim sNewPath As String = oJob.WaveFileMirror(iX).Substring(0, iPath + 1)
                                        Try
                                            If IO.Directory.Exists(sMirrorDrive) Then
                                                If Not IO.Directory.Exists(sNewPath) Then
                                                    IO.Directory.CreateDirectory(sNewPath)

                                                    For iMirror = 0 To NewMirrorList.Count - 1
                                                        ' Blank placeholders are skipped because
                                                        ' String.IndexOf finds an empty search string at
                                                        ' position 0 of every path, which would match every
                                                        ' mirror.
                                                        If NewMirrorList(iMirror) <> "" AndAlso oJob.WaveFileMirror(iX).ToUpper().IndexOf(NewMirrorList(iMirror).ToUpper()) > -1 Then
                                                            For Each sMirrorFile In MirrorToImport
                                                                If sMirrorFile.ToUpper().IndexOf(NewMirrorList(iMirror).ToUpper()) > -1 Then
                                                                    Dim iMatch As Integer = iMirror
                                                                    ' As in the acquired case, the index copy pins the
                                                                    ' value the lambda sees, and FirstOrDefault yields
                                                                    ' the same path the loop matched.
                                                                    Dim sMirrorPath As String = MirrorToImport.FirstOrDefault(Function(m) m.ToUpper.Contains(NewMirrorList(iMatch).ToUpper()))
                                                                    Utils.SafeCopyFile(sMirrorPath, oJob.WaveFileMirror(iX), True)
                                                                    gLogger.Write("File written to: " & oJob.WaveFileMirror(iX))
                                                                    MirrorToImport.Remove(sMirrorPath)
                                                                    NewMirrorList.Remove(NewMirrorList(iMatch))
                                                                    Exit For
                                                                End If
                                                            Next
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            Else
                                                ' The mirror drive is listed but not readable, so
                                                ' the mirror goes to a local folder chosen by the
                                                ' options instead of its stored path.
                                                For iMirror = 0 To NewMirrorList.Count - 1
                                                    If NewMirrorList(iMirror) <> "" AndAlso oJob.WaveFileMirror(iX).ToUpper().IndexOf(NewMirrorList(iMirror).ToUpper()) > -1 Then
                                                        For Each sMirrorFile In MirrorToImport
                                                            If sMirrorFile.ToUpper().IndexOf(NewMirrorList(iMirror).ToUpper()) > -1 Then
                                                                Dim sPreferredPath As String = ""
                                                                ' UseStandardMirrorPath picks the product's mirror
                                                                ' folder; otherwise the user's NewMirrorPath is
                                                                ' prefixed to the bare file name.
                                                                If gOptions.UseStandardMirrorPath Then
                                                                    sPreferredPath = gProduct.PathWaveMirror & NewMirrorList(iMirror)
                                                                Else
                                                                    sPreferredPath = gOptions.NewMirrorPath & NewMirrorList(iMirror)
                                                                End If
                                                                Utils.SafeCopyFile(sMirrorFile, sPreferredPath, True)
                                                                gLogger.Write("File written to: " & sPreferredPath)
                                                                oJob.WaveFileMirror(iX) = sPreferredPath
                                                                MirrorToImport.Remove(sMirrorFile)
                                                                NewMirrorList.Remove(NewMirrorList(iMirror))
                                                                Exit For
                                                            End If
                                                        Next
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Catch ex As Exception
                                            gLogger.WriteException(ex, "JobSetZipped", "ExtractMirrorImport")
                                        End Try
                                    Else 'Backup check, Mirror
                                        ' The mirror drive is not present, so the same folder is
                                        ' searched for on the other drives, with case-sensitive
                                        ' name tests.
                                        Try
                                            Dim iStart As Integer = oJob.WaveFileMirror(iX).LastIndexOf("\")
                                            Dim sFilePathBit As String = oJob.WaveFileMirror(iX).Substring(0, iStart + 1)
                                            Dim bFoundDrive As Boolean = False
                                            For Each DriveLetter In sDrives
                                                If IO.Directory.Exists(DriveLetter & sFilePathBit.Substring(3)) Then
                                                    For iMirror = 0 To NewMirrorList.Count - 1
                                                        If NewMirrorList(iMirror) <> "" AndAlso oJob.WaveFileMirror(iX).IndexOf(NewMirrorList(iMirror)) > -1 Then
                                                            For Each sMirrorFile In MirrorToImport
                                                                If sMirrorFile.IndexOf(NewMirrorList(iMirror)) > -1 Then
                                                                    Dim sNewMirrorPath As String = DriveLetter & oJob.WaveFileMirror(iX).Substring(3)
                                                                    Utils.SafeCopyFile(sMirrorFile, sNewMirrorPath, True)
                                                                    oJob.WaveFileMirror(iX) = sNewMirrorPath
                                                                    gLogger.Write("New file written to: " & sNewMirrorPath)
                                                                    MirrorToImport.Remove(sMirrorFile)
                                                                    NewMirrorList.Remove(NewMirrorList(iMirror))
                                                                    bFoundDrive = True
                                                                    Exit For
                                                                End If
                                                            Next
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' Only the first drive whose folder exists is tried,
                                                    ' whether or not a mirror matched there.
                                                    Exit For
                                                End If
                                            Next

                                            ' Continue For here targets the wave loop, so after a
                                            ' mirror is placed on another drive, the audio step
                                            ' for this same entry is skipped and the loop moves to
                                            ' the next wave entry.
                                            If bFoundDrive Then
                                                Continue For
                                            End If

                                            ' If no drive worked, the mirror falls back to the
                                            ' option-chosen mirror folder, matched on its file
                                            ' name only.
                                            For iMirror = 0 To NewMirrorList.Count - 1 'Search on only the current file name
                                                If NewMirrorList(iMirror) <> "" AndAlso oJob.WaveFileMirror(iX).IndexOf(NewMirrorList(iMirror)) > -1 Then
                                                    For Each sMirrorFile In MirrorToImport
                                                        If sMirrorFile.IndexOf(NewMirrorList(iMirror)) > -1 Then
                                                            Dim sPreferredPath As String = ""
                                                            If gOptions.UseStandardMirrorPath Then
                                                                sPreferredPath = gProduct.PathWaveMirror & NewMirrorList(iMirror)
                                                            Else
                                                                sPreferredPath = gOptions.NewMirrorPath & NewMirrorList(iMirror)
                                                            End If
                                                            Utils.SafeCopyFile(sMirrorFile, sPreferredPath, True)
                                                            gLogger.Write("File written to: " & sPreferredPath)
                                                            oJob.WaveFileMirror(iX) = sPreferredPath
                                                            MirrorToImport.Remove(sMirrorFile)
                                                            NewMirrorList.Remove(NewMirrorList(iMirror))
                                                            Exit For
                                                        End If
                                                    Next
                                                    Exit For
                                                End If
                                            Next

                                        Catch ex As Exception
                                            gLogger.WriteException(ex, "JobSetZipped", "Export - Drive doesn't exist - Mirror Import")
                                        End Try
                                    End If
                                End If

                                ' The audio recording follows the same three drive cases, with the
                                ' product audio folder or the user's audio path as the fallback.
                                If sDrives.Contains(sDrive) Then
                                    Dim iPath As Integer = oJob(iX).LastIndexOf("\")
                                    Dim sNewPath As String = oJob(iX).Substring(0, iPath + 1)
                                    Try
                                        If IO.Directory.Exists(sDrive) Then
                                            ' As with acquired files, the audio is copied back to
                                            ' its stored path only when its folder had to be
                                            ' created.
                                            If Not IO.Directory.Exists(sNewPath) Then
                                                IO.Directory.CreateDirectory(sNewPath)

                                                For iAudio = 0 To AudioFilesToImport.Count - 1
                                                    ' Case-insensitive match of a remaining recovered
                                                    ' audio name inside the job's wave path.
                                                    If oJob(iX).ToUpper().IndexOf(AudioFilesToImport(iAudio).ToUpper()) > -1 Then
                                                        For Each sAudioFile In AudioToImport
                                                            If sAudioFile.ToUpper().IndexOf(AudioFilesToImport(iAudio).ToUpper()) > -1 Then
                                                                Utils.SafeCopyFile(sAudioFile, oJob(iX), True)
                                                                gLogger.Write("File written to: " & oJob(iX))
                                                                AudioToImport.Remove(sAudioFile)
                                                                AudioFilesToImport.Remove(AudioFilesToImport(iAudio))
                                                                Exit For
                                                            End If
                                                        Next
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Else
                                            ' The drive is listed but not readable, so the audio
                                            ' goes to the folder chosen by UseStandardAudioPath
                                            ' and the wave entry is re-pointed.
                                            For iAudio = 0 To AudioFilesToImport.Count - 1
                                                If oJob(iX).ToUpper().IndexOf(AudioFilesToImport(iAudio).ToUpper()) > -1 Then
                                                    For Each sAudioFile In AudioToImport
                                                        If sAudioFile.ToUpper().IndexOf(AudioFilesToImport(iAudio).ToUpper()) > -1 Then
                                                            Dim sNewPathLocation As String = ""
                                                            If gOptions.UseStandardAudioPath Then
                                                                sNewPathLocation = gProduct.PathAudio & AudioFilesToImport(iAudio)
                                                            Else
                                                                sNewPathLocation = gOptions.NewAudioPath & AudioFilesToImport(iAudio)
                                                            End If
                                                            Utils.SafeCopyFile(sAudioFile, sNewPathLocation, True)
                                                            gLogger.Write("File written to: " & sNewPathLocation)
                                                            oJob(iX) = sNewPathLocation
                                                            AudioToImport.Remove(sAudioFile)
                                                            AudioFilesToImport.Remove(AudioFilesToImport(iAudio))
                                                            Exit For
                                                        End If
                                                    Next
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception
                                        gLogger.WriteException(ex, "JobSetZipped", "Export - Existing Drive List")
                                    End Try
                                Else 'Selected drive isnt available, backup attempt
                                    ' The drive letter is not present, so the stored folder is
                                    ' looked for on each present drive with case-sensitive name
                                    ' tests.
                                    Try
                                        Dim iStart As Integer = oJob(iX).LastIndexOf("\")
                                        Dim sFilePathBit As String = oJob(iX).Substring(0, iStart + 1)
                                        Dim bFoundDrive As Boolean = False
                                        For Each DriveLetter In sDrives
                                            If IO.Directory.Exists(DriveLetter & sFilePathBit.Substring(3)) Then
                                                For iAudio = 0 To AudioFilesToImport.Count - 1
                                                    If oJob(iX).IndexOf(AudioFilesToImport(iAudio)) > -1 Then
                                                        For Each sAudioFile In AudioToImport
                                                            If sAudioFile.IndexOf(AudioFilesToImport(iAudio)) > -1 Then
                                                                Dim sNewPathLocation As String = DriveLetter & oJob(iX).Substring(3)
                                                                Utils.SafeCopyFile(sAudioFile, sNewPathLocation, True)
                                                                oJob(iX) = sNewPathLocation
                                                                gLogger.Write("File written to: " & sNewPathLocation)
                                                                AudioToImport.Remove(sAudioFile)
                                                                AudioFilesToImport.Remove(AudioFilesToImport(iAudio))
                                                                bFoundDrive = True
                                                                Exit For
                                                            End If
                                                        Next
                                                        Exit For
                                                    End If
                                                Next
                                                Exit For
                                            End If
                                        Next

                                        ' Continue For skips the folder fallback when a drive copy
                                        ' was made and moves to the next wave entry.
                                        If bFoundDrive Then
                                            Continue For
                                        End If
                                        ' Final fallback for audio, matched on the bare file name.
                                        For iAudio = 0 To AudioFilesToImport.Count - 1
                                            If oJob(iX).IndexOf(AudioFilesToImport(iAudio)) > -1 Then
                                                For Each sAudioFile In AudioToImport
                                                    If sAudioFile.IndexOf(AudioFilesToImport(iAudio)) > -1 Then
                                                        ' The default then override gives the same choice as
                                                        ' the ready-drive case: product audio folder unless
                                                        ' UseStandardAudioPath is off.
                                                        Dim sNewPathLocation As String = gProduct.PathAudio & AudioFilesToImport(iAudio)
                                                        If Not gOptions.UseStandardAudioPath Then
                                                            sNewPathLocation = gOptions.NewAudioPath & AudioFilesToImport(iAudio)
                                                        End If
                                                        Utils.SafeCopyFile(sAudioFile, sNewPathLocation, True)
                                                        oJob(iX) = sNewPathLocation
                                                        gLogger.Write("File written to: " & sNewPathLocation)
                                                        AudioToImport.Remove(sAudioFile)
                                                        AudioFilesToImport.Remove(AudioFilesToImport(iAudio))
                                                        Exit For
                                                    End If
                                                Next
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                        gLogger.WriteException(ex, "JobSetZipped", "Export - Selected drive doesn't exist")
                                    End Try
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any exception not caught inside the loops lands here, is logged, and abandons the
            ' remaining jobs of the first pass; the temp-folder pass below still runs.
            gLogger.WriteException(ex, "JobSetZipped", "Extract")
        End Try

        Try
            ' Second pass: files Unzip left in its temp folder are matched to job entries by file
            ' name alone, whatever folder the job recorded.
            If mUnzip.TempFolderFileCount() > 0 Then
                Dim TempNames As String = ""
                For i = 0 To mUnzip.TempFolderFileCount() - 1
                    TempNames = TempNames & mUnzip.TempFolderFile(i) & vbNewLine
                Next

                ' Each job file is loaded again by its archive name; ContainedFiles returns that
                ' name upper-cased.
                For iJobCount = 0 To ContainedFileCount() - 1
                    If IsJobFile(ContainedFiles(iJobCount)) Then
                        Dim oJob As New Job(ContainedFiles(iJobCount))

                        ' For each temp file, the first wave entry and the first acquired entry
                        ' with the same file name are taken, compared case-insensitively.
                        For iNameCount = 0 To mUnzip.TempFolderFileCount() - 1
                            For iAudio = 0 To oJob.WaveFileCount - 1
                                If IO.Path.GetFileName(oJob(iAudio)).ToUpper() = IO.Path.GetFileName(mUnzip.TempFolderFile(iNameCount)).ToUpper() Then
                                    ' The copy is made only when the product audio folder has no
                                    ' file of that name yet. If one already exists, the wave entry
                                    ' is not re-pointed to it.
                                    If Not IO.File.Exists(gProduct.PathAudio & IO.Path.GetFileName(mUnzip.TempFolderFile(iNameCount))) Then
                                        ' The final False asks SafeCopyFile not to overwrite; on a
                                        ' failed copy the search for this temp file stops and the
                                        ' job entry is left unchanged.
                                        If Not Utils.SafeCopyFile(mUnzip.TempFolderFile(iNameCount), gProduct.PathAudio & IO.Path.GetFileName(mUnzip.TempFolderFile(iNameCount)), False) Then
                                            Exit For
                                        End If
                                        ' The entry is re-pointed only after a successful copy, so
                                        ' it never names a file that was not written.
                                        oJob(iAudio) = gProduct.PathAudio & IO.Path.GetFileName(mUnzip.TempFolderFile(iNameCount))
                                        Exit For
                                    End If
                                End If
                            Next
                            ' The same rule applies to acquired recordings, using the product
                            ' acquire folder.
                            For iAcq = 0 To oJob.AcquiredFileCount - 1
                                If IO.Path.GetFileName(oJob.AcquiredFile(iAcq)).ToUpper() = IO.Path.GetFileName(mUnzip.TempFolderFile(iNameCount)).ToUpper() Then
                                    If Not IO.File.Exists(gProduct.PathAcquire & IO.Path.GetFileName(mUnzip.TempFolderFile(iNameCount))) Then
                                        ' A failed no-overwrite copy stops the scan of acquired
                                        ' entries for this temp file without changing the job.
                                        If Not Utils.SafeCopyFile(mUnzip.TempFolderFile(iNameCount), gProduct.PathAcquire & IO.Path.GetFileName(mUnzip.TempFolderFile(iNameCount)), False) Then
                                            Exit For
                                        End If
                                        oJob.AcquiredFile(iAcq) = (gProduct.PathAcquire & IO.Path.GetFileName(mUnzip.TempFolderFile(iNameCount)))
                                        Exit For
                                    End If
                                End If
                            Next
                        Next

                    End If
                Next
            End If
        Catch ex As Exception
            ' A failure in the temp pass is logged and Extract still goes on to HandleBadPaths.
            gLogger.WriteException(ex, "JobSetZipped", "Temp Section")
        End Try


        ' Runs after both passes have copied files and updated job entries, whether or not either
        ' pass failed.
        mUnzip.HandleBadPaths()

        ' The minor progress panel is hidden when extraction is done.
        OStatusMinor.Visible = False
        OStatusMinor = Nothing
    End Sub

    Private Sub checkMirrorFilePathing(ByRef mirrorFileList As List(Of String), ByRef mirrorNameList As List(Of String))
    End Sub

    ''' <summary>
    ''' Extracts the files with the given extension into sDestinationPath under their original
    ''' names, after resetting the major progress panel the same way Extract does.
    ''' </summary>
    Protected Overrides Sub ExtractFilesUsingOriginalNames(ByVal sDestinationPath As String, ByVal sExtension As String, ByRef sFiles() As String)
        Dim OStatusMajor As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = mStatus.Panels("ProgressMajor")
        OStatusMajor.ProgressBarInfo.Maximum = 100
        OStatusMajor.ProgressBarInfo.Value = 0
        ' sFiles is passed on by reference, so whatever array Unzip leaves in it goes back to this
        ' method's caller.
        mUnzip.ExtractFilesUsingOriginalNames(sDestinationPath, sExtension, sFiles)
    End Sub
End Class
