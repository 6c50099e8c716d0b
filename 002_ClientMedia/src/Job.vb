Public Class Job
    '-----------------------------------
    '-----------------------------------
    Inherits DisplayedJob

    '-----------------------------------
    '-----------------------------------
    Public Enum SCATFileType
        '-----------------------------------
        '-----------------------------------
        CaseFile
        Stream
        Dictation
        Present
        AWL
        VoiceData
        Video
        Tag
        DisplaySet
        JobStyleFile
        Wave
        MirroredWave
        Acquired
        OtherAcquired
        HiddenAWL
        HiddenWave
        HiddenRichText
        HiddenVoice
        HiddenStream
        HiddenPresent
        Job
        Style
    End Enum

    '-----------------------------------
    '-----------------------------------
    ' Function to create a new file...
    Public Sub New(ByVal fFromCourtroom As Boolean)
        '-----------------------------------
        '-----------------------------------
        MyBase.New(Utils.UniqueNewFileName(IIf(fFromCourtroom, CMMain.gProduct.PathCourtroom, CMMain.gProduct.PathJob), "job", Nothing, "", ""), False)
        ' A new job starts with mfUseStream set to True. The constructor does not write this value
        ' to the settings file. It is persisted only when the UseStream setter is called.
        mfUseStream = True
    End Sub

    ' Constructor for an existing file...
    Public Sub New(ByVal sFile As String)
        '-----------------------------------
        '-----------------------------------
        MyBase.New(sFile, False)
        ' Set the default before the read: GetValue fills mfUseStream ByRef, and the True passed
        ' with it covers a settings file that has no UseStream key.
        mfUseStream = True

        ' Read properties from file...
        With mIni
            ' mIni comes from the DisplayedJob base, which opened sFile. Each read here names a
            ' Section and a Key on it and then fetches the value into a variable.
            .Section = "General"
            .Key = "UseStream"
            ' This is the only read the constructor makes. Every other setting in the class is
            ' read from mIni on each access, so only UseStream is cached in memory.
            .GetValue(mfUseStream, True)
        End With
    End Sub

    '-----------------------------------
    '-----------------------------------
    Public Property StreamFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            ' Every string accessor in this class has the same shape. It starts from an empty
            ' local, sets Section and Key, and lets GetValue fill the local ByRef, passing "" as
            ' the fallback argument.
            Dim sFile As String = ""

            With mIni
                ' mIni keeps Section and Key as state between calls. That is why every accessor
                ' sets both right before GetValue or SetValue. Any other property call placed
                ' between the Key assignment and the read would send the read to that call's key
                ' instead.
                .Section = "General"
                .Key = "Stream File"
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "Stream File"
                ' SetValue writes through mIni at once. No copy is kept on Job, so the next
                ' StreamFile read returns this value.
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property RichTextFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "General"
                ' The key name contains spaces ("Rich Text File"). It must match the spelling
                ' already in existing job files, or older jobs will read back as "".
                .Key = "Rich Text File"
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "Rich Text File"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property PresentFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "General"
                ' FileByType and Paths map the Present file type to this path. PopulateFileLists
                ' adds it only when all files are wanted.
                .Key = "Present File"
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "Present File"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property ASWordListFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "General"
                ' VoiceDataFile derives its path from this value by swapping the last three
                ' characters. Changing this path therefore also changes where voice data is looked
                ' for.
                .Key = "AS Word List File"
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "AS Word List File"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property VoiceDataFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String

            ' An empty word-list path means no voice data is linked, so the getter returns ""
            ' without checking the engine. ShowInAudioArchive then tests IO.File.Exists on "",
            ' which gives False.
            If ASWordListFile.Length = 0 Then
                Return ""
            End If

            ' Left drops the last three characters and keeps the dot. For example, "job1.AWL" (8
            ' characters) becomes "job1." (5 characters), and the engine's letters are appended to
            ' that. The word-list path is assumed to end in a three-letter extension.
            sFile = Left(ASWordListFile, ASWordListFile.Length - 3)

            ' The voice-data path is never stored; it is computed from the word-list path and the
            ' base class's EngineType. Each of the three known engine types gives its own
            ' extension, so "job1.AWL" becomes "job1.DRA", "job1.VPS" or "job1.MSS".
            Select Case EngineType
                Case jEngineType.EngineType_DragonNaturallySpeaking
                    sFile = sFile & "DRA"
                Case jEngineType.EngineType_IBMViaVoice
                    sFile = sFile & "VPS"
                Case jEngineType.EngineType_SAPI
                    sFile = sFile & "MSS"
                ' Any other engine type returns "" even when a word-list file exists. Size totals
                ' and file lists then leave the voice data out.
                Case Else
                    sFile = ""
            End Select

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            If Value.Length = 0 Then
                Return
            End If

            ' The setter stores only the word-list path: it swaps the last three characters for
            ' "AWL". For example, "job1.VPS" stores "job1.AWL", and the getter later rebuilds the
            ' voice path from the current engine type.
            ASWordListFile = Left(Value, Value.Length - 3) & "AWL"
        End Set
    End Property

    Public Property Presented() As Boolean
        '-----------------------------------
        '-----------------------------------
        Get
            Dim b As Boolean

            With mIni
                .Section = "General"
                .Key = "Presented"
                ' A missing key reads as False.
                .GetValue(b, False)
            End With

            Return b
        End Get
        Set(ByVal Value As Boolean)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "Presented"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property HasHiddenSoundFile() As Boolean
        '-----------------------------------
        '-----------------------------------
        Get
            Dim b As Boolean

            With mIni
                .Section = "General"
                .Key = "HasHiddenSoundFile"
                ' This flag is stored on its own and is not computed from HiddenSoundFileCount.
                ' Nothing in this class keeps the two in step.
                .GetValue(b, False)
            End With

            Return b
        End Get
        Set(ByVal Value As Boolean)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "HasHiddenSoundFile"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' This is the class's default property, so a caller can write job(2) for WaveFile(2). Each
    ''' track has its own section named "Track" plus the index: track 2 is section "Track2", key
    ''' "Wave". A negative index gives a section such as "Track-1".
    ''' </summary>
    Default Public Property WaveFile(ByVal iTrack As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "Wave"
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "Wave"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property WaveFileMirror(ByVal iTrack As Integer) As String
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Track" & CStr(iTrack)
                ' The mirror path for a track is stored in the same "TrackN" section as its wave
                ' file, under key WaveMirror. PopulateAudioSizeKb and PopulateFileLists read it
                ' only when mirrors are included.
                .Key = "WaveMirror"
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "WaveMirror"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property WaveFileMirrorFormat(ByVal iTrack As Integer) As String
        Get
            Dim sFormat As String = ""

            With mIni
                .Section = "Track" & CStr(iTrack)
                ' The format text for the mirror is kept separately from the track's own Format
                ' key, so the two can differ.
                .Key = "WaveFileMirrorFormat"
                .GetValue(sFormat, "", False)
            End With

            Return sFormat
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "WaveFileMirrorFormat"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public ReadOnly Property IsStereo(ByVal iTrack As Integer) As Boolean
        Get
            ' The check is a case-insensitive substring test on the track's stored format text.
            ' "Stereo, 16 bit" gives True; an empty or missing format gives InStr 0 and so False.
            Return InStr(Me.WaveFormat(iTrack).ToUpper, "STEREO") > 0
        End Get
    End Property

    Public ReadOnly Property AcquiredIsStereo(ByVal iIndex As Integer, ByVal fMP3sAreTwoChannel As Boolean) As Boolean
        Get
            Try
                ' The whole path is lowercased before GetExtension, so "CLIP.WAV" matches ".wav".
                ' A path with no extension matches no case and returns False.
                Select Case IO.Path.GetExtension(AcquiredFile(iIndex).ToLower)
                    Case ".wav"
                        ' Wave files are checked by opening them with WaveUtility. Their stereo
                        ' result comes from the file itself, not from any stored format text.
                        Return WaveUtility.IsWaveStereo(AcquiredFile(iIndex))
                    Case ".mp3"
                        ' MP3 files are not inspected. They count as stereo only when the caller
                        ' says so through fMP3sAreTwoChannel; otherwise the case falls through to
                        ' the False below.
                        If fMP3sAreTwoChannel = True Then
                            Return True
                        End If
                End Select

                Return False
            Catch ex As Exception
                ' A missing, unreadable or malformed file, or any other failure during the check,
                ' reports mono rather than raising an error to the caller.
                Return False
            End Try
        End Get
    End Property

    Public Property WaveFormat(ByVal iTrack As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFormat As String = ""

            With mIni
                .Section = "Track" & CStr(iTrack)
                ' IsStereo reads this text. Writing a format string that contains "stereo" in any
                ' case makes that track report stereo.
                .Key = "Format"
                .GetValue(sFormat, "", False)
            End With

            Return sFormat
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "Format"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property WaveFileCount() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "General"
                ' The count is kept under General, apart from the Track sections.
                ' ShowInAudioArchive, PopulateFileLists and RecordedVoiceTrack loop from 0 to this
                ' count minus 1. PopulateAudioSizeKb instead walks the tracks until it finds an
                ' empty path.
                .Key = "WaveFileCount"
                .GetValue(i, 0)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "WaveFileCount"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property DisplayLeft(ByVal iTrack As Integer) As Boolean
        '-----------------------------------
        '-----------------------------------
        Get
            ' Both the local's initial value and the fallback argument are True, so a track with
            ' no DisplayLeft key is shown on the left.
            Dim b As Boolean = True

            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "DisplayLeft"
                .GetValue(b, True)
            End With

            Return b
        End Get
        Set(ByVal Value As Boolean)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "DisplayLeft"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property DisplayRight(ByVal iTrack As Integer) As Boolean
        '-----------------------------------
        '-----------------------------------
        Get
            ' Like DisplayLeft, this defaults to True when the track section has no DisplayRight
            ' key.
            Dim b As Boolean = True

            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "DisplayRight"
                .GetValue(b, True)
            End With

            Return b
        End Get
        Set(ByVal Value As Boolean)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "DisplayRight"
                .SetValue(Value)
            End With
        End Set
    End Property

#Region "Acquired Items/Other files"
    Public Property AcquiredFileCount() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim iNum As Integer = 0

            With mIni
                ' The Acquired Audio section has its own FileCount key. Loops over AcquiredFile
                ' run 0 to this count minus 1, so a count of 0 skips them entirely.
                .Section = "Acquired Audio"
                .Key = "FileCount"
                .GetValue(iNum, 0)
            End With

            Return iNum
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Acquired Audio"
                .Key = "FileCount"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property AcquiredFile(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Acquired Audio"
                ' Keys are "File" followed by the index, e.g. File0, File1. ToString on an Integer
                ' gives the same digits as CStr used elsewhere.
                .Key = "File" & iIndex.ToString
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Acquired Audio"
                .Key = "File" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    '///////////////////////////////////////////////////////////////////////////////////////
    Public Property OtherFileCount() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim iNum As Integer

            With mIni
                ' The Other Files section also uses the key name FileCount, but in a different
                ' section. This count is separate from AcquiredFileCount.
                .Section = "Other Files"
                .Key = "FileCount"
                .GetValue(iNum, 0)
            End With

            Return iNum
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Other Files"
                .Key = "FileCount"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property OtherFile(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Other Files"
                .Key = "File" & iIndex.ToString
                ' PopulateFileLists tags these files as OtherAcquired. They are listed and sized
                ' only when all files are wanted.
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Other Files"
                .Key = "File" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

#End Region

    Public Property TagFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "General"
                ' The tag file appears in the file list and size total in two ways. It is added
                ' with all files, or it is added alongside the audio when only media is wanted; it
                ' is never added in both.
                .Key = "TagFile"
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "TagFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property VideoFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "General"
                ' The video is listed and sized only when the caller asks for video. It is a
                ' single path, not indexed per track.
                .Key = "VideoFile"
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "VideoFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property DisplaySetFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "General"
                ' PopulateFileLists adds this file when all files are wanted.
                ' PopulateTotalSizeKb's all-files branch also counts its size.
                .Key = "DisplaySetFile"
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "DisplaySetFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public ReadOnly Property TotalSizeKb() As Double
        '-----------------------------------
        '-----------------------------------
        Get
            ' The value stays 0 until PopulateTotalSizeKb, or PopulateFileLists which calls it,
            ' has run. It holds the last computation, not a live figure.
            Return miTotalSizeKb
        End Get
    End Property

    Public ReadOnly Property AudioSizeKb() As Double
        '-----------------------------------
        '-----------------------------------
        Get
            ' This is set by PopulateAudioSizeKb and read by PopulateTotalSizeKb after that call.
            ' Like TotalSizeKb, it is a whole number widened to Double.
            Return miAudioSizeKb
        End Get
    End Property

    Private Sub AddFile(ByVal sFile As String, ByVal Type As Job.SCATFileType)
        '-----------------------------------
        '-----------------------------------
        Dim fi As IO.FileInfo
        Try
            ' Paths that do not exist are skipped silently, and so are empty ones, since
            ' File.Exists("") is False. FileCount therefore counts only files present on disk.
            If IO.File.Exists(sFile) = True Then
                ' msFiles, mFileTypes and mlFileSizes are parallel arrays: entry n in each
                ' describes the same file. ReDim Preserve to index miFileCount sizes each to
                ' exactly miFileCount+1 entries. After PopulateFileLists resets the count, a
                ' longer array left from an earlier call is trimmed here.
                ReDim Preserve msFiles(miFileCount)
                msFiles(miFileCount) = sFile

                ReDim Preserve mFileTypes(miFileCount)
                mFileTypes(miFileCount) = Type

                ' FileInfo.Length is the size in bytes at the moment of listing. FileSizes reports
                ' this figure even if the file grows later.
                fi = New IO.FileInfo(sFile)

                ReDim Preserve mlFileSizes(miFileCount)
                mlFileSizes(miFileCount) = fi.Length

                ' The count goes up only after all three arrays have been written. If FileInfo
                ' throws, the count stays put and the next AddFile overwrites the partly written
                ' slot.
                miFileCount = miFileCount + 1
            End If
        Catch ex As Exception
            ' A failure is logged with the offending path and swallowed, so one unreadable file
            ' does not stop the rest of the list from being built.
            CMMain.gLogger.WriteException(ex, "Job", "AddFile")
            CMMain.gLogger.Write("For Exception: File is: " & sFile & ".")
        End Try
    End Sub

    Public Sub PopulateTotalSizeKb(ByVal fIncludeAudio As Boolean, ByVal fIncludeVoiceData As Boolean, ByVal fIncludeVideo As Boolean, ByVal fIncludeMirror As Boolean)
        '-----------------------------------
        '-----------------------------------
        Dim dTotalSize As Double
        Dim i As Integer
        '-----------------------------------

        If mfUseAllFiles = True Then
            ' When all files are wanted, the job's own settings file and the text, stream, case,
            ' style, tag and display-set files are summed in bytes before the audio is added below.
            dTotalSize = dTotalSize + Utils.FileSize(File)
            dTotalSize = dTotalSize + Utils.FileSize(PresentFile)
            dTotalSize = dTotalSize + Utils.FileSize(StreamFile)
            dTotalSize = dTotalSize + Utils.FileSize(RichTextFile)
            dTotalSize = dTotalSize + Utils.FileSize(CaseFile)
            dTotalSize = dTotalSize + Utils.FileSize(StyleFile)
            dTotalSize = dTotalSize + Utils.FileSize(TagFile)
            dTotalSize = dTotalSize + Utils.FileSize(DisplaySetFile)

            ' Add Other Files, if any.
            For i = 0 To OtherFileCount - 1
                ' The loop reads OtherFileCount. With a count of 0 it runs from 0 to -1, which
                ' means no passes.
                dTotalSize = dTotalSize + Utils.FileSize(OtherFile(i))
            Next i
        End If

        ' miTotalSizeKb is an Integer, so the Double quotient is rounded to a whole number on
        ' assignment. For example, 1,536 bytes gives 1.5, which becomes 2.
        miTotalSizeKb = dTotalSize / 1024

        ' The stream flag passed is Not mfUseAllFiles, because the all-files branch above has
        ' already counted StreamFile. Passing True in that case would count the stream twice. The
        ' argument order matches PopulateAudioSizeKb's parameters: audio, voice data, mirror,
        ' video, stream.
        PopulateAudioSizeKb(fIncludeAudio, fIncludeVoiceData, fIncludeMirror, fIncludeVideo, Not mfUseAllFiles)

        ' The total is the rounded non-audio kilobytes plus the rounded audio kilobytes. For
        ' example, 1,536 bytes of text (2 KB) and 512,000 bytes of audio (500 KB) give 502.
        miTotalSizeKb = miTotalSizeKb + AudioSizeKb
    End Sub

    'returns true to indicate wave content is present
    Public Function ShowInAudioArchive() As Boolean
        '-----------------------------------
        '-----------------------------------
        Dim i As Integer

        'check voice data
        Try
            ' Voice data is checked first and ends the search on success. When no word list is set
            ' or the engine is unknown, VoiceDataFile is "" and this test is False.
            If IO.File.Exists(VoiceDataFile) = True Then
                Return True
            End If

            'check tracks
            For i = 0 To WaveFileCount - 1
                ' Tracks are walked by WaveFileCount. Any existing track file is enough to return
                ' True; mirrors and video are not examined.
                If IO.File.Exists(WaveFile(i)) = True Then
                    Return True
                End If
            Next i

            'check acquired
            For i = 0 To AcquiredFileCount - 1
                ' Acquired media counts as wave content here whatever its extension.
                If IO.File.Exists(AcquiredFile(i)) = True Then
                    Return True
                End If
            Next i

            'no wave files were found
            Return False
        Catch ex As Exception
            ' Any exception is logged and reported as no audio content, so a job with a broken
            ' path is left out of the audio archive rather than raising an error.
            CMMain.gLogger.WriteException(ex, "Job", "ShowInAudioArchive")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This sums the selected media in bytes and stores the rounded kilobytes in miAudioSizeKb.
    ''' When the whole job is being sized, PopulateTotalSizeKb calls it so the stream and tag are
    ''' not counted twice. On any failure the stored size is 0.
    ''' </summary>
    Public Sub PopulateAudioSizeKb(ByVal fIncludeAudio As Boolean, ByVal fIncludeVoiceData As Boolean, ByVal fIncludeMirror As Boolean, ByVal fIncludeVideo As Boolean, ByVal fIncludeStream As Boolean)
        '-----------------------------------
        '-----------------------------------
        Dim dTotalSize As Double
        Dim i As Integer
        '-----------------------------------

        Try
            ' The word-list and voice-data files travel together: both are added or neither. The
            ' voice path is derived from the word-list path, so an empty word list adds nothing.
            If fIncludeVoiceData = True Then
                dTotalSize = dTotalSize + Utils.FileSize(ASWordListFile)
                dTotalSize = dTotalSize + Utils.FileSize(VoiceDataFile)
            End If

            If fIncludeVideo = True Then
                dTotalSize = dTotalSize + Utils.FileSize(VideoFile)
            End If

            ' PopulateTotalSizeKb passes True here only when the all-files branch did not already
            ' count the stream.
            If fIncludeStream = True Then
                dTotalSize = dTotalSize + Utils.FileSize(StreamFile)
            End If

            If fIncludeAudio = True Then
                ' Add the Tag file and any media.
                If mfUseAllFiles = False Then
                    ' When all files are used, the tag file has already been counted in
                    ' PopulateTotalSizeKb. It is added here only in the media-only case.
                    dTotalSize = dTotalSize + Utils.FileSize(TagFile)
                End If

                ' Tracks are walked until the first empty path, not by WaveFileCount. With paths
                ' in Track0 and Track1, an empty Track2 and a path in Track3, only tracks 0 and 1
                ' are summed. The loop relies on i starting at 0.
                Do While WaveFile(i).Length > 0
                    dTotalSize = dTotalSize + Utils.FileSize(WaveFile(i))
                    i = i + 1
                Loop

                ' Acquired files are counted by AcquiredFileCount. This reuses i, so the mirror
                ' loop below must reset it.
                For i = 0 To AcquiredFileCount - 1
                    dTotalSize = dTotalSize + Utils.FileSize(AcquiredFile(i))
                Next
            End If

            If fIncludeMirror = True Then
                ' The reset is needed because the acquired loop above leaves i at
                ' AcquiredFileCount, and the wave loop leaves it past the last track. Mirrors are
                ' walked the same gap-stopping way as tracks.
                i = 0
                Do While WaveFileMirror(i).Length > 0
                    dTotalSize = dTotalSize + Utils.FileSize(WaveFileMirror(i))
                    i = i + 1
                Loop
            End If

            ' Size is first calculated in bytes.
            ' Convert to Kb and round.
            miAudioSizeKb = dTotalSize / 1024
        Catch ex As Exception
            ' On failure the audio size becomes 0 rather than a partial sum. PopulateTotalSizeKb
            ' then adds 0, and the total reflects only the non-audio files.
            miAudioSizeKb = 0
            CMMain.gLogger.WriteException(ex, "Job", "PopulateAudioSizeKb")
        End Try
    End Sub

    ''' <summary>
    ''' This builds the parallel file arrays for an archive run and then recomputes the sizes with
    ''' the same flags. It must run before Files, FileTypes, FileSizes, FileCount or
    ''' FilesAreAudioOnly are read. Entries are added in a fixed order, so index 0 is the job file
    ''' when all files are used.
    ''' </summary>
    Public Sub PopulateFileLists(ByVal fUseAllFiles As Boolean, ByVal fIncludeAudio As Boolean, ByVal fIncludeVoiceData As Boolean, ByVal fIncludeVideo As Boolean, ByVal fIncludeMirror As Boolean)
        '-----------------------------------
        '-----------------------------------
        Dim i As Integer
        '-----------------------------------

        Try
            ' Initialize counters
            mfUseAllFiles = fUseAllFiles
            ' Resetting the count makes the next AddFile overwrite slot 0, and its ReDim trims old
            ' arrays. Storing fUseAllFiles first matters because PopulateTotalSizeKb and
            ' PopulateAudioSizeKb read mfUseAllFiles, not the argument.
            miFileCount = 0

            ' Populate the lists.
            If mfUseAllFiles = True Then
                ' Me.File is the job settings file itself, tagged Job. Like every AddFile call, it
                ' is skipped if absent on disk.
                AddFile(Me.File, SCATFileType.Job)
                AddFile(Me.PresentFile, SCATFileType.Present)
                AddFile(Me.StreamFile, SCATFileType.Stream)
                AddFile(Me.RichTextFile, SCATFileType.Dictation)
                AddFile(Me.CaseFile, SCATFileType.CaseFile)
                AddFile(Me.StyleFile, SCATFileType.Style)
                AddFile(Me.TagFile, SCATFileType.Tag)
                AddFile(Me.DisplaySetFile, SCATFileType.DisplaySet)

                For i = 0 To Me.OtherFileCount - 1
                    AddFile(Me.OtherFile(i), SCATFileType.OtherAcquired)
                Next
            End If

            ' The word-list file is listed before the voice-data file, and both are skipped if
            ' missing. An unknown engine type makes the voice-data path "", which AddFile ignores.
            If fIncludeVoiceData = True Then
                AddFile(Me.ASWordListFile, SCATFileType.AWL)
                AddFile(Me.VoiceDataFile, SCATFileType.VoiceData)
            End If

            If fIncludeAudio = True Then
                ' Add the Tag file and any media.
                For i = 0 To WaveFileCount - 1
                    ' Here tracks are walked by WaveFileCount. A track path that is empty or
                    ' missing is skipped by AddFile instead of ending the loop.
                    AddFile(Me.WaveFile(i), SCATFileType.Wave)
                Next

                For i = 0 To AcquiredFileCount - 1
                    AddFile(Me.AcquiredFile(i), SCATFileType.Acquired)
                Next

                ' If we had JUST media, add the .stream file.
                ' (the .stream file is always accompanied by a
                ' .tag file.  If the .tag file is lost it is
                ' because the .job file is corrupt.  See trouble...)
                If mfUseAllFiles = False Then
                    AddFile(TagFile, SCATFileType.Tag)
                    AddFile(StreamFile, SCATFileType.Stream)
                End If
            End If

            ' The video is added independently of the audio flag, so a video-only list is
            ' possible.
            If fIncludeVideo = True Then
                AddFile(VideoFile, SCATFileType.Video)
            End If

            If fIncludeMirror = True Then
                ' The mirror loop is bounded by WaveFileCount, so a mirror stored under a track
                ' index at or beyond that count is not listed.
                For i = 0 To WaveFileCount - 1
                    AddFile(WaveFileMirror(i), SCATFileType.MirroredWave)
                Next
            End If

            ' Sizes are recomputed with the same flags, so TotalSizeKb matches the list just
            ' built. Since this call sits inside the Try, an exception earlier in the list skips
            ' it and the size figures keep their previous values.
            PopulateTotalSizeKb(fIncludeAudio, fIncludeVoiceData, fIncludeVideo, fIncludeMirror)
        Catch ex As Exception
            ' Errors are logged and swallowed. The caller may get a partly filled list, with
            ' FileCount showing how many entries were completed.
            CMMain.gLogger.WriteException(ex, "Job", "PopulateFileLists")
        End Try
    End Sub


    Public ReadOnly Property FileCount() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            ' Valid indexes for Files, FileTypes and FileSizes are 0 to FileCount minus 1. Before
            ' any PopulateFileLists call the arrays are Nothing.
            Return miFileCount
        End Get
    End Property

    Public ReadOnly Property Files(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            ' The listed path is returned uppercased, e.g. "c:\text\a.rtf" becomes
            ' "C:\TEXT\A.RTF". Comparisons against paths from the settings properties should
            ' ignore case.
            Return msFiles(iIndex).ToUpper
        End Get
    End Property

    Public ReadOnly Property FileDestinationFolder(ByVal iIndex As Integer) As String
        Get
            ' The folder name comes from the uppercased path returned by Files, so it is uppercase
            ' too.
            Return Utils.GetLastFolder(Files(iIndex))
        End Get
    End Property

    Public ReadOnly Property FileTypes(ByVal iIndex As Integer) As Job.SCATFileType
        '-----------------------------------
        '-----------------------------------
        Get
            ' The type tag records which AddFile call produced the entry, e.g. Tag or Stream in
            ' the media-only case.
            Return mFileTypes(iIndex)
        End Get
    End Property

    ''' <summary>
    ''' This maps a type back to the path currently stored in the settings, not to the listed entry.
    ''' The index defaults to -1, so an indexed type called without one reads keys such as "Track-1"
    ''' or "HiddenPresentFile-1", which normally come back as "".
    ''' </summary>
    Public ReadOnly Property FileByType(ByVal Type As Job.SCATFileType, Optional ByVal iIndex As Integer = -1) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            ' Types with no case here, such as HiddenVoice's sibling HiddenWave in Paths or
            ' OtherAcquired without an index, fall back to the initial "". Only indexed types use
            ' iIndex.
            Select Case Type
                Case SCATFileType.Job
                    sFile = Me.File
                Case SCATFileType.Present
                    sFile = Me.PresentFile
                Case SCATFileType.Stream
                    sFile = Me.StreamFile
                Case SCATFileType.Dictation
                    sFile = Me.RichTextFile
                Case SCATFileType.CaseFile
                    sFile = Me.CaseFile
                Case SCATFileType.Style
                    sFile = Me.StyleFile
                Case SCATFileType.JobStyleFile
                    sFile = JobStyleFile
                Case SCATFileType.DisplaySet
                    sFile = Me.DisplaySetFile
                Case SCATFileType.Tag
                    sFile = Me.TagFile
                Case SCATFileType.Video
                    sFile = Me.VideoFile
                Case SCATFileType.AWL
                    sFile = Me.ASWordListFile
                Case SCATFileType.VoiceData
                    sFile = Me.VoiceDataFile
                Case SCATFileType.Wave
                    sFile = Me.WaveFile(iIndex)
                Case SCATFileType.MirroredWave
                    sFile = Me.WaveFileMirror(iIndex)
                Case SCATFileType.Acquired
                    sFile = Me.AcquiredFile(iIndex)
                Case SCATFileType.HiddenPresent
                    sFile = Me.HiddenPresentFile(iIndex)
                Case SCATFileType.HiddenWave
                    sFile = Me.HiddenSoundFile(iIndex)
                Case SCATFileType.HiddenAWL
                    sFile = Me.HiddenASWordListFile(iIndex)
                Case SCATFileType.HiddenRichText
                    sFile = Me.HiddenRichTextFile(iIndex)
                Case SCATFileType.HiddenStream
                    sFile = Me.HiddenStreamFile(iIndex)
                Case SCATFileType.HiddenVoice
                    sFile = Me.HiddenVoiceDataFile(iIndex)
                Case SCATFileType.OtherAcquired
                    sFile = Me.OtherFile(iIndex)
            End Select

            Return sFile
        End Get
    End Property

    Public ReadOnly Property FilesAreAudioOnly() As Boolean
        '-----------------------------------
        '-----------------------------------
        Get
            ' This reports the mfUseAllFiles value stored by the last PopulateFileLists. Before
            ' any call it is False, so this returns True.
            Return Not mfUseAllFiles
        End Get
    End Property

    Public ReadOnly Property FileSizes(ByVal iIndex As Integer) As Long
        '-----------------------------------
        '-----------------------------------
        Get
            ' Sizes are in bytes as Long, unlike the kilobyte totals, and follow the same index as
            ' Files.
            Return mlFileSizes(iIndex)
        End Get
    End Property

    ' This property is used to explicitly retrieve a PATH to the input SCATFileType.
    Public ReadOnly Property Paths(ByVal PathType As Job.SCATFileType, Optional ByVal iIndex As Integer = 0) As String
        '-----------------------------------
        '-----------------------------------
        Get
            ' Paths does the same mapping as FileByType, but with a default index of 0. It has no
            ' case for Job, Style or HiddenWave, so those return "".
            Dim sPath As String = ""

            ' The default index of 0 means an indexed type asked for without an index reads the
            ' first entry, e.g. section Track0 for Wave.
            Select Case PathType
                Case SCATFileType.CaseFile
                    sPath = Me.CaseFile
                Case SCATFileType.Stream
                    sPath = Me.StreamFile
                Case SCATFileType.Dictation
                    sPath = Me.RichTextFile
                Case SCATFileType.Present
                    sPath = Me.PresentFile
                Case SCATFileType.AWL
                    sPath = Me.ASWordListFile
                Case SCATFileType.VoiceData
                    sPath = Me.VoiceDataFile
                Case SCATFileType.Tag
                    sPath = Me.TagFile
                Case SCATFileType.Video
                    sPath = Me.VideoFile
                Case SCATFileType.DisplaySet
                    sPath = Me.DisplaySetFile
                Case SCATFileType.JobStyleFile
                    sPath = Me.JobStyleFile
                Case SCATFileType.Wave
                    sPath = Me.WaveFile(iIndex)
                Case SCATFileType.MirroredWave
                    sPath = Me.WaveFileMirror(iIndex)
                Case SCATFileType.Acquired
                    sPath = Me.AcquiredFile(iIndex)
                Case SCATFileType.HiddenPresent
                    sPath = Me.HiddenPresentFile(iIndex)
                Case SCATFileType.HiddenRichText
                    sPath = Me.HiddenRichTextFile(iIndex)
                Case SCATFileType.HiddenStream
                    sPath = Me.HiddenStreamFile(iIndex)
                Case SCATFileType.HiddenVoice
                    sPath = Me.HiddenVoiceDataFile(iIndex)
                Case SCATFileType.HiddenAWL
                    sPath = Me.HiddenASWordListFile(iIndex)
                Case SCATFileType.OtherAcquired
                    sPath = Me.OtherFile(iIndex)
            End Select

            Return sPath
        End Get
    End Property

    Public Property ReplacementFieldValue(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sVal As String = ""

            With mIni
                .Section = "Replacement Field"
                ' Values are keyed "Value" plus the index, e.g. Value0, Value1. No count is stored
                ' alongside them.
                .Key = "Value" & CStr(iIndex)
                .GetValue(sVal, "", False)
            End With

            Return sVal
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Replacement Field"
                .Key = "Value" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Speakers(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sVal As String = ""

            With mIni
                .Section = "Speaker"
                ' Speakers and SpeakerCreationDates share the Speaker section and are paired by
                ' index: Speaker3 and Created3 describe the same entry.
                .Key = "Speaker" & CStr(iIndex)
                .GetValue(sVal, "", False)
            End With

            Return sVal
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Speaker"
                .Key = "Speaker" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property SpeakerCreationDates(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sVal As String = ""

            With mIni
                .Section = "Speaker"
                ' The creation date is kept as a plain string and is not parsed here. Whatever
                ' text was written is returned as is.
                .Key = "Created" & CStr(iIndex)
                .GetValue(sVal, "", False)
            End With

            Return sVal
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Speaker"
                .Key = "Created" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Untranslates(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sVal As String = ""

            With mIni
                .Section = "Untranslate"
                ' Entries are keyed "Untranslate" plus the index. Like the replacement fields,
                ' they have no stored count, so callers need another way to know where the list
                ' ends.
                .Key = "Untranslate" & CStr(iIndex)
                .GetValue(sVal, "", False)
            End With

            Return sVal
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Untranslate"
                .Key = "Untranslate" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public ReadOnly Property FromCourtroom() As Boolean
        '--------------------------------------------
        '--------------------------------------------
        Get
            ' This is a case-insensitive substring test on the settings file's path. A job under a
            ' folder whose path contains "courtroom" in any case reports True, whichever
            ' constructor created it.
            Return (InStr(mIni.File, "CourtRoom", CompareMethod.Text) > 0)
        End Get
    End Property

    Public Property TrackName(ByVal iTrack As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "Name"
                ' A track with no Name key reads as "Unknown Or Aquired", spelled exactly that
                ' way. So RecordedVoiceTrack does not match unnamed tracks.
                .GetValue(sFile, "Unknown Or Aquired", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Track" & CStr(iTrack)
                .Key = "Name"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenPresentFileCount() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "Hidden Present Files"
                ' Each hidden-file group has its own count in its own section. This count says
                ' nothing about the hidden sound or rich-text entries.
                .Key = "HiddenPresentFileCount"
                .GetValue(i, 0)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Hidden Present Files"
                .Key = "HiddenPresentFileCount"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property HiddenPresentFile(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Hidden Present Files"
                ' Keys are "HiddenPresentFile" plus the index. FileByType and Paths reach them
                ' through the HiddenPresent type.
                .Key = "HiddenPresentFile" & CStr(iIndex)
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Hidden Present Files"
                .Key = "HiddenPresentFile" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property UseJobReplacementFields() As Boolean
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim b As Boolean

            With mIni
                .Section = "General"
                .Key = "UseJobReplacementFields"
                ' A missing key reads as True.
                .GetValue(b, True)
            End With

            Return b
        End Get
        Set(ByVal Value As Boolean)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "UseJobReplacementFields"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property QuikCorrected() As Boolean
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim b As Boolean

            With mIni
                .Section = "General"
                .Key = "QuikCorrected"
                ' A missing key reads as False.
                .GetValue(b, False)
            End With

            Return b
        End Get
        Set(ByVal Value As Boolean)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "QuikCorrected"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property HiddenSoundFileCount() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFileCount"
                ' This is the hidden sound count, separate from HasHiddenSoundFile. Code that adds
                ' a hidden sound must update both if they are to agree.
                .GetValue(i, 0)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFileCount"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property HiddenSoundFile(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Hidden Sound Files"
                ' FileByType maps the HiddenWave type to this property. Paths has no case for it.
                .Key = "HiddenSoundFile" & CStr(iIndex)
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFile" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenSoundFileDescription(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sDesc As String = ""

            With mIni
                .Section = "Hidden Sound Files"
                ' The description shares its index with HiddenSoundFile, so entry n's path and its
                ' description pair up by number.
                .Key = "HiddenSoundFileDescription" & CStr(iIndex)
                .GetValue(sDesc, "", False)
            End With

            Return sDesc
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFileDescription" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenSoundFileFormat(ByVal iIndex As Integer) As String
        Get
            Dim sFormat As String = ""

            With mIni
                .Section = "Hidden Sound Files"
                ' The stored format uses the same index as the hidden sound path.
                .Key = "HiddenSoundFileFormat" & CStr(iIndex)
                .GetValue(sFormat, "", False)
            End With

            Return sFormat
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Hidden Sound Files"
                .Key = "HiddenSoundFileFormat" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenVoiceDataFile(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Hidden Voice Data Files"
                ' BackupTextAndStream writes "" here at the current backup index, so voice-data
                ' entries share their numbering with the hidden rich-text backups.
                .Key = "HiddenVoiceDataFile" & CStr(iIndex)
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Hidden Voice Data Files"
                .Key = "HiddenVoiceDataFile" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenASWordListFile(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Hidden ASWord List Files"
                ' The section is named "Hidden ASWord List Files". BackupTextAndStream clears this
                ' entry at each backup index.
                .Key = "HiddenASWordListFile" & CStr(iIndex)
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Hidden ASWord List Files"
                .Key = "HiddenASWordListFile" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenStreamFile(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Hidden Stream Files"
                ' BackupTextAndStream fills this with a copied stream's new path, or with "" when
                ' no stream existed at backup time.
                .Key = "HiddenStreamFile" & CStr(iIndex)
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Hidden Stream Files"
                .Key = "HiddenStreamFile" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenRichTextFile(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sFile As String = ""

            With mIni
                .Section = "Hidden Rich Text Files"
                ' A backup slot's rich-text copy is stored here at index n, matched by
                ' HiddenRichTextFileTime at the same n.
                .Key = "HiddenRichTextFile" & CStr(iIndex)
                .GetValue(sFile, "", False)
            End With

            Return sFile
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Hidden Rich Text Files"
                .Key = "HiddenRichTextFile" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenRichTextFileTime(ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim sTime As String = ""

            With mIni
                .Section = "Hidden Rich Text Files"
                .Key = "HiddenRichTextFileTime" & CStr(iIndex)
                ' This holds the backup time as text from Now.ToString. Its format follows the
                ' machine's culture, so it is not safe to parse across locales.
                .GetValue(sTime, "", False)
            End With

            Return sTime
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Hidden Rich Text Files"
                .Key = "HiddenRichTextFileTime" & CStr(iIndex)
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property HiddenRichTextFileCount() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "Hidden Rich Text Files"
                ' This count sets the next free slot for every hidden text-related key: rich text,
                ' its time, stream, word list and voice data. BackupTextAndStream increments it
                ' once per backup.
                .Key = "HiddenRichTextFileCount"
                .GetValue(i, 0)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Hidden Rich Text Files"
                .Key = "HiddenRichTextFileCount"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property TurnedOffStream() As Boolean
        '-----------------------------------
        '-----------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "TurnedOffStream"
                ' A missing key reads as False. This flag is stored separately from UseStream.
                .GetValue(fVal, False)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "TurnedOffStream"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property AllowSRE() As Boolean
        '-----------------------------------
        '-----------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "AllowSRE"
                ' A missing key reads as True.
                .GetValue(fVal, True)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "AllowSRE"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' This is the in-memory copy of the UseStream setting. It is loaded once by the constructor
    ''' and updated by the setter, and it is the only setting the class caches.
    ''' </summary>
    Private mfUseStream As Boolean

    Public Property UseStream() As Boolean
        '-----------------------------------
        '-----------------------------------
        Get
            ' The getter returns the cached field and does not reread mIni. A change made to the
            ' settings file through another Job instance is not seen until this object is rebuilt.
            Return mfUseStream
        End Get
        Set(ByVal Value As Boolean)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "UseStream"
                .SetValue(Value)
            End With

            ' The value is written to the file first and then the cache is updated, so both hold
            ' the same value afterwards.
            mfUseStream = Value
        End Set
    End Property

    Public Property FirstTimeInScope() As Boolean
        '-----------------------------------
        '-----------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "FirstTimeInScope"
                ' A job with no FirstTimeInScope key reads as True.
                .GetValue(fVal, True)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "FirstTimeInScope"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property ClosedProperly() As Boolean
        '-----------------------------------
        ' All I do is load it up. Put it
        ' into a known state. Then set this
        ' flag here when it closes properly.
        '-----------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "ClosedProperly"
                ' With True as the fallback, a job file that never recorded this key reads as
                ' closed properly.
                .GetValue(fVal, True)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "ClosedProperly"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property LastScopePosition() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "General"
                .Key = "LastScopePosition"
                ' A missing key reads as 0.
                .GetValue(i, 0)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "LastScopePosition"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property LastScopeChannel() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "General"
                .Key = "LastScopeChannel"
                ' The channel defaults to 1, not 0, when absent, unlike BookmarkChannel.
                .GetValue(i, 1)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "LastScopeChannel"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property LastScopeTime() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim s As String = ""

            With mIni
                .Section = "General"
                .Key = "LastScopeTime"
                ' A job that never saved a scope time returns "00:00:00" rather than "".
                .GetValue(s, "00:00:00", False)
            End With

            Return s
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "LastScopeTime"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property BookmarkPlayTime() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim s As String = ""

            With mIni
                .Section = "General"
                .Key = "BookmarkPlayTime"
                ' This is a string time with an empty default. Callers must handle "" for jobs
                ' that have never been bookmarked.
                .GetValue(s, "", False)
            End With

            Return s
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "BookmarkPlayTime"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property BookmarkChannel() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "General"
                .Key = "BookmarkChannel"
                ' A missing key reads as 0.
                .GetValue(i, 0)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "BookmarkChannel"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property Bookmark() As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "General"
                .Key = "Bookmark"
                ' This is an integer bookmark, kept apart from BookmarkPlayTime and
                ' BookmarkChannel, and it defaults to 0.
                .GetValue(i, 0)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "Bookmark"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property HomeworkFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim s As String = ""

            With mIni
                .Section = "General"
                .Key = "HomeworkFile"
                ' The homework paths are plain strings under General. No existence check is made
                ' here, and none of them are added by PopulateFileLists.
                .GetValue(s, "", False)
            End With

            Return s
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "HomeworkFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Homework2AWLFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim s As String = ""

            With mIni
                .Section = "General"
                .Key = "Homework2AWLFile"
                ' This is stored independently of ASWordListFile. Setting it does not change
                ' VoiceDataFile.
                .GetValue(s, "", False)
            End With

            Return s
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "Homework2AWLFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Homework2RichTextFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim s As String = ""

            With mIni
                .Section = "General"
                .Key = "Homework2RichTextFile"
                ' This is not part of the hidden backup slots. BackupTextAndStream does not touch
                ' it.
                .GetValue(s, "", False)
            End With

            Return s
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "Homework2RichTextFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Homework2StreamFile() As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim s As String = ""

            With mIni
                .Section = "General"
                .Key = "Homework2StreamFile"
                ' This is independent of StreamFile and of the hidden stream backups.
                .GetValue(s, "", False)
            End With

            Return s
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "Homework2StreamFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Version() As String
        '---------------------------------------------------
        '---------------------------------------------------
        Get
            Dim sVersion As String = ""

            With mIni
                .Section = "General"
                .Key = "Version"
                ' The version is kept as text with no parsing or comparison here. A missing key
                ' gives "".
                .GetValue(sVersion, "", False)
            End With

            Return sVersion
        End Get
        Set(ByVal Value As String)
            '---------------------------------------------------
            '---------------------------------------------------
            With mIni
                .Section = "General"
                .Key = "Version"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property IndexCount(ByVal iListNumber As Integer) As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "Indexes"
                .Key = "IndexCount" & CStr(iListNumber)
                ' Each list number has its own count key, e.g. IndexCount0.
                .GetValue(i, 0)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Indexes"
                .Key = "IndexCount" & CStr(iListNumber)
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property IndexName(ByVal iListNumber As Integer, ByVal iIndex As Integer) As String
        '-----------------------------------
        '-----------------------------------
        Get
            Dim s As String = ""

            With mIni
                .Section = "Indexes"
                ' The list number and entry index are joined directly into the key: list 0, entry
                ' 3 gives "IndexName03".
                .Key = "IndexName" & iListNumber.ToString & iIndex.ToString
                .GetValue(s, "", False)
            End With

            Return s
        End Get
        Set(ByVal Value As String)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Indexes"
                .Key = "IndexName" & iListNumber.ToString & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property IndexPage(ByVal iListNumber As Integer, ByVal iIndex As Integer) As Integer
        '-----------------------------------
        '-----------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "Indexes"
                ' Pages use the same concatenated key scheme as IndexName, e.g. "IndexPage03", so
                ' a name and its page pair up by key suffix.
                .Key = "IndexPage" & iListNumber.ToString & iIndex.ToString
                .GetValue(i, 0)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "Indexes"
                .Key = "IndexPage" & iListNumber.ToString & iIndex.ToString
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' This snapshots the current stream and rich-text files into new uniquely named copies in the
    ''' product's text folder. The copies are recorded in the next free hidden-backup slot. It does
    ''' nothing when neither file exists.
    ''' </summary>
    Public Sub BackupTextAndStream()
        '--------------------------------------------
        '--------------------------------------------
        With Me
            ' If only one of the two files exists, the backup still runs, and the missing side's
            ' slot is set to "".
            If (IO.File.Exists(.StreamFile) = False) AndAlso (IO.File.Exists(.RichTextFile) = False) Then
                Return
            End If

            ' Backup the Dictation
            .HiddenRichTextFileTime(.HiddenRichTextFileCount) = Now.ToString
            ' All writes in this block use HiddenRichTextFileCount as the slot number. The count
            ' is bumped only at the end, so every key lands in the same slot n. With a count of 2,
            ' this writes HiddenASWordListFile2 and the other entries at index 2.
            .HiddenASWordListFile(.HiddenRichTextFileCount) = ""
            .HiddenVoiceDataFile(.HiddenRichTextFileCount) = ""

            If IO.File.Exists(.StreamFile) = True Then
                ' The new path is recorded before the copy. If SafeCopyFile fails, the slot may
                ' still name a file that was never created.
                .HiddenStreamFile(.HiddenRichTextFileCount) = Utils.UniqueNewFileName(CMMain.gProduct.PathText, "stream", Nothing, "", "")
                ' The third argument to SafeCopyFile is False. The copy's name comes from
                ' UniqueNewFileName, so an earlier backup is not reused.
                Utils.SafeCopyFile(.StreamFile, .HiddenStreamFile(.HiddenRichTextFileCount), False)
            Else
                ' The stream slot is cleared explicitly, so a slot reused after a manual count
                ' change does not keep a stale path.
                .HiddenStreamFile(.HiddenRichTextFileCount) = ""
            End If

            If IO.File.Exists(.RichTextFile) = True Then
                .HiddenRichTextFile(.HiddenRichTextFileCount) = Utils.UniqueNewFileName(CMMain.gProduct.PathText, "rtf", Nothing, "", "")
                Utils.SafeCopyFile(.RichTextFile, .HiddenRichTextFile(.HiddenRichTextFileCount), False)
            Else
                .HiddenRichTextFile(.HiddenRichTextFileCount) = ""
            End If

            ' The count is incremented last. For example, a count of 2 becomes 3, and the next
            ' backup writes slot 3.
            .HiddenRichTextFileCount = .HiddenRichTextFileCount + 1
        End With
    End Sub

    Public Property BustOutSecondsStart() As Double
        '-----------------------------------
        '-----------------------------------
        Get
            Dim d As Double

            With mIni
                .Section = "General"
                .Key = "BustOutSecondsStart"
                ' A missing key reads as 0.
                .GetValue(d, 0)
            End With

            Return d
        End Get
        Set(ByVal Value As Double)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "BustOutSecondsStart"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Function RecordedVoiceTrack() As Boolean
        '-----------------------------------
        '-----------------------------------
        Dim i As Integer

        For i = 0 To WaveFileCount - 1
            ' The comparison with "Voice Track" is exact and case-sensitive, over tracks 0 to
            ' WaveFileCount minus 1. A track named "voice track", or one beyond the stored count,
            ' does not match.
            If TrackName(i) = "Voice Track" Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Property HasTimeStamps() As Boolean
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "HasTimeStamps"
                ' A missing key reads as False.
                .GetValue(fVal, False)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "HasTimeStamps"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property RemovedTimeStamps() As Boolean
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "RemovedTimeStamps"
                ' This flag is stored separately from HasTimeStamps; neither setter changes the
                ' other.
                .GetValue(fVal, False)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "RemovedTimeStamps"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property IsFinalized() As Boolean
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "IsFinalized"
                ' A missing key reads as False.
                .GetValue(fVal, False)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "IsFinalized"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property IsTooLongForLineNumbers() As Boolean
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "IsTooLongForLineNumbers"
                ' A missing key reads as False.
                .GetValue(fVal, False)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "IsTooLongForLineNumbers"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property ScriptFile() As String
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim s As String = ""

            With mIni
                .Section = "General"
                .Key = "ScriptFile"
                ' This is a plain path string. It is not included in file lists or size totals.
                .GetValue(s, "", False)
            End With

            Return s
        End Get
        Set(ByVal Value As String)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "ScriptFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property AutoSavedText() As Boolean
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "AutoSavedText"
                ' AutoSavedText and AutoSavedStream are separate flags. Each defaults to False
                ' when its key is absent.
                .GetValue(fVal, False)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "AutoSavedText"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property AutoSavedStream() As Boolean
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "AutoSavedStream"
                ' A missing key reads as False.
                .GetValue(fVal, False)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "AutoSavedStream"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property VideoSyncedToAudio() As Boolean
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "VideoSyncedToAudio"
                ' Unlike most flags here, this one defaults to True when the key is absent.
                .GetValue(fVal, True)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "VideoSyncedToAudio"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property Client() As String
        '--------------------------------------------
        '--------------------------------------------
        Get
            Dim s As String = ""

            With mIni
                .Section = "General"
                .Key = "Client"
                ' A missing key reads as "".
                .GetValue(s, "", False)
            End With

            Return s
        End Get
        Set(ByVal Value As String)
            '--------------------------------------------
            '--------------------------------------------
            With mIni
                .Section = "General"
                .Key = "Client"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property PlaybackSpeed() As Integer
        '-----------------------------------------------------
        'property: Playbackspeed
        '-----------------------------------------------------
        Get
            Dim i As Integer

            With mIni
                .Section = "General"
                .Key = "PlaybackSpeed"
                ' A job that never stored a speed reads 100.
                .GetValue(i, 100)
            End With

            Return i
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "PlaybackSpeed"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property DidHomework() As Boolean
        '-----------------------------------------------------
        'property: DidHomework
        '-----------------------------------------------------
        Get
            Dim fVal As Boolean

            With mIni
                .Section = "General"
                .Key = "DidHomework"
                ' A missing key reads as False. This flag is independent of the homework file
                ' paths.
                .GetValue(fVal, False)
            End With

            Return fVal
        End Get
        Set(ByVal Value As Boolean)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "DidHomework"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property LastSendPosition() As Integer
        '-----------------------------------------------------
        'property: LastSendPosition
        '-----------------------------------------------------
        Get
            Dim position As Integer

            With mIni
                .Section = "General"
                .Key = "LastSendPosition"
                ' A missing key reads as 0.
                .GetValue(position, 0)
            End With

            Return position
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "LastSendPosition"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property CloseTicks() As Integer
        '-----------------------------------------------------
        'property: CloseTicks
        '-----------------------------------------------------
        Get
            Dim ticks As Integer

            With mIni
                .Section = "General"
                .Key = "CloseTicks"
                ' This is an Integer, so it holds values only up to Integer.MaxValue. A missing
                ' key reads as 0.
                .GetValue(ticks, 0)
            End With

            Return ticks
        End Get
        Set(ByVal Value As Integer)
            '-----------------------------------
            '-----------------------------------
            With mIni
                .Section = "General"
                .Key = "CloseTicks"
                .SetValue(Value)
            End With
        End Set
    End Property

    'Member variables...
    Dim mfUseAllFiles As Boolean
    ''' <summary>
    ''' miFileCount is the number of valid entries in the three parallel arrays below. It is reset
    ''' by PopulateFileLists and advanced by AddFile; mfUseAllFiles, declared just above, records
    ''' that call's all-files choice.
    ''' </summary>
    Dim miFileCount As Integer
    ''' <summary>
    ''' These are the listed file paths as stored in the settings. Files returns them uppercased.
    ''' </summary>
    Dim msFiles() As String
    ''' <summary>
    ''' Each entry holds the type tag for the path at the same index in msFiles.
    ''' </summary>
    Dim mFileTypes() As Job.SCATFileType
    ''' <summary>
    ''' Each entry holds the byte size for the path at the same index, taken when it was listed.
    ''' </summary>
    Dim mlFileSizes() As Long
    ''' <summary>
    ''' This is the rounded total in kilobytes, including audio. It is an Integer even though
    ''' TotalSizeKb exposes it as Double.
    ''' </summary>
    Dim miTotalSizeKb As Integer
    ''' <summary>
    ''' This is the rounded audio total in kilobytes, set by PopulateAudioSizeKb. It is 0 after a
    ''' failure or before the first call.
    ''' </summary>
    Dim miAudioSizeKb As Integer
End Class
