Imports Infragistics.Win.UltraWinToolbars

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The menus of the editor, each with the tools it holds in order; a tool that names another
    ''' menu here is that menu as a submenu. Every tool key that the editors and the windows built on
    ''' them look up, place or handle is among these.
    ''' </summary>
    Private Shared ReadOnly MenuTools As String(,) = {
            {"File", "Save|Save As Rich Text File|Save As Text File|Save Timing|Save Speech Files|Auto Save|Backup Text And Stream|Job Information|Show Files|Open For Readback|Export Speakers/Untrans|Import Speakers/Untrans|Copy AWL To Desktop|Page Setup|Print Set|Print|Print Preview|Present|Finalize|Exit"},
            {"Edit", "Undo|Cut|Copy|Paste|Select All|Select Word|Delete Word|Delete Word Backspace|Find|Find Next|Replace|Entire Document|Selected Text|Insert Text|Jump To End|Scroll To Cursor|Set Bookmark|Jump To Bookmark|Go to First Marker|Go to Last Marker|Forward - Go to Next|Rewind - Go to Previous|Next Word|Previous Word|Next Punctuation|Previous Punctuation|Cursor Movement|Character Position|Input Scroll Position|Remove Spaces|Stitch Word|Word Swap|Move To Next Conflict|Remove Conflicts|Page Break|Renumber Q's|Is Job Correctable?|Reset|Index|Time Stamps"},
            {"View", "Zoom In|Zoom Out|Full Screen Mode|Full Screen Mode (Receiver)|Next Display Set|Previous Display Set|Change Font|Show / Hide Line Numbers|Show / Hide Speakers And Untranslates|Show/Hide Speaker Untrans Options|Show/Hide Column 1|Show/Hide Column 2|Speaker/Untrans Vertical Switch|Untrans are Alphabetized|Scrollbar Visibility|View Choices|Count Total Pages|Seating Chart|Speaker Information|Phone Book"},
            {"Format", "Bold|Italic|Underline|All Caps|Initial Caps|Left Align|Center|Right Align|Indent|No Indent|Hanging Indent|Right Indent|Set Indent Amounts|Set Line Spacing|Formatting|Formatting Options|Reformat|Reapply Formatting|Bracket Enclose|Comma Enclose|Parens Enclose|Double Quote Word|Single Quote Word|Add Comma to Numbers"},
            {"Hotkeys", "Add To Vocabulary File|Add s To Word|Add 's To Word|Add d To Word|Add ed To Word|Sentence Period|Sentence Question|Musical Note|12 Hour Time|24 Hour Time|Short Date|Medium Date|Long Date|Brief Forms|Brief Forms List|Edit Brief Forms|Word Swaps List|Edit Word Swaps|Voc Editor List|Question Macro|Answer Macro|Speaker Macro|Untranslate Macro|Roman Macro|New Case Macro"},
            {"Speech", "SRE Mic|SRE Mic Only|Mic Lock|Turn On Mic(s)|Correction Mode|Toggle Correction|Correct|Perform Single Correction|Select Utterance|Select To End Of Utterance|Move To Next Utterance|Move To Previous Utterance|Utterance Summary|Dictation Mode|Dictate To Active Window|Train Words|General Training|Change User|Change Topic|Vocabulary Editor|Vocabulary Builder|Add Words From Documents|Add Words From List|Add Vocabulary Text File To Vocabulary|Backup User|Restore User|Accuracy Center|Recognition History|Audio Setup Wizard|Dictation Options|Set Results Box Position|Insert SRE Ignored Punctuation / Text|Show SpeechGATE Text|SpeechGATE|SpeechGATE Options|Session Check|Kill SRE|Use Conflicts|Turn On Stream|Turn Off Stream|Build From Stream File|Match Text To Stream|Stream Relink|Show Stream (Character Only)|Allow Bad Stream For Time Stamps|Fake Dictation|Fake Dictation AWL|Analysis"},
            {"Audio", "Play|Play All|Pause / Resume|Rewind|Fast Forward|Switch Channel|Volume Up|Volume Down|Minimize Volume|Gain|Garrozo Mic|Switch Playback Device|Readback Delay|Foot Pedal|Foot Pedal Setup|Key Pad|Key Pad Setup"},
            {"Realtime", "Connect|Connect To File|Connect To Realtime Feed Sender|Test Connection|Realtime Settings|Realtime Settings (Incoming Feed)|Realtime Rules List|Realtime Rules Folders|Add Realtime Rules|Reload Realtime Rules|Block Primary Feed|Block Secondary Feed (Serial)|Send To Multiple SpeechCAT Scopists|Send Display Set|Send Backspace|Send To Cursor|Send Unlock Code|Resend Text|Clear Phone Number|Blacken SpeechCAT Viewer|Erase SpeechCAT Viewer|Synchronize SpeechCAT Viewer|Feed Governor Settings|Feed Governor Options"},
            {"Captioning", "Captioning Feed Settings|Music Mode|Open Script|Script To Captioning|Hide Script|Send Caption Edits|Clear Last Editor Word|Clear Caption Edits|Clear Caption Screen|Blank Caption Screen And Reset|Caption Placement Window|Caption Preview Window|Caption Status Window|Caption Output|Positions"},
            {"Tools", "Defaults|Debugging Tools"},
            {"Positions", "Next Position|Edit Position List"},
            {"Index", "Create Indexes|Refresh Indexes|Set First Page For Indexes|Page 1|Page 2|Page 3|Page 4|Page 5|Page 6|Page 7|Page 8|Page 9|Show Index Page 1|Show Index Page 2|Show Index Page 3|Show Index Page 4|Show Index Page 5|Show Index Page 6|Show Index Page 7|Show Index Page 8|Show Index Page 9"},
            {"Time Stamps", "Insert Time Stamps|Remove Time Stamps|Send Timestamp|SRE Time at Cursor|Jump To SRE Time|Time of Day Is First"},
            {"Debugging Tools", "Debug|Create Character Debug File|Fix Corrected Markers|All On"}}

    ''' <summary>The tools that keep a checked state.</summary>
    Private Shared ReadOnly StateTools As String() = ("Add Comma to Numbers|Auto Save|Block Primary Feed|Block Secondary Feed (Serial)|Brief Forms|Caption Output|Connect|Correction Mode|Cursor Movement|Foot Pedal|Garrozo Mic|Hide Script|Mic Lock|Music Mode|SRE Mic|Show / Hide Line Numbers|Show / Hide Speakers And Untranslates|Time of Day Is First|Use Conflicts|Send To Multiple SpeechCAT Scopists").Split("|"c)

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.UltraToolbarsManager = New UltraToolbarsManager(Me.components)
        Me._Session_Toolbars_Dock_Area_Left = New UltraToolbarsDockArea()
        Me._Session_Toolbars_Dock_Area_Right = New UltraToolbarsDockArea()
        Me._Session_Toolbars_Dock_Area_Top = New UltraToolbarsDockArea()
        Me._Session_Toolbars_Dock_Area_Bottom = New UltraToolbarsDockArea()
        Me.Form1_Fill_Panel = New Panel()
        Me.pnlMain = New Panel()
        Me.splitMain = New Splitter()
        Me.pnlStatusAndPreview = New Panel()
        Me.pnlStatus = New Panel()
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.txtScript = New AxRichTextLib.AxRichTextBox()
        Me.pnlWordsAndGrids = New Panel()
        Me.pnlWordsAndLineNumbers = New Panel()
        Me.pnlWords = New Panel()
        Me.txtWords = New TXTextControl.TextControl()
        Me.splitLineNumbersAndText = New Splitter()
        Me.pnlLineNumbers = New UserDrawPanel()
        Me.splitWordsAndGrids = New Splitter()
        Me.pnlGrids = New Panel()
        Me.SplitContainer1 = New SplitContainer()
        Me.SplitContainer2 = New SplitContainer()
        Me.SplitContainer3 = New SplitContainer()
        Me.SplitContainer4 = New SplitContainer()
        Me.SplitContainer5 = New SplitContainer()
        Me.ucSpeakers = New Speakers()
        Me.ucUntrans = New SpeakerUntrans()
        Me.Button1 = New Button()
        Me.Button2 = New Button()
        Me.Label1 = New Label()
        Me.SpeakerUntransFontSizeSlider = New TrackBar()
        Me.btnSpeakerUntransOreitnSwitch = New Button()
        Me.btnUntransAplhabetize = New Button()
        Me.btnToggleDBUsage = New CheckBox()
        Me.splitDictationAndGarrozoNotes = New Splitter()
        Me.pnlGarrozoAndNotes = New Panel()
        Me.pnlGarrozo = New Panel()
        Me.GarrozoUI = New GarrozoUI()
        Me.chkGarrozoMic = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.splitGarrozoAndNotes = New Splitter()
        Me.pnlNotes = New Panel()
        Me.Notes = New NotesWindow()
        Me.pnlMediaController = New Panel()
        Me.MediaControl = New MediaController()
        Me.txtTemp = New TXTextControl.TextControl()
        Me.txtLinesPerPage = New TXTextControl.TextControl()
        Me.txtPaste = New TextBox()
        Me.commFootPedal = New AxMSCommLib.AxMSComm()
        Me.commRealtime = New AxMSCommLib.AxMSComm()
        Me.serialRealtime1 = New System.IO.Ports.SerialPort(Me.components)
        Me.serialRealtime2 = New System.IO.Ports.SerialPort(Me.components)
        Me.RapidSpellDialog = New Keyoti.RapidSpell.RapidSpellDialog(Me.components)
        Me.RapidSpellAsYouType = New Keyoti.RapidSpell.RapidSpellAsYouType(Me.components)
        Me.RapidSpellAYTDialogCoupler = New Keyoti.RapidSpell.RapidSpellAYTDialogCoupler()
        Me.adapterDialog = New Keyoti.RapidSpell.TXTextControlAdapter(Me.components)
        Me.adapterAsYouType = New Keyoti.RapidSpell.TXTextControlAdapter(Me.components)
        Me.timerFeedGovernor = New Timer(Me.components)
        Me.pageJumpTimer = New Timer(Me.components)
        Me.timerAutoSave = New Timer(Me.components)
        Me.timerFakeDictation = New Timer(Me.components)
        Me.ImageList1 = New ImageList(Me.components)
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraToolbarsManager: every tool first, then the menus' contents, then the three toolbars
        '
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.LockToolbars = True
        Me.UltraToolbarsManager.ShowQuickCustomizeButton = False
        Me.UltraToolbarsManager.Style = ToolbarStyle.Office2003
        For i As Integer = 0 To MenuTools.GetUpperBound(0)
            Me.UltraToolbarsManager.Tools.Add(New PopupMenuTool(MenuTools(i, 0)))
        Next
        For i As Integer = 0 To MenuTools.GetUpperBound(0)
            For Each sKey As String In MenuTools(i, 1).Split("|"c)
                If Not Me.UltraToolbarsManager.Tools.Exists(sKey) Then
                    Me.UltraToolbarsManager.Tools.Add(If(Array.IndexOf(StateTools, sKey) >= 0, CType(New StateButtonTool(sKey), ToolBase), New ButtonTool(sKey)))
                End If
                CType(Me.UltraToolbarsManager.Tools(MenuTools(i, 0)), PopupMenuTool).Tools.AddTool(sKey)
            Next
        Next
        Me.UltraToolbarsManager.Tools("Save").SharedProps.Shortcut = Shortcut.CtrlS
        Me.UltraToolbarsManager.Tools("Find").SharedProps.Shortcut = Shortcut.CtrlF
        Me.UltraToolbarsManager.Tools("Find Next").SharedProps.Shortcut = Shortcut.F3
        Me.UltraToolbarsManager.Tools("Replace").SharedProps.Shortcut = Shortcut.CtrlH
        Me.UltraToolbarsManager.Tools("Print").SharedProps.Shortcut = Shortcut.CtrlP
        Dim toolbar As New UltraToolbar("Toolbar")
        Dim menuBar As New UltraToolbar("MainMenu")
        Dim additionalToolbar As New UltraToolbar("AdditionalToolbar")
        menuBar.IsMainMenuBar = True
        menuBar.Text = "Main Menu"
        toolbar.Text = "Toolbar"
        additionalToolbar.Text = "Additional Toolbar"
        menuBar.DockedRow = 0
        toolbar.DockedRow = 1
        additionalToolbar.DockedRow = 2
        additionalToolbar.Visible = False
        Me.UltraToolbarsManager.Toolbars.AddRange(New UltraToolbar() {toolbar, menuBar, additionalToolbar})
        For Each sKey As String In "File|Edit|View|Format|Hotkeys|Speech|Audio|Realtime|Captioning|Tools".Split("|"c)
            menuBar.Tools.AddTool(sKey)
        Next
        For Each sKey As String In "Save|Print|Cut|Copy|Paste|Find|Replace|Zoom In|Zoom Out|Cursor Movement".Split("|"c)
            toolbar.Tools.AddTool(sKey)
        Next
        additionalToolbar.Tools.AddTool("Send To Multiple SpeechCAT Scopists")
        '
        'The dock areas of the toolbars
        '
        Me._Session_Toolbars_Dock_Area_Left.DockedPosition = DockedPosition.Left
        Me._Session_Toolbars_Dock_Area_Left.Name = "_Session_Toolbars_Dock_Area_Left"
        Me._Session_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        Me._Session_Toolbars_Dock_Area_Right.DockedPosition = DockedPosition.Right
        Me._Session_Toolbars_Dock_Area_Right.Name = "_Session_Toolbars_Dock_Area_Right"
        Me._Session_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        Me._Session_Toolbars_Dock_Area_Top.DockedPosition = DockedPosition.Top
        Me._Session_Toolbars_Dock_Area_Top.Name = "_Session_Toolbars_Dock_Area_Top"
        Me._Session_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        Me._Session_Toolbars_Dock_Area_Bottom.DockedPosition = DockedPosition.Bottom
        Me._Session_Toolbars_Dock_Area_Bottom.Name = "_Session_Toolbars_Dock_Area_Bottom"
        Me._Session_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'txtWords, the transcript, beside its line numbers
        '
        Me.txtWords.Dock = DockStyle.Fill
        Me.txtWords.Name = "txtWords"
        Me.pnlWords.Controls.Add(Me.txtWords)
        Me.pnlWords.Dock = DockStyle.Fill
        Me.pnlWords.Name = "pnlWords"
        Me.splitLineNumbersAndText.Dock = DockStyle.Left
        Me.splitLineNumbersAndText.Name = "splitLineNumbersAndText"
        Me.pnlLineNumbers.Dock = DockStyle.Left
        Me.pnlLineNumbers.Name = "pnlLineNumbers"
        Me.pnlLineNumbers.Width = 48
        Me.pnlWordsAndLineNumbers.Controls.AddRange(New Control() {Me.pnlWords, Me.splitLineNumbersAndText, Me.pnlLineNumbers})
        Me.pnlWordsAndLineNumbers.Dock = DockStyle.Left
        Me.pnlWordsAndLineNumbers.Name = "pnlWordsAndLineNumbers"
        Me.pnlWordsAndLineNumbers.Width = 640
        Me.splitWordsAndGrids.Dock = DockStyle.Left
        Me.splitWordsAndGrids.Name = "splitWordsAndGrids"
        '
        'pnlGrids: the speakers above the untranslates, and below them their options
        '
        Me.ucSpeakers.Dock = DockStyle.Fill
        Me.ucSpeakers.Name = "ucSpeakers"
        Me.ucUntrans.Dock = DockStyle.Fill
        Me.ucUntrans.Name = "ucUntrans"
        Me.SplitContainer1.Dock = DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.ucSpeakers)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ucUntrans)
        Me.SplitContainer4.Dock = DockStyle.Fill
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer5.Dock = DockStyle.Fill
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer2.Dock = DockStyle.Fill
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer1)
        Me.Button1.Text = "Collapse Speakers"
        Me.Button2.Text = "Collapse Untranslates"
        Me.Label1.Text = "Speaker/Untrans Size: 10"
        Me.SpeakerUntransFontSizeSlider.Minimum = 6
        Me.SpeakerUntransFontSizeSlider.Maximum = 24
        Me.SpeakerUntransFontSizeSlider.Value = 10
        Me.btnSpeakerUntransOreitnSwitch.Text = "Speaker/Untrans Vertical Switch"
        Me.btnUntransAplhabetize.Text = "Untrans are Alphabetized"
        Me.btnToggleDBUsage.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnToggleDBUsage.Text = "Speaker Autocomplete: OFF"
        For Each ctl As Control In New Control() {Me.btnToggleDBUsage, Me.btnUntransAplhabetize, Me.btnSpeakerUntransOreitnSwitch, Me.SpeakerUntransFontSizeSlider, Me.Label1, Me.Button2, Me.Button1}
            ctl.Dock = DockStyle.Top
            Me.SplitContainer3.Panel2.Controls.Add(ctl)
        Next
        Me.SplitContainer3.Dock = DockStyle.Fill
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = Orientation.Horizontal
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer2)
        Me.pnlGrids.Controls.Add(Me.SplitContainer3)
        Me.pnlGrids.Dock = DockStyle.Fill
        Me.pnlGrids.Name = "pnlGrids"
        Me.pnlWordsAndGrids.Controls.AddRange(New Control() {Me.pnlGrids, Me.splitWordsAndGrids, Me.pnlWordsAndLineNumbers})
        Me.pnlWordsAndGrids.Dock = DockStyle.Fill
        Me.pnlWordsAndGrids.Name = "pnlWordsAndGrids"
        '
        'pnlGarrozoAndNotes: the recorder, the media controller and the notes, shown with a voice track
        '
        Me.GarrozoUI.Dock = DockStyle.Fill
        Me.GarrozoUI.Name = "GarrozoUI"
        Me.chkGarrozoMic.Dock = DockStyle.Bottom
        Me.chkGarrozoMic.Name = "chkGarrozoMic"
        Me.chkGarrozoMic.Text = "Garrozo Mic"
        Me.chkGarrozoMic.Visible = False
        Me.pnlGarrozo.Controls.AddRange(New Control() {Me.GarrozoUI, Me.chkGarrozoMic})
        Me.pnlGarrozo.Dock = DockStyle.Left
        Me.pnlGarrozo.Name = "pnlGarrozo"
        Me.pnlGarrozo.Width = 420
        Me.MediaControl.Dock = DockStyle.Fill
        Me.MediaControl.Name = "MediaControl"
        Me.pnlMediaController.Controls.Add(Me.MediaControl)
        Me.pnlMediaController.Dock = DockStyle.Left
        Me.pnlMediaController.Name = "pnlMediaController"
        Me.pnlMediaController.Width = 420
        Me.splitGarrozoAndNotes.Dock = DockStyle.Left
        Me.splitGarrozoAndNotes.Name = "splitGarrozoAndNotes"
        Me.Notes.Dock = DockStyle.Fill
        Me.Notes.Name = "Notes"
        Me.pnlNotes.Controls.Add(Me.Notes)
        Me.pnlNotes.Dock = DockStyle.Fill
        Me.pnlNotes.Name = "pnlNotes"
        Me.pnlGarrozoAndNotes.Controls.AddRange(New Control() {Me.pnlNotes, Me.splitGarrozoAndNotes, Me.pnlMediaController, Me.pnlGarrozo})
        Me.pnlGarrozoAndNotes.Dock = DockStyle.Bottom
        Me.pnlGarrozoAndNotes.Height = 220
        Me.pnlGarrozoAndNotes.Name = "pnlGarrozoAndNotes"
        Me.pnlGarrozoAndNotes.Visible = False
        Me.splitDictationAndGarrozoNotes.Dock = DockStyle.Bottom
        Me.splitDictationAndGarrozoNotes.Name = "splitDictationAndGarrozoNotes"
        Me.pnlMain.Controls.AddRange(New Control() {Me.pnlWordsAndGrids, Me.splitDictationAndGarrozoNotes, Me.pnlGarrozoAndNotes})
        Me.pnlMain.Dock = DockStyle.Fill
        Me.pnlMain.Name = "pnlMain"
        '
        'pnlStatusAndPreview: the status bar with its panels, and the captioning script
        '
        Dim sPanels() As String = {"Msg", "PageLine", "AbsoluteLine", "Rules", "Cursor Movement", "Insert Mode", "Cancel", "CapsLock", "NumLock"}
        Dim panels(sPanels.Length - 1) As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        For i As Integer = 0 To sPanels.Length - 1
            panels(i) = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
            panels(i).Key = sPanels(i)
            panels(i).SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        Next
        panels(0).SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        panels(5).Text = "Insert"
        panels(6).Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Command
        panels(6).Text = "Cancel"
        panels(6).Visible = False
        Me.Status.Panels.AddRange(panels)
        Me.Status.Dock = DockStyle.Fill
        Me.Status.Name = "Status"
        Me.pnlStatus.Controls.Add(Me.Status)
        Me.pnlStatus.Dock = DockStyle.Fill
        Me.pnlStatus.Name = "pnlStatus"
        Me.txtScript.Dock = DockStyle.Right
        Me.txtScript.Name = "txtScript"
        Me.txtScript.Visible = False
        Me.pnlStatusAndPreview.Controls.AddRange(New Control() {Me.pnlStatus, Me.txtScript})
        Me.pnlStatusAndPreview.Dock = DockStyle.Bottom
        Me.pnlStatusAndPreview.Height = 24
        Me.pnlStatusAndPreview.Name = "pnlStatusAndPreview"
        Me.splitMain.Dock = DockStyle.Bottom
        Me.splitMain.Name = "splitMain"
        '
        'The text controls that work out of sight, and the serial ports
        '
        For Each ctl As Control In New Control() {Me.txtTemp, Me.txtLinesPerPage, Me.txtPaste, Me.commFootPedal, Me.commRealtime}
            ctl.Visible = False
            Me.Form1_Fill_Panel.Controls.Add(ctl)
        Next
        Me.txtTemp.Name = "txtTemp"
        Me.txtLinesPerPage.Name = "txtLinesPerPage"
        Me.txtPaste.Multiline = True
        Me.txtPaste.Name = "txtPaste"
        Me.commFootPedal.Name = "commFootPedal"
        Me.commRealtime.Name = "commRealtime"
        '
        'The spelling checkers work on txtWords through their adapters
        '
        Me.adapterDialog.TextControl = Me.txtWords
        Me.adapterAsYouType.TextControl = Me.txtWords
        Me.RapidSpellDialog.ThirdPartyTextComponentToCheck = Me.adapterDialog
        Me.RapidSpellAsYouType.TextComponent = Me.adapterAsYouType
        '
        'Timers
        '
        Me.timerFeedGovernor.Interval = 100
        Me.pageJumpTimer.Interval = 500
        Me.timerAutoSave.Interval = 60000
        Me.timerFakeDictation.Interval = 1000
        '
        'Form1_Fill_Panel
        '
        Me.Form1_Fill_Panel.Controls.AddRange(New Control() {Me.pnlMain, Me.splitMain, Me.pnlStatusAndPreview})
        Me.Form1_Fill_Panel.Dock = DockStyle.Fill
        Me.Form1_Fill_Panel.Name = "Form1_Fill_Panel"
        '
        'JobEditor
        '
        Me.ClientSize = New System.Drawing.Size(1024, 720)
        Me.Controls.Add(Me.Form1_Fill_Panel)
        Me.Controls.Add(Me._Session_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Session_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Session_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._Session_Toolbars_Dock_Area_Top)
        Me.KeyPreview = True
        AddHandler Me.Load, AddressOf JobEditor_Load
        AddHandler Me.Activated, AddressOf Job_Activated
        AddHandler Me.Shown, AddressOf Job_Activated
        AddHandler Me.Closing, AddressOf JobEditior_Closing
        AddHandler Me.FormClosing, AddressOf JobEditor_FormClosing
        AddHandler Me.KeyDown, AddressOf JobEditor_KeyDown
        AddHandler Me.KeyDown, AddressOf CaptureCommands
        Me.Name = "JobEditor"
        Me.Text = "SpeechCAT"
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

#End Region

End Class
