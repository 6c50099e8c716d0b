#Region "Imports"

Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports ATXAUDIOLib
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports BririZoBurner
Imports Word = Microsoft.Office.Interop.Word
Imports WMPLib
Imports EVDARIA
Imports EVDARIA.DocumentConfiguration
Imports System.Runtime.InteropServices.ComTypes


#End Region

Partial Public Class JobMgr
    Inherits FileMgr

#Region "Control Variables"

#Region "Form Fields"

#End Region

#End Region

#Region "Properties"

#Region "Menus and Toolbars"

#Region "Toolbar Click"

    ''' <summary>
    ''' Maps a toolbar tool key to its handler with an exact string match on the key, so a renamed
    ''' tool key silently does nothing: there is no Case Else, and unknown keys fall through without
    ''' action or message. Several keys share one handler and differ only in arguments: Find and
    ''' Find Next pass False or True, Scope and Scope2 are identical, and Dictate differs from them
    ''' only in its second argument.
    ''' </summary>
    Protected Overrides Sub OnToolbarClick(ByVal toolName As String)
        ' One outer handler covers every branch, so a failure in any task is logged with the tool
        ' key and reported with a single generic message instead of escaping the toolbar event.
        Try
            Select Case toolName
                Case "Default Speaker and Untrans Sources"
                    SpeakerAndUntransSources()
                Case "Custom Rule Folders"
                    CustomRuleFolders()
                Case "Give Permission"
                    GivePermission()
                Case "Upload"
                    UploadJob()
                Case "Download"
                    DownloadJob()
                Case "Upload Transcript"
                    UploadTranscript()
                Case "Seating Chart Editor"
                    SeatingChartEditor()
                Case "Login"
                    Login()
                Case "Create Homework Files"
                    CreateHomeworkFiles()
                Case "Reassign Dates From Job File Name"
                    ReassignDatesFromJobFileName()
                Case "Captioning"
                    ' Captioning, CART, Present and Record are all started with Nothing as their
                    ' argument from the toolbar.
                    Captioning(Nothing)
                Case "CART"
                    Cart(Nothing)
                Case "About"
                    About()
                Case "Find"
                    Find(False)
                Case "Find Next"
                    Find(True)
                Case "Show Files"
                    ShowFiles()
                Case "Edit Cases"
                    EditCases()
                Case "Edit Styles"
                    EditStyles()
                Case "Present"
                    Present(Nothing)
                Case "Defaults"
                    Defaults()
                Case "Analysis"
                    Analysis()
                Case "Sound Setup"
                    SoundSetup()
                Case "Set Program View"
                    SetProgramView()
                Case "Scope"
                    OpenForScope("", False)
                Case "Scope2"
                    OpenForScope("", False)
                Case "Dictate"
                    OpenForScope("", True)
                Case "Record"
                    Record(Nothing)
                Case "Manual"
                    UtilitiesWithDependencies.Manual()
                Case "Create SRE User"
                    CreateSREUser()
                Case "Compress Job"
                    CompressJob()
                Case "Tools (SpeechGATE)"
                    ToolsSpeechGate()
                Case "Edit Display Sets"
                    EditDisplaySets()
                Case "Edit Print Sets"
                    EditPrintSets()
                Case "Exit"
                    ' Close is the last action for this key; nothing else in this method runs
                    ' after it.
                    Close()
                Case "Send Job To Support"
                    SendToSupport()
                Case "Email Log File To Support"
                    EmailLogFileToSupport()
                Case "Scratch Pad"
                    OpenScratchPad()
                Case "Open In Scratch Pad"
                    OpenJobInScratchPad()
                Case "SpeechGATE Options"
                    ' The form's own window handle is passed to the options routine.
                    SpeechGateOptions(Handle)
                Case "Job Archive"
                    JobArchive()
                Case "Audio Archive"
                    AudioArchive()
                Case "Move To Courtroom"
                    MoveToCourtroom()
                Case "Move To Current"
                    MoveToCurrent()
                Case "Move To History"
                    MoveToHistory()
                Case "Reopen"
                    Reopen()
                Case "Import"
                    Import()
                Case "Export"
                    Export()
                Case "Delete"
                    DeleteJob()
                Case "Delete Voice Data"
                    DeleteVoiceData()
                Case "Receive (Scope) Realtime Feed"
                    ScopeRealtimeFeed()
                Case "www.bririzo.com"
                    ' The two web-link tools catch their own launch failures, so a failed browser
                    ' start is only logged and never reaches the outer catch or shows the error
                    ' message.
                    Try
                        Process.Start("http://www.vendor-site.example")
                    Catch ex As Exception
                        gLogger.WriteException(ex, "JobMgr", "www.bririzo.com Redirect")
                    End Try
                Case "BririZo Forum"
                    Try
                        Process.Start("http://www.vendor-site.example/cgi-bin/Ultimate.cgi")
                    Catch ex As Exception
                        gLogger.WriteException(ex, "JobMgr", "Bririzo Forum Redirect")
                    End Try
                Case "Job Information"
                    ' The second argument is True when the product is either RemoteScopist or
                    ' Transcriptionist; OrElse skips the Transcriptionist check when RemoteScopist
                    ' is already True. The third argument is always False from the toolbar.
                    JobInformation(Nothing, gProduct.RemoteScopist OrElse gProduct.Transcriptionist, False)
                Case "Merge Transcripts"
                    MergeTranscripts()
                Case "Transcribe"
                    Transcribe()
                Case "Bust Out"
                    BustOut()
                Case "Include Directory Setup"
                    IncludeDirectorySetup()
                Case "Client Maintenance"
                    ClientMaintenance()
                Case "Speaker Information Maintenance"
                    SpeakerInformationMaintenance()
                Case "Copy Job"
                    CopyJob()
                Case "Realtime Rules"
                    RealtimeRules()
                Case "Homework"
                    Homework()
                Case "Delete Orphaned Files"
                    DeleteOrphanedFiles()
                Case "Delete Extra Files"
                    DeleteExtraFiles()
                Case "Generate Ascii File"
                    GenerateAsciiFile()
                Case "Media Controller Audio Browse"
                    MediaControllerAudioBrowse()
                Case "New Download"
                    NewDownload()
                Case "Key Pad"
                    KeyPad()
                Case "Indexing / Condensing"
                    IndexingCondensing()
                Case "Indexing"
                    Indexing()
                Case "Condensing"
                    Condensing()
                Case "Clear Registration"
                    ClearRegistration()
                Case "View Notes"
                    OpenNotesInNotepad()
                Case "Search Jobs"
                    ' Both Search Jobs and Search Job run the same search, so either key works.
                    SearchJobs()
                Case "Search Job"
                    SearchJobs()
                Case "Open Job Folder"
                    OpenJobFolder()
                Case "Open Case Folder"
                    OpenCaseFolder()
                Case "Open Style Folder"
                    OpenStyleFolder()
                Case "Open Display Set Folder"
                    OpenDisplaySetFolder()
                Case "Open Print Set Folder"
                    OpenPrintSetFolder()
                Case "USB Sleep Settings"
                    UsbSleepSettings()
            End Select
        Catch ex As Exception
            ' The tool key is appended to the log source, e.g. a failing Delete is logged under
            ' "OnToolbarClick Delete", which is the only record of which task failed since the
            ' user message is generic.
            gLogger.WriteException(ex, "JobMgr", "OnToolbarClick " & toolName)
            mStatus.ErrorMsg("There was a problem performing that task.")
        End Try
    End Sub

#End Region

#End Region

#End Region

#Region "Show Grid Information"

    ''' <summary>
    ''' Styles the job grid whenever its layout is initialised: the selected list tab picks the
    ''' three flags passed to the layout helper and the alternating row colours, then edition flags
    ''' hide columns and a header caption is set. The edition and caption steps run after the tab
    ''' branch, so they override whatever the helper set for those columns.
    ''' </summary>
    Private Sub grdFiles_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdFiles.InitializeLayout
        Try
            ' Only the top-level band (index 0) is formatted; the local is just a shorter name for
            ' that band, so settings made through it stay on the grid.
            Dim oBand As UltraGridBand = e.Layout.Bands(0)
            ' With no tab selected, reading Key would fail, so this case falls back to the same
            ' flags and plain grid colours as an unrecognised tab.
            If UltraTabStripControl.SelectedTab IsNot Nothing Then
                Select Case UltraTabStripControl.SelectedTab.Key
                    Case "History"
                        ' Example: on the History tab the helper gets True, False, True, ordinary
                        ' rows use ColorHistory1 and alternate rows ColorHistory2, giving a
                        ' two-colour stripe distinct from the other lists.
                        mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), True, False, True)
                        oBand.Override.RowAppearance.BackColor = gAppAppearance.ColorHistory1
                        oBand.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorHistory2
                    Case "Current"
                        mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), False, True, True)
                        oBand.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
                        oBand.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
                    Case "Courtroom List"
                        ' Courtroom List passes True for all three flags; Secure Courtroom below
                        ' is formatted identically, as Secure is to Current.
                        mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), True, True, True)
                        oBand.Override.RowAppearance.BackColor = gAppAppearance.ColorCourtroom1
                        oBand.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorCourtroom2
                    Case "Secure"
                        ' Secure shares Current's flags (False, True, True) and ordinary grid
                        ' colours, so the two lists look the same in the grid.
                        mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), False, True, True)
                        oBand.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
                        oBand.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
                    Case "Secure Courtroom"
                        mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), True, True, True)
                        oBand.Override.RowAppearance.BackColor = gAppAppearance.ColorCourtroom1
                        oBand.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorCourtroom2
                    ' Any other tab key gets False, False, True; the third flag is True in every
                    ' branch.
                    Case Else
                        mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), False, False, True)
                        oBand.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
                        oBand.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
                End Select
            Else
                mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0), False, False, True)
                oBand.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
                oBand.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
            End If

            ' The edition checks are independent, so a product with both MediaController and
            ' GarrozoLite set hides all four columns.
            If gProduct.MediaController Then
                ' Columns are looked up by key; if a key is absent from the band, the exception
                ' lands in the catch below after the row colours are already applied.
                oBand.Columns("Status").Hidden = True
            End If

            If gProduct.GarrozoLite Then
                oBand.Columns("EngineName").Hidden = True
                oBand.Columns("CaseTitle").Hidden = True
                oBand.Columns("StyleTitle").Hidden = True
            End If

            ' Set on every pass regardless of tab or edition, so this caption is the same in all
            ' lists.
            oBand.Columns("RecordTime").Header.Caption = "Record Time"

            oBand = Nothing
        Catch ex As Exception
            ' A failure part way through leaves any colours and hidden columns already set in
            ' place; the user sees only a general formatting message.
            gLogger.WriteException(ex, "JobMgr", "InitGrid")
            mStatus.ErrorMsg("There was a problem formatting the display.")
        End Try
    End Sub
#End Region
End Class
