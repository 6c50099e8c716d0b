Imports MiveZo.CommonWaveUtil
Imports System.IO

''' <summary>
''' A dialog that turns marked sections of a source job's transcript into a new job. Load scans the
''' source text for section markers and lists them in the grid. The Bust Out button builds the
''' destination job, copies the chosen text and stream, then crops or copies the audio and shifts or
''' copies the notes. The caller reads File once DialogResult is OK.
''' </summary>
Public Class BustOut

    ''' <summary>
    ''' Wraps the Status bar, whose one panel has the key "Msg" that the messages below pass.
    ''' </summary>
    Private mStatus As StatusWrapper
    ''' <summary>
    ''' The job opened from the path given to the constructor; all files are read from it.
    ''' </summary>
    Private mJobSrc As Job
    ''' <summary>
    ''' Created only by the Bust Out click, so File stays Nothing until then.
    ''' </summary>
    Private mJobDest As Job
    ''' <summary>
    ''' One entry per marker found by Gather, grown one slot at a time, and bound to the grid as its
    ''' data source.
    ''' </summary>
    Private mBustOutSections() As BustOutSection
    ''' <summary>
    ''' Loads the full source transcript into txtSrc; section ranges are selected from it by
    ''' character offset.
    ''' </summary>
    Private msrc As Transcript
    ''' <summary>
    ''' Collects the chosen sections in txtDest before they are saved as the new job's rich text
    ''' file.
    ''' </summary>
    Private mdest As Transcript
    ''' <summary>
    ''' True when "Skip" is chosen, or when an archive prompt inside ArchiveCheck sets it through
    ''' its ByRef argument; once true, later archive checks are bypassed.
    ''' </summary>
    Private mfOpenWithoutAudio As Boolean

    ''' <summary>
    ''' Any exception is logged and swallowed, so the form still opens and later steps log their own
    ''' errors when the job or wrappers are missing.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        InitializeComponent()
        Try
            mJobSrc = New Job(sFile)
            mStatus = New StatusWrapper(Status)
            msrc = New Transcript(txtSrc, Nothing)
            mdest = New Transcript(txtDest, Nothing)
            ' Appends the source job's title to the caption, for example "Bust Out My Title".
            Me.Text = Me.Text & " " & mJobSrc.Title
        Catch ex As Exception
            gLogger.WriteException(ex, "BustOut", "New")
        End Try

    End Sub

    ''' <summary>
    ''' Creates no controls and loads no job, because InitializeComponent is not called here.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Path of the destination job file, or Nothing if no bust out has started.
    ''' </summary>
    Public ReadOnly Property File() As String
        Get
            If Not mJobDest Is Nothing Then
                Return mJobDest.File
            Else
                Return Nothing
            End If

        End Get
    End Property

    ''' <summary>
    ''' Each section runs from one "New Job Begins: " marker (16 characters) to the next, or to the
    ''' end of the text. For example, with markers at 0 and 500, the first section has begin 0 and
    ''' length 500, its time is characters 16 to 23, and its preview starts at character 25.
    ''' sTextBefore holds the next marker's 8-character time.
    ''' </summary>
    Private Sub Gather()
        Dim i As Integer
        Try
            gLogger.Write("Bustout is gathering...")

            Dim iBegin As Integer
            Dim iEnd As Integer
            Dim iLen As Integer
            Dim sText As String
            Dim sTime As String
            Dim sTextBefore As String

            sTextBefore = ""

            ' A missing rich text file in an archived job prompts the user; unless restored, the
            ' dialog closes without listing sections.
            If ArchiveCheck(mJobSrc.RichTextFile, mJobSrc, False) Then
                gLogger.Write("Exiting do to archive.")
                Me.Close()
                Exit Sub
            End If

            msrc.LoadFile(mJobSrc.RichTextFile)
            ' Puts the selection at the very start so the first search begins at character 0.
            msrc.SelectText(0, 0)
            While msrc.FindTextEx("New Job Begins: ", True, False)
                iBegin = msrc.SelectionStart
                ' Moves the selection before the second search, so that search looks for the
                ' marker that closes this section.
                msrc.MoveSelectionStart(True)
                If msrc.FindTextEx("New Job Begins: ", True, False) Then
                    iEnd = msrc.SelectionStart
                    ' Reads the 8 characters after the closing marker, the same span read as this
                    ' section's own time below.
                    msrc.SelectText(iEnd + "New Job Begins: ".Length, 8)
                    sTextBefore = msrc.SelectedText
                Else
                    ' The last section extends to the end of the transcript and has no following
                    ' time.
                    iEnd = msrc.TextLength
                    sTextBefore = ""
                End If
                iLen = iEnd - iBegin

                msrc.SelectText(iBegin + "New Job Begins: ".Length, 8)
                sTime = msrc.SelectedText

                ' Skips the 8-character time and one following character, then takes up to 100
                ' characters as the grid preview.
                msrc.SelectText(iBegin + "New Job Begins: ".Length + 9, 100)
                sText = msrc.SelectedText

                ' Line breaks become spaces so the preview fits on one grid line; CR+LF is
                ' replaced first so each pair gives one space.
                sText = sText.Replace(vbCrLf, " ").Replace(vbCr, " ")
                Dim iPos As Integer
                ' A short section's preview can reach into the next marker, so it is cut just
                ' before that marker.
                iPos = InStr(sText, "New Job Begins: ")
                If iPos > 0 Then
                    sText = Strings.Left(sText, iPos - 1)
                End If

                ' Grows the array by one per marker; if the text has no marker, it stays Nothing
                ' and the grid binds to nothing.
                ReDim Preserve mBustOutSections(i)
                mBustOutSections(i) = New BustOutSection(iBegin, iLen, sText, sTime, sTextBefore)
                i = i + 1

                ' One character before the closing marker, so the next pass finds that marker as
                ' the next section's start.
                msrc.SelectionStart = iEnd - 1
            End While

            grd.DataSource = mBustOutSections
            grd.DataBind()

            SetNullable(grd)

            gLogger.Write("Bustout gathered normally.")
        Catch ex As Exception
            gLogger.WriteException(ex, "BustOut", "Gather")
        End Try
    End Sub

    ''' <summary>
    ''' The column keys must match BustOutSection property names; a missing key throws, which is
    ''' logged and leaves the remaining layout steps undone.
    ''' </summary>
    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim col As Infragistics.Win.UltraWinGrid.UltraGridColumn

        Try
            band = e.Layout.Bands(0)

            col = band.Columns("TimeStart")
            col.Header.VisiblePosition = 0
            col.Header.Caption = "Start Time"

            col = band.Columns("TimeEnd")
            col.Header.VisiblePosition = 1
            col.Header.Caption = "End Time"

            col = band.Columns("Text")
            col.Header.VisiblePosition = 2
            col.Header.Caption = "Starting Text"
            col.Width = 500

            ' These values are kept out of view but are still read from each row's list object in
            ' the Bust Out click.
            band.Columns("CharacterStart").Hidden = True
            band.Columns("CharacterLength").Hidden = True
            band.Columns("SecondsStart").Hidden = True
            band.Columns("SecondsEnd").Hidden = True

            band.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
            band.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2

        Catch ex As Exception
            gLogger.WriteException(ex, "BustOut", "InitializeLayout")
        End Try
    End Sub

    ''' <summary>
    ''' The keys match the ButtonTool keys created for the "Main" toolbar in InitializeComponent.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Select Case e.Tool.Key
            Case "Select All"
                SelectAll()
            Case "Unselect All"
                UnSelectAll()
        End Select
    End Sub

    ''' <summary>
    ''' Selects every listed row, so all sections are busted out together.
    ''' </summary>
    Private Sub SelectAll()
        Dim irow As Integer
        For irow = 0 To grd.Rows.Count - 1
            grd.Rows(irow).Selected = True
        Next
    End Sub

    Private Sub UnSelectAll()
        Dim irow As Integer
        For irow = 0 To grd.Rows.Count - 1
            grd.Rows(irow).Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Gather runs here, so the grid is filled before the dialog is first shown.
    ''' </summary>
    Private Sub BustOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cboWithAudio.Text = "Crop"
            ' The two editors keep their Minutes names, but their values are read as seconds when
            ' this option is set.
            If gOptions.BustoutCropIsSeconds Then
                grpCrop.Text = "Extra Seconds Of Wave Audio"
            Else
                grpCrop.Text = "Extra Minutes Of Wave Audio"
            End If
            ' Restores the last values used; the editors accept 0 to 120.
            numMinutesBefore.Text = gOptions.BustOutMinutesBefore.ToString
            numMinutesAfter.Text = gOptions.BustOutMinutesAfter.ToString

            Gather()

        Catch ex As Exception
            gLogger.WriteException(ex, "BustOut", "BustOut_Load")
        End Try
    End Sub

    ''' <summary>
    ''' The steps run in order: build the destination job and copy its supporting files, append each
    ''' chosen section's text and stream chunk, save them, then crop or copy the audio, and finally
    ''' carry the notes over. Any archive prompt that is not resolved deletes the destination job
    ''' file and stops.
    ''' </summary>
    Private Sub btnBustOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBustOut.Click
        Dim iSelection As Integer
        Dim iCharacterStart As Integer

        Dim dBustOutSecondsStart As Double
        Dim dBustOutSecondsEnd As Double

        Dim audioFiles() As String
        Dim fCopyNotNeededWaveCrop As Boolean

        Dim s As UtteranceStreamLib.UtteranceStream
        Dim sChunk As UtteranceStreamLib.UtteranceStream

        s = New UtteranceStreamLib.UtteranceStream
        sChunk = New UtteranceStreamLib.UtteranceStream

        ' When true, audio is copied whole rather than cropped, and the notes file is copied
        ' unchanged because its times still match the full audio.
        fCopyNotNeededWaveCrop = mJobSrc.HasCompressedFiles OrElse cboWithAudio.Text = "Copy"

        Try
            mfOpenWithoutAudio = cboWithAudio.Text = "Skip"
            ' Saved before the selection check, so the values persist even when nothing is
            ' selected.
            gOptions.BustOutMinutesBefore = CInt(numMinutesBefore.Value)
            gOptions.BustOutMinutesAfter = CInt(numMinutesAfter.Value)
            If grd.Selected.Rows.Count = 0 Then
                mStatus.WarningMsg("Please select at least one section to bust out.")
                Exit Sub
            End If

            gLogger.Write("Bustout setting destination job...")
            Cursor = Cursors.WaitCursor
            mJobDest = New Job(False)
            With mJobDest
                .Version = Application.ProductVersion
                .UseStream = mJobSrc.UseStream
                .HasCompressedFiles = mJobSrc.HasCompressedFiles
                .Status = Product.StatusBustedOut
                .EngineType = mJobSrc.EngineType
                ' Track names, files and formats are copied only when audio is wanted; the file
                ' paths still point at the source audio until the audio step below replaces them.
                If Not mfOpenWithoutAudio Then
                    .WaveFileCount = mJobSrc.WaveFileCount
                    For iTrack As Integer = 0 To .WaveFileCount - 1
                        .TrackName(iTrack) = mJobSrc.TrackName(iTrack)
                        .WaveFile(iTrack) = mJobSrc.WaveFile(iTrack)
                        .WaveFormat(iTrack) = mJobSrc.WaveFormat(iTrack)
                    Next
                End If
                ' Acquired files are always copied. Each gets a unique name with the source
                ' extension minus its dot, for example ".wav" becomes "wav".
                .AcquiredFileCount = mJobSrc.AcquiredFileCount
                For iAcq As Integer = 0 To .AcquiredFileCount - 1
                    If Not mfOpenWithoutAudio Then
                        ' ArchiveCheck can set mfOpenWithoutAudio, so the inner test reads its new
                        ' value: the job is abandoned only if the user did not choose to go on
                        ' without audio.
                        If ArchiveCheck(mJobSrc.AcquiredFile(iAcq), mJobSrc, mfOpenWithoutAudio) Then
                            If Not mfOpenWithoutAudio Then
                                SafeDelete(mJobDest.File)
                                Exit Sub
                            End If
                        End If
                    End If
                    If System.IO.File.Exists(mJobSrc.AcquiredFile(iAcq)) Then
                        .AcquiredFile(iAcq) = UniqueNewFileName(gProduct.PathAcquire, Mid(Path.GetExtension(mJobSrc.AcquiredFile(iAcq)), 2), Nothing, "", "", "")
                        SafeCopyFile(mJobSrc.AcquiredFile(iAcq), .AcquiredFile(iAcq), False)
                    End If
                Next
                ' All 250 config, speaker and untranslate slots are carried over.
                For i As Integer = 0 To 249
                    .Config(i) = mJobSrc.Config(i)
                    .Speakers(i) = mJobSrc.Speakers(i)
                    .Untranslates(i) = mJobSrc.Untranslates(i)
                Next
                If Not mfOpenWithoutAudio Then
                    If mJobSrc.ASWordListFile.Length > 0 Then
                        If ArchiveCheck(mJobSrc.ASWordListFile, mJobSrc, mfOpenWithoutAudio) AndAlso
                            Not mfOpenWithoutAudio Then
                            SafeDelete(mJobDest.File)
                            Exit Sub
                        End If
                        If System.IO.File.Exists(mJobSrc.ASWordListFile) Then

                            .ASWordListFile = UniqueNewFileName(gProduct.PathVoice, "awl", Nothing, "", "", "")
                            SafeCopyFile(mJobSrc.ASWordListFile, .ASWordListFile, False)

                            ' Additional: copy final voice word list file, if this exists also
                            Dim engineAbbrev As String = Nothing
                            ' Only these three engine types give an abbreviation; any other leaves
                            ' it Nothing, and the final name then ends in just the trimmed stem.
                            Select Case mJobSrc.EngineType
                                Case Job.jEngineType.EngineType_DragonNaturallySpeaking
                                    engineAbbrev = "dra"
                                Case Job.jEngineType.EngineType_IBMViaVoice
                                    engineAbbrev = "vps"
                                Case Job.jEngineType.EngineType_SAPI
                                    engineAbbrev = "mss"
                            End Select
                            ' Replaces the last three characters of the word list path, for
                            ' example "abc.awl" becomes "abc.dra" for the first engine type.
                            Dim voiceFinal As String = Strings.Left(.ASWordListFile, .ASWordListFile.Length - 3) & engineAbbrev
                            Dim aswlFinal As String = Strings.Left(mJobSrc.ASWordListFile, mJobSrc.ASWordListFile.Length - 3) & engineAbbrev
                            If System.IO.File.Exists(aswlFinal) Then
                                SafeCopyFile(aswlFinal, voiceFinal, False)
                            End If

                        End If
                    End If

                End If
                ' These refer to the same files as the source job and are not copied.
                .DisplaySetFile = mJobSrc.DisplaySetFile
                .CaseFile = mJobSrc.CaseFile

                .RichTextFile = UniqueNewFileName(gProduct.PathText, "rtf", Nothing, "", "", "")

                'Stream
                If .UseStream Then
                    gLogger.Write("Bustout using stream.")
                    If Not mfOpenWithoutAudio Then
                        If ArchiveCheck(mJobSrc.StreamFile, mJobSrc, mfOpenWithoutAudio) AndAlso
                            Not mfOpenWithoutAudio Then
                            SafeDelete(mJobDest.File)
                            Exit Sub
                        End If
                    End If
                    If System.IO.File.Exists(mJobSrc.StreamFile) Then

                        Try
                            s.Load(mJobSrc.StreamFile, Nothing)
                            .StreamFile = UniqueNewFileName(gProduct.PathText, "stream", Nothing, "", "", "")
                        Catch ex As Exception
                            gLogger.WriteException(ex, "BustOut", "Click-Stream")
                            ' If the stream cannot be loaded, the new job is built without one and
                            ' only text is copied.
                            mJobDest.UseStream = False
                        End Try
                    Else
                        mJobDest.UseStream = False
                    End If
                End If
            End With
            gLogger.Write("There are " & grd.Selected.Rows.Count.ToString & " selections.")
            ' Built from the selected rows' list objects, so grid sorting has no effect on this
            ' step.
            Dim sects(grd.Selected.Rows.Count - 1) As BustOutSection
            For i As Integer = 0 To grd.Selected.Rows.Count - 1
                sects(i) = CType(grd.Selected.Rows(i).ListObject, BustOutSection)
            Next


            ' Sorting uses the ordering BustOutSection defines. After it, the first element gives
            ' the character offset and start second, and the last gives the end second.
            System.Array.Sort(sects)
            For i As Integer = 0 To sects.GetUpperBound(0)
                Dim bs As BustOutSection = sects(i)
                gLogger.Write("Section " & i.ToString & ", Start:" & bs.TimeStart & ", End: " & bs.TimeEnd)
                ' For example, sections at 600–900 s and 1200–1500 s give start 600 and end 1500;
                ' the audio then keeps the gap between them too.
                If i = 0 Then
                    iCharacterStart = bs.CharacterStart
                    dBustOutSecondsStart = bs.SecondsStart
                End If
                If i = sects.GetUpperBound(0) Then
                    dBustOutSecondsEnd = bs.SecondsEnd
                End If

                ' Every section is appended at the end, so the new text follows the sorted order.
                mdest.MoveToEnd()
                iSelection = mdest.SelectionStart
                gLogger.Write("Bust Out: Adding Text Starting at " & bs.CharacterStart.ToString & ", " & bs.CharacterLength.ToString)

                ' The selected range goes through a temporary RTF file so its formatting carries
                ' over into txtDest.
                msrc.SelectText(bs.CharacterStart, bs.CharacterLength)
                Dim tmpfile As String = UniqueNewFileName(gProduct.PathTemp, "rtf", Nothing, "", "", "")
                txtSrc.Selection.Save(tmpfile, TXTextControl.StreamType.RichTextFormat)
                txtDest.Selection.Load(tmpfile, TXTextControl.StreamType.RichTextFormat)

                Try
                    If mJobDest.UseStream Then

                        ' The chunk uses the same character start and length as the text, so each
                        ' appended chunk lines up with the text just added.
                        Dim sChunkFileName As String = UniqueNewFileName(gProduct.PathTemp, "txt", Nothing, "", "", "streamChunk")
                        SafeDelete(sChunkFileName)
                        s.SaveStreamChunk(sChunkFileName, bs.CharacterStart, bs.CharacterLength)
                        sChunk.AppendStreamChunk(sChunkFileName, bs.CharacterLength)
                    End If
                Catch exStream As Exception
                    gLogger.WriteException(exStream, "BustOut", "Click-Stream 2")
                    ' One failed chunk drops the stream for the whole job, so the stream save
                    ' below is skipped.
                    mJobDest.UseStream = False
                End Try
            Next
            gLogger.Write("Bust Out: Done Adding Text.")

            ' The text is saved before any audio work, so it exists even if the audio step fails.
            mdest.SaveFile(mJobDest.RichTextFile)
            gLogger.Write("Bust Out: Saved text to " & mJobDest.RichTextFile & ".")
            Try
                If mJobDest.UseStream Then
                    sChunk.Save(mJobDest.StreamFile)
                    gLogger.Write("Bust Out: Saved stream to " & mJobDest.StreamFile & ".")
                End If
            Catch exStream As Exception
                gLogger.WriteException(exStream, "BustOut", "Click-Stream 3")
                mJobDest.UseStream = False
            End Try

            ' A count of 0 gives an empty array, and the audio loops below then run zero times.
            ReDim audioFiles(mJobDest.WaveFileCount - 1)

            ' For example, in minute mode with 5 before and 5 after, a 600–1500 s range becomes
            ' 300–1800 s. A start of 120 s becomes 0, and an end of 0 is left at 0, which the
            ' notes step treats as no upper limit.
            If Not fCopyNotNeededWaveCrop AndAlso cboWithAudio.Text <> "Skip" Then

                'compute new wave audio start time if wave audio will be cropped
                Dim waveAudioPrependedMinutesWanted As Double = CDbl(numMinutesBefore.Value)
                Dim waveAudioAppendedMinutesWanted As Double = CDbl(numMinutesAfter.Value)
                'convert prepended and appended wave audio minutes if necessary to seconds
                If Not gOptions.BustoutCropIsSeconds Then
                    waveAudioPrependedMinutesWanted *= 60 'to seconds
                    waveAudioAppendedMinutesWanted *= 60
                End If

                If dBustOutSecondsStart >= waveAudioPrependedMinutesWanted Then
                    dBustOutSecondsStart -= waveAudioPrependedMinutesWanted
                Else
                    dBustOutSecondsStart = 0
                End If

                If dBustOutSecondsEnd <> 0 Then
                    dBustOutSecondsEnd += waveAudioAppendedMinutesWanted
                End If

                ' Recorded only when cropping, since copied audio keeps its original timeline.
                mJobDest.BustOutSecondsStart = dBustOutSecondsStart
            End If
            Dim fCopyBecauseWaveCropFailed As Boolean = False
            ' audioFiles keeps the source paths, because WaveFile(i) is overwritten with each new
            ' destination name.
            If cboWithAudio.Text <> "Skip" Then
                For i As Integer = 0 To mJobDest.WaveFileCount - 1
                    audioFiles(i) = mJobDest.WaveFile(i)
                Next

                For i As Integer = 0 To mJobDest.WaveFileCount - 1
                    If Not mfOpenWithoutAudio Then
                        If ArchiveCheck(audioFiles(i), mJobSrc, mfOpenWithoutAudio) Then
                            If Not mfOpenWithoutAudio Then
                                SafeDelete(mJobDest.File)
                                Exit Sub
                            End If
                        End If
                    End If
                    If System.IO.File.Exists(audioFiles(i)) Then


                        ' Takes the last three characters of the source path as the extension, for
                        ' example "a.wav" gives "wav".
                        mJobDest.WaveFile(i) = UniqueNewFileName(gProduct.PathAudio, Strings.Right(audioFiles(i), 3), Nothing, "", "", "")
                        If fCopyNotNeededWaveCrop Then
                            mStatus.GoodMsg("Copying Sound File: " & Path.GetFileName(audioFiles(i)).ToUpper & ", This can take minutes depending on the size of the file.", "Msg")
                            mStatus.Refresh()
                            gLogger.Write("Copying Sound File: " & audioFiles(i))
                            SafeCopyFile(audioFiles(i), mJobDest.WaveFile(i), False)
                        Else
                            gLogger.Write("Croping Wave File: " & audioFiles(i))
                            mStatus.GoodMsg("Croping Wave File: " & audioFiles(i), "Msg")
                            mStatus.Refresh()
                            ' A failed crop stops this loop; the fallback below then copies every
                            ' track whole under fresh names, including any tracks already cropped.
                            If Not WaveUtility.Crop(audioFiles(i), mJobDest.WaveFile(i), dBustOutSecondsStart, dBustOutSecondsEnd) Then
                                fCopyBecauseWaveCropFailed = True
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
            ' Setting fCopyNotNeededWaveCrop here makes the notes file be copied unchanged,
            ' matching the uncropped audio.
            If fCopyBecauseWaveCropFailed Then
                fCopyNotNeededWaveCrop = True
                Me.Cursor = Cursors.WaitCursor
                Try
                    mStatus.AttentionMsg("This Audio could not be cropped.  Audio is being copied instead, Please wait...")
                    mStatus.Refresh()
                    For i As Integer = 0 To mJobDest.WaveFileCount - 1
                        mJobDest.WaveFile(i) = UniqueNewFileName(gProduct.PathAudio, Strings.Right(audioFiles(i), 3), Nothing, "", "", "")
                        SafeCopyFile(audioFiles(i), mJobDest.WaveFile(i), False)
                    Next
                Catch ex2 As Exception
                    gLogger.WriteException(ex2, "BustOut", "BustOut_Click")
                End Try
                Me.Cursor = Cursors.Default
                mStatus.Reset()
            End If

            If Not mfOpenWithoutAudio Then
                If ArchiveCheck(mJobSrc.TagFile, mJobSrc, mfOpenWithoutAudio) Then
                    If Not mfOpenWithoutAudio Then
                        SafeDelete(mJobDest.File)
                        Exit Sub
                    End If
                End If
            End If
            If System.IO.File.Exists(mJobSrc.TagFile) Then
                mJobDest.TagFile = UniqueNewFileName(gProduct.PathNotes, "tag", Nothing, "", "", "")
                ' Notes are shifted only when the audio was really cropped; otherwise their times
                ' already match.
                If fCopyNotNeededWaveCrop OrElse cboWithAudio.Text = "Skip" Then
                    gLogger.Write("Copying Notes File: " & mJobSrc.TagFile)
                    SafeCopyFile((mJobSrc.TagFile), (mJobDest.TagFile), False)
                Else
                    gLogger.Write("Busting Out Notes File: " & mJobSrc.TagFile)
                    If Not BustOutTagFile((mJobDest.TagFile), (mJobSrc.TagFile), dBustOutSecondsStart, dBustOutSecondsEnd, iCharacterStart) Then
                        Cursor = Cursors.Default
                        SafeDelete(mJobDest.File)
                        Exit Sub
                    End If
                End If
            End If

            mStatus.GoodMsg("Completed Bustout.", "Msg")
            Cursor = Cursors.Default

            ' OK tells the caller that File now names the new job.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "BustOut", "btnBustOut_Click")
            mStatus.ErrorMsg("There was a problem busting out.")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps each note whose time lies between the start and end seconds, with an end of 0 meaning
    ''' no upper limit. Kept notes are shifted so the cropped audio starts at 0. For example, with
    ''' start 300 and character start 5000, a note at 420 s and character 5200 becomes 120 s and
    ''' character 200. Returns False on a line that does not parse or on an error.
    ''' </summary>
    Private Function BustOutTagFile(ByVal sTagFileDest As String, ByVal sTagFileSrc As String, ByVal dBustOutSecondsStart As Double, ByVal dBustOutSecondsEnd As Double, ByVal iCharacterStart As Integer) As Boolean
        Dim sr As StreamReader = Nothing
        Dim sw As StreamWriter = Nothing
        Dim iCharacterLocation As Integer

        Try
            sr = New StreamReader(sTagFileSrc)
            sw = New StreamWriter(sTagFileDest)
            Dim sLine As String = sr.ReadLine
            Dim stime As String = Nothing
            Dim sFlag As String = Nothing
            Dim sNote As String = Nothing
            While Not sLine Is Nothing
                ' Blank lines are dropped rather than parsed.
                If sLine <> "" Then
                    If Not NotesWindow.ParseNoteLine(sLine, stime, sFlag, sNote, iCharacterLocation) Then
                        sr.Close()
                        sw.Close()
                        Return False
                    End If
                    'convert to seconds
                    Dim dTagSeconds As Double = GarrozoClockToSeconds(stime)
                    If dTagSeconds >= dBustOutSecondsStart Then
                        If dBustOutSecondsEnd = 0 OrElse dBustOutSecondsEnd >= dTagSeconds Then
                            ' A location before the first section's start is written unchanged.
                            If iCharacterLocation >= iCharacterStart Then
                                iCharacterLocation -= iCharacterStart
                            End If

                            dTagSeconds -= dBustOutSecondsStart
                            stime = SecondsToGarrozoClock(dTagSeconds)
                            ' Written as time, note, flag and location separated by tabs, in the
                            ' same order as the source lines.
                            sw.WriteLine(stime + vbTab + sNote + vbTab + sFlag + vbTab + iCharacterLocation.ToString)
                        End If
                    End If
                End If
                sLine = sr.ReadLine
            End While
            sr.Close()
            sw.Close()
            Return True
        Catch ex As Exception
            If Not sr Is Nothing Then sr.Close()
            If Not sw Is Nothing Then sw.Close()
            gLogger.WriteException(ex, "BustOut", "BustOutTagFile")
            mStatus.WarningMsg("There was a problem busting out the notes.")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the caller should stop. That happens only for a missing file of an
    ''' archived job whose prompt was cancelled or did not succeed, or on an exception. An existing
    ''' file, or a missing one in a job not marked archived, returns False.
    ''' </summary>
    Private Function ArchiveCheck(ByVal sFile As String, ByVal oJob As Job, ByRef fOpenWithoutAudio As Boolean) As Boolean
        Dim fResult As Boolean
        Try
            If Not System.IO.File.Exists(sFile) Then
                If oJob.ArchivedAudio OrElse oJob.ArchivedJob Then
                    fResult = True
                    Dim psn As New PromptSetName
                    psn.Status = mStatus
                    psn.Job = oJob
                    psn.TestFile = sFile
                    psn.ShowOpenWithoutAudio = True
                    ' A Cancel leaves the result True and the ByRef flag unchanged.
                    If psn.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
                        fResult = (psn.Success = False)
                        fOpenWithoutAudio = psn.OpenWithoutAudio
                    End If
                    psn = Nothing
                End If
            End If
            mStatus.Reset()

            Return fResult
        Catch ex As Exception
            gLogger.WriteException(ex, "BustOut", "ArchiveCheck")
            Return True
        End Try
    End Function

    Private Sub cboWithAudio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWithAudio.SelectedIndexChanged
        EnableDisableWithAudio()
    End Sub
    ''' <summary>
    ''' The extra-time editors apply only to cropping, so Copy and Skip disable them.
    ''' </summary>
    Private Sub EnableDisableWithAudio()
        Try
            If cboWithAudio.Text = "Crop" Then
                numMinutesBefore.Enabled = True
                numMinutesAfter.Enabled = True
            Else
                numMinutesBefore.Enabled = False
                numMinutesAfter.Enabled = False
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "BustOut", "EnableDisableWithAudio")
        End Try
    End Sub
End Class
