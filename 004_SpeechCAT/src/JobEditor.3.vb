Option Strict On
Option Explicit On 

Imports System.Management
Imports System.Threading
Imports System.Runtime.InteropServices
Imports RapidSpell
Imports Infragistics.Win.UltraWinEditors

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Public Sub New(ByVal sFile As String, Optional ByVal fJobEditorOnly As Boolean = False)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The helper wraps the same toolbars manager, so it has to exist before the CreateTool and
        ' InsertTool calls further down.
        mUltraToolbarHelper = New UltraToolbarHelper(UltraToolbarsManager)

        'Add any initialization after the InitializeComponent() call
        txtWords.BorderStyle = TXTextControl.BorderStyle.None
        pnlWords.BorderStyle = BorderStyle.None

        ' Three Transcript wrappers are built, one per text control; only the main words control
        ' gets the line-number panel, and the other two pass Nothing.
        mTempRTF = New Transcript(txtTemp, Nothing)

        mTranscript = New Transcript(txtWords, pnlLineNumbers)

        mTransLinesPerPage = New Transcript(txtLinesPerPage, Nothing)

        ' Builds parallel lists for 1 through 250, so index i holds the value i+1 in Arabic form
        ' in numlist and in Roman form in RNumList; for example index 3 holds "4" and the Roman
        ' form of 4.
        numlist = New List(Of String)
        RNumList = New List(Of String)
        For y As Integer = 1 To 250
            numlist.Add(y.ToString)
            RNumList.Add(convertToRomanNumerals(y))
        Next
        ' The job-editor-only mode sets both the scope flag and the job-editor-only flag;
        ' otherwise both keep whatever values they already hold.
        If fJobEditorOnly = True Then
            mfIsScope = True
            mfJobEditorOnly = True ' don't look at the antivoice or scope options here, its not in the options screen at all
        End If

        ' Every remaining setup step runs inside this Try, so an exception at any step skips all
        ' later steps, logs the error and shows a status message, and the constructor still
        ' returns normally.
        Try
            ' Routes unhandled exceptions on the UI thread to Handler for the whole application,
            ' not only for this form.
            AddHandler Application.ThreadException, AddressOf Handler

            splitDictationAndGarrozoNotes.Visible = False

            ' Both debug tools stay visible only when the ShowDebugTools option is on.
            If Not Main.gOptions.ShowDebugTools Then
                Me.UltraToolbarsManager.Tools("Debug").SharedProps.Visible = False
                Me.UltraToolbarsManager.Tools("Debugging Tools").SharedProps.Visible = False
            End If

            Me.UltraToolbarsManager.Tools("Undo").SharedProps.Enabled = True

            ' Places the shared Undo tool on the toolbar named "Toolbar", after it has been
            ' enabled above.
            Me.UltraToolbarsManager.Toolbars("Toolbar").Tools.AddTool("Undo")
            Me.UltraToolbarsManager.Tools("Seating Chart").SharedProps.Visible = True
            Me.UltraToolbarsManager.Tools("SRE Mic").SharedProps.Shortcut = Shortcut.AltF3
            Me.UltraToolbarsManager.Tools("Show/Hide Speaker Untrans Options").SharedProps.Shortcut = Shortcut.AltF4
            Me.UltraToolbarsManager.Tools("Show/Hide Column 1").SharedProps.Shortcut = Shortcut.Ctrl5
            Me.UltraToolbarsManager.Tools("Show/Hide Column 2").SharedProps.Shortcut = Shortcut.Ctrl6
            Me.UltraToolbarsManager.Tools("Speaker/Untrans Vertical Switch").SharedProps.Shortcut = Shortcut.Ctrl8
            Me.UltraToolbarsManager.Tools("Untrans are Alphabetized").SharedProps.Shortcut = Shortcut.Ctrl7
            Me.UltraToolbarsManager.Tools("Move To Next Conflict").SharedProps.Shortcut = Shortcut.CtrlShiftN
            ' The time stamp tools and the column, orientation and alphabetizing tools are hidden,
            ' and the time stamp tools are disabled too, though their shortcuts were assigned
            ' above.
            Me.UltraToolbarsManager.Tools("Insert Time Stamps").SharedProps.Visible = False
            Me.UltraToolbarsManager.Tools("Remove Time Stamps").SharedProps.Visible = False
            Me.UltraToolbarsManager.Tools("Insert Time Stamps").SharedProps.Enabled = False
            Me.UltraToolbarsManager.Tools("Remove Time Stamps").SharedProps.Enabled = False
            Me.UltraToolbarsManager.Tools("Show/Hide Column 1").SharedProps.Visible = False
            Me.UltraToolbarsManager.Tools("Show/Hide Column 2").SharedProps.Visible = False
            Me.UltraToolbarsManager.Tools("Speaker/Untrans Vertical Switch").SharedProps.Visible = False
            Me.UltraToolbarsManager.Tools("Untrans are Alphabetized").SharedProps.Visible = False

            ' Each tool is created first and then inserted into a named group next to an existing
            ' tool, so each CreateTool call must come before the InsertTool call that names its
            ' tool.
            mUltraToolbarHelper.CreateTool("Period or Question Mark", Nothing, Nothing, CType(131264, System.Windows.Forms.Shortcut))
            mUltraToolbarHelper.InsertTool("Hotkeys", "Add To Vocabulary File", "Period or Question Mark", False)
            mUltraToolbarHelper.CreateTool("Go to Page", Nothing, Nothing, Shortcut.None)
            mUltraToolbarHelper.InsertTool("Edit", "Jump To End", "Go to Page", False)

            mStatus = New StatusWrapper(Status)

            ' The ini wrapper and the job are both built from the same file path passed to the
            ' constructor.
            mIni = New Ini(sFile)

            mJob = New Job(sFile)


            HideVoiceTrack()

            ' When the job does not allow SRE, the correctability tool stays visible but is
            ' disabled.
            If mJob.AllowSRE = False Then
                Me.UltraToolbarsManager.Tools("Is Job Correctable?").SharedProps.Enabled = False
            End If

            ' gets the flag to use SpchGate so it is not calculated more than necessary.  Don't change this flag!
            mfUseStream = mJob.UseStream

            ' Cache these options so they are not calculated more than necessary
            mfDisallowLargeDeletions = Main.gOptions.DisallowLargeDeletions
            mfWarnOnLargeDeletions = Main.gOptions.WarnOnLargeDeletions
            miLargeDeletionAmount = Main.gOptions.LargeDeletionAmount

            ' Writes the log-state option into a shared global, so this affects logging outside
            ' this form as well.
            Main.gfLogState = Main.gOptions.LogState
            mfUseBriefFormsInCorrectionMode = Main.gOptions.UseBriefFormsInCorrectionMode
            mfColonActsLikePeriod = Main.gOptions.ColonActsLikePeriod
            ' Case sensitivity is applied to both the text and the RTF brief-form sets so that
            ' they match on the same terms.
            mTextBriefForms.BriefFormsAreCaseSensitive = Main.gOptions.BriefFormsAreCaseSensitive
            mRTFBriefForms.BriefFormsAreCaseSensitive = Main.gOptions.BriefFormsAreCaseSensitive

            ' The case must be loaded before the style is chosen, because one fallback branch
            ' below reads mCase.StyleFile.
            mCase = New ASCase(mJob.CaseFile)

            ' Get style settings from job object first
            If mJob.StyleFileOriginal.Length = 0 OrElse Not System.IO.File.Exists(mJob.StyleFileOriginal) Then
                ' No original style file, if use job style file is selected, and it exists, use it, otherwise use freeze dried from the case
                If mJob.UseJobStyleFile AndAlso System.IO.File.Exists(mJob.JobStyleFile) Then
                    mStyle = New Style(mJob.JobStyleFile)
                    ' Recording the chosen file as StyleFileOriginal means that on the next open
                    ' the original exists and the Else branch is taken, unless that file has since
                    ' gone missing.
                    mJob.StyleFileOriginal = mStyle.File
                Else
                    mStyle = New Style(mCase.StyleFile)
                    mJob.StyleFileOriginal = mStyle.File
                End If
            Else
                ' With a valid original, the precedence is the job style file when enabled and
                ' present, then a present StyleFile, and last the original itself.
                If mJob.UseJobStyleFile AndAlso System.IO.File.Exists(mJob.JobStyleFile) Then
                    ' Use the style file that the job has been using
                    mStyle = New Style(mJob.JobStyleFile)
                Else
                    If mJob.StyleFile <> "" AndAlso System.IO.File.Exists(mJob.StyleFile) Then
                        ' First see if they specified a certain style file with the "Use This Style File:" option 
                        mStyle = New Style(mJob.StyleFile)
                    Else
                        ' Use the original freeze dried style from the case
                        mStyle = New Style(mJob.StyleFileOriginal)
                    End If
                End If
            End If

            ' The display set is read from the file named by whichever style was chosen above.
            mDisplaySet = New DisplaySet(mStyle.DisplaySetFile)

            'calc a guess at the phone number used if there is not one assigned
            msLastPhoneNumber = mStyle.PhoneNumber

            ' Convienience vars for speed
            mfBlockBadWords = mStyle.BlockBadWords
            ' These style flags are copied into fields once, so later changes to mStyle during the
            ' session are not reflected in them.
            mfCapAllWithExceptions = mStyle.CapAllWithExceptions
            mfApplyCommasToNumbers = mStyle.AddCommasToNumbers
            mfLowerDotOrg = mStyle.LowerDotOrg

            ' Setup the PrintSet.  Try to zero out the header and footer margins if they are both 0
            ' You get "Error Printing" if you try to print to a real printer if both are 0
            If System.IO.File.Exists(mStyle.PrintSetFile) = True Then
                ' The print set is loaded only when its file exists; otherwise mPrintSet keeps its
                ' prior value, and that value is still passed to FixEmptyMargins below.
                mPrintSet = New PrintSet(mStyle.PrintSetFile)
            End If

            mfTimeStampsAreTimeOfDay = mStyle.TimeStampsAreTimeOfDay
            mfTimeStampsAre24Hour = mStyle.TimeStampsAre24Hour

            ' The dictation cursor is turned off on the loaded style object for this editor.
            mStyle.UseDictationCursor = False
            mfCaptioningAddsNewLine = mStyle.CaptioningAddsNewLineAfterSentence

            gLogger.Write("Initializing Job Editor")

            ' Replacement fields draw on both the job file and the case file, while speakers,
            ' indexes and infos use only the job file.
            mReplacementFields = New ReplacementFields(mJob.File, mJob.CaseFile)
            mReplacementSpeakers = New ReplacementSpeakers(mJob.File)
            mReplacementIndexes = New ReplacementIndexes(mJob.File)
            mReplacementInfos = New ReplacementInfos(mJob.File)


            gLogger.Write("Initializing Display Set")
            ' Display sets are initialized before the margins are fixed and before the display-set
            ' values are propagated, since both of those steps read mDisplaySet.
            InitializeDisplaySets()

            ' Zero out header and footer margins if they are both 0
            PrintSet.FixEmptyMargins(mPrintSet, mDisplaySet)

            ' Propogate settings from displayset and Style file to Display
            AssignFromDisplaySet(False)

            gLogger.Write("Adding Job Editor Tools")
            ' AddTools runs after the built-in toolbar tools above have been configured.
            AddTools()

            mfKeyPadQAInsertsMacro = gOptions.NumericKeypadQAInsertsMacro
            mfConflictsResolutionMovesToNext = gOptions.ConflictsResolutionMovesToNext

            SetSize()
            SetIndexCaptions()

            ' The panes are first hidden with the words panel filling the area, then shown again
            ' with the words panel docked left, so the grids and their splitter end up visible
            ' beside the words.
            pnlGrids.Visible = False
            pnlWordsAndLineNumbers.Dock = DockStyle.Fill
            splitWordsAndGrids.Visible = False

            pnlGrids.Visible = True
            splitWordsAndGrids.Visible = True
            pnlWordsAndLineNumbers.Dock = DockStyle.Left

            ' A splitter distance of 0 collapses the first panel of SplitContainer2, and unfixing
            ' both splitters lets the user drag them.
            SplitContainer2.SplitterDistance = 0
            SplitContainer2.IsSplitterFixed = False
            SplitContainer3.IsSplitterFixed = False

            ShowHideSpeakersAndLineNumbers()

            ' The untranslate panel is filled from the "Untranslate" section of the job's ini
            ' file.
            ucUntrans.Populate(mIni.File, "Untranslate")

            ' The button caption always names the opposite of the current alphabetizing option.
            If gOptions.UntransAreAlphabetized Then
                btnUntransAplhabetize.Text = "Untranslates are not Alphabetized"
            Else
                btnUntransAplhabetize.Text = "Untranslates are Alphabetized"
            End If

            ' The governor is created only when the global option is on and the style enables it;
            ' SendInterval is in milliseconds, so a style value of 1.5 seconds becomes CInt(1000 *
            ' 1.5) = 1500.
            If gOptions.UseFeedGovernorInAllScreens Then
                mfUseFeedGovernor = mStyle.UseFeedGovernor
                If mfUseFeedGovernor = True Then
                    mFeedGovernor = New FeedGovernor(timerFeedGovernor)
                    mFeedGovernor.MaxCharsPerSend = mStyle.AverageCharsPerSend
                    mFeedGovernor.SendInterval = CInt(1000 * mStyle.SendIntervalSeconds)
                End If
            End If


            ' This is an exact, case-sensitive match of the style's viewer name.
            mfIsCaseView = If(mStyle.Viewer = "CaseView", True, False)

            gLogger.Write("Job Editor Ready")

        Catch ex As Exception
            mStatus.ErrorMsg("There was a problem initializing the Job Editor.")
            gLogger.WriteException(ex, "JobEditor", "New")
        End Try
    End Sub

#Region "Form Loaded"
    Dim WM_SPEAKER As Integer = 1049 ' done so it will work on NT 4.0 (see vB help index (RegisterWindowMessage))
    Dim WM_UNTRANS As Integer = 1069 ' done so it will work on NT 4.0 (see vB help index (RegisterWindowMessage))

    ''' <summary>
    ''' Runs when the form is first shown and again on every resize, and restores the
    ''' speaker/untranslate splitter's orientation and position from the shared options.
    ''' </summary>
    Private Sub RestoreSpeakerUntransSplitter() Handles Me.Shown
        Try
            ToggleSpeakersPanel()
            ToggleSpeakersPanel()

            With gOptions
                If .SpeakerUntransIsVeritcal Then
                    ' A stored value of -1 means no vertical position has been saved yet, so half
                    ' the container width is used and written back; for example, a width of 900
                    ' stores 450, and later calls reuse that value.
                    If .splitSpeakerUntransVert = -1 Then
                        .splitSpeakerUntransVert = CInt(Me.SplitContainer1.Width / 2)
                    End If


                    SplitContainer1.Orientation = Orientation.Vertical
                    Me.SplitContainer1.SplitterDistance = gOptions.splitSpeakerUntransVert
                    Me.SplitContainer1.SplitterDistance = gOptions.splitSpeakerUntransVert
                    btnSpeakerUntransOreitnSwitch.Text = "Speaker/Untrans is Vertical"

                Else
                    btnSpeakerUntransOreitnSwitch.Text = "Speaker/Untrans is Horizontal"

                    ' Horizontal layout uses a separate saved distance, splitSpeakerAndUntrans,
                    ' with no -1 fallback.
                    SplitContainer1.Orientation = Orientation.Horizontal
                    Me.SplitContainer1.SplitterDistance = .splitSpeakerAndUntrans
                    Me.SplitContainer1.SplitterDistance = .splitSpeakerAndUntrans
                End If

            End With

        Catch ex As Exception
            ' Layout errors are only logged, so the form stays open with whatever splitter state
            ' had already been applied.
            gLogger.WriteException(ex, "JobEditor", "RestoreSpeakerUntransSplitter")

        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the saved splitter layout after each user resize and each size change of
    ''' SplitContainer1, so dragged positions are replaced by the stored options unless those were
    ''' updated first.
    ''' </summary>
    Private Sub RestoreSpeakerUntransSplitterOnResize() Handles Me.ResizeEnd, SplitContainer1.SizeChanged
        RestoreSpeakerUntransSplitter()


    End Sub

    ''' <summary>
    ''' Any exception during disposal is logged and swallowed rather than rethrown to the caller.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
                GC.SuppressFinalize(Me)
            End If
            MyBase.Dispose(disposing)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Dispose")
        End Try
    End Sub

    'Required by the Windows Form Designer

    ' Autosave auto save timer

    ' Col 3 timer for playback
#End Region

#End Region

End Class
