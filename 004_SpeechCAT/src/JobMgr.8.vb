Imports System.Diagnostics.Process
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices.ComTypes
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports System.Threading.Tasks
Imports System.Linq
Imports PrimS.Telnet
Imports System.Collections.Generic

Partial Public Class JobMgr
    Inherits FileMgr

#Region " Misc Commands "
    ''' <summary>
    ''' Asks for confirmation, then removes voice data for the jobs selected in grdFiles. With more
    ''' than one row selected, one prompt covers them all. Otherwise the single selected row's
    ''' "File" value is read into sFile. Whatever the user answers, the status bar is either set to
    ''' a success message or reset, so no warning is left showing.
    ''' </summary>
    Private Sub DeleteVoiceData()

        Try
            Dim sFile As String = Nothing

            ' A single Ok from the user applies to every selected job. No job titles are shown,
            ' unlike the single-job prompt below.
            If grdFiles.Selected.Rows.Count > 1 Then ' If more than one job is selected

                mStatus.WarningMsg("Multiple Voice Data Files (Quick Correct Files) will be deleted!  You will NOT be able to re-enter realtime for these Jobs!  Are you CERTAIN that this is what you want to do?")

                Dim sMsg = "Multiple Voice Data Files (Quick Correct Files) will be deleted!  You will NOT be able to add dictation to these Jobs!  Are you CERTAIN that this is what you want to do?"

                Dim res As MsgBoxResult = _
                    MsgBox(sMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, _
                    "Multiple Voice Data Files (Quick Correct Files) Will Be Deleted!")

                If res = MsgBoxResult.Ok Then

                    Me.Cursor = Cursors.WaitCursor
                    ' A Job is built from each selected row's "File" cell text.
                    ' LocalDeleteVoiceData logs and swallows its own exceptions, so a failure on
                    ' one job does not stop the loop for the rest.
                    For i As Integer = 0 To grdFiles.Selected.Rows.Count - 1
                        Dim oJob As New Job(grdFiles.Selected.Rows(i).Cells("File").Text)
                        LocalDeleteVoiceData(oJob)
                    Next
                    Me.Cursor = Cursors.Default
                    mStatus.GoodMsg("Voice Data was moved to the Recycle Bin.", "Msg")
                Else
                    mStatus.Reset()
                End If

            Else
                ' GetSelectedValue fills sFile by reference and returns False when no row can be
                ' read. That covers the case of zero rows selected, which falls to the warning at
                ' the end of this branch.
                Dim selectFile As Boolean = Utils.GetSelectedValue(grdFiles, "File", sFile, 0)
                If selectFile = True Then

                    ' The job is loaded before the prompt so that its Title and Created values can
                    ' be named in the confirmation text.
                    Dim oJob As New Job(sFile)
                    '8/7/2006, removed MsgStyle.MsgBoxSetForeground since it prevents SpeechCAT from
                    '    shutting down unless the user first clicks on one of the two buttons or
                    '    presses the Escape key on the keyboard.  Also, note that Windows will not allow you
                    '    to set the foreground window from anything started as a system service, even though
                    '    it seemed to work on my desk machine.
                    Dim sMsg As String = "Voice Data will be deleted for the following Job: " & oJob.Title & ", " & oJob.Created & ".  You will NOT be able to add dictation to this Job!  Are you CERTAIN that this is what you want to do?"
                    mStatus.WarningMsg(sMsg)

                    Dim res As MsgBoxResult = MsgBox(sMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Delete Voice Data?")

                    If res = MsgBoxResult.Ok Then

                        Me.Cursor = Cursors.WaitCursor
                        LocalDeleteVoiceData(oJob)
                        Me.Cursor = Cursors.Default
                        mStatus.GoodMsg("Voice Data was moved to the Recycle Bin.", "Msg")
                    Else
                        mStatus.Reset()
                    End If
                Else
                    mStatus.WarningMsg("Please select a job to delete voice data.")
                End If
            End If

        Catch oEx As System.Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "DeleteVoiceData")
            mStatus.ErrorMsg("There was a problem deleting voice data.")
        End Try

    End Sub

    ''' <summary>
    ''' Shared by both paths of DeleteVoiceData. Each file is deleted only if it exists, so a job
    ''' with no voice data passes through without error. Only the word-list deletion is logged, and
    ''' only that path is cleared on the job.
    ''' </summary>
    Private Sub LocalDeleteVoiceData(ByVal oJob As Job)

        Try
            If IO.File.Exists(oJob.VoiceDataFile) Then
                Utils.SafeDelete(oJob.VoiceDataFile)
            End If

            'quick correct file (word list)
            If IO.File.Exists(oJob.ASWordListFile) Then
                Utils.SafeDelete(oJob.ASWordListFile)
                Main.gLogger.WriteForJob(oJob, "Deleted Voice Data: " & oJob.ASWordListFile, False)
                oJob.ASWordListFile = ""
            End If

            ' These two flags are cleared even when neither file existed. Any job passed here
            ' therefore always ends up with AllowSRE and UseStream set to False.
            oJob.AllowSRE = False
            oJob.UseStream = False

        Catch oEx As System.Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "LocalDeleteVoiceData")
        End Try
    End Sub

#End Region

#Region " Extra Tools "

    ''' <summary>
    ''' Shows the About box modally, owned by this window.
    ''' </summary>
    Private Sub About()

        Dim oDlg As New About
        oDlg.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' The wait cursor covers only the dialog's construction and is reset before the dialog opens.
    ''' This window is hidden while the modal dialog runs. The inner Try makes sure Visible is set
    ''' back to True even if ShowDialog throws. The cursor is reset again after the outer Try, so it
    ''' never stays busy.
    ''' </summary>
    Private Sub DeleteOrphanedFiles()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim deleteOrphanedFilesDialog As New DeleteOrphanedFiles()
            Me.Cursor = Cursors.Default
            Me.Visible = False

            Try
                deleteOrphanedFilesDialog.ShowDialog(Me)
            Catch oEx As System.Exception
                Main.gLogger.WriteException(oEx, "JobMgr", "Deletre")
            End Try
            Me.Visible = True
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "DeleteOrphanedFiles")
            mStatus.WarningMsg("There was a problem deleting orphaned files.")
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Follows the same construct, hide, show-modal, restore pattern as DeleteOrphanedFiles, but
    ''' with the DeleteExtraFiles dialog.
    ''' </summary>
    Private Sub DeleteExtraFiles()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim deleteExtraFilesDialog As New DeleteExtraFiles()
            Me.Cursor = Cursors.Default
            Me.Visible = False

            Try
                deleteExtraFilesDialog.ShowDialog(Me)
            Catch oEx As System.Exception
                Main.gLogger.WriteException(oEx, "JobMgr", "DeleteExtraFiles")
            End Try
            Me.Visible = True
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "DeleteOrphanedFiles")
            mStatus.WarningMsg("There was a problem deleting orphaned files.")
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub GenerateAsciiFile()

        Try

            Dim sJobFile As String = Nothing
            ' The job must be picked in the grid; there is no optional file argument here as there
            ' is for Captioning and Cart.
            If Utils.GetSelectedValue(grdFiles(), "File", sJobFile, 0) = False Then
                mStatus.ErrorMsg("Please select a job to generate the Ascii file for.")
                Exit Sub
            End If

            Dim oJob As New Job(sJobFile)

            Dim oStyleProxy As Object = New Style(oJob.StyleFile)

            ' When PresentArchiveCheck returns True, the method stops before any cursor or
            ' visibility change, so nothing needs restoring.
            If Main.PresentArchiveCheck(oJob, me, mStatus) Then Exit Sub '05-29-08

            Me.Cursor = Cursors.WaitCursor
            ' The dialog receives the path held by the Job object, not the raw grid text in
            ' sJobFile.
            Dim oDlg As New GenerateASCIIFile(oJob.File)
            Me.Cursor = Cursors.Default

            Me.Visible = False
            Try
                oDlg.ShowDialog(Me)
            Catch oEx As System.Exception
                Main.gLogger.WriteException(oEx, "JobMgr", "GenerateAsciiFile")
                mStatus.WarningMsg("There was a problem generating the ASCII file.")
            End Try
            Me.Visible = True

        Catch oEx As System.Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "GenerateAsciiFile")
            mStatus.WarningMsg("There was a problem generating the ASCII file.")
        End Try

    End Sub

#End Region

#Region " Dates "

    ''' <summary>
    ''' Rebuilds each selected job's DisplayDate from the characters of its file name. Zero selected
    ''' rows only warns. A Cancel answer resets the status bar and changes nothing.
    ''' </summary>
    Private Sub ReassignDatesFromJobFileName()

        If grdFiles.Selected.Rows.Count = 0 Then
            mStatus.WarningMsg("Please select one or more jobs whose dates need to be reassigned from the job file name.")
        Else
            Dim sMsg As String = "Selected Job(s) display dates will be changed!"
            mStatus.WarningMsg(sMsg)

            Dim res As MsgBoxResult = MsgBox(sMsg _
                  & "  This change can not be undone!  Are you sure you want to continue?", _
                  MsgBoxStyle.OkCancel + MsgBoxStyle.Question, _
                  "Date(s) Will Be Changed, Are You Sure?")
            If res = MsgBoxResult.Cancel Then
                mStatus.Reset()
            Else
                mStatus.Reset()
                Dim sYear, sMonth, sDay, sHour, sMinute, sSecond, sName As String
                Me.Cursor = Cursors.WaitCursor

                Try
                    For i As Integer = 0 To grdFiles.Selected.Rows.Count - 1
                        ' ListObject is typed as Object, so File and DisplayDate below are
                        ' resolved at run time against whatever object the grid row is bound to.
                        Dim oRow = grdFiles.Selected.Rows(i).ListObject
                        sName = System.IO.Path.GetFileNameWithoutExtension(oRow.File)
                        ' The name is read with 1-based fixed positions, as in YYYY?MM?DD.
                        ' Characters 1 to 4 give the year, 6 to 7 the month and 9 to 10 the day.
                        ' Characters 5 and 8 are skipped as separators. For names shorter than
                        ' these positions, Left and Mid return shorter or empty strings rather
                        ' than throwing.
                        sYear = Microsoft.VisualBasic.Left(sName, 4)
                        sMonth = Microsoft.VisualBasic.Mid(sName, 6, 2)
                        sDay = Microsoft.VisualBasic.Mid(sName, 9, 2)

                        ' Only a 21-character name is read for time, from characters 12 to 17
                        ' (hhmmss), as in YYYY?MM?DD?hhmmss????. Any other length gets midnight.
                        If sName.Length = 21 Then
                            sHour = Microsoft.VisualBasic.Mid(sName, 12, 2)
                            sMinute = Microsoft.VisualBasic.Mid(sName, 14, 2)
                            sSecond = Microsoft.VisualBasic.Mid(sName, 16, 2)
                        Else
                            sHour = "00"
                            sMinute = "00"
                            sSecond = "00"
                        End If

                        ' A 21-character name gives "YYYY/MM/DD, hh:mm:ss". A shorter name such as
                        ' YYYY?MM?DD gives "YYYY/MM/DD, 00:00:00". The grid is refreshed only
                        ' after every row is set.
                        oRow.DisplayDate = sYear + "/" + sMonth + "/" + sDay + ", " + sHour + ":" + sMinute + ":" + sSecond

                    Next
                    grdFiles.Refresh()
                Catch oEx As System.Exception
                    Main.gLogger.WriteException(oEx, "JobMgr", "ReassignDatesFromJobFileName")
                    mStatus.ErrorMsg("There was a problem reassigning the job dates.")
                End Try

                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

#End Region

#Region " Link Commands "

    ''' <summary>
    ''' Opens the audio-browse links dialog modally while this window is hidden, then shows the
    ''' window again. Any errors are only logged.
    ''' </summary>
    Private Sub MediaControllerAudioBrowse()

        Try
            Me.Cursor = Cursors.WaitCursor
            Dim _LinksAudioBrowse As New LinksMCAudio
            Me.Cursor = Cursors.Default
            Me.Visible = False
            Try
                _LinksAudioBrowse.ShowDialog(Me)
            Catch oEx As System.Exception
                Main.gLogger.WriteException(oEx, "JobMgr", "MediaControllerAudioBrowse2")
            End Try
            Me.Visible = True
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "MCJobMgr", "MediaControllerAudioBrowse")
        End Try

    End Sub


    ''' <summary>
    ''' When called with no file, the job comes from the grid selection. The session needs at least
    ''' one speech engine, and the job's own engine type must be installed. An Exit Sub inside the
    ''' Try skips the cursor reset and the SpeechGATEDisconnect call at the end. This is why the
    ''' Garrozo branch resets the cursor itself.
    ''' </summary>
    Private Sub Captioning(Optional sFile As String = Nothing)
        Dim oFormDlg As Form

        Try
            If sFile Is Nothing Then
                If Utils.GetSelectedValue(grdFiles(), "File", sFile, 0) = False Then
                    mStatus.ErrorMsg("Please select a job to do captioning for.")
                    Exit Sub
                End If
            End If

            If Main.gOptions.EngineCount = 0 Then
                mStatus.ErrorMsg("A Speech Engine must be installed to do captioning.")
                Exit Sub
            End If

            Dim oJob As New Job(sFile)
            ' gOptions is indexed by the job's engine type and returns whether that engine is
            ' available.
            If Main.gOptions(oJob.EngineType) = False Then
                mStatus.ErrorMsg("The correct speech engine is not installed.")
                Exit Sub
            End If

            ' The flag is set before the session dialog is built, on the same Job instance that is
            ' later passed to CopySpeakersUntransBackToSource.
            oJob.IsCaptioningOrCart = True

            Me.Cursor = Cursors.WaitCursor

            'if Garrozo does not support playback do not allow Streaming Caption on files
            'While Garrozo is recording you can not open the file. 

            Dim objDigi As GarrozoBase = New GarrozoBase()
            Dim nTrackCount As Integer = objDigi.TrackCount
            ' Two or more tracks choose the recorded-dictation dialog. That path refuses to start
            ' while a garrozo.exe process is running, and it marks the job file as the disk-only
            ' file in gMemory.
            Dim hasPlayer = nTrackCount >= 2
            If hasPlayer Then
                If (Main.gSGUtil.IsProcessRunning("garrozo.exe")) Then
                    'Switch from my custom to the messaging box
                    MsgBox("Garrozo is already running.  To use Realtime, close Garrozo first." + vbCrLf + vbCrLf + "Garrozo may be closed by selecting the Garrozo window and then selecting Job -> Exit from the menu." + vbCrLf + vbCrLf + "Alternatively, Garrozo may be closed by using the task bar.  Look on the task bar for Garrozo's green icon.  Right-click that icon and select Close window.  " + vbCrLf + vbCrLf + "DiskOnly file has been locked.  Please close Garrozo and try again.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Close Garrozo First")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Main.gMemory.DiskOnlyFile = sFile
                oFormDlg = New RecordedDictationCaptioning(sFile)
            Else
                ' With fewer than two tracks, the plain Captioning dialog opens on the file, and
                ' no process check or disk-only marking is done.
                oFormDlg = New Captioning(sFile)

            End If

            Me.Cursor = Cursors.Default
            Me.Visible = False
            ' The inner Try ensures this window becomes visible again even if the session dialog
            ' throws.
            Try
                oFormDlg.ShowDialog(Me)
                oFormDlg.Dispose()
                oFormDlg = Nothing
            Catch oEx As System.Exception
                Main.gLogger.WriteException(oEx, "JobMgr", "Captioning3")
            End Try
            Me.Visible = True

            ' After the session closes, the disk-only marking is cleared and gOptions.File is
            ' reloaded. The job is then set to dictated, and its speakers and untranslates are
            ' pushed back to the case or style. These steps run whichever dialog was used.
            Main.gMemory.ClearDiskOnlyFile()

            Main.gMemory.ReloadFile(Main.gOptions.File)
            oJob.Status = Product.StatusDictated
            CopySpeakersUntransBackToSource(oJob)

            GC.Collect()

        Catch oEx As System.Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "Captioning")
            mStatus.ErrorMsg("There was a problem with Captioning.")
        End Try

        Me.Cursor = Cursors.Default

        ' Reached after a completed session, or after an exception caught by the outer handler,
        ' but not after any of the early Exit Sub returns.
        SpeechGATEDisconnect()

    End Sub

    ''' <summary>
    ''' Mirrors Captioning step for step. It uses the Cart dialogs in place of the captioning ones,
    ''' and the same early exits skip the cursor reset and SpeechGATEDisconnect at the end.
    ''' </summary>
    Private Sub Cart(Optional sFile As String = Nothing)
        Dim oFormDlg As Form

        Try
            If sFile Is Nothing Then
                If Utils.GetSelectedValue(grdFiles(), "File", sFile, 0) = False Then
                    mStatus.ErrorMsg("Please select a job to do CART for.")
                    Exit Sub
                End If
            End If

            If Main.gOptions.EngineCount = 0 Then
                mStatus.ErrorMsg("A Speech Engine must be installed to do CART.")
                Exit Sub
            End If

            Dim oJob As New Job(sFile)
            If Main.gOptions(oJob.EngineType) = False Then
                mStatus.ErrorMsg("The correct speech engine is not installed.")
                Exit Sub
            End If

            oJob.IsCaptioningOrCart = True
            Me.Cursor = Cursors.WaitCursor

            'if Garrozo does not support playback do not allow Streaming Caption on files
            'While Garrozo is recording you can not open the file. 

            Dim objDigi As GarrozoBase = New GarrozoBase()
            Dim nTrackCount As Integer = objDigi.TrackCount
            ' As in Captioning, two or more tracks choose RecordedDictationCart and require that
            ' garrozo.exe is not running. Otherwise the plain Cart dialog is used.
            Dim hasPlayer = nTrackCount >= 2
            If hasPlayer Then
                If (Main.gSGUtil.IsProcessRunning("garrozo.exe")) Then
                    'Switch from my custom to the messaging box
                    MsgBox("Garrozo is already running.  To use Realtime, close Garrozo first." + vbCrLf + vbCrLf + "Garrozo may be closed by selecting the Garrozo window and then selecting Job -> Exit from the menu." + vbCrLf + vbCrLf + "Alternatively, Garrozo may be closed by using the task bar.  Look on the task bar for Garrozo's green icon.  Right-click that icon and select Close window.  " + vbCrLf + vbCrLf + "DiskOnly file has been locked.  Please close Garrozo and try again.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Close Garrozo First")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Main.gMemory.DiskOnlyFile = sFile 'Make the current file disk only, unless it is already a disk file.
                oFormDlg = New RecordedDictationCart(sFile)
            Else
                oFormDlg = New Cart(sFile)

            End If


            Me.Cursor = Cursors.Default
            Me.Visible = False

            Try
                oFormDlg.ShowDialog(Me)
                oFormDlg.Dispose()
                oFormDlg = Nothing
            Catch oEx As System.Exception
                Main.gLogger.WriteException(oEx, "JobMgr", "Cart3")
            End Try
            Me.Visible = True

            ' These clean-up and write-back steps run only if the session dialog was reached.
            ' Their order matches Captioning.
            Main.gMemory.ClearDiskOnlyFile()

            Main.gMemory.ReloadFile(Main.gOptions.File)
            oJob.Status = Product.StatusDictated
            CopySpeakersUntransBackToSource(oJob)

            GC.Collect()

        Catch oEx As System.Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "Cart")
            mStatus.ErrorMsg("There was a problem with Cart.")
        End Try

        Me.Cursor = Cursors.Default

        SpeechGATEDisconnect()

    End Sub

#End Region

#Region " Tab Handling "

    ''' <summary>
    ''' Guards entry to the "Secure" and "Secure Courtroom" tabs. Setting e.Cancel keeps the current
    ''' tab selected. The selection is stopped when no drive letter is configured, or when the root
    ''' of that drive does not exist. For example, a letter E is checked as "E:\". Other tabs pass
    ''' through unchecked.
    ''' </summary>
    Private Sub UltraTabStripControl_SelectedTabChanging(ByVal sender As Object, ByVal e As SelectedTabChangingEventArgs) _
        Handles UltraTabStripControl.SelectedTabChanging
        Try

            If Not e.Tab Is Nothing AndAlso (e.Tab.Key = "Secure" OrElse e.Tab.Key = "Secure Courtroom") Then
                Dim _sdl As String = gOptions.SecureCaseDrive

                If _sdl.Length = 0 Then 'Not set!
                    e.Cancel = True
                    mStatus.WarningMsg("The Secure Drive Letter is not set.  Please make sure the drive is plugged in and go to the Realtime tab in Options and set the drive letter of the removable drive.")
                    MsgBox("The Secure Drive Letter is not set.  Please make sure the drive is plugged in and go to the Realtime tab in Options and set the drive letter of the removable drive.", MsgBoxStyle.Critical, "Secure Drive Not Set!")
                Else
                    ' A configured letter whose drive is absent is treated like a missing setting.
                    ' Both cancel the tab change and show the message in the status bar and in a
                    ' dialog box.
                    If Not IO.Directory.Exists(_sdl & ":\") Then 'Not plugged in
                        e.Cancel = True
                        mStatus.WarningMsg("The Secure Drive (" & _sdl & ":\) was not found.  Please connect the drive and try again!")
                        MsgBox("The Secure Drive (" & _sdl & ":\) was not found.  Please connect the drive and try again!", MsgBoxStyle.Critical, "Drive Is Not Connected!")
                    End If
                End If
            End If

        Catch oEx As System.Exception
            ' Any exception during the check also cancels the tab change, so the secure tab is
            ' never entered without the check completing.
            e.Cancel = True
            MsgBox("There was a problem.  You are not using Secure Case.", MsgBoxStyle.Critical, "Problem, Not Using Secure Case")
            Main.gLogger.WriteException(oEx, "JobMgr", "SelectedTabChanging")
        End Try
    End Sub

#End Region

#Region " Secure Case "

    ''' <summary>
    ''' Sets the toolbar for the secure courtroom view, then points the job list at the courtroom
    ''' path. Items are enabled or disabled, and shown or hidden, on their own. The calls that take
    ''' sTabKey act on the "Main" tab.
    ''' </summary>
    Private Sub SwitchToSecureCourtroom()

        Me.Cursor = Cursors.WaitCursor

        Dim sTabKey As String = "Main"
        Try

            ToolbarItemEnabled("Move To Current") = False
            ToolbarItemVisibility("Move To Current") = False
            ToolbarItemVisibility("CART") = False
            ToolbarItemVisibility("Captioning") = False
            ToolbarItemVisibility("Bust Out") = True
            ToolbarItemEnabled("Bust Out") = True
            ToolbarItemEnabled("New") = True
            ToolbarItemEnabled("Realtime") = True
            ToolbarItemEnabled("Scope") = True
            ToolbarItemEnabled("Record") = True
            ToolbarItemEnabled(sTabKey, "Transcribe") = True
            ToolbarItemEnabled("Move To History") = False
            ToolbarItemEnabled("Audio Archive") = False
            ToolbarItemEnabled("Receive (Scope) Realtime Feed") = False
            ToolbarItemEnabled("Job Archive") = False
            ToolbarItemEnabled(sTabKey, "Homework") = True
            ' Copy Job is enabled when the product is not SpeechCATPro, or when the
            ' court-reporting view is active. The same rule sets its visibility below.
            ToolbarItemEnabled("Copy Job") = Not gProduct.SpeechCATPro OrElse gOptions.ViewIs(Options.View.CourtReporting, True)
            ToolbarItemEnabled("Merge Transcripts") = False

            ToolbarItemVisibility(sTabKey, "Bust Out", True) = True
            ToolbarItemVisibility(sTabKey, "New", True) = True
            ToolbarItemVisibility(sTabKey, "Realtime", True) = True
            ToolbarItemVisibility(sTabKey, "Record", True) = True
            ToolbarItemVisibility(sTabKey, "Transcribe", True) = True
            ToolbarItemVisibility(sTabKey, "Sound Setup", True) = True
            ToolbarItemVisibility(sTabKey, "Reopen", True) = False
            ToolbarItemVisibility(sTabKey, "Move To History", True) = False
            ToolbarItemVisibility(sTabKey, "Defaults", True) = True
            ToolbarItemVisibility(sTabKey, "Import", True) = True
            ToolbarItemVisibility(sTabKey, "Export", True) = True
            ToolbarItemVisibility(sTabKey, "Audio Archive", True) = False
            ToolbarItemVisibility(sTabKey, "Job Archive", True) = False
            ToolbarItemVisibility(sTabKey, "Scope", True) = False
            ToolbarItemEnabled("Scratch Pad") = True
            ToolbarItemVisibility(sTabKey, "Scratch Pad", True) = True
            ToolbarItemVisibility(sTabKey, "Receive (Scope) Realtime Feed", True) = False
            ToolbarItemVisibility(sTabKey, "Present", True) = False
            ToolbarItemVisibility(sTabKey, "Homework", True) = True
            ToolbarItemVisibility("Move To Courtroom") = False
            ToolbarItemEnabled("Move To Courtroom") = False
            ToolbarItemVisibility(sTabKey, "Copy Job", True) = Not gProduct.SpeechCATPro OrElse gOptions.ViewIs(Options.View.CourtReporting, True)

            ToolbarSetDockedRow(sTabKey, 1) 'keep on first row

        Catch oEx As System.Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "SwitchToSecureCourtroom")
            mStatus.ErrorMsg("There was a problem switching to secure courtroom.")
        End Try

        ' The path switch sits in its own Try. A failure in the toolbar updates above therefore
        ' does not stop the move to the courtroom path, and each failure reports its own message.
        ' UseSecurePath is set to True before Path is assigned.
        Try
            gProduct.UseSecurePath = True
            Path = gProduct.PathCourtroom
        Catch oEx As System.Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "SwitchToSecureCourtroom2")
            mStatus.ErrorMsg("There was a problem settting the secure courtroom path.")
        End Try

        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region " Tools "

    ''' <summary>
    ''' Resets gSpchGate with the values shown and then opens the tools view through ShowWithHelp.
    ''' The inner Try discards any error from the reset, so the tools view still opens when the
    ''' reset fails.
    ''' </summary>
    Private Sub ToolsSpeechGate()
        Try
            Try
                gSpchGate.Close(1)
                gSpchGate.EngineType = SpchGateLib.eEngineType.EngineType_IBMViaVoice
            Catch ex As Exception

            End Try

            ShowWithHelp(True, SpchGateLib.eTopicCommand.TopicCommand_AccuracyMenu, Nothing, Nothing)


        Catch oEx As System.Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "ToolsSpeechGate")
            mStatus.ErrorMsg("There was a problem showing SpeechGATE Tools.")
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Writes a job's speakers (with their Config entries) and its untranslates back to the case or
    ''' style named by the job, across slots 0 to 249. Nothing happens when JobSpeakersUpdateCase is
    ''' off. Each exception is logged and not rethrown, so the session callers carry on.
    ''' </summary>
    Private Sub CopySpeakersUntransBackToSource(ByVal job As Job)
        Try
            If Not gOptions.JobSpeakersUpdateCase Then
                Exit Sub
            End If
            Dim asCase = New ASCase(job.CaseFile)
            Dim jobStyleProxy As Style
            ' The job's own style file is used only when UseJobStyleFile is set and that file
            ' exists. Otherwise the style named by the case is used.
            If job.UseJobStyleFile AndAlso IO.File.Exists(job.JobStyleFile) Then
                jobStyleProxy = New Style(job.JobStyleFile)
            Else
                jobStyleProxy = New Style(asCase.StyleFile)
            End If
            ' Speakers are copied only if at least one of the job's 250 speaker slots has content.
            ' A job with no speakers therefore never blanks out the case or style lists.
            Dim speakerOverwrite = False
            'look for spekaer entries in the job..
            For n As Integer = 0 To 249
                If (job.Speakers(n).Any) Then
                    speakerOverwrite = True
                    Exit For
                End If
            Next

            If speakerOverwrite Then
                ' Only the exact values "Case" and "Style" copy anything; any other source value
                ' leaves both untouched. A target whose file does not exist is skipped.
                Select Case job.SpeakerSource
                    Case "Case"
                        If Not IO.File.Exists(asCase.File) Then
                            Exit Select
                        End If
                        ' All 250 slots are copied, empty ones included. Once any job slot has
                        ' content, target entries without a match in the job are replaced by the
                        ' job's empty values.
                        For n As Integer = 0 To 249
                            asCase.Speakers(n) = job.Speakers(n)
                            asCase.Config(n) = job.Config(n)
                        Next
                    Case "Style"
                        If Not IO.File.Exists(jobStyleProxy.File) Then
                            Exit Select
                        End If
                        For n As Integer = 0 To 249
                            jobStyleProxy.Speakers(n) = job.Speakers(n)
                            jobStyleProxy.Config(n) = job.Config(n)
                        Next
                End Select
            End If

            ' Untranslates use the same rule, checked separately. A job can copy its speakers but
            ' not its untranslates, or the other way round, depending on which lists have content.
            Dim untransOverwrite = False
            'look for untrans entries in the job..
            For m As Integer = 0 To 249
                If (job.Untranslates(m).Any) Then
                    untransOverwrite = True
                    Exit For
                End If
            Next

            If untransOverwrite Then
                Select Case job.UntransSource
                    Case "Case"
                        If Not IO.File.Exists(asCase.File) Then
                            Exit Select
                        End If

                        ' Only the Untranslates lists are copied here, with no Config entries as
                        ' for speakers.
                        For n As Integer = 0 To 249
                            asCase.Untranslates(n) = job.Untranslates(n)
                        Next

                    Case "Style"
                        If Not IO.File.Exists(jobStyleProxy.File) Then
                            Exit Select
                        End If
                        For n As Integer = 0 To 249
                            jobStyleProxy.Untranslates(n) = job.Untranslates(n)
                        Next
                End Select
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "CopySpeakersUntransBackToSource")
        End Try
    End Sub

#Region " Compressing "
    ''' <summary>
    ''' Opens the compression dialog for the selected job. The job is refused if its audio or the
    ''' job itself is archived. The window is hidden while the dialog runs, and the dialog is
    ''' disposed once it closes normally.
    ''' </summary>
    Private Sub CompressJob()

        Try


            Dim sJobFile As String = Nothing
            If Utils.GetSelectedValue(grdFiles(), "File", sJobFile, 0) = False Then
                mStatus.ErrorMsg("Please select a job to compress.")
                Exit Sub
            End If

            Dim oJob As New Job(sJobFile)

            ' Either archive flag alone blocks compression, and the method stops before any cursor
            ' or visibility change.
            If oJob.ArchivedAudio OrElse oJob.ArchivedJob Then
                mStatus.ErrorMsg("This job has archived files.")
                'Can not compress archived job.
                Exit Sub
            End If

            ' HandleSecureCase is given the job file before the dialog is built. This call runs
            ' only after the selection and archive checks have passed.
            HandleSecureCase(sJobFile)

            Me.Cursor = Cursors.WaitCursor
            Dim oDlg As New CompressJob(sJobFile)
            Me.Cursor = Cursors.Default

            Me.Visible = False
            Try
                oDlg.ShowDialog(Me)
                oDlg.Dispose()
                oDlg = Nothing
            Catch oEx As System.Exception
                Main.gLogger.WriteException(oEx, "JobMgr", "CompressJob2")
            End Try
            Me.Visible = True

        Catch oEx As System.Exception
            Main.gLogger.WriteException(oEx, "JobMgr", "CompressJob")
            mStatus.ErrorMsg("There was a problem with compressing that job.")
        End Try

    End Sub

#End Region


End Class
