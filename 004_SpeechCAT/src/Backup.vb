Option Strict On
Option Explicit On
Imports Infragistics.Win.UltraWinStatusBar
''' <summary>
''' Runs one backup at a time in two asynchronous stages: a Zip component builds the archive and
''' reports its progress and completion as window messages, and a Burner then writes that archive to
''' disc when the destination is a burner drive. btnBackup_Click validates the name, space and
''' drive, then calls ZipSystem. WndProc turns the zip-done message into AfterZip, which either
''' finishes or starts the burn. The Burner events then drive the status bar until AfterBurnComplete
''' closes the form. msZipFile, mfZipping and mfUsingBurner carry state between these stages, and
''' ResetButtons returns the form to the idle state.
''' </summary>
Public Class Backup
    ''' <summary>
    ''' Created once in the constructor with the one-shot timer. Its events feed the status bar, and
    ''' it is disconnected and released in Backup_Closing.
    ''' </summary>
    Private WithEvents mBurner As Burner
    ''' <summary>
    ''' Replaced by a new instance on every ZipSystem run, so its events always come from the
    ''' current build.
    ''' </summary>
    Private WithEvents mZip As Zip
    Private mStatus As StatusWrapper
    ''' <summary>
    ''' Filled by reference by every GetMediaSize call, so it always reflects the last
    ''' recalculation.
    ''' </summary>
    Private mlTotalSize As Long
    Private mlAvailableSize As Long
    ''' <summary>
    ''' Zero means no estimate yet. AfterZip sets it from the real archive size in KB, and toggling
    ''' Include Audio or Include Voice Data clears it.
    ''' </summary>
    Private mlSelectedSize As Long
    ''' <summary>
    ''' A non-empty path to an existing file makes ZipSystem skip rebuilding. ResetButtons,
    ''' btnCancel_Click and the Include toggles clear it or delete the file.
    ''' </summary>
    Private msZipFile As String               'Used if Zip is done in a sperate step
    Private mfZipping As Boolean    'True if we are in the middle of zipping...
    ''' <summary>
    ''' Set by ZipSystem from the drive check, and read by AfterZip to choose between burning and
    ''' finishing.
    ''' </summary>
    Private mfUsingBurner As Boolean
    Private msCDDVD() As String   ' for burn component type (cd or dvd) support

    'This ties events from Zip.ocx events natively firing back to the form
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The Zip component posts these messages to the handle given in ZipSystem, so progress and
        ' completion arrive on the UI thread.
        Select Case m.Msg
            Case Zip.WM_ADD_PROGRESS
                mZip.ProcessAddEvent(m)
            Case Zip.WM_SAVE_PROGRESS
                mZip.ProcessSaveEvent(m)
            Case Zip.WM_ZIP_DONE
                ' A WParam of 1 means the build failed. For example, WParam 1 gives
                ' AfterZip(True), which resets the buttons and shows the error.
                AfterZip(m.WParam.ToInt32 = 1)
            Case Else
        End Select
        ' Every message, including the zip ones, still reaches the base form handler so normal
        ' window processing continues.
        MyBase.WndProc(m)
    End Sub

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' Assigned before any control value is set below, so the ValueChanged handlers that test
        ' mStatus for Nothing already have it.
        mStatus = New StatusWrapper(Status)
        Dim wait As Message = Nothing
        Try
            'Show a message About Getting Information...
            wait = New Message
            wait.MessageText = "Getting Drive Information, Please Wait..."
            wait.Show()
            wait.BringToFront()
            wait.Refresh()
            ' The burner is created before the destination is chosen, because the default path
            ' depends on whether it found a drive.
            mBurner = New BurnerWindows(Me.timerOneShot)     'Starts off as whatever type I am working with
            Utils.PrepareComboCDDVD(mBurner.SupportsDVD, msCDDVD, cboCDDVD, lblCDDVD)
            'Set the Location
            If mBurner.FoundDrive Then
                'Use the first drive he has...
                txtDestination.Text = mBurner.FirstDrive
            Else
                ' With no burner drive found, the desktop folder is used, with a trailing slash so
                ' file names can be appended directly.
                txtDestination.Text = Utils.AddTrailingSlash(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
            End If
            If Not wait Is Nothing Then
                wait.Close()
            End If
            'Set up the default set name
            GenerateSetName()
            'Set US to start empty until he has calculated
            With Me.Status
                .Panels("MediaSize").Appearance.BackColor = Main.gAppAppearance.ColorGrid1
                .Panels("Available").Appearance.BackColor = Main.gAppAppearance.ColorGrid1
                .Panels("Selected").Visible = False
            End With
            ' The selected size is passed as 0 because nothing has been zipped yet, which shows
            ' only total and available space.
            Call UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, 0, mBurner, mStatus, txtDestination.Text, False, cboCDDVD, False, False)
            'Delete anything in Temp...
            Main.ClearTempDir(Main.gOptions.UseSlowMethod)

            mStatus.AttentionMsg("WARNING: Progress indication is NOT given during the Adding phase.  " _
                           & "This phase may take hours.  Once beginning the backup, please allow it to complete.")
        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "New")
            If Not wait Is Nothing Then
                wait.Close()
            End If
        End Try
    End Sub

    'Set the Name to the next available set number
    'Note that the name does not include Backup because that is in the command line
    Private Sub GenerateSetName()
        Try
            ' GetNextSetName fills both values by reference. The base name and number are joined
            ' with a dash, for example "Set" and 4 give "Set-4".
            Dim iSetNumber As Int32
            Dim sName As String = Nothing
            Main.gOptions.GetNextSetName(sName, iSetNumber)
            txtName.Text = sName & "-" & iSetNumber.ToString
            'Double check for Backup
            Do While IO.File.Exists(txtDestination.Text & JobSet.Prefix(JobSet.SetType.Backup) & "." & txtName.Text & ".zip")
                'Try to find one...
                iSetNumber += 1
                txtName.Text = sName & "-" & iSetNumber.ToString
            Loop
        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "GenerateSetName")
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only when the selected optional folders alone exceed the available space. Data
    ''' and homework folders are not counted. On an exception it logs and returns the default False,
    ''' so the backup goes ahead.
    ''' </summary>
    Private Function WayTooMuchData(ByVal lAvailableSize As Long, _
                                    ByVal fIncludeVoiceData As Boolean, _
                                    ByVal fIncludeAudio As Boolean, _
                                    ByVal fIncludeVideo As Boolean, _
                                    ByVal fIncludeMirror As Boolean) As Boolean
        Try

            'Return True if he really doesn't have enough space.  This is an approximation
            'Get the size of his archive data.
            Dim lSize As Long
            ' The flag order here is voice, audio, video, mirror. ZipSystem takes audio before
            ' voice, so callers must match each signature.
            If fIncludeVoiceData Then lSize += Utils.SizeDirectory(Main.gProduct.PathVoice)
            If fIncludeAudio Then lSize += (Utils.SizeDirectory(Main.gProduct.PathAudio) + Utils.SizeDirectory(Main.gProduct.PathAcquire))
            If fIncludeMirror Then lSize += Utils.SizeDirectory(Main.gProduct.PathWaveMirror)
            If fIncludeVideo Then lSize += Utils.SizeDirectory(Main.gProduct.PathVideo)
            ' The sum is divided by 1024 before the comparison. For example, 3,145,728,000 summed
            ' against 2,000,000 available gives 3,072,000 > 2,000,000, so this returns True.
            If lSize / 1024 > lAvailableSize Then Return True

        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "WayTooMuchData")
        End Try
    End Function

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Try
            Dim fDriveReady As Boolean, fBusy As Boolean

            'Disable my backup button...
            btnBackup.Enabled = False
            btnBackup.Refresh()
            ' The "Cancel" caption is what btnCancel_Click checks before it stops a zip or burn.
            btnCancel.Text = "Cancel"

            'Make sure he has a trailing slash on his destination
            If Strings.Right(txtDestination.Text, 1) <> "\" Then txtDestination.Text &= "\"

            'Get A total and available size in the destination during this call to UpdateMediaSize
            'This will prevent a call to burner when there is no drive selected...
            If Not UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, (mlSelectedSize <> 0), cboCDDVD, True, False) Then
                ResetButtons()
                Exit Sub
            End If

            'If the file already exists, then ask him to change...
            If IO.File.Exists(txtDestination.Text & JobSet.Prefix(JobSet.SetType.Backup) & "." & txtName.Text & ".zip") Then
                Dim sTxt As String = txtName.Text
                'This will increment it (not that they may not select that name though)
                Call GenerateSetName()
                Dim sError As String = "The Backup Name: " & _
                        sTxt & " already exists at that location!  The Backup Name has been updated for you to " & txtName.Text & "."
                mStatus.WarningMsg(sError)
                If MsgBox(sError & "  Select OK to continue using the new Backup Name: " & _
                            txtName.Text & " or Cancel to change the Backup Name to something else.", _
                            MsgBoxStyle.OkCancel, "The Backup Name Has Been Changed!") = MsgBoxResult.Cancel Then
                    txtName.Select()
                    ResetButtons()
                    Exit Sub
                End If
            End If

            'Clear any messages
            mStatus.Reset()
            'Check and tell him if he is not going to have enough available space
            'Only applies if he is using the burner.
            fDriveReady = mBurner.SelectDrive(txtDestination.Text)
            If fDriveReady Then
                ' On a burner an available size of 0 is taken as no disc, so the user is asked to
                ' insert one and recalculate.
                If mlAvailableSize = 0 Then
                    mStatus.WarningMsg("Please put a disk in the drive.  If a disk is already in the drive, select Recalculate Free Space.")
                    ResetButtons()
                    Exit Sub
                End If
                If WayTooMuchData(mlAvailableSize, _
                    DirectCast(Me.UltraToolbarsManager.Tools("Include Voice Data"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked, _
                    DirectCast(Me.UltraToolbarsManager.Tools("Include Audio"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked, _
                    DirectCast(Me.UltraToolbarsManager.Tools("Include Video"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked, _
                    DirectCast(Me.UltraToolbarsManager.Tools("Include Mirror"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked) Then

                    mStatus.WarningMsg("This backup will most likely exceed the available space.  Select OK to continue or Cancel to quit.")
                    If MsgBox("This backup will most likely exceed the available space.  Select OK to continue or Cancel to quit.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "This Backup May Be Too Large For The Available Space") = MsgBoxResult.Cancel Then
                        ResetButtons()
                        mStatus.Reset()
                        Exit Sub
                    End If
                End If
            End If
            'set my curor to hour glass so he knows to wait for message...
            Me.Cursor = Cursors.AppStarting
            Main.gLogger.Write("Backup starts.  Zipping system.")
            'Now call my zip component and zip it to temp
            If Not Me.ZipSystem(fDriveReady, fBusy, DirectCast(Me.UltraToolbarsManager.Tools("Include Audio"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked, _
                             DirectCast(Me.UltraToolbarsManager.Tools("Include Voice Data"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked, _
                             DirectCast(Me.UltraToolbarsManager.Tools("Include Video"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked, _
                             DirectCast(Me.UltraToolbarsManager.Tools("Include Mirror"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked) Then
                ' fBusy is set by the Build call inside ZipSystem and picks the message shown.
                If fBusy Then
                    mStatus.ErrorMsg("There was a problem creating the zip file.  Rebooting may fix the problem.")
                Else
                    mStatus.ErrorMsg("There was a problem zipping the system.")
                End If
                ResetButtons()
            End If

        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "btnBackup_Click")
            mStatus.ErrorMsg("There was a problem performing the backup.")
            HidePanels()
            ResetButtons()
        End Try

    End Sub
    Private Sub AfterZip(ByVal fError As Boolean)
        Try
            ' On failure mfZipping is cleared, the cursor restored, and the method returns before the burn logic.
            If fError Then
                mfZipping = False
                Me.Cursor = Cursors.Default
                'Change the Cancel button back to Close, allow him to retry if he likes.
                ResetButtons()
                mStatus.ErrorMsg("There was a problem zipping the system.")
                Exit Sub
            End If
            ' Cleared here so a later Cancel click goes to the burner instead of the zip.
            mfZipping = False

            'Remove the status bar...
            Me.Status.Panels("ProgressMajor").Visible = False
            Me.Status.Panels("ProgressMinor").Visible = False
            mStatus.Reset()
            'Set my cursor back
            Me.Cursor = Cursors.Default

            ' ResetButtons sets msZipFile to "", so a cancelled or reset run fails this test and
            ' nothing further happens.
            If Not msZipFile Is Nothing AndAlso IO.File.Exists(msZipFile) Then
                If mfUsingBurner Then
                    Main.gLogger.Write("Setting up burn.")
                    If mBurner.SupportsDVD Then
                        ' The argument is True when the combo shows "CD" and False for any other
                        ' choice.
                        mBurner.SetCDDVD(cboCDDVD.Text = "CD")
                    End If
                    'Set me down for this burn...
                    mlSelectedSize = CType((Utils.FileSize(msZipFile) / 1024), Long)
                    'Now burn the backup
                    With Me.Status
                        .Panels("MediaSize").Visible = True
                        .Panels("Available").Visible = True
                        If mlSelectedSize > 0 Then
                            .Panels("Selected").Visible = True
                            .Panels("Selected").Text = "Selected: " & mlSelectedSize.ToString & " KB"
                        End If
                    End With
                    'If not enough available space, tell him and quit
                    If Not UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, (mlSelectedSize <> 0), cboCDDVD, False, False) Then
                        ResetButtons()
                        mStatus.ErrorMsg("There is not enough available space")
                        MsgBox("There is not enough available space.", MsgBoxStyle.Information, "Not Enough Space")
                        Exit Sub
                    End If
                    With Me.mBurner
                        ' The archive goes onto the disc under its bare file name, without the
                        ' temp folder path.
                        .Add(msZipFile, IO.Path.GetFileName(msZipFile))
                        mStatus.GoodMsg("Please wait...", "Msg")
                        With Me.Status.Panels("ProgressMajor")  'No prefix given here...
                            With .ProgressBarInfo
                                .Label = "Burning"
                                .Value = 0
                            End With
                            .Visible = True
                        End With
                        'This will put up a msg that I add will take quite some time before I can burn.
                        If Not .Burn() Then
                            mStatus.ErrorMsg("There was a problem with that burn.")
                            HidePanels()
                            ResetButtons()
                        Else
                            ' The progress bar is hidden until the Progress or PreparingBurn
                            ' events show it again.
                            Me.Status.Panels("ProgressMajor").Visible = False
                            mStatus.GoodMsg("Burn Process Started At: " & Now.ToShortTimeString & ".  Please allow up to 10 minutes for burning to start.", "Msg")
                        End If
                    End With
                Else
                    ' Without a burner the zip was written straight to the destination, so the
                    ' backup is already finished.
                    HidePanels()
                    mStatus.AttentionMsg("Operation Complete.")
                    ResetButtons()
                End If
            End If

        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "AfterZip")
            'If the first step (zipping)
            mStatus.ErrorMsg("There was a problem performing the backup.")
            HidePanels()
            ResetButtons()
        End Try
    End Sub
    Private Sub HidePanels()
        'Just hide my status panels...
        Me.Status.Panels("Selected").Visible = False
        Me.Status.Panels("ProgressMajor").Visible = False
        Me.Status.Panels("ProgressMinor").Visible = False
    End Sub
    Private Sub ResetButtons()
        Dim cmd As Infragistics.Win.Misc.UltraButton
        ' Clearing the path makes the next backup build a new archive instead of reusing the
        ' previous one.
        msZipFile = ""
        cmd = btnCancel
        ' The caption goes back to "Close" so btnCancel_Click no longer tries to cancel anything.
        cmd.Text = "Close"
        cmd.Enabled = True
        btnBackup.Enabled = True
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try

            ' The handler acts only while an operation is running, which the caption marks.
            If btnCancel.Text = "Cancel" Then
                If mfZipping Then
                    'Tell zip to stop, then clean but...  [reset buttons should be their on Zip completion]
                    Me.Cursor = Cursors.WaitCursor
                    mStatus.AttentionMsg("Canceling, Please Wait...")
                    Status.Refresh()
                    ' Cancelling the zip is expected to end with a zip-done message, after which
                    ' AfterZip resets the buttons.
                    mZip.Cancel()
                Else
                    'Cancel any burning...
                    If Not mBurner Is Nothing Then
                        mStatus.AttentionMsg("Canceling, Please Wait...")
                        Status.Refresh()
                        ' Burn cancellation is left to the burner, whose completion events restore
                        ' the buttons.
                        mBurner.Cancel()    'This may be async so it will set the button change when it is done...
                    End If
                End If
            End If
        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "btnCancel_Click")
        End Try
        ' Runs even when nothing was cancelled, so the next backup always re-zips.
        msZipFile = ""
    End Sub
    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged
        'Turn off my messages
        If Not mStatus Is Nothing Then mStatus.Reset()
    End Sub
    Private Sub txtDestination_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestination.ValueChanged
        ' Guards against the event firing from InitializeComponent before the constructor assigns
        ' mStatus.
        If Not mStatus Is Nothing Then
            'Turn off my messages
            mStatus.Reset()
            'Update the media size
            Call UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, (mlSelectedSize <> 0), cboCDDVD, False, False)
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Call Utils.BrowseForFolder(Me, Me.txtDestination.Text)
    End Sub
    'When we burn to disk, Burner zips to the \Temp directory, first...
    'This will zip everything backup up into  aparticular file...
    Private Function ZipSystem(ByVal fUsingBurner As Boolean, ByRef fBusy As Boolean, ByVal fIncludeAudio As Boolean, ByVal fIncludeVoiceData As Boolean, ByVal fIncludeVideo As Boolean, ByVal fIncludeMirror As Boolean) As Boolean
        Try
            mfUsingBurner = fUsingBurner
            fBusy = False
            'Check if I just zipped this...
            If Not msZipFile Is Nothing AndAlso IO.File.Exists(msZipFile) Then 'Yes, skip this...
                Return True
            End If

            'Set the status bar to allow percent done
            With Me.Status.Panels("ProgressMajor")
                ' The progress bar runs from 0 to 100 because the zip progress events report whole
                ' percentages.
                .ProgressBarInfo.Maximum = 100
                .ProgressBarInfo.Value = 0
                .ProgressBarInfo.Label = "Compressing"
                .Visible = True
            End With
            mStatus.GoodMsg("Please wait...", "Msg")
            Status.Refresh()
            ' Set before the Zip is created, so a Cancel click during setup goes to mZip.Cancel.
            mfZipping = True
            ' The form's handle is passed so the component can post progress and completion
            ' messages back to WndProc.
            mZip = New Zip(Me.Handle.ToInt32)
            With mZip
                If fUsingBurner Then
                    ' Burns are staged in the temp folder, and a folder backup is written straight
                    ' to the destination under the same file name.
                    .File = Main.gProduct.PathTemp & JobSet.Prefix(JobSet.SetType.Backup) & "." & txtName.Text & ".zip"
                Else
                    .File = txtDestination.Text & JobSet.Prefix(JobSet.SetType.Backup) & "." & txtName.Text & ".zip"
                End If
                Main.gLogger.Write("Zip set file name.")
                ' The temp and backup folders are always left out of the data tree. iTotalExcludes
                ' always equals the array length, so each ReDim Preserve below adds exactly one
                ' slot.
                Dim saExclude(1) As String  'which directory we exclude
                Dim iTotalExcludes As Int32 = 2 'Total Number of Excludes
                saExclude(0) = Main.gProduct.PathTemp
                saExclude(1) = Main.gProduct.PathBackup

                If Not fIncludeVoiceData Then
                    ReDim Preserve saExclude(iTotalExcludes)
                    saExclude(iTotalExcludes) = Main.gProduct.PathVoice
                    iTotalExcludes += 1
                End If
                ' Audio and acquire folders are excluded from the data tree only on the standard
                ' path. On a non-standard path they are added as separate roots when included, and
                ' are simply not added when excluded.
                If Not fIncludeAudio Then
                    If Main.gOptions.UseStandardAudioPath Then
                        ReDim Preserve saExclude(iTotalExcludes)
                        saExclude(iTotalExcludes) = Main.gProduct.PathAudio
                        iTotalExcludes += 1
                        ReDim Preserve saExclude(iTotalExcludes)
                        saExclude(iTotalExcludes) = Main.gProduct.PathAcquire
                        iTotalExcludes += 1
                    End If
                ElseIf Not Main.gOptions.UseStandardAudioPath Then
                    .AddDirectory(Main.gProduct.PathAcquire, Nothing, "")
                    .AddDirectory(Main.gProduct.PathAudio, Nothing, "")
                End If
                If Not fIncludeVideo Then
                    ReDim Preserve saExclude(iTotalExcludes)
                    saExclude(iTotalExcludes) = Main.gProduct.PathVideo
                    iTotalExcludes += 1
                End If
                ' Mirror follows the same rule as audio: it is excluded on the standard path and
                ' added separately on a non-standard one.
                If Not fIncludeMirror Then
                    If Main.gOptions.UseStandardMirrorPath Then
                        ReDim Preserve saExclude(iTotalExcludes)
                        saExclude(iTotalExcludes) = Main.gProduct.PathWaveMirror
                        iTotalExcludes += 1
                    End If
                ElseIf Not Main.gOptions.UseStandardMirrorPath Then
                    .AddDirectory(Main.gProduct.PathWaveMirror, Nothing, "")
                End If
                ' For example, with voice, audio and video unchecked on the standard audio path,
                ' six folders are excluded: temp, backup, voice, audio, acquire and video. The
                ' upper-cased log file name is passed only for the data folder.
                .AddDirectory(Main.gProduct.PathData, saExclude, Main.gProduct.FileLog.ToUpper)
                .AddDirectory(Main.gProduct.PathHomework, Nothing, "")
                Main.gLogger.Write("Added Directories.")

                ' Build sets fBusy by reference. When it returns False the function falls through
                ' and returns the default False.
                If .Build(fBusy) Then
                    ' The path is recorded only after the build starts, so AfterZip and later runs
                    ' find the archive this build is writing.
                    msZipFile = .File   'Note that I asynchronously zip this file...
                    Return True
                End If
            End With 'Note that Building is going to be done via events...

        Catch ex As System.Exception
            mStatus.WarningMsg("There was a problem ziping the system.")
            Main.gLogger.WriteException(ex, "Backup", "ZipSystem")
            ' Restores the buttons and hides progress so the user can retry, and clears mfZipping
            ' so Cancel no longer targets the zip.
            ResetButtons()
            Status.Panels("ProgressMajor").Visible = False
            Status.Panels("ProgressMinor").Visible = False
            mfZipping = False
            Return False
        End Try
    End Function

    'This is when burning is completely through.  This code must complete
    Private Sub mBurner_AfterBurnComplete() Handles mBurner.AfterBurnComplete
        'Now close myself as this should always be called as all burning calls complete...
        Me.Close()
    End Sub
    'Notify him of any error.
    Private Sub mBurner_BurnComplete(ByVal fError As Boolean) Handles mBurner.BurnComplete
        Try
            HidePanels()
            ' "Close" makes later Cancel clicks do nothing.
            btnCancel.Text = "Close"
            ' Success needs both the event flag and the burner's own IsError to be False. If only
            ' IsError is True, no message is shown.
            If Not fError AndAlso Not mBurner.IsError Then
                mStatus.AttentionMsg("Burn Complete.")
                MsgBox("The burn was successful.", MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground, "Burn Successful")
            ElseIf fError Then
                mStatus.ErrorMsg("There was a problem with that burn.")
                ' The size-specific message replaces the generic one when the burner reports an
                ' oversized file.
                If mBurner.IsFileToBig Then
                    mStatus.ErrorMsg("The resulting file would be too large.  For this burn, please select a maximum of 2,000,000 to 3,500,000 KB.  The available size varies depending on compressing the files.  Select fewer files and try again.")
                Else
                    mStatus.ErrorMsg("There was a problem with that burn.")
                End If
            End If

        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "mBurner_BurnComplete")
            mStatus.ErrorMsg("There was a problem with that burn.")
        End Try
    End Sub
    Private Sub mBurner_ClosingDisc(ByVal iSecondsRemaining As Int32) Handles mBurner.ClosingDisc
        mStatus.ClosingDisc(iSecondsRemaining)
    End Sub
    Private Sub mBurner_PreparingBurn(ByVal iSecondsRemaining As Int32) Handles mBurner.PreparingBurn
        ' The burner's countdown goes to the status wrapper, and the bar is restarted from zero
        ' while the burn prepares.
        mStatus.PreparingBurn(iSecondsRemaining, "ProgressMajor")
        Status.Panels("ProgressMajor").ProgressBarInfo.Value = 0
        Status.Panels("ProgressMajor").Visible = True
    End Sub
    Private Sub mBurner_Progress(ByVal iPercent As Int32) Handles mBurner.Progress
        Try
            ' The panel is shown again because AfterZip hides it once the burn has started.
            Me.Status.Panels("ProgressMajor").Visible = True
            Me.Status.Panels("ProgressMajor").ProgressBarInfo.Value = iPercent
        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "mBurner_Progress")
        End Try
    End Sub

    'Note: This is thread safe.  All events from Zip.ocx are safe because
    'The control is synchronous by processing within the windws SendString for communication to the C# PSI layer
    Private Sub mZip_Progress(ByVal sItemName As String, ByVal iPercent As Integer) Handles mZip.Progress
        Try
            ' The major bar tracks the overall build and is labelled with the current item name.
            ' At 100 percent the per-file bar is hidden.
            Me.Status.Panels("ProgressMajor").ProgressBarInfo.Value = iPercent
            Me.Status.Panels("ProgressMajor").ProgressBarInfo.Label = sItemName
            If iPercent = 100 Then
                Me.Status.Panels("ProgressMinor").Visible = False
            End If
        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "mZip_Progress")
        End Try
    End Sub
    Private Sub mZip_ProgressFileName(ByVal sItemName As String, ByVal iPercent As Integer) Handles mZip.ProgressFileName
        Try
            ' The minor bar shows the file currently being compressed and its own percentage.
            With Me.Status.Panels("ProgressMinor").ProgressBarInfo
                .Label = sItemName
                .Value = iPercent
            End With
        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "mZip_ProgressFileName")
        End Try

    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Select Case e.Tool.Key
            Case "Recalculate Free Space"
                Me.Cursor = Cursors.WaitCursor
                ' Rereads the media so a newly inserted disc shows its space. The selected size is
                ' passed so the required amount is shown only when known.
                Call UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, (mlSelectedSize <> 0), cboCDDVD, False, False)
                Me.Cursor = Cursors.Default

            ' These toggles discard the estimate and the cached archive.
            Case "Include Audio", "Include Voice Data", "Include Video", "Include Mirror"
                'Get rid of any selected size.  This is only an estimate
                mlSelectedSize = 0
                If Not msZipFile Is Nothing AndAlso IO.File.Exists(msZipFile) Then
                    'Yes, get rid of this...  Since I restart zip if this is empty
                    Call Utils.SafeDelete(msZipFile)
                End If
                Status.Panels("Selected").Visible = False
            Case Else
        End Select
    End Sub

    Private Sub mBurner_GoodMessage(ByVal sMessage As String) Handles mBurner.GoodMessage
        Try
            mStatus.GoodMsg(sMessage, "Msg")
        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "mBurner_GoodMessage")
        End Try
    End Sub
    Private Sub mBurner_ErrorMessage(ByVal sMessage As String) Handles mBurner.ErrorMessage
        Try
            mStatus.ErrorMsg(sMessage)
        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "mBurner_ErrorMessage")
        End Try
    End Sub
    Private Sub mBurner_WarningMessage(ByVal sMessage As String) Handles mBurner.WarningMessage
        Try
            mStatus.WarningMsg(sMessage)
        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "mBurner_WarningMessage")
        End Try
    End Sub

    Private Sub cboCDDVD_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCDDVD.InitializeLayout
        e.Layout.Bands(0).ColHeadersVisible = False
    End Sub

    Private Sub cboCDDVD_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCDDVD.ValueChanged
        ' The designer starts the combo hidden, so space is only recalculated once it has been
        ' made visible for a burner.
        If Me.cboCDDVD.Visible Then
            ' we want to recalculate space now
            Call UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, (mlSelectedSize <> 0), Me.cboCDDVD, False, False)
        End If
    End Sub

    Private Sub Backup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Disconnects the burner and drops the reference as the form closes, including the
            ' close started by AfterBurnComplete. Any failure is only logged.
            mBurner.Disconnect()
            mBurner = Nothing  'Get rid of this...
        Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Backup", "Backup_Closing")
        End Try
    End Sub
End Class
