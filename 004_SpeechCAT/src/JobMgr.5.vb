Option Strict Off
Option Explicit On

Imports System.IO
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports SpchGateLib

Partial Public Class JobMgr
    Inherits FileMgr

#Region "Job-Level Controls"

    ''' <summary>
    ''' Opens a copy of the selected job's speech-engine voice data in a scratch pad. It runs when
    ''' Dragon is detected, a job row is selected, both voice data files exist and the engine is
    ''' Dragon or ViaVoice; each failed check shows one status message and stops before anything is
    ''' copied.
    ''' </summary>
    Private Sub OpenJobInScratchPad()
        Try
            If Not IsDragonInstalled() Then Exit Sub
            Dim JobSelected As String = Nothing
            Dim iSelectedRow As Integer = 0
            If Not Utils.GetSelectedValue(grdFiles, "File", JobSelected, iSelectedRow) Then
                mStatus.ErrorMsg("Please select a job to open in Scratch Pad.")
                Exit Sub
            End If

            ' Runs before the Job is built from the selected path, so the secure-case handling for
            ' that job is done first.
            HandleSecureCase(JobSelected)

            Dim oJobToOpen As Job, oNewJob As Job
            oJobToOpen = New Job(JobSelected)

            ' Both source files are checked before the temp job is built, so a missing file never
            ' leaves half-copied files in the temp folder.
            If Not IO.File.Exists(oJobToOpen.ASWordListFile) Then
                mStatus.ErrorMsg("The Voice Data Word List File was not found.")
                Exit Sub
            End If

            If Not IO.File.Exists(oJobToOpen.VoiceDataFile) Then
                mStatus.ErrorMsg("The Voice Data File was not found.")
                Exit Sub
            End If

            ' Only these two engine types are accepted, because the correction builder below takes
            ' one flag for each. So after this check, exactly one of its two flags is true.
            If oJobToOpen.EngineType <> DisplayedJob.jEngineType.EngineType_DragonNaturallySpeaking _
            AndAlso oJobToOpen.EngineType <> DisplayedJob.jEngineType.EngineType_IBMViaVoice Then
                mStatus.ErrorMsg("The Speech Engine type must be Dragon Naturally Speaking or IBM ViaVoice.")
                Exit Sub
            End If

            ' The scratch pad works on a new job with a unique file name in the temp folder. Its
            ' files are copies, so the original job's word list and voice data are never changed.
            oNewJob = New Job(Utils.UniqueNewFileName(Main.gProduct.PathTemp, "job", Nothing, "", "", ""))
            ' Saved here and written back after the dialog closes, so a change to this option made
            ' in the scratch pad does not outlast it.
            Dim bOldHideSpeakers As Boolean = Main.gOptions.HideSpeakersAndUntranslates
            ' An empty scratch pad display set falls back to the last display set used. The
            ' fallback is stored in the options, so later calls see a value.
            If Main.gOptions.ScratchPadDisplaySetFile.Length = 0 Then Main.gOptions.ScratchPadDisplaySetFile = Main.gOptions.LastDisplaySetFile        'if it's a new sys file after ver4.0
            oNewJob.Title = "Scratch Pad"
            oNewJob.DisplaySetFile = Main.gOptions.ScratchPadDisplaySetFile
            oNewJob.CaseFile = Main.gProduct.PathCase + "scratchpad.case"
            oNewJob.StyleFile = Main.gProduct.PathStyle + "scratchpad.style"
            oNewJob.EngineType = oJobToOpen.EngineType
            oNewJob.ASWordListFile = Utils.UniqueNewFileName(Main.gProduct.PathTemp, "awl", Nothing, "", "", "")
            ' Overwrite is true, so a leftover temp file with the same name is replaced and not
            ' reported as an error.
            IO.File.Copy(oJobToOpen.ASWordListFile, oNewJob.ASWordListFile, True)
            IO.File.Copy(oJobToOpen.VoiceDataFile, oNewJob.VoiceDataFile, True)
            ' Builds the correction data from the copied word list. The second argument is the
            ' ViaVoice flag and the third is the Dragon flag. Its RTF and stream outputs become
            ' the new job's rich text and stream files.
            Dim oCorrectionManager As New CtrlKCorrectionBuilder(oNewJob.ASWordListFile, _
                                     DisplayedJob.jEngineType.EngineType_IBMViaVoice = oJobToOpen.EngineType, _
                                     DisplayedJob.jEngineType.EngineType_DragonNaturallySpeaking = oJobToOpen.EngineType)
            oNewJob.RichTextFile = oCorrectionManager.FileRTF
            oNewJob.StreamFile = oCorrectionManager.FileStream

            ' Forces a collection before the scratch pad form is built. The wait cursor covers
            ' only that build.
            System.GC.Collect()
            Me.Cursor = Cursors.WaitCursor
            Dim oScratchPad As SpeechCAT.ScratchPad = New ScratchPad(oNewJob.File, "")
            Me.Cursor = Cursors.Default

            ' The job list is hidden while the modal scratch pad is open. The inner Try makes sure
            ' an error in the dialog is only logged, so the list is shown again below.
            Me.Visible = False
            Try
                oScratchPad.ShowDialog(Me)
                oScratchPad.Dispose()
                oScratchPad = Nothing
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "JobMgr", "OpenScratchPad2")
            End Try

            ' After the dialog, the list is shown again, the hide-speakers option is restored, and
            ' the SpeechGATE connection is closed and then checked again, in that order.
            Me.Visible = True
            Main.gOptions.HideSpeakersAndUntranslates = bOldHideSpeakers
            SpeechGATEDisconnect()
            CheckRunSpeechGate()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Main.gLogger.WriteException(ex, "JobMgr", "OpenScratchPad")
            mStatus.ErrorMsg("There was a problem running Scratch Pad.")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the job archive export dialog modally. It passes true when the active tab is the
    ''' courtroom list or the secure courtroom list. The grid is refreshed after the dialog closes.
    ''' </summary>
    Private Sub JobArchive()
        Try

            ' The wait cursor covers only building the dialog. It is reset again after the Try, so
            ' an exception thrown while building still leaves the default cursor.
            Me.Cursor = Cursors.WaitCursor
            Dim oExportArchive As ExportArchiveJob = New ExportArchiveJob(UltraTabStripControl.ActiveTab.Key = "Courtroom List" OrElse UltraTabStripControl.ActiveTab.Key = "Secure Courtroom")
            Me.Cursor = Cursors.Default
            oExportArchive.ShowDialog(Me)
            oExportArchive.Dispose()
            System.GC.Collect()
            grdFiles.Refresh()

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "JobArchive")
            mStatus.ErrorMsg("There was a problem with Job Archive.")
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Works like JobArchive for audio, but the job list is hidden while the dialog is open. The
    ''' same courtroom/secure-courtroom test decides the constructor flag.
    ''' </summary>
    Private Sub AudioArchive()
        Dim oExportArchive As ExportArchiveAudio
        Try

            Me.Cursor = Cursors.WaitCursor
            oExportArchive = New ExportArchiveAudio(UltraTabStripControl.ActiveTab.Key = "Secure Courtroom" OrElse UltraTabStripControl.ActiveTab.Key = "Courtroom List")
            Me.Cursor = Cursors.Default
            Me.Visible = False
            ' The inner Try logs dialog errors without a user message, so the form is always made
            ' visible again before the refresh.
            Try
                oExportArchive.ShowDialog(Me)
                oExportArchive.Dispose()
                oExportArchive = Nothing
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "JobMgr", "AudioArchive")
            End Try
            Me.Visible = True
            System.GC.Collect()
            grdFiles.Refresh()

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "AudioArchive")
            mStatus.ErrorMsg("There was a problem with Audio Archive.")
        End Try
        ' Reset outside the Try, so the cursor is restored on both the normal path and the error
        ' path.
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Main Menu Options"

    ''' <summary>
    ''' A tab change sends the new tab's key to SwitchTab. A null tab is treated as the current
    ''' list.
    ''' </summary>
    Private Sub UltraTabStripControl_SelectedTabChanged(ByVal sender As Object, ByVal e As SelectedTabChangedEventArgs) Handles UltraTabStripControl.SelectedTabChanged
        Try
            If e.Tab Is Nothing Then
                SwitchTab("Current")
            Else
                SwitchTab(e.Tab.Key)
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "UltraTabStripControl_SelectedTabChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Finds the voice data file that matches a word list file by changing only its extension. For
    ''' example, C:\Jobs\a.awl with the Dragon engine gives C:\Jobs\a.DRA, and with ViaVoice gives
    ''' C:\Jobs\a.VPS. Any other engine returns the literal "Unknown" and not a path.
    ''' </summary>
    Public Shared Function CorrespondingVoiceData(ByVal sAWLFile As String, ByVal et As eEngineType) As String
        CorrespondingVoiceData = "Unknown"
        If et = SpchGateLib.eEngineType.engineType_DragonNaturallySpeaking Then
            CorrespondingVoiceData = System.IO.Path.ChangeExtension(sAWLFile, ".DRA")
        ElseIf et = SpchGateLib.eEngineType.engineType_IBMViaVoice Then
            CorrespondingVoiceData = System.IO.Path.ChangeExtension(sAWLFile, ".VPS")
        End If
    End Function

    ''' <summary>
    ''' Clears the status bar, then runs the setup for the matching tab key. An unknown key only
    ''' clears the status. The keys must match the tab keys exactly, including case and spaces.
    ''' </summary>
    Private Sub SwitchTab(ByVal sTabKey As String)
        Try
            mStatus.Reset()

            Select Case sTabKey
                Case "Current" : SwitchToCurrent()
                Case "History" : SwitchToHistory()
                Case "Courtroom List" : SwitchToCourtroom()
                Case "Secure" : SwitchToSecure()
                Case "Secure Courtroom" : SwitchToSecureCourtroom()
            End Select

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "SwitchTab")
            mStatus.ErrorMsg("There was a problem switching lists.")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the toolbar for the current job list, edition by edition, and then points the list at
    ''' the job path. VB's AndAlso binds tighter than OrElse, so an expression such as A AndAlso B
    ''' OrElse C means (A AndAlso B) OrElse C.
    ''' </summary>
    Private Sub SwitchToCurrent()
        Me.Cursor = Cursors.WaitCursor

        ' The tool group key used for every grouped Item and ToolbarItemEnabled call below.
        Dim _tg As String = "Main"

        Try
            Me.ToolbarItemEnabled("Move To Current") = False
            Me.ToolbarItemVisibility("Move To Current") = False
            Me.ToolbarItemVisibility("CART") = (Main.gProduct.SpeechCATPro AndAlso Main.gOptions.ViewIs(Options.View.CART, True))
            Me.ToolbarItemVisibility("Captioning") = (Main.gProduct.SpeechCATPro AndAlso (Main.gOptions.ViewIs(Options.View.Captioning, True) OrElse Main.gOptions.ViewIs(Options.View.CART, True)))
            ' Example: a GarrozoPro edition without SpeechCATPro gets True here from the OrElse
            ' terms, whatever the view. SpeechCATPro gets True only in the court-reporting view.
            Me.ToolbarItemVisibility(_tg, "Transcribe") = (Main.gProduct.SpeechCATPro AndAlso Main.gOptions.ViewIs(Options.View.CourtReporting, True) OrElse Main.gProduct.GarrozoPro OrElse Main.gProduct.Transcriptionist)
            Me.ToolbarItemVisibility("Realtime") = (Main.gProduct.SpeechCATPro AndAlso Main.gOptions.ViewIs(Options.View.CourtReporting, True))
            Me.ToolbarItemEnabled(_tg, "Scope") = Not Main.gProduct.GarrozoLite
            ' Visibility copies the enabled state just set, so Scope is both hidden and disabled
            ' only for GarrozoLite.
            Me.ToolbarItemVisibility("Scope") = Me.ToolbarItemEnabled(_tg, "Scope")
            Me.ToolbarItemVisibility("Record") = (Main.gProduct.SpeechCATPro AndAlso Main.gOptions.ViewIs(Options.View.CourtReporting, True) OrElse Main.gProduct.GarrozoPro OrElse Main.gProduct.GarrozoLite)
            ' For SpeechCATPro, Move To History is available in every view except Garrozo. The
            ' other listed editions always get it.
            Me.ToolbarItemEnabled("Move To History") = (Main.gProduct.SpeechCATPro AndAlso (Main.gOptions.ViewNumber <> Options.View.Garrozo) OrElse Main.gProduct.Transcriptionist OrElse Main.gProduct.GarrozoPro OrElse Main.gProduct.GarrozoLite)
            Me.ToolbarItemVisibility("Move To History") = Me.ToolbarItemEnabled("Move To History")
            Me.ToolbarItemEnabled("Audio Archive") = (Main.gProduct.SpeechCATPro AndAlso (Main.gOptions.ViewNumber <> Options.View.Garrozo) OrElse Main.gProduct.GarrozoPro OrElse Main.gProduct.GarrozoLite)
            Me.ToolbarItemVisibility("Audio Archive") = Me.ToolbarItemEnabled("Audio Archive")
            Me.ToolbarItemVisibility("Receive (Scope) Realtime Feed") = (Main.gProduct.SpeechCATPro AndAlso Main.gOptions.ViewIs(Options.View.CourtReporting, True) OrElse Main.gProduct.RemoteScopist)
            Me.ToolbarItemEnabled("Job Archive") = (Main.gProduct.SpeechCATPro AndAlso Main.gOptions.ViewNumber <> Options.View.Garrozo OrElse Main.gProduct.GarrozoPro OrElse Main.gProduct.GarrozoLite)
            Me.ToolbarItemVisibility("Job Archive") = Me.ToolbarItemEnabled("Job Archive")
            Me.ToolbarItemEnabled(_tg, "Open In Scratch Pad") = Main.gProduct.SpeechCATPro
            Me.ToolbarItemVisibility("Open In Scratch Pad") = Main.gProduct.SpeechCATPro
            Me.ToolbarItemEnabled(_tg, "Homework") = (Main.gProduct.SpeechCATPro AndAlso Main.gOptions.ViewIs(Options.View.CourtReporting, True) OrElse Main.gProduct.Transcriptionist)
            Me.ToolbarItemVisibility(_tg, "Homework", True) = (Main.gProduct.SpeechCATPro AndAlso Main.gOptions.ViewIs(Options.View.CourtReporting, True) OrElse Main.gProduct.Transcriptionist)
            Me.ToolbarItemEnabled("Dictate") = Main.gProduct.Transcriptionist
            Me.ToolbarItemEnabled("Merge Transcripts") = True
            ' Copy Job is available for every edition except SpeechCATPro. For SpeechCATPro it is
            ' available only in the court-reporting view.
            Me.ToolbarItemEnabled("Copy Job") = (Not Main.gProduct.SpeechCATPro) OrElse Main.gOptions.ViewIs(Options.View.CourtReporting, True)
            Me.ToolbarItemEnabled("Bust Out") = False
            Me.ToolbarItemVisibility("Bust Out") = False
            Me.ToolbarItemEnabled(_tg, "Scratch Pad") = (Main.gProduct.SpeechCATPro OrElse Main.gProduct.Transcriptionist OrElse Main.gProduct.GarrozoPro)
            Me.ToolbarItemVisibility(_tg, "Scratch Pad") = (Main.gProduct.SpeechCATPro OrElse Main.gProduct.Transcriptionist OrElse Main.gProduct.GarrozoPro)
            Me.ToolbarItemVisibility(_tg, "Bust Out", True) = False
            Me.ToolbarItemVisibility("Move To Courtroom") = Main.gProduct.SpeechCATPro
            Me.ToolbarItemEnabled("Move To Courtroom") = Main.gProduct.SpeechCATPro
            ' Reopen is hidden in the current list because it belongs to the history list, where
            ' SwitchToHistory shows it.
            If Main.gProduct.SpeechCATPro OrElse Main.gProduct.Transcriptionist OrElse Main.gProduct.GarrozoPro OrElse Main.gProduct.GarrozoLite Then
                Me.ToolbarItemVisibility(_tg, "New", True) = True
                Me.ToolbarItemEnabled(_tg, "New") = True
                ' Sound Setup is hidden only when the edition is SpeechCATPro and the view is
                ' captioning.
                Me.ToolbarItemVisibility("Sound Setup") = (Not Main.gProduct.SpeechCATPro OrElse Not Main.gOptions.ViewIs(Options.View.Captioning, False))
                Me.ToolbarItemVisibility(_tg, "Reopen", True) = False
                Me.ToolbarItemVisibility(_tg, "Move To History", True) = True      'reinstating 3.4.06
            End If

            ' The realtime commands are shown only for SpeechCATPro in the court-reporting view.
            ' The else branch hides them, except that RemoteScopist keeps Receive (Scope) Realtime
            ' Feed.
            If Main.gProduct.SpeechCATPro AndAlso Main.gOptions.ViewIs(Options.View.CourtReporting, True) Then
                Me.ToolbarItemVisibility(_tg, "Realtime", True) = True
                Me.ToolbarItemEnabled(_tg, "Realtime") = True
                Me.ToolbarItemVisibility(_tg, "Receive (Scope) Realtime Feed", True) = True
                Me.ToolbarItemEnabled(_tg, "Receive (Scope) Realtime Feed") = True
                Me.ToolbarItemVisibility(_tg, "100% Realtime", True) = True
                Me.ToolbarItemEnabled(_tg, "100% Realtime") = True
            Else
                Me.ToolbarItemVisibility(_tg, "Realtime", True) = False
                Me.ToolbarItemEnabled(_tg, "Realtime") = False
                If Not Main.gProduct.RemoteScopist Then
                    Me.ToolbarItemVisibility(_tg, "Receive (Scope) Realtime Feed", True) = False
                    Me.ToolbarItemEnabled(_tg, "Receive (Scope) Realtime Feed") = False
                End If
                Me.ToolbarItemVisibility("100% Realtime") = False
                Me.ToolbarItemEnabled(_tg, "100% Realtime") = False

            End If
            Me.ToolbarItemVisibility(_tg, "Dictate", True) = Main.gProduct.Transcriptionist
            If (Main.gProduct.SpeechCATPro AndAlso Main.gOptions.ViewIs(Options.View.CourtReporting, True)) OrElse Main.gProduct.GarrozoPro OrElse Main.gProduct.GarrozoLite Then
                Me.ToolbarItemVisibility(_tg, "Record", True) = True
                Me.ToolbarItemEnabled(_tg, "Record") = True
            Else
                Me.ToolbarItemVisibility(_tg, "Record", True) = False
                Me.ToolbarItemEnabled(_tg, "Record") = False
            End If

            ' These assignments run after the earlier ones, so for these editions they decide the
            ' final Transcribe, Audio Archive and Job Archive state. Transcribe stays on for
            ' GarrozoPro and Transcriptionist in every view, and for SpeechCATPro only in court
            ' reporting.
            If Main.gProduct.SpeechCATPro OrElse Main.gProduct.GarrozoPro OrElse Main.gProduct.Transcriptionist Then
                Me.ToolbarItemVisibility(_tg, "Scratch Pad", True) = True
                Dim bTranscribe As Boolean = (Not Main.gProduct.SpeechCATPro OrElse Main.gOptions.ViewIs(Options.View.CourtReporting, True))
                Me.ToolbarItemVisibility(_tg, "Transcribe", True) = bTranscribe
                Me.ToolbarItemEnabled(_tg, "Transcribe") = bTranscribe
                Me.ToolbarItemVisibility(_tg, "Audio Archive", True) = True
                Me.ToolbarItemVisibility(_tg, "Job Archive", True) = False
            End If
            ' GarrozoLite is not covered by the block above, so its archive visibility is set
            ' here the same way.
            If Main.gProduct.GarrozoLite Then
                Me.ToolbarItemVisibility(_tg, "Audio Archive", True) = True
                Me.ToolbarItemVisibility(_tg, "Job Archive", True) = False
            End If
            Me.ToolbarItemVisibility(_tg, "Defaults", True) = True
            Me.ToolbarItemVisibility(_tg, "Import", True) = True
            Me.ToolbarItemVisibility(_tg, "Export", True) = True
            Me.ToolbarItemVisibility(_tg, "Scope2", True) = Main.gProduct.Transcriptionist
            Me.ToolbarItemVisibility(_tg, "Scope", True) = Not Main.gProduct.GarrozoLite
            ' For SpeechCATPro, Present is hidden in the CART view unless CART uses Present, and
            ' in the captioning view unless captioning uses Present. Every other edition and view
            ' shows it.
            If Main.gProduct.SpeechCATPro Then
                If (Main.gOptions.ViewIs(Options.View.CART, False) AndAlso Not Main.gOptions.CARTUsesPresent) OrElse (Main.gOptions.ViewIs(Options.View.Captioning, False) AndAlso Not Main.gOptions.CaptioningUsesPresent) Then
                    Me.ToolbarItemVisibility(_tg, "Present", True) = False
                Else
                    Me.ToolbarItemVisibility(_tg, "Present", True) = True
                End If
            Else
                Me.ToolbarItemVisibility(_tg, "Present", True) = True
            End If
            Me.ToolbarItemVisibility(_tg, "Copy Job", True) = (Not Main.gProduct.SpeechCATPro) OrElse Main.gOptions.ViewIs(Options.View.CourtReporting, True)
            Me.ToolbarSetDockedRow(_tg, 1)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "SwitchToCurrent")
            mStatus.ErrorMsg("There was a problem switching to current.")
        End Try

        ' This is a separate Try, so the job path is still switched when the toolbar setup above
        ' throws. The secure flag is cleared first so SetJobPath returns the non-secure path.
        Try
            Main.gProduct.UseSecurePath = False
            Me.Path = Main.gProduct.SetJobPath()

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "SwitchToCurrent2")
            mStatus.ErrorMsg("There was a problem setting current path.")
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the toolbar for the history list and points the list at the history folder. Most
    ''' commands that create or move jobs are disabled. Reopen and Job Archive are turned on.
    ''' </summary>
    Private Sub SwitchToHistory()
        Me.Cursor = Cursors.WaitCursor
        Dim _tg As String = "Main"
        Try
            Me.ToolbarItemEnabled("Move To Current") = False
            Me.ToolbarItemVisibility("Move To Current") = False
            Me.ToolbarItemVisibility("CART") = False
            Me.ToolbarItemVisibility("Captioning") = False
            Me.ToolbarItemEnabled("New") = False
            ' Realtime and Receive (Scope) Realtime Feed stay enabled for every edition except
            ' SpeechCATPro.
            Me.ToolbarItemEnabled("Realtime") = Not Main.gProduct.SpeechCATPro
            Me.ToolbarItemEnabled(_tg, "Scope") = False
            Me.ToolbarItemEnabled("Record") = False
            If Main.gProduct.SpeechCATPro OrElse Main.gProduct.GarrozoPro OrElse Main.gProduct.GarrozoLite Then
                Me.ToolbarItemEnabled(_tg, "Record") = False
            End If
            Me.ToolbarItemEnabled("Dictate") = False
            Me.ToolbarItemEnabled("Move To History") = False
            Me.ToolbarItemEnabled("Audio Archive") = False
            Me.ToolbarItemEnabled("Receive (Scope) Realtime Feed") = Not Main.gProduct.SpeechCATPro
            Me.ToolbarItemEnabled("Job Archive") = True
            ' Homework stays enabled for every non-Pro edition, and for SpeechCATPro only in the
            ' court-reporting view.
            Me.ToolbarItemEnabled("Homework") = (Not Main.gProduct.SpeechCATPro OrElse Main.gOptions.ViewIs(Options.View.CourtReporting, True))
            Me.ToolbarItemVisibility("Open In Scratch Pad") = False
            Me.ToolbarItemEnabled(_tg, "Open In Scratch Pad") = False
            Me.ToolbarItemEnabled(_tg, "Scratch Pad") = False
            Me.ToolbarItemEnabled("Merge Transcripts") = False
            Me.ToolbarItemEnabled("Copy Job") = False
            If Main.gProduct.SpeechCATPro OrElse Main.gProduct.Transcriptionist Then Me.ToolbarItemEnabled("Bust Out") = False
            If Main.gProduct.SpeechCATPro OrElse Main.gProduct.Transcriptionist Then Me.ToolbarItemVisibility(_tg, "Bust Out", True) = False
            Me.ToolbarItemVisibility(_tg, "New", True) = False
            If Main.gProduct.SpeechCATPro Then Me.ToolbarItemVisibility(_tg, "Realtime", True) = False
            If Main.gProduct.SpeechCATPro OrElse Main.gProduct.GarrozoPro OrElse Main.gProduct.GarrozoLite Then Me.ToolbarItemVisibility(_tg, "Record", True) = False

            Me.ToolbarItemVisibility("Move To Courtroom") = False
            Me.ToolbarItemEnabled("Move To Courtroom") = False

            If Main.gProduct.SpeechCATPro OrElse Main.gProduct.GarrozoPro Then Me.ToolbarItemVisibility(_tg, "Transcribe", True) = False
            Me.ToolbarItemVisibility(_tg, "Dictate", True) = False
            Me.ToolbarItemVisibility(_tg, "Defaults", True) = False
            Me.ToolbarItemVisibility(_tg, "Move To History", True) = False
            Me.ToolbarItemVisibility(_tg, "Reopen", True) = True
            Me.ToolbarItemVisibility(_tg, "Audio Archive", True) = False
            Me.ToolbarItemVisibility(_tg, "Job Archive", True) = True
            Me.ToolbarItemVisibility(_tg, "Import", True) = False
            Me.ToolbarItemVisibility(_tg, "Export", True) = False
            Me.ToolbarItemVisibility(_tg, "Scope", True) = False
            Me.ToolbarItemVisibility(_tg, "Scope2", True) = False
            Me.ToolbarItemVisibility(_tg, "Scratch Pad", True) = False
            If Main.gProduct.SpeechCATPro Then Me.ToolbarItemVisibility(_tg, "Receive (Scope) Realtime Feed", True) = False
            Me.ToolbarItemVisibility(_tg, "Present", True) = True
            Me.ToolbarItemVisibility(_tg, "Copy Job", True) = False
            Me.ToolbarItemVisibility(_tg, "Homework", True) = (Not Main.gProduct.SpeechCATPro OrElse Main.gOptions.ViewIs(Options.View.CourtReporting, True))
            Me.ToolbarItemVisibility(_tg, "100% Realtime", True) = False
            Me.ToolbarItemEnabled(_tg, "100% Realtime") = False
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "SwitchToHistory")
            mStatus.ErrorMsg("There was a problem switching to history")
        End Try

        ' Like SwitchToCurrent, the path is set in its own Try and the secure flag is cleared, so
        ' history always uses the non-secure history folder.
        Try
            Main.gProduct.UseSecurePath = False
            Me.Path = Main.gProduct.PathHistory
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "SwitchToHistory2")
            mStatus.ErrorMsg("There was a problem setting history path")
        End Try

        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Move To Functions"

    ''' <summary>
    ''' Moves the selected jobs into the history folder after a Yes/No confirmation that lists each
    ''' job's title and creation date. The grid is then rebuilt with Gather, and the grid's row at
    ''' the remembered index becomes active again.
    ''' </summary>
    Private Sub MoveToHistory()
        Try
            Dim iLastSelectedRowIndex As Integer = -1             ' Used to track the last selected row index so that we can go back and select it

            ' An empty selection returns before any dialog opens. So the remembered index is set
            ' to a real row index before the loop ends.
            If Me.grdFiles.Selected.Rows.Count = 0 Then
                mStatus.WarningMsg("Please select job(s) to move to history.")
                Exit Sub
            End If

            Dim oMoving(Me.grdFiles.Selected.Rows.Count - 1) As Job
            Dim sSel As String = vbCrLf
            Dim i, j As Integer
            For i = 0 To Me.grdFiles.Selected.Rows.Count - 1
                ' Only the first entry of the Selected collection sets the index, because the test
                ' fails once it is no longer -1.
                If iLastSelectedRowIndex = -1 Then iLastSelectedRowIndex = Me.grdFiles.Selected.Rows(i).Index
                oMoving(i) = New Job(Me.grdFiles.Selected.Rows(i).Cells("File").Text)
                sSel += oMoving(i).Title + " created on: " & oMoving(i).Created & vbCrLf
            Next i

            ' DefaultButton2 makes No the default, so pressing Enter cancels the move.
            Dim bWantToMove As MsgBoxResult = MsgBox("Do you want to move the following job(s) to history?  These jobs will be closed out." & sSel, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Close This Job?")
            If bWantToMove = MsgBoxResult.Yes Then
                For j = 0 To oMoving.GetUpperBound(0)
                    Dim sDestination As String = Main.gProduct.PathHistory + System.IO.Path.GetFileName(oMoving(j).File)
                    ' A name clash in the destination folder is avoided by using a new unique name
                    ' there. So an existing history job is never overwritten, but the moved job
                    ' may get a different file name.
                    If IO.File.Exists(sDestination) Then sDestination = Utils.UniqueNewFileName(Main.gProduct.PathHistory, "job", Nothing, "", "", "")
                    ' If a move throws partway through, the jobs already moved stay moved, Gather
                    ' is skipped, and the outer Catch logs the error.
                    IO.File.Move(oMoving(j).File, sDestination)
                Next j
                Me.Gather()
            End If

            With Me.grdFiles
                ' Runs whether or not the user confirmed. Example: five rows with the remembered
                ' index 4; after one row is moved out, four rows remain, 4 > 4 is false, and no
                ' row is made active.
                If .Rows.Count > iLastSelectedRowIndex Then .ActiveRow = .Rows(iLastSelectedRowIndex)
            End With

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "MoveToHistory")
            mStatus.ErrorMsg("There was a problem moving to history.")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same selection, confirmation and unique-name steps as MoveToHistory, but moves the
    ''' selected jobs into the current job folder, PathJob.
    ''' </summary>
    Private Sub MoveToCurrent()
        Try
            Dim iLastSelectedRowIndex As Integer = -1             ' Used to track the last selected row index so that we can go back and select it

            If Me.grdFiles.Selected.Rows.Count = 0 Then
                mStatus.WarningMsg("Please select job(s) to move to Current.")
                Exit Sub
            End If

            Dim oMoving(Me.grdFiles.Selected.Rows.Count - 1) As Job
            Dim sSel As String = vbCrLf
            Dim i, j As Integer
            For i = 0 To Me.grdFiles.Selected.Rows.Count - 1
                If iLastSelectedRowIndex = -1 Then iLastSelectedRowIndex = Me.grdFiles.Selected.Rows(i).Index
                oMoving(i) = New Job(Me.grdFiles.Selected.Rows(i).Cells("File").Text)
                sSel += oMoving(i).Title + " created on: " & oMoving(i).Created & vbCrLf
            Next i

            Dim bWantToMove As MsgBoxResult = MsgBox("Do you want to move the following job(s) to Current?" & sSel, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Move To Courtroom?")
            If bWantToMove = MsgBoxResult.Yes Then
                For j = 0 To oMoving.GetUpperBound(0)
                    ' The destination keeps the job's own file name. A unique name in the job
                    ' folder is used only when that name is already taken.
                    Dim sDestination As String = Main.gProduct.PathJob + System.IO.Path.GetFileName(oMoving(j).File)
                    If IO.File.Exists(sDestination) Then sDestination = Utils.UniqueNewFileName(Main.gProduct.PathJob, "job", Nothing, "", "", "")
                    IO.File.Move(oMoving(j).File, sDestination)
                Next j
                Me.Gather()
            End If

            With Me.grdFiles
                ' As in MoveToHistory, the row at the remembered index becomes active again only
                ' if the rebuilt grid still has that many rows.
                If .Rows.Count > iLastSelectedRowIndex Then .ActiveRow = .Rows(iLastSelectedRowIndex)
            End With

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "MoveToCourtroom")
            mStatus.ErrorMsg("There was a problem moving to Courtroom.")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same selection, confirmation and unique-name steps as the other moves, with the
    ''' courtroom folder as the destination.
    ''' </summary>
    Private Sub MoveToCourtroom()
        Try
            Dim iLastSelectedRowIndex As Integer = -1             ' Used to track the last selected row index so that we can go back and select it

            If Me.grdFiles.Selected.Rows.Count = 0 Then
                mStatus.WarningMsg("Please select job(s) to move to Courtroom.")
                Exit Sub
            End If

            Dim oMoving(Me.grdFiles.Selected.Rows.Count - 1) As Job
            Dim sSel As String = vbCrLf
            Dim i, j As Integer
            For i = 0 To Me.grdFiles.Selected.Rows.Count - 1
                If iLastSelectedRowIndex = -1 Then iLastSelectedRowIndex = Me.grdFiles.Selected.Rows(i).Index
                oMoving(i) = New Job(Me.grdFiles.Selected.Rows(i).Cells("File").Text)
                sSel += oMoving(i).Title + " created on: " & oMoving(i).Created & vbCrLf
            Next i

            Dim bWantToMove As MsgBoxResult = MsgBox("Do you want to move the following job(s) to Courtroom?" & sSel, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Move To Courtroom?")
            If bWantToMove = MsgBoxResult.Yes Then
                For j = 0 To oMoving.GetUpperBound(0)
                    ' The destination keeps the job's own file name. A unique name in the
                    ' courtroom folder is used only when that name is already taken.
                    Dim sDestination As String = Main.gProduct.PathCourtroom + System.IO.Path.GetFileName(oMoving(j).File)
                    If IO.File.Exists(sDestination) Then sDestination = Utils.UniqueNewFileName(Main.gProduct.PathCourtroom, "job", Nothing, "", "", "")
                    IO.File.Move(oMoving(j).File, sDestination)
                Next j
                ' Gather runs once, after all files have moved, and only when the user confirmed.
                Me.Gather()
            End If

            With Me.grdFiles
                If .Rows.Count > iLastSelectedRowIndex Then .ActiveRow = .Rows(iLastSelectedRowIndex)
            End With

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobMgr", "MoveToCourtroom")
            mStatus.ErrorMsg("There was a problem moving to Courtroom.")
        End Try
    End Sub

#End Region

End Class
