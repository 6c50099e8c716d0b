Imports System.Windows.Forms

''' <summary>
''' The form keeps one job's package choices in memory: the constructor loads the job and finds the
''' drives, Load fills both grids and shows the sizes, grid edits update the required size, and
''' btnCreate runs CreateMedia. CreateMedia stages everything in gProduct.PathTemp, then either
''' burns that folder through mBurner or copies it to a folder together with the setup files.
''' </summary>
Public Class ClientMediaCreator

    Private mJob As Job
    Private mStyle As Style
    Private mDisplaySet As DisplaySet

    ''' <summary>
    ''' Declared WithEvents so that the mBurner_ handlers below receive its progress, message and
    ''' completion events during a burn.
    ''' </summary>
    Private WithEvents mBurner As Burner
    ''' <summary>
    ''' Wraps the Status bar. Every message and size panel on the form is updated through it, so it
    ''' must exist before any handler that reports runs.
    ''' </summary>
    Private mStatus As StatusWrapper

    Private msTextSource() As String = {"Scope", "Present"}
    ''' <summary>
    ''' Backing array for grdAudio, grown one slot at a time by AddAudioElement. Nothing means no
    ''' entries yet, and every loop over it checks for that first.
    ''' </summary>
    Private mMediaAudio() As ClientFile
    ''' <summary>
    ''' Backing array for grdOtherFiles, kept the same way as mMediaAudio through AddOtherElement.
    ''' </summary>
    Private mMediaOther() As ClientFile
    Private mlTotalSize As Long
    ''' <summary>
    ''' Path of the job file passed to the constructor. MoveToDestination copies it in as CM.JOB and
    ''' uses its name for the output folder.
    ''' </summary>
    Private jobfile As String

    Private mlAvailableSize As Long
    ''' <summary>
    ''' mfCancel is set by btnCancel_Click and read by mBurner_BurnComplete to report a canceled
    ''' burn rather than a result. msCDDVD is handed to Utils.PrepareComboCDDVD with the CD/DVD
    ''' combo.
    ''' </summary>
    Private mfCancel As Boolean, msCDDVD() As String
    ''' <summary>
    ''' Required size in KB, including 1000 KB of slack. SetSelectedSize rebuilds it and
    ''' GetMediaSize compares it with the available space.
    ''' </summary>
    Private mlSelectedSize As Long
    Dim mWaveUtil As New WaveUtility

    ''' <summary>
    ''' Set by GenerateTextPdf only when the presented file is already a PDF. While it is Nothing,
    ''' CopyEverything copies the presented file as RTF instead.
    ''' </summary>
    Private msPdfFile As String
    ''' <summary>
    ''' Failure flag for the current creation. CreateMedia clears it, Burn or MoveToDestination set
    ''' it, and mBurner_BurnComplete reads it.
    ''' </summary>
    Private mfError As Boolean
    ''' <summary>
    ''' Set only at the end of the constructor. SetSelectedSize does nothing until it is True.
    ''' </summary>
    Private mfLoaded As Boolean

    Public Sub New(ByVal sFile As String)

        MyBase.New()

        InitializeComponent()
        ' txtWords2 sits on the form itself, not on a tab page, so it is pushed behind the tab
        ' control and the other controls.
        txtWords2.SendToBack()
        Dim msgWait As Message = Nothing
        ' Stored before the Try so the path is kept even if loading the job throws.
        jobfile = sFile
        Try

            ' Load the Job.
            mJob = New Job(sFile)
            ' Check if job is presented.
            If Not (mJob.Presented) Then
                ' An unpresented job has no transcript to package. The constructor exits before
                ' mStyle, mStatus, mBurner and mfLoaded are set, and Load then closes the form.
                MsgBox("Present this job before creating Client Media.", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' Load the Style.
            mStyle = New Style(mJob.StyleFile)

            ' Load the Display Set.
            mDisplaySet = New DisplaySet(mJob.DisplaySetFile)

            'set up the status wrapper
            mStatus = New StatusWrapper(Status)

            'put up a message during drive setup - sometimes it takes a while,
            'so let the user know what is going on.
            msgWait = New Message
            ' Drive detection in the burner constructor below can be slow, so a separate Message
            ' window is shown first.
            msgWait.MessageText = "Getting Drive Information, Please Wait..."

            ' Show, BringToFront and Refresh together make the window paint now, since the
            ' constructor holds the UI thread until drive setup ends.
            msgWait.Show()
            msgWait.BringToFront()
            msgWait.Refresh()

            ' The burner receives the form's timerOneShot. Creating it is the step the wait
            ' message covers.
            mBurner = New BurnerWindows(timerOneShot)

            ' Set the default destination to the first available drive.
            If mBurner.FoundDrive Then
                ' With a burner drive found, the destination defaults to that drive's root, so
                ' CreateMedia will select it and burn.
                txtDestination.Text = mBurner.FirstDrive
            Else
                ' If we did not find a drive then set the default destination to the desktop.
                Dim sDesktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                ' The desktop path gets a trailing separator so it takes the same form as a drive
                ' root.
                txtDestination.Text = AddTrailingSlash(sDesktop)
            End If

            ' Sets up the CD/DVD choice from whether the burner reports DVD support.
            Utils.PrepareComboCDDVD(mBurner.SupportsDVD(), msCDDVD, cboCDDVD, lblCDDVD)

            ' From here on, SetSelectedSize will run when asked.
            mfLoaded = True

        Catch oEx As Exception
            ' Errors here are logged and leave mfLoaded False, so Load closes the form.
            gLogger.WriteException(oEx, "ClientMediaCreator", "New")
            MsgBox("There was a problem loading Create Client Media.", MsgBoxStyle.Exclamation)
        End Try

        ' The wait window is closed after the Try, so it also closes when loading failed partway.
        If (msgWait IsNot Nothing) Then
            msgWait.Close()
        End If

    End Sub

    ''' <summary>
    ''' Appends one entry by growing the array by one slot. Nothing becomes a one-slot array;
    ''' otherwise ReDim Preserve to the current length adds one, e.g. length 3 becomes indices 0..3
    ''' and the new file goes in at 3.
    ''' </summary>
    Private Sub AddAudioElement(ByVal clientFile As ClientFile)
        Try
            If mMediaAudio Is Nothing Then
                ' ReDim x(0) creates one element, index 0, ready for the first file.
                ReDim mMediaAudio(0)
            Else
                ' GetLength(0) used as the new upper bound is one more than the old upper bound.
                ' Preserve keeps the entries already there.
                ReDim Preserve mMediaAudio(mMediaAudio.GetLength(0))
            End If
            ' The new slot is always the last one, so entries keep the order they were added in.
            mMediaAudio(mMediaAudio.GetUpperBound(0)) = clientFile
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "AddAudioElement")
        End Try
    End Sub

    ' Adds a media item to the list of media.
    Private Sub AddOtherElement(ByVal clientFile As ClientFile)
        Try
            If mMediaOther Is Nothing Then
                ReDim mMediaOther(0)
            Else
                ReDim Preserve mMediaOther(mMediaOther.GetLength(0))
            End If
            mMediaOther(mMediaOther.GetUpperBound(0)) = clientFile
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "AddOtherElement")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the audio list from the job's wave tracks and acquired files, then binds it. It
    ''' appends to whatever mMediaAudio already holds and is called once, from Load.
    ''' </summary>
    Private Sub PopulateAudio()
        Try
            ' The grid is unbound while the array is resized, then rebound below so it picks up
            ' the new array.
            grdAudio.DataSource = Nothing
            Dim i As Integer

            For i = 0 To mJob.WaveFileCount - 1
                ' A stereo track becomes two entries that share the same source file. Each gets a
                ' channel name from MultiTrackRecorder, and the two Boolean flags are reversed
                ' between them.
                If (mJob.IsStereo(i)) Then
                    'convert to mono
                    AddAudioElement(New ClientFile(mJob.WaveFile(i), MultiTrackRecorder.FirstChannel(mJob.TrackName(i), False), True, False, mJob.WaveFormat(i)))
                    AddAudioElement(New ClientFile(mJob.WaveFile(i), MultiTrackRecorder.SecondChannel(mJob.TrackName(i), False), False, True, mJob.WaveFormat(i)))
                Else
                    ' A mono track becomes a single entry under its track name.
                    AddAudioElement(New ClientFile(mJob.WaveFile(i), mJob.TrackName(i), True, False, mJob.WaveFormat(i)))
                End If
            Next

            For i = 0 To mJob.AcquiredFileCount - 1
                ' Acquired files are labelled by their index, e.g. "Acquired File 0". They have
                ' both flags True and no wave format.
                AddAudioElement(New ClientFile(mJob.AcquiredFile(i), "Acquired File " & i.ToString, True, True, ""))
            Next

            grdAudio.DataSource = mMediaAudio
            grdAudio.DataBind()
            ' Applied after DataBind, so the grid's bound columns exist when SetNullable runs.
            SetNullable(grdAudio)
        Catch ex As Exception
            gLogger.WriteException(ex, Me.ToString, "PopulateAudio")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the other-files list from the job's other files, then adds three optional documents
    ''' only when they exist on disk.
    ''' </summary>
    Private Sub PopulateOtherFiles()
        Try
            grdOtherFiles.DataSource = Nothing
            Dim i As Integer

            For i = 0 To mJob.OtherFileCount - 1
                ' The description is the bare file name in upper case, e.g. C:\Jobs\exhibit a.doc
                ' shows as EXHIBIT A.DOC.
                AddOtherElement(New ClientFile(mJob.OtherFile(i), System.IO.Path.GetFileName(mJob.OtherFile(i)).ToUpper(), False, False, ""))
            Next

            If System.IO.File.Exists(mJob.PrintableIndexFile) Then
                AddOtherElement(New ClientFile(mJob.PrintableIndexFile, "Printable Index", False, False, ""))
            End If

            ' If a bookmarked pdf file exists, add it to the list.
            If System.IO.File.Exists(mJob.BookmarkedFile) Then
                AddOtherElement(New ClientFile(mJob.BookmarkedFile, "Bookmarked PDF", False, False, ""))
            End If

            ' If a condensed pdf file exists, add it to the list.
            If System.IO.File.Exists(mJob.CondensedFile) Then
                AddOtherElement(New ClientFile(mJob.CondensedFile, "Condensed PDF", False, False, ""))
            End If

            grdOtherFiles.DataSource = mMediaOther
            grdOtherFiles.DataBind()
            SetNullable(grdOtherFiles)
        Catch ex As Exception
            ' The log entry is tagged PopulateAudio, so look for that name when tracing failures
            ' here.
            gLogger.WriteException(ex, Me.ToString, "PopulateAudio")
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: both grids are filled before SetSelectedSize sums their selections, and
    ''' GetMediaSize then shows required against available space.
    ''' </summary>
    Private Sub ClientMediaCreator_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Not (mfLoaded) Then
            Me.Close()
            Exit Sub
        End If
        Try
            ' Load the title (using job title by default).
            txtTitle.Text = mJob.Title

            ' Row colours are set before PopulateAudio binds, so the first paint already uses the
            ' application palette.
            grdAudio.DisplayLayout.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
            grdAudio.DisplayLayout.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
            PopulateAudio()
            grdOtherFiles.DisplayLayout.Override.RowAppearance.BackColor = gAppAppearance.ColorHistory1
            grdOtherFiles.DisplayLayout.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorHistory2
            PopulateOtherFiles()
            ' Computes the initial required size from the rows marked Use when the lists were
            ' built.
            SetSelectedSize()
            UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, True, cboCDDVD, False, False)
            ' Opens on the General tab with the title focused, whatever tab the designer left
            ' selected.
            UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(0)
            txtTitle.Select()
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "Load")
            mStatus.ErrorMsg("There was a problem loading Create Client Media.")
        End Try
    End Sub

    ''' <summary>
    ''' Only replaces the destination when the folder dialog returns True. The change then triggers
    ''' txtDestination_ValueChanged to recompute space.
    ''' </summary>
    Private Sub btnBrowseDest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowseDest.Click

        Try
            Dim sDestination As String = Nothing

            'Folder Chooser
            If (BrowseForFolder(Me, sDestination) = True) Then
                txtDestination.Text = sDestination
            End If
        Catch ex As Exception
            ' The log entry carries the name ClientMediaCreator_Closing rather than this handler's
            ' name.
            gLogger.WriteException(ex, "ClientMediaCreator", "ClientMediaCreator_Closing")
            mStatus.ErrorMsg("There was a problem browsing for the destination.")
        End Try

    End Sub

    Private Sub mBurner_PreparingBurn(ByVal iSecondsRemaining As Integer) Handles mBurner.PreparingBurn
        ' Countdown before the burn starts, shown through mStatus under the Progress key.
        mStatus.PreparingBurn(iSecondsRemaining, "Progress")
    End Sub

    Private Sub mBurner_ClosingDisc(ByVal iSecondsRemaining As Integer) Handles mBurner.ClosingDisc
        mStatus.ClosingDisc(iSecondsRemaining)
    End Sub

    ' Handles cancel button
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Try
            mfCancel = True

            With mBurner
                ' During a burn this only asks the burner to cancel. The form stays open until
                ' BurnComplete.
                If (.IsBurning) Then
                    mStatus.AttentionMsg("Canceling. This may take a few minutes.")
                    .Cancel()
                ElseIf (btnCancel.Text = "Close") Then
                    ' Not burning and the user clicks the Close button, close the form.
                    Me.Cursor = Cursors.WaitCursor
                    Me.Close()
                    Exit Sub
                End If
            End With
            ' Reached only when no burn was running and the button did not read Close.
            mBurner.Reset()
        Catch ex As Exception
            gLogger.WriteException(ex, "CreateClientMedia", "Cancel")
            ' If canceling throws, the form closes regardless so no half-cancelled state remains
            ' open.
            mStatus.ErrorMsg("There was a problem canceling, Create Client Media will close.")
            Me.Close()
        End Try

    End Sub

    ' Sets the display variables for checking available disc space.
    Private Sub txtDestination_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDestination.ValueChanged
        ' Visible is False while the constructor sets the default destination, so space is not
        ' computed before the form is shown. Load does that explicitly.
        If (txtDestination.Visible) Then
            mStatus.Reset()
            UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, True, cboCDDVD, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Runs when a burn finishes. Checks are in priority order: cancel first, then success when the
    ''' event, the burner and mfError all report no error, then the event's error.
    ''' </summary>
    Private Sub mBurner_BurnComplete(ByVal fError As Boolean) Handles mBurner.BurnComplete

        Try
            btnCancel.Text = "Close"

            ' Hides the progress panel, which the designer creates hidden.
            Status.Panels("ProgressMajor").Visible = False

            If (mfCancel) Then
                mStatus.GoodMsg("Operation was canceled.", "Msg")
            ElseIf ((Not fError) AndAlso (Not mBurner.IsError) AndAlso (Not mfError)) Then
                mStatus.AttentionMsg("Burn Complete.")
                MsgBox("The burn was successful.", MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, "Burn Successful")
            ElseIf (fError) Then
                mStatus.ErrorMsg("There was a problem with that burn.")
                MsgBox("There was a problem with that burn.", MsgBoxStyle.Exclamation, "Problem With Burn")
            Else
                ' Reached when fError is False but mBurner.IsError or mfError is True.
                mStatus.ErrorMsg("There was a problem with that burn.")
                MsgBox("There was a problem with that burn.", MsgBoxStyle.Exclamation, "Problem With Burn")
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "BurnComplete")
            mStatus.WarningMsg("There was a problem when this burn completed.")
        End Try

    End Sub

    Private Sub mBurner_Progress(ByVal iPercent As Integer) Handles mBurner.Progress
        ' Burner percentages go straight into the ProgressMajor panel's bar.
        Status.Panels("ProgressMajor").ProgressBarInfo.Value = iPercent
    End Sub

    Private Sub mBurner_GoodMessage(ByVal sMessage As String) Handles mBurner.GoodMessage
        mStatus.GoodMsg(sMessage, "Msg")
    End Sub

    Private Sub mBurner_ErrorMessage(ByVal sMessage As String) Handles mBurner.ErrorMessage
        mStatus.ErrorMsg(sMessage)
    End Sub

    Private Sub mBurner_WarningMessage(ByVal sMessage As String) Handles mBurner.WarningMessage
        mStatus.WarningMsg(sMessage)
    End Sub

    Private Sub cboCDDVD_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCDDVD.InitializeLayout
        ' The combo shows a single list of choices, so its column header is hidden.
        e.Layout.Bands(0).ColHeadersVisible = False
    End Sub

    Private Sub cboCDDVD_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCDDVD.ValueChanged
        If (cboCDDVD.Visible) Then
            ' Passes whether a selected size has been computed yet (mlSelectedSize is non-zero) in
            ' place of the fixed True the other calls use.
            UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, mlSelectedSize <> 0, cboCDDVD, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Keys match the ButtonTool keys built in InitializeComponent. The status bar is cleared
    ''' before each tool runs.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            mStatus.Reset()

            Select Case e.Tool.Key
                Case "Recalculate Free Space"
                    ' Wait cursor while free space is measured, which can take a while on optical
                    ' drives.
                    Me.Cursor = Cursors.WaitCursor
                    UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, True, cboCDDVD, False, False)
                    Me.Cursor = Cursors.Default
                Case "Add Audio"
                    AddFile(True)
                Case "Start Audio"
                    StartFile(grdAudio)
                Case "Add Other File"
                    AddFile(False)
                Case "Start Other File"
                    StartFile(grdOtherFiles)
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "ToolClick")
            mStatus.WarningMsg("There was a problem executing that function.")
        End Try
    End Sub

    ''' <summary>
    ''' The columns come from ClientFile's properties. All but Use (captioned Include?), Description
    ''' and any column not listed here are hidden.
    ''' </summary>
    Private Sub grdAudio_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdAudio.InitializeLayout
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand

        Try
            band = e.Layout.Bands(0)
            band.Columns("Size").Hidden = True
            band.Columns("NameOnly").Hidden = True
            band.Columns("File").Hidden = True
            band.Columns("ChannelRight").Hidden = True
            band.Columns("ChannelLeft").Hidden = True
            band.Columns("Created").Hidden = True
            band.Columns("Modified").Hidden = True
            band.Columns("NameWithExtension").Hidden = True
            band.Columns("Use").Header.Caption = "Include?"
            band.Columns("Description").Width = 364
            band.Columns("Format").Hidden = True
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "grdAudio_InitializeLayout")
            mStatus.ErrorMsg("There was a problem displaying the audio files.")
        End Try

    End Sub
    ''' <summary>
    ''' Same hidden columns as grdAudio_InitializeLayout, with a narrower Description column for
    ''' document names.
    ''' </summary>
    Private Sub grdOtherFiles_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdOtherFiles.InitializeLayout
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand

        Try
            band = e.Layout.Bands(0)
            band.Columns("Size").Hidden = True
            band.Columns("NameOnly").Hidden = True
            band.Columns("File").Hidden = True
            band.Columns("ChannelRight").Hidden = True
            band.Columns("ChannelLeft").Hidden = True
            band.Columns("Created").Hidden = True
            band.Columns("Modified").Hidden = True
            band.Columns("NameWithExtension").Hidden = True
            band.Columns("Use").Header.Caption = "Include?"
            band.Columns("Description").Width = 139
            band.Columns("Format").Hidden = True
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "grdOtherFiles_InitializeLayout")
            mStatus.ErrorMsg("There was a problem displaying the other files.")
        End Try

    End Sub

    ''' <summary>
    ''' Switches to the matching tab first so the user sees where new files appear. Files added here
    ''' start as included.
    ''' </summary>
    Private Sub AddFile(ByVal fIsAudio As Boolean)
        Try
            If (fIsAudio) Then
                If (UltraTabControl1.SelectedTab.Key <> "Audio") Then
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs("Audio")
                End If
            Else
                If (UltraTabControl1.SelectedTab.Key <> "Other Items") Then
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs("Other Items")
                End If
            End If

            ' Filled by the browse helper only when it returns True.
            Dim asFiles As List(Of String) = Nothing
            If (fIsAudio) Then
                If (Utils.BrowseForAudio(Me, asFiles)) Then
                    For Each sFile As String In asFiles
                        ' Added audio files get both Boolean flags True and no format, like
                        ' acquired files, and show their upper-case file name.
                        Dim oClientFile As New ClientFile(sFile, System.IO.Path.GetFileName(sFile).ToUpper, True, True, "")
                        oClientFile.Use = True
                        AddAudioElement(oClientFile)
                    Next
                    ' The array does not notify the grid of new entries, so it is rebound after
                    ' each batch. The Selected size updates on the next cell change or in
                    ' CreateMedia.
                    grdAudio.DataSource = mMediaAudio
                    grdAudio.DataBind()
                    SetNullable(grdAudio)
                End If
            Else
                If (Utils.BrowseForOther(Me, asFiles)) Then
                    For Each sFile As String In asFiles
                        Dim oClientFile As New ClientFile(sFile, System.IO.Path.GetFileName(sFile).ToUpper, False, False, "")
                        oClientFile.Use = True
                        AddOtherElement(oClientFile)
                    Next
                    grdOtherFiles.DataSource = mMediaOther
                    grdOtherFiles.DataBind()
                    SetNullable(grdOtherFiles)
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "AddFile")
            mStatus.ErrorMsg("There was a problem adding a file.")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the active row's file with its associated program. The File member is read late-bound
    ''' from the row's ClientFile.
    ''' </summary>
    Private Sub StartFile(ByVal grd As Infragistics.Win.UltraWinGrid.UltraGrid)
        Try
            If Not grd.ActiveRow Is Nothing Then
                ' Checks the file first, so a moved or deleted source gives a status warning
                ' rather than an exception.
                If IO.File.Exists(grd.ActiveRow.ListObject.File) Then
                    Process.Start(grd.ActiveRow.ListObject.File)
                Else
                    mStatus.WarningMsg("The file: " + grd.ActiveRow.ListObject.File.ToUpper + " was not found.")
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "StartFile")
            mStatus.ErrorMsg("There was a problem starting a file.")
        End Try
    End Sub

    ''' <summary>
    ''' The temp folder is emptied first because Burn adds every entry in gProduct.PathTemp and
    ''' MoveToDestination copies the whole folder, so leftovers from an earlier run would go out
    ''' too.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreate.Click
        Try
            ' Start with a clean temp directory.
            ClearTempDir(False)

            ' Create the Client Media.
            CreateMedia()
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "Create")
            mStatus.ErrorMsg("There was a problem creating the media.")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True in both branches and False only on an exception. It only records the presented
    ''' file when that file is already a PDF; otherwise msPdfFile is left as it was.
    ''' </summary>
    Private Function GenerateTextPdf() As Boolean
        Try
            If (IO.Path.GetExtension(mJob.PresentFile).ToUpper() = ".PDF") Then
                If (gfLogState) Then
                    gLogger.Write("GenerateTextPDF got called")
                End If
                msPdfFile = mJob.PresentFile
                Return (True)
            Else
                If (gfLogState) Then
                    gLogger.Write("GenerateTextPDF didn't get called")
                End If
                Return (True)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "GenerateTextPdf")
            mStatus.ErrorMsg("There was a problem creating the media.")
            Return (False)
        End Try
    End Function


    ''' <summary>
    ''' Checks the destination, recomputes the required size, checks free space, stages the
    ''' transcript and selected files in the temp folder, then burns or copies. Any failed step
    ''' stops the later ones.
    ''' </summary>
    Private Sub CreateMedia()
        Try
            Dim fBurn As Boolean

            ' Check that the destination specified exists.
            If txtDestination.Text.Length > 0 Then
                AddTrailingSlash(txtDestination.Text)
            Else
                mStatus.ErrorMsg("Specify a destination.")
                ' An empty destination stops everything before the status bar is reset.
                Exit Sub
            End If

            mStatus.Reset()

            ' Select the drive if exists.
            fBurn = mBurner.SelectDrive(txtDestination.Text)

            If fBurn Then
                ' A burn target must be a bare drive root. "E:\" is 3 characters, so "E:\Out" (6)
                ' is refused.
                If txtDestination.Text.Length > 3 Then
                    txtDestination.Select()
                    mStatus.ErrorMsg("When burning a disc, the destination can not include a folder name.")
                    Exit Sub
                End If
            Else
                ' For a folder destination, a missing folder is created only when the user agrees.
                ' Answering No returns focus to the destination box.
                If (System.IO.Directory.Exists(txtDestination.Text) = False) Then
                    If (MsgBox("The destination does not exist.  Would you like to create it?", MsgBoxStyle.Question) = MsgBoxResult.No) Then
                        txtDestination.Select()
                        Exit Sub
                    Else
                        System.IO.Directory.CreateDirectory(txtDestination.Text)
                    End If
                End If
            End If

            ' Recomputed here so edits not yet committed in the grids are counted before the space
            ' check.
            SetSelectedSize()

            ' Check if we have enough free space.
            If (Not UtilitiesWithDependencies.GetMediaSize(mlTotalSize, _
                    mlAvailableSize, _
                    mlSelectedSize, mBurner, _
                    mStatus, _
                    txtDestination.Text, _
                    True, cboCDDVD, False, False)) Then
                ' GetMediaSize returns False when the space check fails, and nothing is copied.
                If gfLogState Then gLogger.Write("Get media size failed")
                Exit Sub
            End If
            If gfLogState Then gLogger.Write("Available Media Size: " & mlAvailableSize & ", Selected Media Size: " & mlSelectedSize)

            ' Cleared before each run so a failure from a previous attempt does not carry over.
            mfError = False
            mfCancel = False
            If (GenerateTextPdf()) Then
                If (CopyEverything()) Then

                    If (fBurn) Then
                        gLogger.Write("Burn called")
                        ' The burn's result is stored in mfError inside Burn.
                        Burn()
                    Else
                        If (Not MoveToDestination()) Then
                            mfError = True
                            mStatus.ErrorMsg("The client media was not created.")
                        End If
                    End If

                    If (Not mfError) Then
                        mStatus.AttentionMsg("Media creation is complete.")
                        ' The message box is only for folder output. A burn reports through
                        ' mBurner_BurnComplete.
                        If Not fBurn Then MsgBox("Media creation is complete.", MsgBoxStyle.Information, "Media Creation Complete")
                    End If
                End If
            End If

        Catch ex As Exception
            ' This handler's log tag and message mention GenerateAscii and ASCII.
            gLogger.WriteException(ex, "ClientMediaCreator", "GenerateAscii")
            mStatus.ErrorMsg("There was a problem generating the ASCII.")
        End Try

    End Sub

    ''' <summary>
    ''' True as soon as one audio entry is marked Use. With no entries, or none marked, VB returns
    ''' the Boolean default False.
    ''' </summary>
    Private Function AudioIsSelected() As Boolean
        If (mMediaAudio IsNot Nothing) Then
            Dim iIndex As Integer
            For iIndex = 0 To mMediaAudio.GetUpperBound(0)
                If (mMediaAudio(iIndex).Use) Then
                    Return (True)
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Same test as AudioIsSelected, over the other-file entries.
    ''' </summary>
    Private Function OtherIsSelected() As Boolean
        If (mMediaOther IsNot Nothing) Then
            Dim iIndex As Integer
            For iIndex = 0 To mMediaOther.GetUpperBound(0)
                If (mMediaOther(iIndex).Use) Then
                    Return (True)
                End If
            Next
        End If
    End Function


    ''' <summary>
    ''' Stages the transcript and every selected file in gProduct.PathTemp. Returns True only when
    ''' all media copies succeed; the first failing copy exits and the function returns the default
    ''' False.
    ''' </summary>
    Private Function CopyEverything() As Boolean
        Dim iIndex As Integer
        Try
            If (gfLogState) Then
                gLogger.Write("Copy Everything started.")
            End If
            mStatus.GoodMsg("Creating Client Media, please wait...", "Msg")
            ' The extra logging is wrapped in its own Try, so a logging problem cannot stop the
            ' copy.
            If (gfLogState) Then
                Try
                    If Not msPdfFile Is Nothing Then
                        gLogger.Write("pdf file: " & msPdfFile)
                    Else
                        gLogger.Write("pdf file is nothing")
                    End If
                    Dim destFile As String
                    destFile = gProduct.PathTemp & txtTitle.Text & ".pdf"
                    If Not destFile Is Nothing Then
                        gLogger.Write("dest file: " & destFile)
                    End If

                Catch oEx As Exception
                    gLogger.WriteException(oEx, "ClientMediaCreator", "CopyEverything - destFile is nothing")

                End Try
            End If
            ' The transcript file takes the Title box's text as its name: .pdf when
            ' GenerateTextPdf recorded a PDF, otherwise the presented file copied with an .rtf
            ' extension.
            If Not (msPdfFile Is Nothing) Then
                Utils.SafeCopyFile(msPdfFile, gProduct.PathTemp & txtTitle.Text & ".pdf", False)
            Else
                Utils.SafeCopyFile(mJob.PresentFile, gProduct.PathTemp & txtTitle.Text & ".rtf", False)
            End If

            ' Copy the selected Audio files to the target directory.
            If (mMediaAudio IsNot Nothing) Then
                For iIndex = 0 To mMediaAudio.GetUpperBound(0)
                    If (mMediaAudio(iIndex).Use) Then
                        ' Each selected file is copied under its NameWithExtension. Two entries
                        ' with the same name end up as a single file in the temp folder.
                        If (Not Utils.SafeCopyFile(mMediaAudio(iIndex).File, gProduct.PathTemp & mMediaAudio(iIndex).NameWithExtension, True)) Then
                            Exit Function
                        End If
                    End If
                Next
            End If

            ' Copy the selected files to the target directory.
            If (mMediaOther IsNot Nothing) Then
                For iIndex = 0 To mMediaOther.GetUpperBound(0)
                    If (mMediaOther(iIndex).Use) Then
                        If (Not Utils.SafeCopyFile(mMediaOther(iIndex).File, gProduct.PathTemp & mMediaOther(iIndex).NameWithExtension, True)) Then
                            Exit Function
                        End If
                    End If
                Next
            End If

            Return (True)
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "MakeDirectory")
            mStatus.ErrorMsg("There was a problem copying audio or video.")
        End Try
    End Function

    ''' <summary>
    ''' Turns a temp-folder path into a path relative to the package root, e.g. PathTemp &amp;
    ''' "a.wav" becomes ".\a.wav". Only the text is replaced; the file system is not checked.
    ''' </summary>
    Public Function ClientMediaPath(ByVal sPath As String) As String
        Return (sPath.Replace(gProduct.PathTemp, ".\"))
    End Function

    ''' <summary>
    ''' Puts the viewer and autorun files in the temp folder, queues every entry of that folder on
    ''' the burner, picks the drive and disc type, then starts the burn.
    ''' </summary>
    Private Sub Burn()
        Try

            ' Copy the Client Media viewer to the temp directory.
            Utils.SafeCopyFile(gProduct.PathBinary + "Open Media.exe", gProduct.PathTemp + "Open Media.exe", True)
            ' Add the viewer to the burner.
            mBurner.Add(gProduct.PathTemp + "Open Media.exe", "Open Media.exe")

            ' Copy the Autorun to the temp directory.
            Utils.SafeCopyFile(gProduct.PathBinary + "AutoRun.inf", gProduct.PathTemp + "AutoRun.inf", True)
            ' Add the Autorun to the burner.
            mBurner.Add(gProduct.PathTemp + "AutoRun.inf", "AutoRun.inf")

            Dim dirinfo As New System.IO.DirectoryInfo(gProduct.PathTemp)
            Dim fileitem() As System.IO.FileSystemInfo
            Dim i As Integer


            ' Add all the temp files/directories to the burner.
            fileitem = dirinfo.GetFileSystemInfos()
            If Not fileitem Is Nothing Then
                If fileitem.GetLength(0) > 0 Then
                    For i = 0 To fileitem.GetUpperBound(0)
                        mBurner.Add(fileitem(i).FullName, fileitem(i).Name)
                    Next

                End If
            End If

            ' The drive is selected again right before burning, from the same destination
            ' CreateMedia checked.
            mBurner.SelectDrive(txtDestination.Text)
            ' True when the combo reads exactly "CD"; any other choice is passed as False.
            mBurner.SetCDDVD(cboCDDVD.Text = "CD")
            ' mfError is set when Burn returns False, and CreateMedia and mBurner_BurnComplete read
            ' it afterwards.
            mfError = Not mBurner.Burn()
            If mfError Then
                mStatus.WarningMsg("There was a problem with that burn.")
            End If


        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "Burn")
            mfError = True
            mStatus.ErrorMsg("There was a problem burning the media.")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the staged folder to the destination, adds the setup programs beside it, puts the job
    ''' in as CM.JOB, then renames the staged folder. Returns True only when every step succeeds; an
    ''' exception leaves the default False.
    ''' </summary>
    Private Function MoveToDestination() As Boolean
        Try
            gLogger.Write("Moving files to Destination")

            Utils.SafeCopyDirectory(gProduct.PathTemp, txtDestination.Text)

            ' Get the temporary directory.
            Dim Dirinfo As New System.IO.DirectoryInfo(txtDestination.Text)
            Dim Dirs As System.IO.DirectoryInfo() = Dirinfo.GetDirectories()
            ' First throws when no subfolder is named exactly Temp, which the Catch turns into a
            ' False result.
            Dim dir As System.IO.DirectoryInfo = (From i As System.IO.DirectoryInfo In Dirs Where i.Name = "Temp").First

            Dim Sfile As New System.IO.FileInfo(jobfile)
            Dim filename As String = Sfile.Name


            Utils.SafeCopyFile(gProduct.PathBinary & "ClientMediaSetup.exe", txtDestination.Text & "\" & "ClientMediaSetup.exe", True)
            Utils.SafeCopyFile(gProduct.PathBinary & "ClientMediaSetup.msi", txtDestination.Text & "\" & "ClientMediaSetup.msi", True)
            Utils.SafeCopyFile(gProduct.PathBinary & "ClientMediaStart.exe", txtDestination.Text & "\" & "ClientMediaStart.exe", True)

            ' File.Copy does not overwrite here, so an existing CM.JOB throws and the move fails.
            System.IO.File.Copy(jobfile, dir.FullName & "\CM.JOB")
            ' The case names its own copies of the transcript and audio, by paths from its folder.
            ' A case made here before left its CM.JOB cached under the same path: it is read anew.
            gMemory.ReloadFile(dir.FullName & "\CM.JOB")
            Dim oCase As New Job(dir.FullName & "\CM.JOB")
            oCase.RichTextFile = ClientMediaPath(gProduct.PathTemp & txtTitle.Text & If(msPdfFile Is Nothing, ".rtf", ".pdf"))
            For iIndex As Integer = 0 To oCase.WaveFileCount - 1
                oCase.WaveFile(iIndex) = ClientMediaPath(gProduct.PathTemp & System.IO.Path.GetFileName(oCase.WaveFile(iIndex)))
            Next
            For iIndex As Integer = 0 To oCase.AcquiredFileCount - 1
                oCase.AcquiredFile(iIndex) = ClientMediaPath(gProduct.PathTemp & System.IO.Path.GetFileName(oCase.AcquiredFile(iIndex)))
            Next

            ' The folder is renamed to the destination plus the job file name plus .CM, e.g.
            ' D:\Out\ with Smith.job gives D:\Out\Smith.job.CM. The destination needs a trailing
            ' separator for this to land inside it.
            Rename(dir.FullName, txtDestination.Text & filename & ".CM")
            Return (True)
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "MoveToDestination")
            mStatus.ErrorMsg("There was a problem moving the media.")
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds mlSelectedSize in KB from 1000 KB of slack, the transcript when chkIncludeText is
    ''' checked, and each selected file, then shows the total in the Selected panel.
    ''' </summary>
    Private Sub SetSelectedSize()
        Dim iIndex As Integer
        Dim asFile() As String

        Try
            If Not (mfLoaded) Then
                Exit Sub
            End If

            mStatus.Reset()

            ' Commits any cell still being edited into its ClientFile, so a checkbox just clicked
            ' is reflected in Use.
            grdAudio.UpdateData()
            grdOtherFiles.UpdateData()

            mlSelectedSize = 1000   'slack 1 MB

            If (chkIncludeText.Checked) Then
                ' The `/` operator gives a Double, so adding it to the Long rounds the sum. The
                ' extra 1 KB covers a partial last block.
                mlSelectedSize += FileSize(mJob.RichTextFile) / 1024 + 1
            End If

            ' The list of paths already counted is reset per grid, so the same path selected in
            ' both grids counts twice.
            asFile = Nothing
            If (mMediaAudio IsNot Nothing) Then
                Dim iNoItems As Integer = mMediaAudio.GetUpperBound(0)

                For iIndex = 0 To iNoItems
                    If (mMediaAudio(iIndex).Use) Then


                        ' Make sure we only add unique sizes.
                        If (asFile Is Nothing OrElse _
                                Array.BinarySearch(asFile, _
                                    mMediaAudio(iIndex).File.ToUpper()) < 0) Then
                            ' Paths are compared in upper case, so differences in case do not
                            ' double-count. Both channels of a stereo track share one File, so a
                            ' 2,048,000-byte stereo file with both channels selected adds 2000 KB
                            ' once.
                            AddArrayElement(asFile, mMediaAudio(iIndex).File.ToUpper())
                            ' BinarySearch needs a sorted array, so the list is re-sorted after
                            ' every insertion.
                            System.Array.Sort(asFile)
                            mlSelectedSize += mMediaAudio(iIndex).Size / 1024
                        End If


                    End If
                Next
            End If

            asFile = Nothing
            If (mMediaOther IsNot Nothing) Then
                Dim iNoItems As Integer = mMediaOther.GetUpperBound(0)

                For iIndex = 0 To iNoItems
                    If (mMediaOther(iIndex).Use) Then

                        ' Make sure we only add unique sizes.
                        If (asFile Is Nothing OrElse _
                                Array.BinarySearch(asFile, _
                                    mMediaOther(iIndex).File.ToUpper()) < 0) Then
                            AddArrayElement(asFile, mMediaOther(iIndex).File.ToUpper())
                            System.Array.Sort(asFile)
                            ' Other files add 1 KB each on top of their size, unlike audio
                            ' entries.
                            mlSelectedSize += (mMediaOther(iIndex).Size / 1024) + 1
                        End If

                    End If
                Next
            End If

            mStatus.ColorlessMsg("Selected: " & mlSelectedSize.ToString & " KB", "Selected")
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientMediaCreator", "SetSelectedSize")
            mStatus.ErrorMsg("There was a problem setting the selected size.")
        End Try
    End Sub

    ''' <summary>
    ''' Handles both grids. Every cell edit, including toggling Include?, recomputes the required
    ''' size at once.
    ''' </summary>
    Private Sub grd_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdAudio.CellChange, grdOtherFiles.CellChange
        SetSelectedSize()
    End Sub

End Class
