Imports System.IO
Imports Sharp
Imports SpeechCAT.Utils


''' <summary>
''' Each property reads or writes one entry in the job's settings file through mIni, by setting
''' Section and Key and then calling GetValue or SetValue. This class keeps only the stream flag and
''' the file-list arrays in memory. Numbered entries pair a count key with keys such as File0, File1
''' and so on. No entry setter changes its count, so callers must keep the two in step.
''' </summary>
Public Class Job
    Inherits DisplayedJob

    Private mfUseStream As Boolean ' Is there a stream aka death star file associated with this job?
    Private mfUseAllFiles As Boolean ' Are we handling condensed, rich text, present and all optional attachements?
    ''' <summary>
    ''' Number of filled slots in msFiles, mFileTypes and mlFileSizes. Slot n of all three arrays
    ''' describes the same file. PopulateFileLists resets it to zero, and only AddFile raises it.
    ''' </summary>
    Private miFileCount As Integer
    ''' <summary>
    ''' Paths in the order AddFile accepted them. The arrays are larger than the list, so only
    ''' indexes below miFileCount hold data.
    ''' </summary>
    Private msFiles() As String
    Private mFileTypes() As SCATFileType
    ''' <summary>
    ''' Byte lengths read from disk when each file was listed. They are not refreshed if a file
    ''' changes later.
    ''' </summary>
    Private mlFileSizes() As Long
    ''' <summary>
    ''' Whole kilobytes. The size properties return it as Double, but it was already rounded when it
    ''' was stored as an Integer.
    ''' </summary>
    Private miTotalSizeKb As Integer
    Private miAudioSizeKb As Integer

    Public Sub New(ByVal fFromCourtroom As Boolean)
        ' IIf evaluates both gProduct folders before picking the courtroom or job folder.
        ' UniqueNewFileName then gives the new settings path, which is passed to the base class
        ' with the same False argument the loading constructor uses.
        MyBase.New(UniqueNewFileName(IIf(fFromCourtroom, gProduct.PathCourtroom, gProduct.PathJob), "job", Nothing, "", "", ""), False)
        ' A new job starts with the stream in use. The UseStream key is not written here, so the
        ' file holds no value until the UseStream setter runs, and a reload still reads True by
        ' default.
        mfUseStream = True
    End Sub

    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile, False)
        mfUseStream = True

        ' GetValue fills mfUseStream from General/UseStream and falls back to True when the key is
        ' absent. This is the only place the key is read; afterwards the UseStream getter returns
        ' the cached field.
        With mIni
            .Section = "General"
            .Key = "UseStream"
            .GetValue(mfUseStream, True)
        End With


    End Sub

    Public Property StreamFile() As String
        Get
            ' Empty when the key was never set. Every plain file-path property below follows this
            ' same read pattern under its own key.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "Stream File"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)

            With mIni
                .Section = "General"
                .Key = "Stream File"
                .SetValue(Value, False)
            End With

        End Set
    End Property

    ''' <summary>
    ''' PopulateFileLists lists this path as type Dictation, and FileByType and Paths map Dictation
    ''' back to it, so the type name differs from the key name.
    ''' </summary>
    Public Property RichTextFile() As String
        Get
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "Rich Text File"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)

            With mIni
                .Section = "General"
                .Key = "Rich Text File"
                .SetValue(Value, False)
            End With

        End Set
    End Property

    Public Property PresentFile() As String
        Get
            ' Listed as type Present only when all files are used. It adds to the total size only
            ' in that mode.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "Present File"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)

            With mIni
                .Section = "General"
                .Key = "Present File"
                .SetValue(Value, False)
            End With

        End Set
    End Property

    Public Property ASWordListFile() As String
        Get
            ' This path is also the base of VoiceDataFile. That path is never stored: it is built
            ' from this one by replacing the last three characters, and setting VoiceDataFile
            ' rewrites this key.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "AS Word List File"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)

            With mIni
                .Section = "General"
                .Key = "AS Word List File"
                .SetValue(Value, False)
            End With

        End Set
    End Property

    Public Property VoiceDataFile() As String
        Get
            ' An empty word-list path yields an empty result. This also keeps Left below from
            ' being given a negative length.
            If ASWordListFile.Length = 0 Then
                Return ""
            End If
            ' Drops the last three characters and keeps the dot. For example, "C:\Jobs\A.AWL"
            ' becomes "C:\Jobs\A.", ready for the engine extension.
            Dim s As String = Left(ASWordListFile, ASWordListFile.Length - 3)

            ' Each engine case appends its own fixed extension. For any other engine type the
            ' result is "", and ShowInAudioArchive's File.Exists check then finds no voice data.
            Select Case EngineType
                Case jEngineType.EngineType_DragonNaturallySpeaking
                    Return s & "DRA"
                Case jEngineType.EngineType_IBMViaVoice
                    Return s & "VPS"
                Case jEngineType.EngineType_SAPI
                    Return s & "MSS"
                Case Else
                    Return ""
            End Select
        End Get
        Set(ByVal Value As String)
            ' A nonzero length converts to True. An empty value leaves the word-list path
            ' unchanged.
            If (Value.Length) Then
                ' For example, setting "C:\Jobs\A.DRA" stores "C:\Jobs\A.AWL". Reading
                ' VoiceDataFile afterwards rebuilds the path from the current EngineType, so the
                ' extension can differ from the one that was set.
                ASWordListFile = Left(Value, Value.Length - 3) & "AWL"
            End If
        End Set
    End Property

    'when the job was first formatted and exported.
    Public Property Presented() As Boolean
        Get
            ' Defaults to False when the key is missing.
            With mIni
                .Section = "General"
                .Key = "Presented"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "Presented"
                .SetValue(Value)

            End With
        End Set
    End Property

    'has the PrintSet been created?
    Public Property HasPrintSet() As Boolean
        Get
            ' Defaults to False. Nothing in this class sets it; other code records when the print
            ' set exists.
            With mIni
                .Section = "General"
                .Key = "HasPrintSet"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "HasPrintSet"
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property HasHiddenSoundFile() As Boolean
        Get
            ' This flag is a separate key from HiddenSoundFileCount. Nothing here sets one from
            ' the other, so the flag can be False while hidden sound entries exist.
            With mIni
                .Section = "General"
                .Key = "HasHiddenSoundFile"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "HasHiddenSoundFile"
                .SetValue(Value)

            End With
        End Set
    End Property


    Default Public Property WaveFile(ByVal iTrack As Integer) As String
        Get
            ' The Default modifier lets callers write job(i) for this property. Track 2, for
            ' example, reads key Wave in section "Track2". The loops here number tracks from 0.
            Dim s As String = ""
            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "Wave"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "Wave"
                .SetValue(Value, False)


            End With
        End Set
    End Property

    Property WaveFileMirror(ByVal iTrack As Integer) As String
        Get
            ' Stored in the same per-track section as the wave path, under WaveMirror.
            ' PopulateAudioSizeKb walks these entries from track 0 until it meets the first empty
            ' one.
            Dim s As String = ""
            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "WaveMirror"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal value As String)
            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "WaveMirror"
                .SetValue(value, False)


            End With
        End Set

    End Property

    Property WaveFileMirrorFormat(ByVal iTrack As Integer) As String
        Get
            ' A free-form string kept beside the mirror path in the track section. Nothing in this
            ' class reads it.
            Dim s As String = ""
            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "WaveFileMirrorFormat"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal value As String)
            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "WaveFileMirrorFormat"
                .SetValue(value, False)


            End With
        End Set

    End Property

    Public ReadOnly Property IsStereo(ByVal iTrack As Integer) As Boolean
        Get
            ' Upper-cases the format text and looks for STEREO anywhere in it. A format such as
            ' "Stereo 16-bit" gives True; an empty or unset format gives False.
            Return InStr(WaveFormat(iTrack).ToUpper, "STEREO") > 0
        End Get
    End Property

    Public ReadOnly Property AcquiredIsStereo(ByVal iIndex As Integer, ByVal fMP3sAreTwoChannel As Boolean) As Boolean
        Get
            ' Lower-casing the whole path before taking the extension makes ".WAV" and ".Wav"
            ' match too.
            Try
                Dim sExt As String = Path.GetExtension(AcquiredFile(iIndex).ToLower)

                If sExt = ".wav" Then
                    ' Passes the path as stored, not the lower-cased copy, so WavUtils reads the
                    ' real file name.
                    Return WavUtils.IsStereo(AcquiredFile(iIndex))
                ElseIf sExt = ".mp3" Then
                    ' The MP3 file itself is not opened. The caller's flag alone decides whether
                    ' an MP3 counts as two-channel.
                    If fMP3sAreTwoChannel = True Then
                        Return True

                    End If

                End If

                ' Any other extension, including none at all, is treated as not stereo.
                Return False
            Catch ex As Exception
                ' Any exception, from reading the setting or from WavUtils, is reported as not
                ' stereo instead of being passed to the caller.
                Return False

            End Try
        End Get
    End Property


    Public Property WaveFormat(ByVal iTrack As Integer) As String
        Get
            ' Feeds IsStereo. The value is whatever text was stored for the track; it is not
            ' checked against the wave file.
            Dim s As String = ""
            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "Format"
                .GetValue(s, "", False)
            End With

            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "Format"
                .SetValue(Value, False)

            End With
        End Set
    End Property


    Public Property WaveFileCount() As Integer
        Get
            ' Bounds the track loops in ShowInAudioArchive, PopulateFileLists and
            ' RecordedVoiceTrack. PopulateAudioSizeKb instead walks WaveFile entries until one is
            ' empty.
            With mIni
                .Section = "General"
                .Key = "WaveFileCount"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "WaveFileCount"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property DisplayLeft(ByVal iTrack As Integer) As Boolean
        Get
            ' Starts as True and GetValue also falls back to True, so a track shows its left side
            ' unless the key says otherwise.
            Dim Value As Boolean = True

            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "DisplayLeft"
                .GetValue(Value, True)
            End With

            Return Value

        End Get
        Set(ByVal Value As Boolean)

            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "DisplayLeft"
                .SetValue(Value)
            End With

        End Set
    End Property

    Public Property DisplayRight(ByVal iTrack As Integer) As Boolean
        Get
            ' Like DisplayLeft, this defaults to True when the key is absent.
            Dim Value As Boolean = True

            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "DisplayRight"
                .GetValue(Value, True)
            End With

            Return Value
        End Get
        Set(ByVal Value As Boolean)

            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "DisplayRight"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property AcquiredFileCount() As Integer
        Get
            ' Count of entries in the Acquired Audio section. AcquiredFile, AcquiredFileOffset and
            ' the size and listing loops all run from 0 to this count minus one.
            Dim i As Integer = 0

            With mIni
                .Section = "Acquired Audio"
                .Key = "FileCount"
                .GetValue(i, 0)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Acquired Audio"
                .Key = "FileCount"
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property AcquiredFile(ByVal iIndex As Integer) As String
        Get
            ' Key File plus the index, such as File0, in the Acquired Audio section. The Other
            ' Files section reuses the same key names, but the sections keep them apart.
            Dim s As String = ""
            With mIni
                .Section = "Acquired Audio"
                .Key = "File" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni

                .Section = "Acquired Audio"
                .Key = "File" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property AcquiredFileOriginal(ByVal iIndex As Integer) As String
        Get
            ' Kept in its own section, Acquired Audio Offset Section, while the matching offset
            ' lives in Acquired Audio. Index n in both sections refers to the same acquired file.
            Dim sOutput As String = ""
            With mIni
                .Section = "Acquired Audio Offset Section"
                .Key = "OriginalFile" & iIndex.ToString
                .GetValue(sOutput, "", False)
            End With

            Return sOutput
        End Get
        Set(ByVal value As String)
            With mIni
                .Section = "Acquired Audio Offset Section"
                .Key = "OriginalFile" & iIndex.ToString
                .SetValue(value, False)

            End With
        End Set
    End Property

    Public Property AcquiredFileOffset(ByVal iIndex As Integer) As Double
        Get
            ' A Double read from Offset plus the index, defaulting to 0.0 when missing.
            Dim dOutput As Double = 0
            With mIni
                .Section = "Acquired Audio"
                .Key = "Offset" & iIndex.ToString
                .GetValue(dOutput, 0.0)
            End With

            Return dOutput
        End Get
        Set(ByVal value As Double)
            With mIni
                .Section = "Acquired Audio"
                .Key = "Offset" & iIndex.ToString
                .SetValue(value)

            End With
        End Set
    End Property

    Public Property OtherFileCount() As Integer
        Get
            ' Bounds the OtherFile loops in PopulateFileLists and PopulateTotalSizeKb. Those files
            ' are listed with type OtherAcquired.
            With mIni
                .Section = "Other Files"
                .Key = "FileCount"
                Dim iOtherFileCount As Integer
                .GetValue(iOtherFileCount, 0)
                Return iOtherFileCount
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Other Files"
                .Key = "FileCount"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property OtherFile(ByVal iIndex As Integer) As String
        Get
            Dim s As String = ""
            With mIni
                .Section = "Other Files"
                .Key = "File" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Other Files"
                .Key = "File" & iIndex.ToString
                .SetValue(Value, False)


            End With
        End Set
    End Property

    Public Property TagFile() As String
        Get
            ' In all-files mode this path is listed and sized with the text files. Otherwise it is
            ' listed and sized with the audio, so it is never counted twice.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "TagFile"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "TagFile"
                .SetValue(Value, False)


            End With
        End Set
    End Property

    Public Property MirrorTagFile() As String
        Get
            ' Stored alongside TagFile but not listed, sized or mapped by FileByType or Paths.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "MirrorTagFile"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "MirrorTagFile"
                .SetValue(Value, False)


            End With
        End Set
    End Property

    Public Property DisplaySetFile() As String
        Get
            ' Listed as type DisplaySet only when all files are used.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "DisplaySetFile"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "DisplaySetFile"
                .SetValue(Value, False)


            End With
        End Set
    End Property

    Public ReadOnly Property TotalSizeKb() As Double
        Get
            ' Zero until PopulateFileLists or PopulateTotalSizeKb has run. After that it holds the
            ' last computed value and does not follow later file changes.
            Return miTotalSizeKb
        End Get
    End Property

    Public ReadOnly Property AudioSizeKb() As Double
        Get
            ' Set by PopulateAudioSizeKb, which PopulateTotalSizeKb calls. It is zero after a
            ' failed pass.
            Return miAudioSizeKb

        End Get
    End Property


    'Add an existing file to the file lists
    Private Sub AddFile(ByVal sFile As String, ByVal Type As SCATFileType)
        ' The arrays must already exist; PopulateFileLists creates them before any call. Any
        ' exception is logged, and the file is left out of the list.
        Try
            ' Unset paths come through as Nothing or "". They are ignored quietly, which lets
            ' callers pass every optional path without checking it first.
            If sFile Is Nothing OrElse sFile.Length = 0 Then
                Exit Sub
            End If

            If gfLogState Then gLogger.Write("Adding File: " & sFile)

            ' Paths that do not exist on disk are dropped, so FileCount can be lower than the
            ' number of paths recorded in the settings file.
            If System.IO.File.Exists(sFile) Then
                ' Exact string match. A path already listed keeps its first slot and type, which
                ' matters because acquired files, for example, are offered twice.
                If Not msFiles.Contains(sFile) Then
                    ' Grows the array when the next slot is past its end. From the initial 31
                    ' slots (0 to 30), adding the 32nd file (count 31) resizes to upper bound 41.
                    ' The same rule keeps all three arrays the same size.
                    If msFiles.GetUpperBound(0) < miFileCount Then
                        ReDim Preserve msFiles(miFileCount + 10)
                    End If
                    msFiles(miFileCount) = sFile

                    If mFileTypes.GetUpperBound(0) < miFileCount Then
                        ReDim Preserve mFileTypes(miFileCount + 10)
                    End If
                    mFileTypes(miFileCount) = Type

                    ' FileInfo.Length is the size in bytes at this moment.
                    Dim oInfo As New System.IO.FileInfo(sFile)
                    If mlFileSizes.GetUpperBound(0) < miFileCount Then
                        ReDim Preserve mlFileSizes(miFileCount + 10)
                    End If
                    mlFileSizes(miFileCount) = oInfo.Length

                    ' The count is raised only after all three slots are written. If a step above
                    ' throws, the count stays put and the next file overwrites the partly filled
                    ' slot.
                    miFileCount += 1
                End If
            End If

        Catch ex As System.Exception
            gLogger.WriteException(ex, "Job", "AddFile")
            ' Adds the path to the log, since the exception alone does not say which file failed.
            gLogger.Write("For Exception: File is: " & sFile & ".")

        End Try
    End Sub

    Public Sub PopulateTotalSizeKb(ByVal fIncludeAudio As Boolean, ByVal fIncludeVoiceData As Boolean, ByVal fIncludeVideo As Boolean, ByVal fIncludeMirror As Boolean)
        ' Sums bytes in d. Both flags and mfUseAllFiles decide what is counted, so
        ' PopulateFileLists should have set the mode first.
        Dim i As Integer
        Dim d As Double

        ' Only in all-files mode are the job, present, stream, rich text, case, style, tag and
        ' display-set files counted. In audio-only mode the total is just the audio part.
        If mfUseAllFiles Then
            d += FileSize(File)
            d += FileSize(PresentFile)
            d += FileSize(StreamFile)
            d += FileSize(RichTextFile)
            d += FileSize(CaseFile)
            d += FileSize(StyleFile)
            d += FileSize(TagFile)
            d += FileSize(DisplaySetFile)

            ' Re-reads OtherFileCount from the settings file each time round the loop, as the
            ' other count-bounded loops do.
            For i = 0 To OtherFileCount - 1
                d += FileSize(OtherFile(i))
            Next


        End If

        ' CInt rounds halves to the even number: 1,536 bytes gives 1.5 and rounds to 2 KB, while
        ' 2,560 bytes gives 2.5 and also rounds to 2 KB. This runs outside any Try here, so an
        ' overflow reaches the caller.
        miTotalSizeKb = CInt(d / 1024)

        ' The stream is counted on the audio side only in audio-only mode, because all-files mode
        ' already counted it above. The total must be set before this line, because the next line
        ' adds to it.
        PopulateAudioSizeKb(fIncludeAudio, fIncludeVoiceData, fIncludeMirror, fIncludeVideo, Not mfUseAllFiles)
        miTotalSizeKb += AudioSizeKb

    End Sub

    'show in audio archive
    Public Function ShowInAudioArchive() As Boolean
        ' True as soon as any voice data, recorded wave or acquired file exists on disk. The
        ' checks stop at the first hit, and any exception is logged and reported as False.
        Try
            'check voice data
            If System.IO.File.Exists(VoiceDataFile) Then
                Return True
            End If

            'check recorded and acquired audio
            For i As Integer = 0 To WaveFileCount - 1
                ' File.Exists returns False for an empty path, so unset tracks just fail the test.
                If System.IO.File.Exists(WaveFile(i)) Then Return True
            Next

            For i As Integer = 0 To AcquiredFileCount - 1

                ' Acquired entries are checked the same way, bounded by AcquiredFileCount.
                If System.IO.File.Exists(AcquiredFile(i)) Then Return True

            Next

            Return False
        Catch ex As Exception
            gLogger.WriteException(ex, "Job", "ShowInAudioArchive")
            Return False
        End Try
    End Function


    Public Sub PopulateAudioSizeKb(ByVal fIncludeAudio As Boolean, ByVal fIncludeVoiceData As Boolean, ByVal fIncludeMirror As Boolean, ByVal fIncludeVideo As Boolean, ByVal fIncludeStream As Boolean)
        ' i starts at 0 because Dim initialises it, and l holds a running byte count. The whole
        ' pass is guarded, so a failure leaves the audio size at 0.
        Dim i As Integer
        Dim l As Double

        Try

            ' Counts both the word-list file and the derived voice data file. An engine type
            ' without an extension gives the voice path as "".
            If fIncludeVoiceData Then
                l += FileSize(ASWordListFile)
                l += FileSize(VoiceDataFile)

            End If

            ' PopulateTotalSizeKb passes True here only in audio-only mode, so the stream is never
            ' counted on both sides.
            If fIncludeStream Then
                l += FileSize(StreamFile)

            End If

            If fIncludeAudio Then
                ' In all-files mode the tag file was already counted in the total, so it is added
                ' here only in audio-only mode.
                If Not mfUseAllFiles Then
                    l += FileSize(TagFile)
                End If

                ' Walks Track0, Track1 and on until the first track whose Wave key is empty, not
                ' up to WaveFileCount. A gap in the track numbers therefore ends the count early.
                While WaveFile(i).Length > 0
                    l += FileSize(WaveFile(i))
                    i += 1
                End While

                ' Reuses i as the loop variable, overwriting the track index left by the While
                ' loop.
                For i = 0 To AcquiredFileCount - 1
                    l += FileSize(AcquiredFile(i))
                Next

            End If

            If fIncludeMirror Then

                ' Reset needed because the For loop above leaves i at AcquiredFileCount. Without
                ' it, the mirror walk would start past track 0.
                i = 0
                While WaveFileMirror(i).Length > 0
                    l += FileSize(WaveFileMirror(i))
                    i += 1
                End While

            End If

            ' The Double is converted implicitly to Integer, rounding like CInt: 3,584 bytes gives
            ' 3.5 and rounds to 4 KB. A value beyond the Integer range throws and is caught below.
            miAudioSizeKb = l / 1024


        Catch ex As Exception
            ' On any failure the audio size reads as zero rather than as a partial sum.
            miAudioSizeKb = 0
            gLogger.WriteException(ex, "Job", "PopulateAudioSizeKb")
        End Try
    End Sub

    'Grab the file names from the ini file
    Public Sub PopulateFileLists(ByVal fUseAllFiles As Boolean, ByVal fIncludeAudio As Boolean, ByVal fIncludeVoiceData As Boolean, ByVal fIncludeVideo As Boolean, ByVal fIncludeMirror As Boolean)
        ' Rebuilds the file list from scratch, then computes the sizes. Callers read FileCount,
        ' Files, FileTypes, FileSizes and TotalSizeKb after this returns. The mode passed in stays
        ' in effect for later calls to PopulateTotalSizeKb.
        Dim i As Integer

        Try
            ' Stored first because AddFile, the audio-only branches below and FilesAreAudioOnly
            ' all depend on it.
            mfUseAllFiles = fUseAllFiles

            ' Clears the count and allocates 31 slots per array. Slots from an earlier listing are
            ' discarded rather than reused.
            miFileCount = 0
            ReDim msFiles(30)
            ReDim mFileTypes(30)
            ReDim mlFileSizes(30)
            If mfUseAllFiles Then
                ' All-files mode lists the text-side files in this order. The first type given to
                ' a path is the one that sticks.
                AddFile(CondensedFile, SCATFileType.CondensedFile)
                AddFile(PrintableIndexFile, SCATFileType.PrintableIndexFile)
                AddFile(BookmarkedFile, SCATFileType.BookmarkedFile)
                AddFile(File, SCATFileType.Job)    'Note the apphdr, misc entire .job file
                AddFile(PresentFile, SCATFileType.Present)
                AddFile(StreamFile, SCATFileType.Stream)
                AddFile(RichTextFile, SCATFileType.Dictation)
                AddFile(CaseFile, SCATFileType.CaseFile)  'Note the apphdr, misc entire .case file
                AddFile(StyleFile, SCATFileType.Style)    'Note the apphdr, misc entire .style file


                ' Acquired files are listed here and again in the audio branch. AddFile's
                ' duplicate check keeps each one once, with type Acquired either way.
                If AcquiredFileCount > 0 Then
                    For i = 0 To AcquiredFileCount - 1
                        AddFile(AcquiredFile(i), SCATFileType.Acquired)
                    Next
                End If
                AddFile(TagFile, SCATFileType.Tag)
                AddFile(DisplaySetFile, SCATFileType.DisplaySet)

                For i = 0 To OtherFileCount - 1
                    AddFile(OtherFile(i), SCATFileType.OtherAcquired)
                Next

            End If

            ' Lists the word-list file before the voice data file. Both are skipped quietly if the
            ' word-list path is unset, because the voice path then comes out as "".
            If fIncludeVoiceData Then
                AddFile(ASWordListFile, SCATFileType.AWL)
                AddFile(VoiceDataFile, SCATFileType.VoiceData)

            End If

            If fIncludeAudio Then
                ' Here the tracks are bounded by WaveFileCount, unlike the empty-entry walk in
                ' PopulateAudioSizeKb.
                For i = 0 To WaveFileCount - 1
                    AddFile(WaveFile(i), SCATFileType.Wave)

                Next

                For i = 0 To AcquiredFileCount - 1
                    AddFile(AcquiredFile(i), SCATFileType.Acquired)
                Next
                ' In audio-only mode the tag and stream files travel with the audio. In all-files
                ' mode they were already listed above.
                If Not mfUseAllFiles Then
                    AddFile(TagFile, SCATFileType.Tag)
                    AddFile(StreamFile, SCATFileType.Stream)
                End If

            End If

            If fIncludeMirror Then

                ' Mirror paths for tracks 0 to WaveFileCount minus one. Unset mirrors are ignored
                ' by AddFile.
                For i = 0 To WaveFileCount - 1
                    AddFile(WaveFileMirror(i), SCATFileType.MirroredWave)
                Next

            End If

            ' Sizes are computed last so they follow the mode just stored. The video flag is
            ' passed along unchanged.
            PopulateTotalSizeKb(fIncludeAudio, fIncludeVoiceData, fIncludeVideo, fIncludeMirror)

        Catch ex As Exception
            ' A failure part way through leaves whatever entries were added before it.
            gLogger.WriteException(ex, "Job", "PopulateFileLists")
        End Try

    End Sub


    Public Function GetAllFiles() As List(Of SCATFileType)
        ' Lists every file the job has, in all modes, and returns their types in listing order. As
        ' a side effect it replaces the current file list and sizes.
        Dim sfiles As New List(Of SCATFileType)

        Try
            PopulateFileLists(True, True, True, True, True)


            ' Walks the type array built by PopulateFileLists. Wave, mirrored wave, other acquired
            ' and the hidden types are not returned.
            For iType As Integer = 0 To miFileCount - 1
                Dim Type As SCATFileType = mFileTypes(iType)
                If Type = Job.SCATFileType.HiddenPresent OrElse _
                    Type = Job.SCATFileType.HiddenWave OrElse _
                    Type = Job.SCATFileType.MirroredWave OrElse _
                    Type = Job.SCATFileType.OtherAcquired OrElse _
                    Type = Job.SCATFileType.Wave Then Continue For

                sfiles.Add(Type)


            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "Job", "GetAllFiles")

        End Try

        Return sfiles

    End Function

    Public ReadOnly Property FileCount() As Integer
        Get
            ' Valid indexes for Files, FileTypes, FileSizes and FileDestinationFolder run from 0
            ' to this value minus one.
            Return miFileCount
        End Get
    End Property

    ReadOnly Property Files(ByVal iIndex As Integer) As String
        Get
            ' Returns the path as stored, so that the file is found where names differ by case.
            Return msFiles(iIndex)

        End Get
    End Property

    ReadOnly Property FileDestinationFolder(ByVal iIndex As Integer) As String
        Get
            ' Works on the path from Files, so the folder name keeps its case.
            Return utils.GetLastFolder(Me.Files(iIndex))
        End Get
    End Property

    ReadOnly Property FileTypes(ByVal iIndex As Integer) As SCATFileType
        Get
            ' The type under which AddFile first listed the path at this slot.
            Return mFileTypes(iIndex)
        End Get
    End Property

    Property FileByType(ByVal Type As SCATFileType, Optional ByVal iIndex As Integer = -1) As String
        Get
            ' Maps a file type to the property that holds its path. Indexed types use iIndex,
            ' which defaults to -1, so it must be given for the wave, acquired, other and hidden
            ' types.
            Select Case Type
                Case SCATFileType.Job
                    ' The job's own settings file path from the base class.
                    Return Me.File

                Case SCATFileType.Present
                    Return PresentFile

                Case SCATFileType.Stream
                    Return StreamFile

                Case SCATFileType.Dictation
                    Return RichTextFile

                Case SCATFileType.CaseFile
                    Return CaseFile

                Case SCATFileType.Style
                    Return StyleFile

                Case SCATFileType.JobStyleFile
                    Return JobStyleFile

                Case SCATFileType.DisplaySet
                    Return DisplaySetFile

                Case SCATFileType.Tag
                    Return TagFile

                Case SCATFileType.AWL
                    Return ASWordListFile
                Case SCATFileType.VoiceData
                    Return VoiceDataFile

                Case SCATFileType.Wave
                    Return WaveFile(iIndex)

                Case SCATFileType.MirroredWave
                    Return WaveFileMirror(iIndex)

                Case SCATFileType.Acquired
                    Return AcquiredFile(iIndex)

                Case SCATFileType.HiddenPresent
                    Return HiddenPresentFile(iIndex)

                Case SCATFileType.HiddenWave
                    Return HiddenSoundFile(iIndex)

                Case SCATFileType.HiddenAWL
                    Return HiddenASWordListFile(iIndex)

                Case SCATFileType.HiddenRichText
                    Return HiddenRichTextFile(iIndex)

                Case SCATFileType.HiddenStream
                    Return HiddenStreamFile(iIndex)

                Case SCATFileType.HiddenVoice
                    Return HiddenVoiceDataFile(iIndex)

                Case SCATFileType.OtherAcquired
                    Return OtherFile(iIndex)

                Case Else
                    ' Types without a case here, such as CondensedFile, give "". Paths handles
                    ' those types instead.
                    Return ""

            End Select
        End Get
        Set(ByVal Value As String)
           ' Mirrors the getter. Setting VoiceData goes through VoiceDataFile and so rewrites the
           ' word-list path, and types without a case are ignored.
           Select Case Type
                Case SCATFileType.Job
                    Me.File = Value

                Case SCATFileType.Present
                    PresentFile = Value

                Case SCATFileType.Stream
                    StreamFile = Value

                Case SCATFileType.Dictation
                    RichTextFile = Value

                Case SCATFileType.CaseFile
                    CaseFile = Value

                Case SCATFileType.DisplaySet
                    DisplaySetFile = Value

                Case SCATFileType.JobStyleFile
                    JobStyleFile = Value

                Case SCATFileType.Style
                    StyleFile = Value

                Case SCATFileType.Tag
                    TagFile = Value

                Case SCATFileType.AWL
                    ASWordListFile = Value

                Case SCATFileType.VoiceData
                    VoiceDataFile = Value

                Case SCATFileType.Wave
                    WaveFile(iIndex) = Value

                Case SCATFileType.MirroredWave
                    WaveFileMirror(iIndex) = Value

                Case SCATFileType.Acquired
                    AcquiredFile(iIndex) = Value

                Case SCATFileType.HiddenPresent
                    HiddenPresentFile(iIndex) = Value

                Case SCATFileType.HiddenWave
                    HiddenSoundFile(iIndex) = Value

                Case SCATFileType.HiddenAWL
                    HiddenASWordListFile(iIndex) = Value

                Case SCATFileType.HiddenRichText
                    HiddenRichTextFile(iIndex) = Value

                Case SCATFileType.HiddenStream
                    HiddenStreamFile(iIndex) = Value

                Case SCATFileType.HiddenVoice
                    HiddenVoiceDataFile(iIndex) = Value

                Case SCATFileType.OtherAcquired
                    OtherFile(iIndex) = Value

            End Select
        End Set
    End Property

    ReadOnly Property FilesAreAudioOnly() As Boolean
        Get
            ' True whenever the last listing left out the text-side files. It is also True before
            ' any listing, because the field starts False.
            Return Not mfUseAllFiles
        End Get
    End Property

    ReadOnly Property FileSizes(ByVal iIndex As Integer) As Long
        Get
            ' File length in bytes as read during listing. Divide by 1024 for the kilobyte units
            ' the totals use.
            Return mlFileSizes(iIndex)
        End Get
    End Property

    Property Paths(ByVal PathType As SCATFileType, Optional ByVal iIndex As Integer = 0) As String
        Get
            ' Like FileByType, but it also covers the condensed, bookmarked and printable index
            ' files, while leaving out Job and Style. iIndex defaults to 0 here rather than -1.
            Select Case PathType
                Case SCATFileType.CondensedFile
                    Return CondensedFile

                Case SCATFileType.PrintableIndexFile
                    Return PrintableIndexFile

                Case SCATFileType.BookmarkedFile
                    Return BookmarkedFile

                Case SCATFileType.CaseFile
                    Return CaseFile

                Case SCATFileType.Stream
                    Return StreamFile

                Case SCATFileType.Dictation
                    Return RichTextFile

                Case SCATFileType.Present
                    Return PresentFile

                Case SCATFileType.AWL
                    Return ASWordListFile

                Case SCATFileType.VoiceData
                    Return VoiceDataFile

                Case SCATFileType.Tag
                    Return TagFile

                Case SCATFileType.DisplaySet
                    Return DisplaySetFile

                Case SCATFileType.JobStyleFile
                    Return JobStyleFile

                Case SCATFileType.Wave
                    Return WaveFile(iIndex)

                Case SCATFileType.MirroredWave
                    Return WaveFileMirror(iIndex)

                Case SCATFileType.Acquired
                    Return AcquiredFile(iIndex)

                Case SCATFileType.HiddenPresent
                    Return HiddenPresentFile(iIndex)

                Case SCATFileType.HiddenRichText
                    Return HiddenRichTextFile(iIndex)

                Case SCATFileType.HiddenStream
                    Return HiddenStreamFile(iIndex)

                Case SCATFileType.HiddenVoice
                    Return HiddenVoiceDataFile(iIndex)

                Case SCATFileType.HiddenAWL
                    Return HiddenASWordListFile(iIndex)

                Case SCATFileType.OtherAcquired
                    Return OtherFile(iIndex)

                Case Else
                    ' Job and Style fall through to "" here even though FileByType resolves them.
                    Return ""
            End Select
        End Get
        Set(ByVal Value As String)
            ' Unmatched types leave the settings file unchanged. The VoiceData case again rewrites
            ' the word-list path.
            Select Case PathType
                Case SCATFileType.CondensedFile
                    CondensedFile = Value

                Case SCATFileType.PrintableIndexFile
                    PrintableIndexFile = Value

                Case SCATFileType.BookmarkedFile
                    BookmarkedFile = Value

                Case SCATFileType.CaseFile
                    CaseFile = Value

                Case SCATFileType.Stream
                    StreamFile = Value

                Case SCATFileType.Dictation
                    RichTextFile = Value

                Case SCATFileType.Present
                    PresentFile = Value

                Case SCATFileType.AWL
                    ASWordListFile = Value

                Case SCATFileType.VoiceData
                    VoiceDataFile = Value

                Case SCATFileType.Tag
                    TagFile = Value

                Case SCATFileType.DisplaySet
                    DisplaySetFile = Value

                Case SCATFileType.JobStyleFile
                    JobStyleFile = Value

                Case SCATFileType.Wave
                    WaveFile(iIndex) = Value

                Case SCATFileType.MirroredWave
                    WaveFileMirror(iIndex) = Value

                Case SCATFileType.Acquired
                    AcquiredFile(iIndex) = Value

                Case SCATFileType.HiddenPresent
                    HiddenPresentFile(iIndex) = Value

                Case SCATFileType.HiddenRichText
                    HiddenRichTextFile(iIndex) = Value

                Case SCATFileType.HiddenStream
                    HiddenStreamFile(iIndex) = Value

                Case SCATFileType.HiddenVoice
                    HiddenVoiceDataFile(iIndex) = Value

                Case SCATFileType.HiddenAWL
                    HiddenASWordListFile(iIndex) = Value

                Case SCATFileType.OtherAcquired
                    OtherFile(iIndex) = Value
            End Select
        End Set
    End Property


    Public Property ReplacementFieldValue(ByVal iIndex As Integer) As String

        Get
            ' Key Value plus the index in section Replacement Field. Empty when unset, and there
            ' is no count key to bound the indexes.
            Dim sValue As String = ""
            With mIni
                .Section = "Replacement Field"
                .Key = "Value" & iIndex.ToString
                .GetValue(sValue, "", False)
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Replacement Field"
                .Key = "Value" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set

    End Property


    ' THIS CODE SHOULDN'T BE IN MY JOB OBJECT
    Public Property Speakers(ByVal iIndex As Integer) As String
        Get
            ' Numbered Speaker entries in the Speaker section. That section also holds
            ' SpeakerBackup, Config and Created entries, told apart only by their key prefixes.
            Dim s As String = ""
            With mIni
                .Section = "Speaker"
                .Key = "Speaker" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Speaker"
                .Key = "Speaker" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property
    Public Property SpeakerBackup(ByVal iIndex As Integer) As String
        Get
            ' Key SpeakerBackup plus the index. It shares its numbering with Speakers, but nothing
            ' here copies one into the other.
            Dim s As String = ""
            With mIni
                .Section = "Speaker"
                .Key = "SpeakerBackup" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal value As String)
            With mIni
                .Section = "Speaker"
                .Key = "SpeakerBackup" & iIndex.ToString
                .SetValue(value, False)
            End With
        End Set
    End Property
    Public Property UntransBackup(ByVal iIndex As Integer) As String
        Get
            ' Key UntransBackup plus the index, in the Untranslate section beside the Untranslate
            ' entries.
            Dim s As String = ""
            With mIni
                .Section = "Untranslate"
                .Key = "UntransBackup" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal value As String)
            With mIni
                .Section = "Untranslate"
                .Key = "UntransBackup" & iIndex.ToString
                .SetValue(value, False)
            End With
        End Set
    End Property

    Public Property SpeakerSource() As String
        Get
            ' Defaults to the text Job when unset. UntransSource uses the same default.
            Dim s As String = ""
            With mIni
                .Section = "Speaker"
                .Key = "SpeakerSource"
                .GetValue(s, "Job", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Speaker"
                .Key = "SpeakerSource"
                .SetValue(Value, False)
            End With
        End Set
    End Property


    Public Property UntransSource() As String
        Get
            ' Independent of SpeakerSource, even though both default to Job.
            Dim s As String = ""
            With mIni
                .Section = "Untranslate"
                .Key = "UntransSource"
                .GetValue(s, "Job", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Untranslate"
                .Key = "UntransSource"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Config(ByVal iIndex As Integer) As String
        Get
            ' Key Config plus the index, in the Speaker section.
            Dim s As String = ""
            With mIni
                .Section = "Speaker"
                .Key = "Config" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Speaker"
                .Key = "Config" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    'We need to keep the speakers here...:-(
    Public Property SpeakerCreationDates(ByVal iIndex As Integer) As String
        Get
            ' Kept as text exactly as given. Nothing here parses it as a date or checks its
            ' format.
            Dim s As String = ""
            With mIni
                .Section = "Speaker"
                .Key = "Created" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Speaker"
                .Key = "Created" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Untranslates(ByVal iIndex As Integer) As String
        Get
            ' Key Untranslate plus the index, in the same section as UntransBackup and
            ' UntransSource.
            Dim s As String = ""
            With mIni
                .Section = "Untranslate"
                .Key = "Untranslate" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Untranslate"
                .Key = "Untranslate" & iIndex.ToString
                .SetValue(Value, False)

            End With
        End Set
    End Property
    Public ReadOnly Property FromCourtroom() As Boolean
        Get
            ' A case-insensitive search of the settings file path for the text CourtRoom. A job
            ' counts as from the courtroom only if its path contains that text.
            Return InStr(mIni.File, "CourtRoom", CompareMethod.Text) > 0
        End Get
    End Property


    Public Property TrackName(ByVal iTrack As Integer) As String
        Get
            ' Unset tracks read the default name "Unknown Or Aquired". RecordedVoiceTrack compares
            ' against this property.
            Dim s As String = ""
            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "Name"
                .GetValue(s, "Unknown Or Aquired", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Track" & iTrack.ToString
                .Key = "Name"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenPresentFileCount() As Integer
        Get
            ' Count for the Hidden Present Files section. FileByType and Paths reach the entries
            ' through the HiddenPresent type.
            With mIni
                .Section = "Hidden Present Files"
                .Key = "HiddenPresentFileCount"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Hidden Present Files"
                .Key = "HiddenPresentFileCount"
                .SetValue(Value)
            End With
        End Set
    End Property


    Public Property HiddenPresentFile(ByVal iIndex As Integer) As String
        Get
            ' Key HiddenPresentFile plus the index. Nothing in this class writes these entries or
            ' the count.
            Dim s As String = ""
            With mIni
                .Section = "Hidden Present Files"
                .Key = "HiddenPresentFile" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden Present Files"
                .Key = "HiddenPresentFile" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    'Replacement field
    Public Property UseJobReplacementFields() As Boolean
        Get
            ' Defaults to True, so a job without the key uses its own replacement fields.
            With mIni
                .Section = "General"
                .Key = "UseJobReplacementFields"
                Dim b As Boolean
                .GetValue(b, True)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "UseJobReplacementFields"
                .SetValue(Value)

            End With
        End Set
    End Property


    Public Property QuikCorrected() As Boolean
        Get
            ' Defaults to False.
            With mIni
                .Section = "General"
                .Key = "QuikCorrected"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "QuikCorrected"
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property HiddenSoundFileCount() As Integer
        Get
            ' Count for the Hidden Sound Files section, whose paths, descriptions and formats
            ' share the same numbering.
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFileCount"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFileCount"
                .SetValue(Value)
            End With
        End Set
    End Property


    Public Property HiddenSoundFile(ByVal iIndex As Integer) As String
        Get
            ' Reached as the HiddenWave type in FileByType and Paths. GetAllFiles leaves this type
            ' out of its result.
            Dim s As String = ""
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFile" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFile" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenSoundFileDescription(ByVal iIndex As Integer) As String
        Get
            ' Key HiddenSoundFileDescription plus the index, in the same numbering as
            ' HiddenSoundFile.
            Dim s As String = ""
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFileDescription" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFileDescription" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenSoundFileFormat(ByVal iIndex As Integer) As String
        Get
            ' Key HiddenSoundFileFormat plus the index. It is free text, read by nothing in this
            ' class.
            Dim s As String = ""
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFileFormat" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFileFormat" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property


    Public Property HiddenVoiceDataFile(ByVal iIndex As Integer) As String
        Get
            ' Uses the backup slot numbering of BackupTextAndStream, which writes "" here for each
            ' new slot.
            Dim s As String = ""
            With mIni
                .Section = "Hidden Voice Data Files"
                .Key = "HiddenVoiceDataFile" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden Voice Data Files"
                .Key = "HiddenVoiceDataFile" & iIndex.ToString
                .SetValue(Value, False)

            End With
        End Set
    End Property

    Public Property HiddenASWordListFile(ByVal iIndex As Integer) As String
        Get
            ' Like HiddenVoiceDataFile, this is cleared to "" for each new backup slot.
            Dim s As String = ""
            With mIni
                .Section = "Hidden ASWord List Files"
                .Key = "HiddenASWordListFile" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden ASWord List Files"
                .Key = "HiddenASWordListFile" & iIndex.ToString
                .SetValue(Value, False)

            End With
        End Set
    End Property


    Public Property HiddenStreamFile(ByVal iIndex As Integer) As String
        Get
            ' The stream copy for a backup slot, or "" when the job had no stream file at backup
            ' time.
            Dim s As String = ""
            With mIni
                .Section = "Hidden Stream Files"
                .Key = "HiddenStreamFile" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden Stream Files"
                .Key = "HiddenStreamFile" & iIndex.ToString
                .SetValue(Value, False)

            End With
        End Set
    End Property


    Public Property HiddenRichTextFile(ByVal iIndex As Integer) As String
        Get
            ' The rich text copy for a backup slot. Its section also holds the slot count and
            ' times.
            Dim s As String = ""
            With mIni
                .Section = "Hidden Rich Text Files"
                .Key = "HiddenRichTextFile" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden Rich Text Files"
                .Key = "HiddenRichTextFile" & iIndex.ToString
                .SetValue(Value, False)

            End With
        End Set
    End Property


    'Used to delete files older than X days
    Public Property HiddenRichTextFileTime(ByVal iIndex As Integer) As String
        Get
            ' BackupTextAndStream writes Now.ToString here, which uses the current culture's date
            ' format. Code that reads it back must parse it under a matching format.
            Dim s As String = ""
            With mIni
                .Section = "Hidden Rich Text Files"
                .Key = "HiddenRichTextFileTime" & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden Rich Text Files"
                .Key = "HiddenRichTextFileTime" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property


    Public Property HiddenRichTextFileCount() As Integer
        Get
            ' The number of backup slots written so far, and also the index the next backup will
            ' use.
            With mIni
                .Section = "Hidden Rich Text Files"
                .Key = "HiddenRichTextFileCount"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Hidden Rich Text Files"
                .Key = "HiddenRichTextFileCount"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' True for a job whose text the editor reloads from the database, key FromDatabase of the
    ''' job file's General section; a job kept in files leaves it out and reads False.
    ''' </summary>
    Public ReadOnly Property FromDatabase() As Boolean
        Get
            Dim b As Boolean
            mIni.Section = "General"
            mIni.Key = "FromDatabase"
            mIni.GetValue(b, False)
            Return b
        End Get
    End Property

    'Allows me to not use stream.
    Public Property TurnedOffStream() As Boolean
        Get
            ' A separate key from UseStream. Setting one never changes the other.
            With mIni
                .Section = "General"
                .Key = "TurnedOffStream"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "TurnedOffStream"
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property AllowSRE() As Boolean
        Get
            ' Defaults to True.
            With mIni
                .Section = "General"
                .Key = "AllowSRE"
                Dim b As Boolean
                .GetValue(b, True)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "AllowSRE"
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property UseStream() As Boolean
        Get
            ' Returns the cached field, not the settings file. A change made to the file by other
            ' code after this object was built is not seen.
            Return mfUseStream
        End Get
        Set(ByVal Value As Boolean)
            ' Writes the key first and then updates the cache, so the two stay equal after a
            ' successful write.
            With mIni
                .Section = "General"
                .Key = "UseStream"
                .SetValue(Value)
            End With

            mfUseStream = Value

        End Set
    End Property

    Public Property FirstTimeInScope() As Boolean
        Get
            ' Defaults to True, so a job that was never opened in the scope view reads as a first
            ' visit.
            With mIni
                .Section = "General"
                .Key = "FirstTimeInScope"
                Dim b As Boolean
                .GetValue(b, True)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "FirstTimeInScope"
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property ClosedProperly() As Boolean
        Get
            ' Defaults to True, so a missing key reads as a clean close.
            With mIni
                .Section = "General"
                .Key = "ClosedProperly"
                Dim b As Boolean
                .GetValue(b, True)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "ClosedProperly"
                .SetValue(Value)

            End With
        End Set
    End Property


    Public Property LastScopePosition() As Integer
        Get
            ' An integer position, defaulting to 0.
            With mIni
                .Section = "General"
                .Key = "LastScopePosition"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "LastScopePosition"
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property LastScopeChannel() As Integer
        Get
            ' Defaults to channel 1, while BookmarkChannel defaults to 0.
            With mIni
                .Section = "General"
                .Key = "LastScopeChannel"
                Dim i As Integer
                .GetValue(i, 1)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "LastScopeChannel"
                .SetValue(Value)

            End With
        End Set
    End Property


    Public Property LastScopeTime() As String
        Get
            ' Defaults to the text 00:00:00 rather than "".
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "LastScopeTime"
                .GetValue(s, "00:00:00", False)

            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "LastScopeTime"
                .SetValue(Value, False)

            End With
        End Set
    End Property

    Public Property BookmarkPlayTime() As String
        Get
            ' Empty when no bookmark time is stored.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "BookmarkPlayTime"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "BookmarkPlayTime"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property BookmarkChannel() As Integer
        Get
            ' Defaults to 0, unlike LastScopeChannel.
            With mIni
                .Section = "General"
                .Key = "BookmarkChannel"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "BookmarkChannel"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property Bookmark() As Integer
        Get
            ' An integer bookmark defaulting to 0. It is a separate key from BookmarkPlayTime.
            With mIni
                .Section = "General"
                .Key = "Bookmark"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "Bookmark"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property HomeworkFile() As String
        Get
            ' Stored next to the three Homework2 paths. Nothing here lists or sizes any of them.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "HomeworkFile"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "HomeworkFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Homework2AWLFile() As String
        Get
            ' One of three independent keys; setting one does not touch the others.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "Homework2AWLFile"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Homework2AWLFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Homework2RichTextFile() As String
        Get
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "Homework2RichTextFile"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Homework2RichTextFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Homework2StreamFile() As String
        Get
            ' Like the other Homework2 paths, this is empty when unset.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "Homework2StreamFile"
                .GetValue(s, "", False)
            End With
            Return s


        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Homework2StreamFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property IndexCount(ByVal iListNumber As Integer) As Integer
        Get
            ' Index lists are numbered. The count key is IndexCount plus the list number, so list
            ' 3 uses key IndexCount3.
            With mIni
                .Section = "Indexes"
                .Key = "IndexCount" & iListNumber.ToString
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Indexes"
                .Key = "IndexCount" & iListNumber.ToString
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property IndexName(ByVal iListNumber As Integer, ByVal iIndex As Integer) As String
        Get
            ' The key joins the list number and the entry index with nothing between them. List 2,
            ' entry 5 uses key IndexName25.
            Dim s As String = ""
            With mIni
                .Section = "Indexes"
                .Key = "IndexName" & iListNumber.ToString & iIndex.ToString
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Indexes"
                .Key = "IndexName" & iListNumber.ToString & iIndex.ToString
                .SetValue(Value, False)


            End With
        End Set
    End Property

    Public Property IndexPage(ByVal iListNumber As Integer, ByVal iIndex As Integer) As Integer
        Get
            ' Built the same way as IndexName: IndexPage, then the list number, then the entry
            ' index.
            With mIni
                .Section = "Indexes"
                .Key = "IndexPage" & iListNumber.ToString & iIndex.ToString
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Indexes"
                .Key = "IndexPage" & iListNumber.ToString & iIndex.ToString
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property IndexLine(ByVal iListNumber As Integer, ByVal iIndex As Integer) As Integer
        Get
            ' IndexLine keys follow the same list-then-index pattern. The value defaults to 0.
            With mIni
                .Section = "Indexes"
                .Key = "IndexLine" & iListNumber.ToString & iIndex.ToString
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal value As Integer)
            With mIni
                .Section = "Indexes"
                .Key = "IndexLine" & iListNumber.ToString & iIndex.ToString
                .SetValue(value)
            End With
        End Set
    End Property

    Public Property IndexItemID(ByVal iListNumber As Integer, ByVal iIndex As Integer) As Integer
        Get
            ' Each entry's ID is stored on its own. LastIndexItemID is a separate key, and nothing
            ' here links the two.
            With mIni
                .Section = "Indexes"
                .Key = "IndexItemID" & iListNumber.ToString & iIndex.ToString
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Indexes"
                .Key = "IndexItemID" & iListNumber.ToString & iIndex.ToString
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Sub BackupTextAndStream()
        ' Backs up the current stream and rich text files as one numbered slot, then bumps the
        ' count. Any exception is logged, and the count is left unchanged so the slot is reused
        ' next time.
        Try

            ' Nothing to back up when neither file exists. No slot is used and the count stays
            ' put.
            If Not System.IO.File.Exists(StreamFile) AndAlso _
                Not System.IO.File.Exists(RichTextFile) Then

                Exit Sub
            End If

            ' Every key for the new slot uses the current count as its index. With a count of 2,
            ' the keys end in 2, such as HiddenRichTextFileTime2, and the count then becomes 3.
            HiddenRichTextFileTime(HiddenRichTextFileCount) = Now.ToString
            ' Text backups carry no word-list or voice data, so these slot entries are cleared.
            HiddenASWordListFile(HiddenRichTextFileCount) = ""
            HiddenVoiceDataFile(HiddenRichTextFileCount) = ""

            If System.IO.File.Exists(StreamFile) Then

                'copy to a hidden stream file
                HiddenStreamFile(HiddenRichTextFileCount) = UniqueNewFileName(gProduct.PathText, "stream", Nothing, "", "", "")
                ' The new name is stored first, and the copy target is read back from the settings
                ' file, so both always refer to the same path.
                SafeCopyFile(StreamFile, HiddenStreamFile(HiddenRichTextFileCount), False)
            Else
                ' A missing stream file still fills the slot, with an empty path.
                HiddenStreamFile(HiddenRichTextFileCount) = ""
            End If

            'copy to a hidden rich text file
            If System.IO.File.Exists(RichTextFile) Then
                ' The rich text copy gets its own unique name under gProduct.PathText.
                HiddenRichTextFile(HiddenRichTextFileCount) = UniqueNewFileName(gProduct.PathText, "rtf", Nothing, "", "", "")
                SafeCopyFile(RichTextFile, HiddenRichTextFile(HiddenRichTextFileCount), False)
            Else
                HiddenRichTextFile(HiddenRichTextFileCount) = ""
            End If

            ' Runs only after both copies. A failure above skips it and leaves the slot to be
            ' overwritten by the next backup.
            HiddenRichTextFileCount += 1

        Catch ex As Exception
            gLogger.WriteException(ex, "Job", "BackupTextAndString")
        End Try

    End Sub

    Public Property BustOutSecondsStart() As Double
        Get
            ' A Double in seconds, defaulting to 0.0.
            With mIni
                .Section = "General"
                .Key = "BustOutSecondsStart"
                Dim d As Double = 0
                .GetValue(d, 0.0)
                Return d
            End With
        End Get

        Set(ByVal Value As Double)
            With mIni
                .Section = "General"
                .Key = "BustOutSecondsStart"
                .SetValue(Value)
            End With
        End Set

    End Property

    Public Function RecordedVoiceTrack() As Boolean

        ' Checks tracks 0 to WaveFileCount minus one for the exact, case-sensitive name Voice
        ' Track. The default name never matches.
        For i As Integer = 0 To WaveFileCount - 1
            If TrackName(i) = "Voice Track" Then Return True
        Next
        Return False

    End Function

    Public Property HasTimeStamps() As Boolean
        Get
            ' Defaults to False. It is a separate key from RemovedTimeStamps, so both can be True
            ' at once.
            With mIni
                .Section = "General"
                .Key = "HasTimeStamps"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "HasTimeStamps"
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property RemovedTimeStamps() As Boolean
        Get
            ' Like HasTimeStamps, this defaults to False and is set only by callers.
            With mIni
                .Section = "General"
                .Key = "RemovedTimeStamps"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "RemovedTimeStamps"
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property IsFinalized() As Boolean
        Get
            ' Defaults to False.
            With mIni
                .Section = "General"
                .Key = "IsFinalized"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "IsFinalized"
                .SetValue(Value)

            End With
        End Set
    End Property


    Public Property IsTooLongForLineNumbers() As Boolean
        Get
            ' Defaults to False.
            With mIni
                .Section = "General"
                .Key = "IsTooLongForLineNumbers"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "IsTooLongForLineNumbers"
                .SetValue(Value)

            End With
        End Set
    End Property

    Public Property ScriptFile() As String
        Get
            ' A path kept only in the settings file. It is not listed, sized or mapped by type.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "ScriptFile"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "ScriptFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property AutoSavedText() As Boolean
        Get
            ' Defaults to False, with a separate flag kept for the stream.
            With mIni
                .Section = "General"
                .Key = "AutoSavedText"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "AutoSavedText"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property AutoSavedStream() As Boolean
        Get
            ' Defaults to False.
            With mIni
                .Section = "General"
                .Key = "AutoSavedStream"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "AutoSavedStream"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property VideoSyncedToAudio() As Boolean
        Get
            ' Defaults to True, so a job without the key treats video as synced.
            With mIni
                .Section = "General"
                .Key = "VideoSyncedToAudio"
                Dim b As Boolean
                .GetValue(b, True)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "VideoSyncedToAudio"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property Client() As String
        Get
            ' Free text, empty when unset.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "Client"
                .GetValue(s, "", False)
            End With
            Return s

        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Client"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property PlaybackSpeed() As Integer
        Get
            ' Defaults to 100.
            With mIni
                .Section = "General"
                .Key = "PlaybackSpeed"
                Dim i As Integer
                .GetValue(i, 100)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "PlaybackSpeed"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property DidHomework() As Boolean
        Get
            ' Defaults to False. It does not check whether HomeworkFile is set.
            With mIni
                .Section = "General"
                .Key = "DidHomework"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "DidHomework"
                .SetValue(Value)
            End With
        End Set
    End Property

    'This takes the "LastCenterPosition" from SimpleEdit so you can work on a job 1/2 way through on another line
    Public Property LastSendPosition() As Integer
        Get
            ' Defaults to 0.
            With mIni
                .Section = "General"
                .Key = "LastSendPosition"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "LastSendPosition"
                .SetValue(Value)

            End With
        End Set
    End Property


    'Save clock info so we can adjust time stamp line by a fixed amount of time instead of guessing
    Public Property CloseTicks() As Integer
        Get
            ' Integer, defaulting to 0.
            With mIni
                .Section = "General"
                .Key = "CloseTicks"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "CloseTicks"
                .SetValue(Value)
            End With
        End Set
    End Property


    'Are we hiding lines numbers for LiveNote Captions?
    Public Property HideLineNumbers() As Boolean
        Get
            With mIni
                .Section = "General"
                .Key = "HideLineNumbers"
                Dim b As Boolean
                ' Defaults to True, so line numbers read as hidden when the key is missing.
                .GetValue(b, True)
                Return b
            End With
        End Get

        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "HideLineNumbers"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property IsCaptioningOrCart() As Boolean
        Get
            ' Defaults to False.
            With mIni
                .Section = "General"
                .Key = "IsCaptioningOrCart"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get

        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "IsCaptioningOrCart"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property LastIndexItemID() As Integer
        Get
            ' Defaults to 0. Nothing in this class raises it when index items are added.
            With mIni
                .Section = "General"
                .Key = "LastIndexItemID"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "LastIndexItemID"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property IndexFirstPage() As Integer
        Get
            With mIni
                .Section = "General"
                .Key = "IndexFirstPage"
                Dim i As Integer
                ' Defaults to page 1.
                .GetValue(i, 1)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "IndexFirstPage"
                .SetValue(Value)
            End With
        End Set
    End Property


    Public Property CloudFolderFullPath() As String
        Get
            ' A separate key from CloudFolder. Setting one does not change the other.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "CloudFolderFullPath"
                .GetValue(s, "", False)
            End With
            Return s
        End Get

        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "CloudFolderFullPath"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property CloudFolder() As String
        Get
            ' Empty when unset. It is not built from CloudFolderFullPath.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "CloudFolder"
                .GetValue(s, "", False)
            End With
            Return s
        End Get

        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "CloudFolder"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property SREHours() As Integer
        Get
            ' Hours, minutes and seconds are three separate keys in section Last SRE Time. A
            ' reader that wants one time must read all three.
            With mIni
                .Section = "Last SRE Time"
                .Key = "Hours"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Last SRE Time"
                .Key = "Hours"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property SREMinutes() As Integer
        Get
            ' Defaults to 0.
            With mIni
                .Section = "Last SRE Time"
                .Key = "Minutes"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Last SRE Time"
                .Key = "Minutes"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property SRESeconds() As Integer
        Get
            ' Defaults to 0.
            With mIni
                .Section = "Last SRE Time"
                .Key = "Seconds"
                Dim i As Integer
                .GetValue(i, 0)
                Return i
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Last SRE Time"
                .Key = "Seconds"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property CondensedFile() As String
        Get
            ' First in the all-files listing, as type CondensedFile. Paths maps that type, but
            ' FileByType does not.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "Condensed File"
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Condensed File"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property BookmarkedFile() As String
        Get
            ' Listed as type BookmarkedFile in all-files mode. It is reachable through Paths but
            ' not FileByType.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "Bookmarked File"
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Bookmarked File"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property PrintableIndexFile() As String
        Get
            ' Listed as type PrintableIndexFile in all-files mode. Like the condensed and
            ' bookmarked files, only Paths maps it.
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "Printable Index File"
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Printable Index File"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property UsesLocalKeyPad() As Boolean
        Get
            ' Kept in its own section, KeyPadSettings, and defaults to False.
            With mIni
                .Section = "KeyPadSettings"
                .Key = "UsesLocalKeyPad"
                Dim b As Boolean
                .GetValue(b, False)
                Return b
            End With
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "KeyPadSettings"
                .Key = "UsesLocalKeyPad"
                .SetValue(Value)

            End With
        End Set
    End Property


    Public Property LocalKeyPadCommand(ByVal iIndex As Integer) As String
        Get
            Dim s As String = ""
            With mIni
                .Section = "KeyPadSettings"
                .Key = "LocalKeyPadCommand" & iIndex.ToString
                ' Unset entries read the text Use Text rather than "".
                .GetValue(s, "Use Text", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "KeyPadSettings"
                .Key = "LocalKeyPadCommand" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property


    Public Property LocalKeyPadText(ByVal iIndex As Integer) As String
        Get
            Dim s As String = ""
            With mIni
                .Section = "KeyPadSettings"
                .Key = "LocalKeyPadText" & iIndex.ToString
                ' Key LocalKeyPadText plus the index, and empty when unset.
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "KeyPadSettings"
                .Key = "LocalKeyPadText" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Each member has an explicit number, so reordering the members does not change the values of
    ''' existing ones.
    ''' </summary>
    Public Enum SCATFileType As Integer
        CaseFile = 0
        Stream = 1
        Dictation = 2
        Present = 3
        AWL = 4
        VoiceData = 5
        Tag = 6
        DisplaySet = 7
        CondensedFile = 8
        BookmarkedFile = 9
        PrintableIndexFile = 10
        JobStyleFile = 11
        Wave = 12
        MirroredWave = 13
        Acquired = 14
        OtherAcquired = 15
        HiddenAWL = 16
        HiddenWave = 17
        HiddenRichText = 18
        HiddenVoice = 19
        HiddenStream = 20
        HiddenPresent = 21
        Job = 22
        Style = 23
        None = 24
    End Enum

End Class
