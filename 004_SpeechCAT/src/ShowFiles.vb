Imports System.IO
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinStatusBar

''' <summary>
''' Form that lists one job's files in four grids: general job files, dictations, sound files and
''' presented documents. It also runs the toolbar actions against those files. Every action that
''' edits the job's file lists changes mJob and then calls Gather, which rebinds all four grids.
''' Gather fills the sound grid through LoadSoundFiles, which replaces mJob with a new Job built
''' from the path given to the constructor. Zip packaging reports back through window messages
''' handled in WndProc.
''' </summary>
Public Class ShowFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Type labels written into the general files grid by Gather. ViewFile and
    ''' grdShowFiles_AfterRowActivate match on them to decide how a row is opened or whether it can
    ''' be opened at all.
    ''' </summary>
    Private Const mksTypeJob As String = "Job"
    Private Const mksTypeStream As String = "Stream"
    ''' <summary>
    ''' Holds the same text as mksTypeRTF, so a row carrying either label reaches the mksTypePresent
    ''' branch in ViewFile.
    ''' </summary>
    Private Const mksTypePresent As String = "Rich Text"
    Private Const mksTypeRTF As String = "Rich Text"
    Private Const mksTypeAWL As String = "BririZo Word List"
    ''' <summary>
    ''' ViewFile refuses to open rows of this type and of mksTypeDRA, and the Open Selection tool is
    ''' disabled when such a row is activated.
    ''' </summary>
    Private Const mksTypeVPS As String = "ViaVoice Recorded Speech"
    Private Const mksTypeDRA As String = "Dragon Recorded Speech"
    Private Const mksTypeTAG As String = "Garrozo Notes"
    Private Const mksTypeStyle As String = "Style"
    Private Const mksTypeCase As String = "Case"
    Private Const mksTypeWave As String = "Wave"
    Private Const mksTypeAcquired As String = "Aquired Audio File"
    Private Const mksTypeOther As String = "Other Aquired File"
    Private Const mksTypeDisplaySet As String = "Display Set"
    Private Const mksTypeBookmarked As String = "Bookmarked PDF"
    Private Const mksTypePrintableIndex As String = "Printable Index PDF"
    Private Const mksTypeCondensed As String = "Condensed PDF"

    ''' <summary>
    ''' Job whose file lists every action reads and edits. Gather and LoadSoundFiles bind the grids
    ''' from it, and LoadSoundFiles replaces it with a new Job built from msOriginalJobFile each
    ''' time it runs.
    ''' </summary>
    Private mJob As Job
    ''' <summary>
    ''' Rows of the general files grid, grown one slot per file by AddFile. miFileCount is the next
    ''' free index and mulTotalBytes the running sum of sizes; both are reset at the start of
    ''' Gather.
    ''' </summary>
    Private mSupportFile() As SupportFile
    Private miFileCount As Integer
    Private mulTotalBytes As UInt64
    Private mStatus As StatusWrapper
    ''' <summary>
    ''' Row arrays bound to the dictation, presented and sound grids. The grids show these objects
    ''' directly, so each handler casts ActiveRow.ListObject or Selected.Rows(0).ListObject back to
    ''' these element types.
    ''' </summary>
    Private mDictations() As HiddenDictation
    Private mPresentFiles() As HiddenFile
    Private mSoundFiles() As HiddenFileSound
    ''' <summary>
    ''' Zip builder given this form's window handle, so its progress and completion messages arrive
    ''' in WndProc. Reading Handle in a field initializer creates the window handle while the
    ''' constructor runs, before InitializeComponent.
    ''' </summary>
    Private mZip As New Zip(Me.Handle.ToInt32)
    ''' <summary>
    ''' Set by PackageStreamFiles just before the build, so that AfterZip reports the stream package
    ''' instead of taking the gathered-logs branch.
    ''' </summary>
    Private mfPackageStreamFiles As Boolean
    ''' <summary>
    ''' Path handed to Utils.GatherLogs; AfterZip reads it for the folder to open and the file name
    ''' to report.
    ''' </summary>
    Private msPath As String
    ''' <summary>
    ''' Job file path from the constructor. LoadSoundFiles builds a new Job from it every time the
    ''' sound grid is rebuilt.
    ''' </summary>
    Private msOriginalJobFile As String

    Public Sub New(ByVal sFile As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Overrides the caption that InitializeComponent gives this tool, so it has to run after
        ' that call.
        UltraToolbarsManager.Tools("Show Boot Log").SharedProps.Caption = "Show Boot Log"
        msOriginalJobFile = sFile
        mJob = New Job(sFile)
        ' Status is created in InitializeComponent, and Gather resets this wrapper at load, so it
        ' must exist before the form's Load event.
        mStatus = New StatusWrapper(Status)
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Zip progress and completion messages posted to this form's handle are forwarded to mZip or
    ''' to AfterZip. Every message, these included, still goes on to the base WndProc, so normal
    ''' form processing is kept.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case Zip.WM_ADD_PROGRESS
                mZip.ProcessAddEvent(m)
            Case Zip.WM_SAVE_PROGRESS
                mZip.ProcessSaveEvent(m)
            Case Zip.WM_ZIP_DONE
                AfterZip()
        End Select
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Runs when the zip reports completion. For a stream package it shows the archive name and
    ''' opens C:\ if the user answers Yes. Otherwise it opens the folder of msPath, deletes four
    ''' working text files from the data root and restores the default cursor.
    ''' </summary>
    Private Sub AfterZip()
        If (mfPackageStreamFiles) Then
            mStatus.AttentionMsg("The file name is: " & mZip.File & ".")
            If (MsgBox("The file name is: " & mZip.File & "." & ControlChars.CrLf & ControlChars.CrLf & "Open C:?", _
                MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Filename: " & mZip.File & ", View C (Local Disk)?") = MsgBoxResult.No) Then
                ' Answering No returns before Process.Start, leaving the status bar message as the
                ' only report of the archive name.
                Exit Sub
            End If
            Call Process.Start("C:\")
        Else
            Call Process.Start(Path.GetDirectoryName(msPath))
            ' The file names below are appended to this root without a separator, so the root must
            ' already end with one.
            Dim sPath As String = Main.DataPathRoot()
            Call Utils.SafeDelete(sPath & "processes_gathered_by_bririzo_support.txt")
            Call Utils.SafeDelete(sPath & "installed_programs_gathered_by_bririzo_support.txt")
            Call Utils.SafeDelete(sPath & "startup_programs_gathered_by_bririzo_support.txt")
            Call Utils.SafeDelete(sPath & "notes_gathered_by_bririzo_support.txt")
            Cursor = Cursors.Default
            mStatus.AttentionMsg("The file name is " & Path.GetFileName(msPath))
        End If
    End Sub

    ''' <summary>
    ''' Sets the title to the job title and fills all grids before applying the saved splitter
    ''' positions. ShowFiles_Closing writes the same three positions back to gOptions.
    ''' </summary>
    Private Sub ShowFiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Show Files (" & mJob.Title & ")"
        Call Gather()
        splitter3.SplitPosition = Main.gOptions.ShowFilesSplitterPosition3
        splitter2.SplitPosition = Main.gOptions.ShowFilesSplitterPosition2
        splitter1.SplitPosition = Main.gOptions.ShowFilesSplitterPosition1
    End Sub

    ''' <summary>
    ''' Rebuilds the sound grid from a freshly constructed Job, with rows in a fixed order: wave
    ''' tracks, acquired audio files, hidden sound files, then one row per mirror file that is kept.
    ''' Example: 2 wave tracks, 1 acquired file and 1 hidden file fill indexes 0–1, 2 and 3. A kept
    ''' mirror of the first track then lands at 4.
    ''' </summary>
    Private Sub LoadSoundFiles()
        Dim iTrack As Integer, iOffset As Integer, iIndex As Integer

        ' Replaces the shared mJob, so any code still holding the previous Job object after this
        ' call reads that earlier object; Gather's With block is one such holder.
        mJob = New Job(msOriginalJobFile)
        With mJob

            ' With no tracks of any kind the array is set to Nothing; the mirror loop below can
            ' still create it through ReDim Preserve.
            If (.WaveFileCount + .AcquiredFileCount + .HiddenSoundFileCount) > 0 Then
                ReDim Preserve mSoundFiles(.WaveFileCount + .AcquiredFileCount + .HiddenSoundFileCount - 1)
            Else
                mSoundFiles = Nothing
            End If

            For iTrack = 0 To .WaveFileCount - 1
                ' iOffset and iTrack are equal throughout this first loop because both start at 0,
                ' so either one indexes the wave properties here.
                mSoundFiles(iOffset) = New HiddenFileSound(.WaveFile(iOffset), False, .TrackName(iOffset), .WaveFormat(iOffset))
                iOffset += 1
            Next
            For iTrack = 0 To .AcquiredFileCount - 1
                ' Acquired files carry no stored description or format, so fixed labels are shown
                ' for them.
                mSoundFiles(iOffset) = New HiddenFileSound(.AcquiredFile(iTrack), False, "Acquired File", "Unknown")
                iOffset += 1
            Next
            For iTrack = 0 To .HiddenSoundFileCount - 1
                ' Hidden entries keep their own description and format, and the True flag marks
                ' the row as hidden.
                mSoundFiles(iOffset) = New HiddenFileSound(.HiddenSoundFile(iTrack), True, .HiddenSoundFileDescription(iTrack), .HiddenSoundFileFormat(iTrack))
                iOffset += 1
            Next

            ' Check for mirrored files
            For iIndex = 0 To .WaveFileCount - 1
                ' A mirror row is added when its path is set and either the file exists or the
                ' MirrorWaveFiles option is on; a missing mirror with the option off is skipped.
                ' Each kept mirror grows the array by one slot beyond the count computed above.
                If .WaveFileMirror(iIndex).Length > 0 Then
                    If Not IO.File.Exists(.WaveFileMirror(iIndex)) AndAlso Not Main.gOptions.MirrorWaveFiles Then
                        ' Do nothing
                    Else
                        ReDim Preserve mSoundFiles(iOffset)
                        mSoundFiles(iOffset) = New HiddenFileSound(.WaveFileMirror(iIndex), False, "Mirrored File", .WaveFileMirrorFormat(iIndex))

                        iOffset += 1
                    End If
                End If
            Next

            ' Rebinding replaces the grid rows; SetNullable follows each DataBind here and in
            ' Gather.
            grdSound.DataSource = mSoundFiles
            grdSound.DataBind()

            SetNullable(grdSound)

        End With

    End Sub

    ''' <summary>
    ''' Rebuilds all four grids from mJob in order: general files, presented documents, sound files
    ''' through LoadSoundFiles, and dictations. Every editing action changes mJob and then calls
    ''' this to show the result.
    ''' </summary>
    Private Sub Gather()
        Dim iIndex As Integer
        mStatus.Reset()

        ' With evaluates mJob once. Every member read in this block, including the dictation rows
        ' read after LoadSoundFiles has assigned a new Job to mJob, therefore comes from the Job
        ' present on entry.
        With mJob
            ' The counters are reset but mSupportFile is not cleared. AddFile's ReDim Preserve
            ' resizes it to miFileCount + 1 on each call, so after the first accepted file it has
            ' exactly as many slots as files added so far.
            mulTotalBytes = 0
            miFileCount = 0
            ' AddFile skips empty paths, so a job without a case or style file simply has no row
            ' for it.
            AddFile(.file, mksTypeJob, "Job Master")
            AddFile(.DisplaySetFile, mksTypeDisplaySet, "Dictation Text Appearance Settings")
            AddFile(.TagFile, mksTypeTAG, "Markers, Notes, and Times")
            AddFile(.CaseFile, mksTypeCase, "Case File For Multiple Jobs")
            AddFile(.StyleFile, mksTypeStyle, "Style File For Multiple Cases")
            For iIndex = 0 To .OtherFileCount - 1
                AddFile(.OtherFile(iIndex), mksTypeOther, "Acquired File Without Audio")
            Next
            ' The three PDF outputs are listed only when the file exists on disk. The entries
            ' above are listed whenever a path is set.
            If IO.File.Exists(.CondensedFile) Then
                AddFile(.CondensedFile, mksTypeCondensed, mksTypeCondensed)
            End If
            If IO.File.Exists(.BookmarkedFile) Then
                AddFile(.BookmarkedFile, mksTypeBookmarked, mksTypeBookmarked)
            End If
            If IO.File.Exists(.PrintableIndexFile) Then
                AddFile(.PrintableIndexFile, mksTypePrintableIndex, mksTypePrintableIndex)
            End If
            grdShowFiles.DataSource = mSupportFile
            grdShowFiles.DataBind()
            SetNullable(grdShowFiles)

            ' The slot count is the hidden presented files plus one when the job is presented.
            ' Hidden files fill the first slots and the current file takes the last. Example: with
            ' 2 hidden files and Presented True the array has 3 slots, and the For loop leaves
            ' iIndex at 2 for the current file.
            iIndex = .HiddenPresentFileCount + IIf(.Presented, 1, 0)
            If iIndex > 0 Then
                ReDim mPresentFiles(iIndex - 1)
                For iIndex = 0 To .HiddenPresentFileCount - 1
                    mPresentFiles(iIndex) = New HiddenFile(.HiddenPresentFile(iIndex), True)
                Next
                ' With no hidden files the loop body never runs and iIndex is 0, so the current
                ' file takes slot 0.
                If .HiddenPresentFileCount = 0 Then
                    iIndex = 0
                End If
                If .Presented Then
                    mPresentFiles(iIndex) = New HiddenFile(.PresentFile, False)
                End If
                grdPresented.DataSource = mPresentFiles
            Else
                ' Clears the presented grid when there is neither a hidden nor a current presented
                ' file.
                grdPresented.DataSource = Nothing
            End If
            grdPresented.DataBind()
            SetNullable(grdPresented)

            Call LoadSoundFiles()

            iIndex = 0
            mDictations = Nothing
            ' The current dictation forms the first row when any of its four paths is set. Its
            ' time is shown as "N / A" and its Hidden flag is False; that flag is what
            ' HideUnhideDictation reads to decide between hiding and showing.
            If .RichTextFile.Length > 0 OrElse .ASWordListFile.Length > 0 OrElse .VoiceDataFile.Length > 0 OrElse .StreamFile.Length > 0 Then
                ' The array grows one slot per row with ReDim Preserve. The hidden dictations
                ' follow in the job's order, each keyed by the time string recorded when it was
                ' hidden.
                ReDim Preserve mDictations(iIndex)
                mDictations(iIndex) = New HiddenDictation("N / A", False, .RichTextFile, .ASWordListFile, .VoiceDataFile, .StreamFile)
                iIndex += 1
            End If
            For i As Integer = 0 To .HiddenRichTextFileCount - 1
                ReDim Preserve mDictations(iIndex)
                mDictations(iIndex) = New HiddenDictation(.HiddenRichTextFileTime(i), True, .HiddenRichTextFile(i), .HiddenASWordListFile(i), .HiddenVoiceDataFile(i), .HiddenStreamFile(i))
                iIndex += 1
            Next
            grdDictation.DataSource = mDictations
            grdDictation.DataBind()
            SetNullable(grdDictation)

        End With
    End Sub
    ''' <summary>
    ''' Appends one general file row unless the path is Nothing or empty. The row is stored at
    ''' miFileCount before the counter moves, so indexes stay dense: the third accepted file goes to
    ''' slot 2 and leaves miFileCount at 3.
    ''' </summary>
    Private Sub AddFile(ByVal sFile As String, ByVal sType As String, ByVal sDescription As String)
        ' Enumerates files for the specified job, the job itself, template and case files.

        If IsNothing(sFile) OrElse sFile.Length = 0 Then
            Exit Sub
        End If
        ReDim Preserve mSupportFile(miFileCount)
        mSupportFile(miFileCount) = New SupportFile(sFile, sType, sDescription)
        ' A failure while reading the row's size is logged and the row is still kept and counted,
        ' so one bad file does not stop the listing.
        Try
            mulTotalBytes += mSupportFile(miFileCount).Size
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "ShowFiles", "AddFile")
        End Try
        miFileCount += 1

    End Sub

    ''' <summary>
    ''' Column names here are property names of SupportFile, and renaming one of those properties
    ''' breaks these lookups. File and NameOnly are hidden, and the location column is moved to
    ''' visible position 7.
    ''' </summary>
    Private Sub grdShowFiles_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdShowFiles.InitializeLayout
        Dim oBand As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        oBand.Override.RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
        oBand.Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2

        oBand.Columns("File").Hidden = True
        oBand.Columns("Exists").Width = 40
        oBand.Columns("Created").Width = 155
        oBand.Columns("Modified").Width = 155
        oBand.Columns("Description").Width = 125
        oBand.Columns("Type").Width = 125
        With oBand.Columns("NameWithExtension")
            .Width = 135
            .Header.Caption = "Name"
        End With
        oBand.Columns("NameOnly").Hidden = True
        With oBand.Columns("PathOnly")
            .Width = 135
            With .Header
                .Caption = "Location"
                .VisiblePosition = 7
            End With
        End With
    End Sub

    ''' <summary>
    ''' Keys must match the tool keys defined in InitializeComponent character for character,
    ''' including their spelling. A key with no case here does nothing, and the status bar is reset
    ''' before every action.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        mStatus.Reset()
        Select Case e.Tool.Key
            Case "Copy Audio File Path To Clipbaord"
                Call CopyAudioFilePathToClipboard()
            Case "Gather Logs"
                Call GatherLogs()
            Case "Open Selection"
                Me.ViewFile()
            Case "View Log"
                Call ShowInNotepad(gProduct.FileLog, mStatus)
            Case "Application Data"
                Call ShowInNotepad(gProduct.FileApplicationINI, mStatus)
            Case "Delete Application Log File"
                Call DeleteLog()
            Case "Data Folder"
                Call Process.Start(gProduct.PathData)
            Case "Status"
                Call StatusReport()
            Case "Hide / Unhide Present File"
                Call HideUnhidePresentFile()
            Case "Hide / Unhide Sound File"
                Call HideUnhideSoundFile()
            Case "Compress"
                Call Compress()
            Case "Repair Wave File"
                RepairWaveFile()
            Case "Crop"
                Crop()
            Case "Hide / Unhide Dictation"
                Call HideUnhideDictation()
            Case "Open Dictation File"
                Call OpenDictationFile()
            Case "Open Sound File"
                Call OpenSoundFile()
            Case "Open Presented File"
                Call OpenPresentFile()
            Case "Delete Selected File"
                Call DeleteSelectedFile()
            Case "Delete Voice Data"
                Call DeleteVoiceData()
            Case "Package Stream Files"
                Call PackageStreamFiles()
            Case "Show Boot Log"
                Call ShowInNotepad(gProduct.FileBootLog, mStatus)
        End Select
    End Sub

    ''' <summary>
    ''' Collects the job file, the current rich text and stream files, two engine logs from the data
    ''' root, and every hidden rich text and stream pair into Stream.&lt;title&gt;.zip in the data
    ''' root. Completion is reported by WM_ZIP_DONE, which WndProc passes to AfterZip.
    ''' </summary>
    Private Sub PackageStreamFiles()
        Dim fExceedsMax As Boolean

        Try

            mStatus.GoodMsg("Please wait, packaging files...", "Msg")
            mStatus.Refresh()

            mZip.Clear()
            mZip.File = Main.DataPathRoot() & "Stream." & mJob.Title & ".zip"
            mZip.AddFile(mJob.File)
            mZip.AddFile(mJob.RichTextFile)
            mZip.AddFile(mJob.StreamFile)
            mZip.AddFile(Main.DataPathRoot() & "SpeechEngineSDK.log")
            mZip.AddFile(Main.DataPathRoot() & "Utterance.log")
            ' Include the hidden rich text and stream files
            For iIndex As Integer = 0 To mJob.HiddenRichTextFileCount - 1
                mZip.AddFile(mJob.HiddenRichTextFile(iIndex))
                mZip.AddFile(mJob.HiddenStreamFile(iIndex))
            Next
            ' Set before Build so the flag is already true when the completion message reaches
            ' AfterZip.
            mfPackageStreamFiles = True
            ' Only a False result from Build produces an error message here; exceptions fall to
            ' the Catch below.
            If Not mZip.Build(fExceedsMax) Then
                mStatus.ErrorMsg("There was a problem building the file.")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "ShowFiles", "PackageStreamFiles")
            mStatus.ErrorMsg("There was a problem packaging stream files.")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the active general file according to its Type cell. Text-like job files go to Notepad,
    ''' stream files are dumped to a debug log first, and PDFs and rich text go to the shell. VPS
    ''' and DRA recordings are refused. Any other type is also handed to the shell, where a failure
    ''' is logged but shows no status message.
    ''' </summary>
    Private Sub ViewFile()
        Dim sFile As String = Nothing, sFileType As String = Nothing
        Dim iTask As Integer

        ' Pull the selected file
        If GetSelectedValue(grdShowFiles, "File", sFile, iTask) = False Then
            mStatus.WarningMsg("Please select a job to view files.")
            Exit Sub
        End If
        sFileType = grdShowFiles.ActiveRow.Cells("Type").Text
        Try
            Select Case sFileType
                Case mksTypeJob, mksTypeAWL, mksTypeTAG, mksTypeCase, mksTypeStyle, mksTypeDisplaySet
                    Call ShowInNotepad(sFile, mStatus)
                Case mksTypeStream
                    ' Stream file
                    Dim oUtterance As New UtteranceStreamLib.UtteranceStream
                    ' The stream is loaded, and its debug dump is written to debug.stream.log in
                    ' the data root, which is then shown in Notepad.
                    oUtterance.Load(sFile, Nothing)
                    oUtterance.Debug(Main.DataPathRoot() & "debug.stream.log", False, False)
                    Call ShowInNotepad(Main.DataPathRoot() & "debug.stream.log", mStatus)
                Case mksTypePresent, mksTypeBookmarked, mksTypePrintableIndex, mksTypeCondensed
                    Call Process.Start(sFile)
                Case mksTypeVPS
                    mStatus.WarningMsg("Can not view IBM VPS files.")
                Case mksTypeDRA
                    mStatus.WarningMsg("Can not view Dragon DRA files.")
                Case Else
                    Try
                        Call Process.Start(sFile)
                    Catch ex As Exception
                        Main.gLogger.WriteException(ex, "ShowFiles", "View File")
                    End Try
            End Select
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "ShowFiles", "ViewFile")

            mStatus.ErrorMsg("There was a problem opening that file.")
        End Try

    End Sub

    ''' <summary>
    ''' Disables Open Selection whenever the activated row is a VPS or DRA recording, matching the
    ''' types ViewFile refuses. SharedProps is shared by every instance of the tool key, so the menu
    ''' instance follows the same enabled state.
    ''' </summary>
    Private Sub grdShowFiles_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdShowFiles.AfterRowActivate
        With grdShowFiles
            UltraToolbarsManager.Toolbars(0).Tools("Open Selection").SharedProps.Enabled = (.ActiveRow.Cells("Type").Text <> mksTypeVPS And .ActiveRow.Cells("Type").Text <> mksTypeDRA)
        End With
    End Sub

    ''' <summary>
    ''' Hides the presented documents grid's File and NameOnly columns and puts Hidden in visible
    ''' position 1.
    ''' </summary>
    Private Sub grdPresented_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdPresented.InitializeLayout
        Dim oBand As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        oBand.Override.RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
        oBand.Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2

        oBand.Columns("File").Hidden = True
        oBand.Columns("NameOnly").Hidden = True
        oBand.Columns("NameWithExtension").Header.Caption = "Name"
        oBand.Columns("Hidden").Header.VisiblePosition = 1
    End Sub

    ''' <summary>
    ''' Toggles the active presented document. A shown one is moved to the hidden list after
    ''' confirmation. A hidden one either swaps places with the current file, when the job is
    ''' already presented, or leaves the hidden list and becomes current. Every confirmed change
    ''' ends with Gather, and declining leaves mJob untouched.
    ''' </summary>
    Private Sub HideUnhidePresentFile()
        Dim iIndex As Integer, iHiddenFile As Integer, oSelected As HiddenFile
        Dim bHidden As Boolean = False

        With grdPresented.ActiveRow
            If grdPresented.Rows.Count = 0 Then
                mStatus.WarningMsg("There are no presented documents to hide or unhide.")
                Exit Sub
            End If
            oSelected = CType(.ListObject, HiddenFile)
            ' Hidden holds the text "Yes" or "No" rather than a Boolean. "No" marks the current
            ' presented file, since Gather builds only that row as not hidden.
            If oSelected.Hidden = "No" Then
                ' The user wishes to hide the current present file.  If this present file is also the job's
                ' current presented file then that presented file needs to be removed from the presented files list.
                ' Otherwise, if there is a current presented file then it can simply me added to the hidden files list.
                If MsgBox("The selected presented document is the current present file.  Would you like to hide it?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Hide The Current Present File?") = MsgBoxResult.Yes Then
                    With mJob
                        .Status = gProduct.Scoped
                        .Presented = False
                        ' Writing at index HiddenPresentFileCount and then incrementing appends to
                        ' the end of the hidden list. The job goes back to the scoped status with
                        ' no current presented file.
                        .HiddenPresentFile(.HiddenPresentFileCount) = .PresentFile
                        .HiddenPresentFileCount += 1
                        .PresentFile = ""
                    End With
                    Call Gather()
                    Exit Sub
                End If
            Else
                If mJob.Presented Then
                    ' If there is already a current present file then the user wants to replace it.  Confirm that 
                    ' the present file is to be replaced.  If so then swap the current present file into the hidden
                    ' list and make this one the current presented file.
                    If MsgBox("The selected presented document is currently hidden and would become the new presented document for this job, but this job has been presented already.  Would you like to replace the current presented document with this one?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Hide The Current Present File And Make This File The Current One?") = MsgBoxResult.Yes Then
                        With mJob
                            ' The hidden entry matching the selection, compared
                            ' case-insensitively, is overwritten with the current file, so the
                            ' hidden count stays the same and the two files trade places. Example:
                            ' current P and hidden [A,B]; selecting B gives current B and hidden
                            ' [A,P].
                            For iIndex = 0 To .HiddenPresentFileCount - 1
                                If .HiddenPresentFile(iIndex).ToUpper = oSelected.File.ToUpper Then
                                    .HiddenPresentFile(iIndex) = .PresentFile
                                End If
                            Next
                            .PresentFile = oSelected.File
                        End With
                        Call Gather()
                        Exit Sub
                    End If
                Else
                    ' Otherwise, remove the selected present file from the hidden present file list and restore it as the current
                    ' present file after confirming with the user.
                    If MsgBox("Unhide the selected presented document?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Make This File The Current Presented Document?") = MsgBoxResult.Yes Then

                        With mJob
                            ' Removes the selection by shifting each later entry down one slot.
                            ' Example: hidden [A,B,C] with B selected: index 0 does not match,
                            ' index 1 matches and takes C, and the count drops to 2, leaving
                            ' [A,C]. The loop stops at count-2 so index + 1 stays inside the list.
                            For iIndex = 0 To .HiddenPresentFileCount - 2
                                If .HiddenPresentFile(iIndex).ToUpper = oSelected.File.ToUpper Then
                                    bHidden = True
                                End If
                                If bHidden Then .HiddenPresentFile(iIndex) = .HiddenPresentFile(iIndex + 1)
                            Next
                            .HiddenPresentFileCount -= 1
                            ' The selected file becomes the current one, and the job takes the
                            ' presented status.
                            .PresentFile = oSelected.File
                            .Presented = True
                            .Status = gProduct.StatusPresented
                        End With
                        Call Gather()
                        Exit Sub
                    End If
                End If
            End If
        End With

    End Sub

    Private Sub Compress()
    End Sub

    ''' <summary>
    ''' Runs the external crop utility on the selected wave file while this form is hidden, waits
    ''' for it to exit, then looks for its output in the audio folder. If output is found, it is
    ''' renamed to a new unique audio name. On confirmation it is appended to the job as a new
    ''' track, and the original track stays in place.
    ''' </summary>
    Private Sub Crop()
        Dim oHiddenSoundFile As HiddenFileSound
        Dim sFile As String = Nothing, sReturn As String
        Dim iIndex As Integer
        Dim oProcess As Process

        Try
            ' Ensure that a sound file is selected
            If Not GetSelectedValue(grdSound, "File", sFile, iIndex) Then
                mStatus.WarningMsg("Please select a Wave File to crop.")
                MsgBox("Please select a Wave File to crop.", MsgBoxStyle.Information, "Crop")
                Exit Sub
            End If

            ' The extension test is case-insensitive through ToUpper, so a sound row whose file is
            ' not .wav, such as an acquired file of another type, is rejected here.
            If Path.GetExtension(sFile).ToUpper <> ".WAV" Then
                MsgBox("Please select a Wave File to crop.", MsgBoxStyle.Information, "Crop")
                mStatus.WarningMsg("Please select a Wave File to crop.")
                Exit Sub
            End If

            oHiddenSoundFile = CType(grdSound.ActiveRow.ListObject, HiddenFileSound)

            ' The target name is chosen before the utility runs and is used only if output
            ' appears.
            sReturn = UniqueNewFileName(gProduct.PathAudio, "wav", Nothing, "", "", "")

            If IO.File.Exists(gProduct.PathBinary & "SpeechCATUtil.exe") Then
                ' The form stays hidden for the whole run. It is shown again even when starting
                ' the utility throws, because that exception is caught inside.
                Me.Visible = False
                Try
                    oProcess = Process.Start(gProduct.PathBinary & "SpeechCATUtil.exe", "/file " & sFile)
                    oProcess.WaitForExit()
                Catch E As Exception
                    Main.gLogger.WriteException(E, "ShowFiles", "CropRepair2")
                End Try
                Me.Visible = True
                ' Output is expected in the audio folder, named after the source file with NEW.wav
                ' appended. Example: cropping Track1.wav looks for Track1NEW.wav in
                ' gProduct.PathAudio, which File.Move then renames to sReturn.
                If IO.File.Exists(gProduct.PathAudio & Path.GetFileNameWithoutExtension(sFile) & "NEW.wav") Then
                    IO.File.Move(gProduct.PathAudio & Path.GetFileNameWithoutExtension(sFile) & "NEW.wav", sReturn)
                    If MsgBox("Do you want to use the new wave file?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' Writing at WaveFileCount and then incrementing appends the cropped
                        ' track, named "Cropped " plus the source description and given the source
                        ' format. If the user answers No, the moved file stays under sReturn
                        ' without being added to the job.
                        mJob.WaveFile(mJob.WaveFileCount) = sReturn
                        mJob.TrackName(mJob.WaveFileCount) = "Cropped " & oHiddenSoundFile.Description
                        mJob.WaveFormat(mJob.WaveFileCount) = oHiddenSoundFile.Format
                        mJob.WaveFileCount += 1
                        Call Gather()
                    End If
                End If
            Else
                MsgBox("The Crop Utility was not found.", MsgBoxStyle.Information, "Crop")
                mStatus.ErrorMsg("The Crop Utility was not found.")
            End If
        Catch E As Exception
            Main.gLogger.WriteException(E, "ShowFiles", "CropRepair")

            mStatus.ErrorMsg("There was a problem starting the Crop / Repair Utility.")
        End Try

    End Sub

    ''' <summary>
    ''' Passes the row's current hidden state, file, description and format to HideUnhideSound
    ''' together with mJob, then rebuilds every grid.
    ''' </summary>
    Private Sub HideUnhideSoundFile()

        If grdSound.Rows.Count = 0 Then
            MsgBox("There are no sound files to hide or unhide.", MsgBoxStyle.Information, "No Presented Document To Hide / Unhide")
            Exit Sub
        End If
        With CType(grdSound.ActiveRow.ListObject, HiddenFileSound)
            Call HideUnhideSound(.Hidden = "Yes", .File, .Description, .Format, mJob)
        End With

        Call Gather()

    End Sub

    ''' <summary>
    ''' Reorders and relabels the dictation grid columns. Visible positions 1 through 12 put Hidden
    ''' first, then the three Allow columns, then each file path followed by its Exists flag. Column
    ''' names are HiddenDictation property names.
    ''' </summary>
    Private Sub grdDictation_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdDictation.InitializeLayout

        With e.Layout.Bands(0)

            .Override.RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
            .Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2

            .Columns("Hidden").Header.VisiblePosition = 1
            With .Columns("AllowUnHideWithSRE").Header
                .Caption = "Allow Show (Full)"
                .VisiblePosition = 2
            End With
            With .Columns("AllowUnHideWithTimes").Header
                .Caption = "Allow Show (No Correction)"
                .VisiblePosition = 3
            End With
            With .Columns("AllowUnHide").Header
                .Caption = "Allow Show (No Word Times)"
                .VisiblePosition = 4
            End With
            With .Columns("RichTextFile").Header
                .Caption = "Rich Text"
                .VisiblePosition = 5
            End With
            With .Columns("RichTextFileExists").Header
                .Caption = "Rich Text Exists"
                .VisiblePosition = 6
            End With
            With .Columns("StreamFile").Header
                .Caption = "Stream"
                .VisiblePosition = 7
            End With
            With .Columns("StreamFileExists").Header
                .Caption = "Stream Exists"
                .VisiblePosition = 8
            End With
            With .Columns("ASWordListFile").Header
                .Caption = "AS Word List"
                .VisiblePosition = 9
            End With
            With .Columns("ASWordListFileExists").Header
                .Caption = "AS Word List Exists"
                .VisiblePosition = 10
            End With
            With .Columns("VoiceDataFile").Header
                .Caption = "Voice Data"
                .VisiblePosition = 11
            End With

            With .Columns("VoiceDataFileExists").Header
                .Caption = "Voice Data Exists"
                .VisiblePosition = 12
            End With
        End With

    End Sub

    ''' <summary>
    ''' Hides the shown dictation, or shows a hidden one. Showing checks the Allow flags from
    ''' strictest to loosest. A "No" in AllowUnHide refuses outright, while a "No" in
    ''' AllowUnHideWithTimes or AllowUnHideWithSRE each asks for confirmation with its own warning.
    ''' Any dictation currently shown is hidden first, then the selection's paths become the job's
    ''' current ones and its entry leaves the hidden list.
    ''' </summary>
    Private Sub HideUnhideDictation()
        Dim i As Integer, fHiddenFiles As Boolean
        Dim eAnswer As MsgBoxResult

        If grdDictation.Rows.Count = 0 Then
            mStatus.WarningMsg("There are no dictations to hide or unhide.")
            Exit Sub
        End If
        With CType(grdDictation.ActiveRow.ListObject, HiddenDictation)
            ' If dictation is not hidden then hide the dictation
            If .Hidden = "No" Then
                ' HideDictation acts on the job's current dictation, which is the one this row
                ' shows, since Gather builds only the current dictation as not hidden.
                Call HideDictation()
            Else
                ' If dictation can not be show then let the user know

                If .AllowUnHide = "No" Then
                    mStatus.ErrorMsg("This dictation does not exist and can not be shown.")
                    Exit Sub
                ElseIf .AllowUnHideWithTimes = "No" Then
                    mStatus.WarningMsg("This dictation will not have times associated with the words.")
                    eAnswer = MsgBox("This dictation will not have times associated with the words.  Also, further SRE dictation and correction will not be allowed.  Do you still want to show this dictation?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                    mStatus.Reset()
                    If eAnswer = MsgBoxResult.No Then
                        Exit Sub
                    End If
                ElseIf .AllowUnHideWithSRE = "No" Then
                    mStatus.WarningMsg("Further SRE dictation and correction will be not be allowed with this dictation.")
                    eAnswer = MsgBox("Further SRE dictation and correction will be not be allowed with this dictation.  Do you still want to show this dictation?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                    mStatus.Reset()
                    If eAnswer = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If

                ' Check for multiple hidden dictations
                For i = 0 To mDictations.GetUpperBound(0)
                    If mDictations(i).Hidden = "No" Then
                        mStatus.WarningMsg("There is already a dictation that is not hidden.")
                        eAnswer = MsgBox("There is already a dictation that is not hidden.  Would you like to hide the current dictation so that the selected one can be unhidden?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                        mStatus.Reset()
                        If eAnswer = MsgBoxResult.Yes Then
                            ' When the dictation is hidden then the mDictations information is updated
                            Call HideDictation()
                            Exit For
                        Else
                            Exit Sub
                        End If
                    End If
                Next

                ' The job properties need to be included in the job
                If "Yes" = .AllowUnHideWithTimes Then
                    mJob.UseStream = True
                Else
                    mJob.UseStream = False
                End If
                mJob.AllowSRE = ("Yes" = .AllowUnHideWithSRE)
                mJob.StreamFile = .StreamFile
                mJob.RichTextFile = .RichTextFile
                mJob.ASWordListFile = .ASWordListFile
                ' The record is simply removed from the hidden list
                fHiddenFiles = False
                ' Finds the hidden entry whose time string equals the selection's time and shifts
                ' every later entry down one slot across all five parallel lists. Example: times
                ' [T1,T2,T3] with T2 selected: index 1 matches and takes index 2, index 2 takes
                ' the slot after it, and the count falls to 2, leaving [T1,T3]. Since
                ' HideDictation runs first, the dictation it just hid sits at the end and is kept.
                For i = 0 To mJob.HiddenRichTextFileCount - 1
                    If fHiddenFiles OrElse mJob.HiddenRichTextFileTime(i) = .Time Then
                        mJob.HiddenRichTextFile(i) = mJob.HiddenRichTextFile(i + 1)
                        mJob.HiddenStreamFile(i) = mJob.HiddenStreamFile(i + 1)
                        mJob.HiddenASWordListFile(i) = mJob.HiddenASWordListFile(i + 1)
                        mJob.HiddenVoiceDataFile(i) = mJob.HiddenVoiceDataFile(i + 1)
                        mJob.HiddenRichTextFileTime(i) = mJob.HiddenRichTextFileTime(i + 1)
                        fHiddenFiles = True
                    End If
                Next
                If fHiddenFiles Then
                    mJob.HiddenRichTextFileCount -= 1
                End If
            End If
        End With
        Call Gather()

    End Sub
    ''' <summary>
    ''' Appends the current dictation to the hidden lists at index HiddenRichTextFileCount, then
    ''' clears the current rich text, AS word list and stream paths. The hide time from Now.ToString
    ''' is stored as the entry's key, which HideUnhideDictation later matches to restore it. The
    ''' stream path is kept only when UseStream is on; otherwise an empty string is stored.
    ''' </summary>
    Private Sub HideDictation()
        With mJob
            .HiddenRichTextFile(.HiddenRichTextFileCount) = .RichTextFile
            .HiddenASWordListFile(.HiddenRichTextFileCount) = .ASWordListFile
            .HiddenVoiceDataFile(.HiddenRichTextFileCount) = .VoiceDataFile
            If .UseStream Then
                .HiddenStreamFile(.HiddenRichTextFileCount) = .StreamFile
            Else
                .HiddenStreamFile(.HiddenRichTextFileCount) = ""
            End If
            .HiddenRichTextFileTime(.HiddenRichTextFileCount) = Now.ToString
            .HiddenRichTextFileCount += 1
            .RichTextFile = ""
            .ASWordListFile = ""
            .StreamFile = ""
        End With
    End Sub

    ''' <summary>
    ''' Opens the active dictation's rich text file through its shell association when
    ''' RichTextFileExists is "Yes", and otherwise reports it as not found.
    ''' </summary>
    Private Sub OpenDictationFile()
        Dim oHiddenDictation As HiddenDictation

        If grdDictation.Rows.Count = 0 Then
            mStatus.WarningMsg("There are no dictations to open.")
            Exit Sub
        End If
        oHiddenDictation = CType(grdDictation.ActiveRow.ListObject, HiddenDictation)
        Try
            If oHiddenDictation.RichTextFileExists = "Yes" Then
                Call Process.Start(oHiddenDictation.RichTextFile)
            Else
                mStatus.ErrorMsg("That dictation file was not found.")
            End If
        Catch ex As Exception
            mStatus.ErrorMsg("There was a problem showing that dictation.")
            Main.gLogger.WriteException(ex, "ShowFiles", "OpenDictationFile")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the active sound file only when it exists on disk; a shell failure is logged and shown
    ''' in the status bar.
    ''' </summary>
    Private Sub OpenSoundFile()
        Dim oHiddenFileSound As HiddenFileSound

        If grdSound.Rows.Count = 0 Then
            mStatus.WarningMsg("There are no sound files to open.")
            Exit Sub
        End If
        oHiddenFileSound = CType(grdSound.ActiveRow.ListObject, HiddenFileSound)
        Try
            If IO.File.Exists(oHiddenFileSound.File) Then
                Call Process.Start(oHiddenFileSound.File)
            Else
                mStatus.ErrorMsg("That sound file was not found.")
            End If
        Catch ex As Exception
            mStatus.ErrorMsg("There was a problem showing that sound file.")
            Main.gLogger.WriteException(ex, "ShowFiles", "OpenSoundFile")
        End Try

    End Sub

    ''' <summary>
    ''' Copies the active sound row's full path, and a clipboard failure is logged and reported
    ''' instead of propagating.
    ''' </summary>
    Private Sub CopyAudioFilePathToClipboard()
        Dim oHiddenFileSound As HiddenFileSound

        If grdSound.Rows.Count = 0 Then
            mStatus.WarningMsg("There are no sound files to copy the path.")
            Exit Sub
        End If
        oHiddenFileSound = CType(grdSound.ActiveRow.ListObject, HiddenFileSound)
        Try
            Clipboard.SetText(oHiddenFileSound.File)
            mStatus.GoodMsg("Copied " & oHiddenFileSound.File & " to the clipboard", "Msg")
        Catch ex As Exception
            mStatus.ErrorMsg("There was a problem copying that sound file path.")
            Main.gLogger.WriteException(ex, "ShowFiles", "CopyAudioFilePathToClipboard")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the active presented document only when it exists on disk, following the same pattern
    ''' as the sound file handler.
    ''' </summary>
    Private Sub OpenPresentFile()
        Dim oHiddenFile As HiddenFile

        If grdPresented.Rows.Count = 0 Then
            mStatus.WarningMsg("There are no presented files to open.")
            Exit Sub
        End If
        oHiddenFile = CType(grdPresented.ActiveRow.ListObject, HiddenFile)
        Try
            If IO.File.Exists(oHiddenFile.File) Then
                Call Process.Start(oHiddenFile.File)
            Else
                mStatus.ErrorMsg("That presented file was not found.")
            End If
        Catch ex As Exception
            mStatus.ErrorMsg("There was a problem showing that present file.")
            Main.gLogger.WriteException(ex, "ShowFiles", "OpenPresentedFile")
        End Try

    End Sub

    ''' <summary>
    ''' Packaging is done by Utils.GatherLogs with this form, msPath and mZip. Completion then
    ''' arrives through WndProc at AfterZip, where mfPackageStreamFiles decides the branch. The
    ''' cursor is restored here as well.
    ''' </summary>
    Private Sub GatherLogs()
        Try
            mStatus.Reset()
            mfPackageStreamFiles = False
            Call Utils.GatherLogs(Me, msPath, gProduct.FileApplicationINI, gProduct.FileLog, mZip)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "ShowFiles", "GatherLogs")

            mStatus.ErrorMsg("There was a problem gathering logs.")
        End Try
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The other log files are deleted only after gLogger.Delete returns True. Garrozo.log is
    ''' removed from both the data root and the product data folder. The wait cursor is restored
    ''' after success or a caught failure.
    ''' </summary>
    Private Sub DeleteLog()
        Dim sPath As String
        Cursor = Cursors.WaitCursor

        Try
            sPath = Main.DataPathRoot()
            If Main.gLogger.Delete() Then
                Utils.SafeDelete(sPath & "SpeechEngineSDK.log")
                Utils.SafeDelete(sPath & "Utterance.log")
                Utils.SafeDelete(sPath & "SCVideoCapture.log")
                Utils.SafeDelete(sPath & "SCATBoot.log")
                Utils.SafeDelete(sPath & "VideoCaptureControl.log")
                Utils.SafeDelete(sPath & "Recorder.log")
                Utils.SafeDelete(sPath & "Capture.log")
                Utils.SafeDelete(sPath & "Garrozo.log")
                Utils.SafeDelete(gProduct.PathData & "Garrozo.log")
                mStatus.AttentionMsg("Deleted log files.")
            Else
                mStatus.WarningMsg("There was a problem deleting the log files.")
            End If
        Catch Ex As Exception
            Main.gLogger.WriteException(Ex, "ShowFiles", "DeleteLog")
            mStatus.ErrorMsg("There was a problem deleting the log files.")
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves the three splitter positions into gOptions so that ShowFiles_Load can restore them
    ''' next time.
    ''' </summary>
    Private Sub ShowFiles_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Main.gOptions.ShowFilesSplitterPosition1 = splitter1.SplitPosition
        Main.gOptions.ShowFilesSplitterPosition2 = splitter2.SplitPosition
        Main.gOptions.ShowFilesSplitterPosition3 = splitter3.SplitPosition

    End Sub

    ''' <summary>
    ''' Deletes one file, chosen by which grid has a selected row, testing general files,
    ''' dictations, sound files, then presented documents; the first grid with a selection wins.
    ''' General files are refused. After confirmation the file is removed from disk first, then from
    ''' the job's hidden or current lists, and Gather rebuilds the screen. Cancelling clears the
    ''' status message.
    ''' </summary>
    Private Sub DeleteSelectedFile()
        Dim oSound As HiddenFileSound, sMsg As String, oFile As HiddenFile
        Dim fFileIndex As Boolean
        Dim oDictation As HiddenDictation

        Try
            If grdShowFiles.Selected.Rows.Count > 0 Then
                ' No general files can be deleted
                mStatus.WarningMsg("General Job Files may not be deleted from this screen.")
            ElseIf grdDictation.Selected.Rows.Count > 0 Then
                ' Dictation is selected
                oDictation = CType(grdDictation.Selected.Rows(0).ListObject, HiddenDictation)
                mStatus.GoodMsg("The following dictation will be deleted: " & oDictation.Time, "Msg")
                If MsgBox("The following dictation will be deleted: " & oDictation.Time & ".  Are you sure you want to delete it?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question, "Delete This Dictation?") = MsgBoxResult.OK Then
                    oDictation.Delete()
                    If oDictation.Hidden = "Yes" Then
                        Call RemoveFromHiddenFiles(oDictation)
                    Else
                        Call RemoveFromCurrentFiles(oDictation)
                    End If
                    Call Gather()
                Else
                    mStatus.Reset()
                End If
            ElseIf grdSound.Selected.Rows.Count > 0 Then
                ' Sound file is selected
                oSound = CType(grdSound.Selected.Rows(0).ListObject, HiddenFileSound)
                sMsg = "The following sound file will be deleted: " & oSound.NameWithExtension & ", " & oSound.Description & ".  "
                mStatus.GoodMsg(sMsg, "Msg")
                If MsgBox(sMsg & "Are you sure you want to delete it?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question, "Delete This Sound File?") = MsgBoxResult.OK Then
                    Call SafeDelete(oSound.File)
                    If oSound.Hidden = "Yes" Then
                        Call RemoveFromHiddenSoundFiles(oSound)
                    Else
                        Call RemoveFromCurrentSoundFiles(oSound)
                    End If
                    Call Gather()
                Else
                    mStatus.Reset()
                End If
            ElseIf grdPresented.Selected.Rows.Count > 0 Then
                ' Present file is selected
                oFile = CType(grdPresented.Selected.Rows(0).ListObject, HiddenFile)
                sMsg = "The following present file will be deleted: " & oFile.NameWithExtension & ", " & oFile.Created & ".  "
                mStatus.GoodMsg(sMsg, "Msg")
                If MsgBox(sMsg & "Are you sure you want to delete it?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question, "Delete This Present File?") = MsgBoxResult.OK Then
                    Call SafeDelete(oFile.File)
                    If oFile.Hidden = "Yes" Then
                        With mJob
                            ' Uses the same shift-down removal as the other hidden lists. Entries
                            ' after the match move down one slot, the guard keeps index + 1 inside
                            ' the list, and the count drops only when a match was found.
                            For iIndex As Integer = 0 To .HiddenPresentFileCount - 1
                                If oFile.File.ToUpper = .HiddenPresentFile(iIndex).ToUpper Then
                                    fFileIndex = True
                                End If
                                If fFileIndex AndAlso iIndex < .HiddenPresentFileCount - 1 Then
                                    .HiddenPresentFile(iIndex) = .HiddenPresentFile(iIndex + 1)
                                End If
                            Next
                            If fFileIndex Then
                                .HiddenPresentFileCount -= 1
                            End If
                        End With
                    Else
                        ' A shown presented file is cleared from the job when its path matches
                        ' PresentFile case-insensitively, and that also marks the job as not
                        ' presented.
                        If mJob.PresentFile.ToUpper = oFile.File.ToUpper Then
                            mJob.PresentFile = ""
                            mJob.Presented = False
                        End If
                    End If
                    Call Gather()
                Else
                    mStatus.Reset()
                End If
            Else
                mStatus.WarningMsg("Please select a file to delete.")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DeleteSelectedFiles", "ShowFiles")
            mStatus.ErrorMsg("There was a problem deleting that file.")
        End Try

    End Sub


    ''' <summary>
    ''' Removes the hidden dictation whose rich text, voice data and stream paths all match
    ''' case-insensitively, shifting each later entry down across all five parallel lists. Example:
    ''' three entries with the second matching: slot 1 takes slot 2, slot 2 is last and left alone,
    ''' and the count drops to 2. No match leaves the job unchanged.
    ''' </summary>
    Private Sub RemoveFromHiddenFiles(ByVal oDictation As HiddenDictation)
        Dim f As Boolean

        With mJob
            For i As Integer = 0 To .HiddenRichTextFileCount - 1
                If .HiddenRichTextFile(i).ToUpper = oDictation.RichTextFile.ToUpper _
                        AndAlso .HiddenVoiceDataFile(i).ToUpper = oDictation.VoiceDataFile.ToUpper _
                        AndAlso .HiddenStreamFile(i).ToUpper = oDictation.StreamFile.ToUpper Then
                    f = True
                End If
                If f AndAlso i < .HiddenRichTextFileCount - 1 Then
                    .HiddenASWordListFile(i) = .HiddenASWordListFile(i + 1)
                    .HiddenVoiceDataFile(i) = .HiddenVoiceDataFile(i + 1)
                    .HiddenStreamFile(i) = .HiddenStreamFile(i + 1)
                    .HiddenRichTextFile(i) = .HiddenRichTextFile(i + 1)
                    .HiddenRichTextFileTime(i) = .HiddenRichTextFileTime(i + 1)
                End If
            Next i
            If f Then
                .HiddenRichTextFileCount -= 1
            End If
        End With

    End Sub

    ''' <summary>
    ''' Compares the deleted dictation's rich text, stream and voice data paths with the job's
    ''' current ones, case-insensitively. On each match it clears the job's rich text, stream and AS
    ''' word list path respectively.
    ''' </summary>
    Private Sub RemoveFromCurrentFiles(ByVal oDictation As HiddenDictation)
        With mJob
            If oDictation.RichTextFile.ToUpper = .RichTextFile.ToUpper Then
                .RichTextFile = ""
            End If
            If oDictation.StreamFile.ToUpper = .StreamFile.ToUpper Then
                .StreamFile = ""
            End If
            If oDictation.VoiceDataFile.ToUpper = .VoiceDataFile.ToUpper Then
                .ASWordListFile = ""
            End If
        End With

    End Sub

    ''' <summary>
    ''' Removes the matching hidden sound path with the same shift-down pattern, lowering
    ''' HiddenSoundFileCount by one when a match was found.
    ''' </summary>
    Private Sub RemoveFromHiddenSoundFiles(ByVal oSoundFile As HiddenFileSound)
        Dim fFileIndex As Boolean

        With mJob
            For iIndex As Integer = 0 To .HiddenSoundFileCount - 1
                If .HiddenSoundFile(iIndex).ToUpper = oSoundFile.File.ToUpper Then
                    fFileIndex = True
                End If
                If fFileIndex AndAlso iIndex < .HiddenSoundFileCount - 1 Then
                    .HiddenSoundFile(iIndex) = .HiddenSoundFile(iIndex + 1)
                    .HiddenSoundFileDescription(iIndex) = .HiddenSoundFileDescription(iIndex + 1)
                    .HiddenSoundFileFormat(iIndex) = .HiddenSoundFileFormat(iIndex + 1)
                End If
            Next
            If fFileIndex Then
                .HiddenSoundFileCount -= 1
            End If
        End With

    End Sub

    ''' <summary>
    ''' Searches the wave tracks first, shifting the path, format, track name, mirror and display
    ''' flags of each later track down. If no track matches, the acquired files are searched the
    ''' same way. A path in neither list leaves the job unchanged. Example: tracks [W1,W2,W3];
    ''' deleting W1 gives [W2,W3] and a count of 2.
    ''' </summary>
    Private Sub RemoveFromCurrentSoundFiles(ByVal oSoundFile As HiddenFileSound)
        Dim fFileIndex As Boolean

        Try

            With mJob
                Dim i As Integer
                For i = 0 To .WaveFileCount - 1
                    If .WaveFile(i).ToUpper = oSoundFile.File.ToUpper Then
                        fFileIndex = True
                    End If
                    If fFileIndex AndAlso i < .WaveFileCount - 1 Then
                        .WaveFile(i) = .WaveFile(i + 1)
                        .WaveFormat(i) = .WaveFormat(i + 1)
                        .TrackName(i) = .TrackName(i + 1)
                        .WaveFileMirror(i) = .WaveFileMirror(i + 1)
                        .WaveFileMirrorFormat(i) = .WaveFileMirrorFormat(i + 1)
                        .DisplayLeft(i) = .DisplayLeft(i + 1)
                        .DisplayRight(i) = .DisplayRight(i + 1)
                    End If
                Next
                If fFileIndex Then
                    .WaveFileCount -= 1
                Else
                    For i = 0 To .AcquiredFileCount - 1
                        If .AcquiredFile(i).ToUpper = oSoundFile.File.ToUpper Then
                            fFileIndex = True
                        End If
                        If fFileIndex AndAlso i < .AcquiredFileCount - 1 Then
                            .AcquiredFile(i) = .AcquiredFile(i + 1)
                        End If
                    Next
                    If fFileIndex Then
                        .AcquiredFileCount -= 1
                    End If
                End If
            End With
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "ShowFiles", "RemoveFromCurrentFiles-SoundFile")
            mStatus.ErrorMsg("There was a problem removing that sound file from current files.")
        End Try

    End Sub


    ''' <summary>
    ''' After confirmation, deletes the AS word list and voice data files of the selected dictation,
    ''' provided VoiceDataFileExists is "Yes". For a hidden dictation, the first entry with a
    ''' matching voice data path has both files deleted and both paths cleared, and the entry itself
    ''' is kept. For the current dictation both files are deleted, the event is logged and the AS
    ''' word list path is then cleared.
    ''' </summary>
    Private Sub DeleteVoiceData()
        Dim oDictation As HiddenDictation

        Try
            If grdDictation.Selected.Rows.Count > 0 Then
                ' Dictation is selected
                oDictation = CType(grdDictation.Selected.Rows(0).ListObject, HiddenDictation)
                If oDictation.VoiceDataFileExists = "Yes" Then
                    mStatus.WarningMsg("Are you sure you want to delete the voice data for this dictation?")
                    If MsgBox("Are you sure you want to delete the voice data for this dictation?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question, "Delete Voice Data?") = MsgBoxResult.OK Then
                        If oDictation.Hidden = "Yes" Then
                            With mJob
                                For iIndex As Integer = 0 To .HiddenRichTextFileCount - 1
                                    If .HiddenVoiceDataFile(iIndex).ToUpper = oDictation.VoiceDataFile.ToUpper Then
                                        Call Utils.SafeDelete(.HiddenVoiceDataFile(iIndex))
                                        Call Utils.SafeDelete(.HiddenASWordListFile(iIndex))
                                        .HiddenVoiceDataFile(iIndex) = ""
                                        .HiddenASWordListFile(iIndex) = ""
                                        Exit For
                                    End If
                                Next
                            End With
                        Else
                            Call Utils.SafeDelete(mJob.ASWordListFile)
                            Call Utils.SafeDelete(mJob.VoiceDataFile)
                            Main.gLogger.WriteForJob(mJob, "Deleted Voice Data: " & mJob.ASWordListFile, False)
                            mJob.ASWordListFile = ""
                        End If
                        Call Gather()
                    Else
                        mStatus.Reset()
                    End If
                Else
                    mStatus.WarningMsg("This dictation does not have Voice Data or the file was not found.")
                End If
            Else
                mStatus.WarningMsg("Please select the dictation to delete voice data.")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "ShowFiles", "DeleteVoiceData")
            mStatus.ErrorMsg("There was a problem deleting the voice data.")
        End Try

    End Sub

    ''' <summary>
    ''' Collects each reason the current dictation lacks voice correction support: UseStream off, or
    ''' an AS word list or voice data path that is unset or missing on disk.
    ''' </summary>
    Private Sub StatusReport()
        Try
            Dim sMessage As String = ""
            If Not mJob.UseStream Then
                sMessage &= "Voice Correction is disabled for this job." & vbCrLf
            End If

            If mJob.ASWordListFile.Length > 0 Then
                If Not IO.File.Exists(mJob.ASWordListFile) Then
                    sMessage &= "The following file does not exist: " & mJob.ASWordListFile & vbCrLf
                End If
            Else
                sMessage &= "AS Word List File is not set." & vbCrLf
            End If
            If mJob.VoiceDataFile.Length > 0 Then
                If Not IO.File.Exists(mJob.VoiceDataFile) Then
                    sMessage &= "The following file does not exist: " & mJob.VoiceDataFile & vbCrLf
                End If
            Else
                sMessage &= "Voice Data File is not set." & vbCrLf
            End If
            ' An empty message means none of the checks above failed, so the job is reported as
            ' supporting voice correction.
            If (sMessage.Length = 0) Then
                MsgBox("This job appears to support voice correction.", MsgBoxStyle.Information, "Voice Correction Is Supported")
            Else
                MsgBox(sMessage, MsgBoxStyle.Information, "Voice Correction Is NOT Supported")
            End If
        Catch Ex As Exception
            Main.gLogger.WriteException(Ex, "ShowFiles", "StatusReport")
        End Try
    End Sub

    ''' <summary>
    ''' Marks a "Yes" in the Compressed and Hidden columns of each sound row as white text on red.
    ''' </summary>
    Private Sub grdSound_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdSound.InitializeRow
        If e.Row.Cells("Compressed").Text = "Yes" Then
            e.Row.Cells("Compressed").Appearance.BackColor = Color.Red
            e.Row.Cells("Compressed").Appearance.ForeColor = Color.White
        End If
        If e.Row.Cells("Hidden").Text = "Yes" Then
            e.Row.Cells("Hidden").Appearance.BackColor = Color.Red
            e.Row.Cells("Hidden").Appearance.ForeColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Marks hidden dictation rows as white text on red.
    ''' </summary>
    Private Sub grdDictation_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdDictation.InitializeRow
        If e.Row.Cells("Hidden").Text = "Yes" Then
            e.Row.Cells("Hidden").Appearance.BackColor = Color.Red
            e.Row.Cells("Hidden").Appearance.ForeColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Hides this form while the modal WaveRepair dialog runs on the job file, then rebuilds only
    ''' the sound grid, which replaces mJob with a new Job from the job file path. The form is shown
    ''' again even when the dialog throws.
    ''' </summary>
    Private Sub RepairWaveFile()
        Dim oForm As WaveRepair

        Try
            Me.Hide()
            oForm = New WaveRepair(mJob.file)
            oForm.ShowDialog(Me)
            Call LoadSoundFiles()
        Catch E As Exception
            Main.gLogger.WriteException(E, "ShowFiles", "RepairWaveFile")
        End Try
        Me.Show()
    End Sub

End Class
