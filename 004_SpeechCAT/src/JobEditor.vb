Imports System.ComponentModel
Imports Infragistics.Win.UltraWinToolbars
Imports System.IO.Ports
Imports EVDARIA
Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports AudioScribeRecorder
Imports System.Collections
Imports System.Threading
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports EVDARIA.Main
Imports Infragistics.Win.UltraWinStatusBar
Imports SpeechCAT.DocumentConfiguration
Imports PrimS.Telnet

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

    Protected mfIgnoreReset As Boolean ' for I+ conference junk

#Region "Keyboard Key"

    ''' <summary>
    ''' Windows virtual-key codes for Num Lock (144, hexadecimal 90) and Caps Lock (20, hexadecimal
    ''' 14). A Const with no access modifier inside a class is Private, so these are usable only
    ''' within JobEditor.
    ''' </summary>
    Const VK_NUMLOCK = 144
    Const VK_CAPITAL = 20

#End Region 'Keyboard Key

#Region "private variables"
    ''' <summary>
    ''' mCase can be Nothing, so any code that reads it has to allow for that case before it uses
    ''' the case.
    ''' </summary>
    Protected mJob As Job                            ' current job
    Protected mCase As ASCase                        ' our case (if any)
    Protected mStyle As Style                        ' style of our job
    ''' <summary>
    ''' Because mStream is declared WithEvents, any method with a Handles mStream clause follows
    ''' whatever object is assigned here. Assigning a new stream moves those handlers to it, and
    ''' assigning Nothing stops them.
    ''' </summary>
    Protected WithEvents mStream As New UtteranceStreamLib.UtteranceStream
    Protected mDisplaySet As DisplaySet                ' display preferences for this job
    Protected mPrintSet As PrintSet ' print preferences
    Private SplitterManuallyMoved As Boolean

    ''' <summary>
    ''' Several statements here declare two names with one As clause, as in mfIsCaseView,
    ''' mfUseOldIndexes As Boolean. In VB.NET both names get that type, so both are Boolean and both
    ''' start False.
    ''' </summary>
    Protected whatForm As Integer
    Protected mfIsCaseView, mfUseOldIndexes As Boolean
    ''' <summary>
    ''' These are two independent flags, so all four combinations of time-of-day and 24-hour can be
    ''' represented.
    ''' </summary>
    Private mfTimeStampsAreTimeOfDay As Boolean
    Private mfTimeStampsAre24Hour As Boolean
    Protected mfUseFeedGovernor As Boolean

    ''' <summary>
    ''' mTransLinesPerPage is a second Transcript, held apart from mTranscript. miLinesPerPage stays
    ''' 0 until it is assigned.
    ''' </summary>
    Private mTransLinesPerPage As Transcript
    Protected miLinesPerPage As Integer

    Private mfRecordError As Boolean                ' True if there was an error during recording

#End Region

    ''' <summary>
    ''' Both transcripts are WithEvents, so handlers bound with Handles follow each field's current
    ''' object separately.
    ''' </summary>
    Protected WithEvents mTranscript As Transcript   ' main transcript
    Protected WithEvents mTempRTF As Transcript   ' temp transcript for RTF detection 
    Protected mUltraToolbarHelper As UltraToolbarHelper 'handles toolbar crud

    ' Autoformatting options
    Protected mfNewLineBeforeQ As Boolean
    ''' <summary>
    ''' Like every Boolean field here, the autoformatting options start False until a value is
    ''' assigned.
    ''' </summary>
    Protected mfMarkerForcesUpperCase As Boolean
    Protected mfBlockBadWords As Boolean
    Protected mfCapAllWithExceptions As Boolean
    Protected mfApplyCommasToNumbers As Boolean
    Protected mfLowerDotOrg As Boolean

    Protected mhWndVal As Integer     ' used by SendMessage

    ' Combine last two words
    Protected msLastToken As String = ""
    Protected miLastSelStart As Integer

    Protected mTextBriefForms As New BriefForms(BriefForm.BriefFormType.BriefPlainText) ' copy of the briefforms, unique per job
    Protected mRTFBriefForms As New BriefForms(BriefForm.BriefFormType.BriefRichText) ' copy of RTF briefforms, unique per job
    Protected mfUseBriefFormsInCorrectionMode As Boolean
    Protected mfPassThrough As Boolean ' passthrough is true if we are doing phonetic application of sound-alike words

    Protected miTextLengthNewArrayStart As Integer

    ''' <summary>
    ''' Only the primary feed is WithEvents, so only its events can reach handlers declared with
    ''' Handles mFeed. The two block flags let each feed be held back on its own.
    ''' </summary>
    Protected WithEvents mFeed As RealTimeFeedSender ' sends realtime stuff
    Protected mFeedAdditional As RealTimeFeedSender ' sends realtime stuff
    Protected mfBlockPrimaryFeed As Boolean
    Protected mfBlockSecondaryFeed As Boolean
    Protected mfConflictsResolutionMovesToNext As Boolean

    ''' <summary>
    ''' The mode flags are separate Booleans, so nothing in these declarations keeps more than one
    ''' from being True at once.
    ''' </summary>
    Protected mfVoiceTrack As Boolean
    Protected mfIsScope As Boolean
    Protected mfIsCART As Boolean
    Protected mfIsCaptioning As Boolean
    Protected mfCaptioningAddsNewLine As Boolean

    Protected mIni As Ini
    ''' <summary>
    ''' mfIsIBM and mfIsDragon are likewise independent, so both could be True together.
    ''' </summary>
    Protected mfIsIBM As Boolean
    Protected mfIsDragon As Boolean

    ''' <summary>
    ''' miQCount is an Integer counter that starts at zero.
    ''' </summary>
    Protected miQCount As Integer

    ''' <summary>
    ''' There are three parallel custom groups, each with the same ten fields: text, code start and
    ''' stop, three indents, bold, underline, character count and capitalize. A field added to one
    ''' group needs its twin in the other two, or the groups fall out of step. As an example of the
    ''' twip units, an indent of 2160 is 1.5 inches.
    ''' </summary>
    Protected msCustomText As String                    ' the custom speaker xtn -- people use the untranslated ones anyway
    Protected msCustomCodeStart As String               ' how to set up the speaker identifier in the RTF code
    Protected msCustomCodeStop As String               ' how to set up the speaker identifier in the RTF code
    Protected miCustomLeftIndent As Integer ' everything is always in twips (1440 twips to the inch)
    Protected miCustomRightIndent As Integer
    Protected miCustomFirstLineIndent As Integer
    Protected mfCustomBold As Boolean
    Protected mfCustomUnderline As Boolean
    Protected miCustomCharacterCount As Integer         ' number of characters used to display the XTN
    Protected mfCustomCapitalize As Boolean             ' capitalize all like Q/A?  Or just trust the cap?
    ''' <summary>
    ''' numlist and RNumList are Nothing until lists are created for them.
    ''' </summary>
    Private numlist As List(Of String)
    Private RNumList As List(Of String)

    Protected msCustomText2 As String                    ' the custom speaker xtn -- people use the untranslated ones anyway
    Protected msCustomCodeStart2 As String               ' how to set up the speaker identifier in the RTF code
    Protected msCustomCodeStop2 As String               ' how to set up the speaker identifier in the RTF code
    Protected miCustomLeftIndent2 As Integer ' everything is always in twips (1440 twips to the inch)
    Protected miCustomRightIndent2 As Integer
    Protected miCustomFirstLineIndent2 As Integer
    Protected mfCustomBold2 As Boolean
    Protected mfCustomUnderline2 As Boolean
    Protected miCustomCharacterCount2 As Integer         ' number of characters used to display the XTN
    Protected mfCustomCapitalize2 As Boolean             ' capitalize all like Q/A?  Or just trust the cap?

    Protected msCustomText3 As String                    ' the custom speaker xtn -- people use the untranslated ones anyway
    Protected msCustomCodeStart3 As String               ' how to set up the speaker identifier in the RTF code
    Protected msCustomCodeStop3 As String               ' how to set up the speaker identifier in the RTF code
    Protected miCustomLeftIndent3 As Integer ' everything is always in twips (1440 twips to the inch)
    Protected miCustomRightIndent3 As Integer
    Protected miCustomFirstLineIndent3 As Integer
    Protected mfCustomBold3 As Boolean
    Protected mfCustomUnderline3 As Boolean
    Protected miCustomCharacterCount3 As Integer         ' number of characters used to display the XTN
    Protected mfCustomCapitalize3 As Boolean             ' capitalize all like Q/A?  Or just trust the cap?

    ''' <summary>
    ''' The two speaker groups mirror the custom groups but have no text field, so each holds nine
    ''' settings.
    ''' </summary>
    Protected msSpeakerCodeStart As String
    Protected msSpeakerCodeStop As String
    Protected miSpeakerLeftIndent As Integer
    Protected miSpeakerRightIndent As Integer
    Protected miSpeakerFirstLineIndent As Integer
    Protected mfSpeakerBold As Boolean
    Protected mfSpeakerUnderline As Boolean
    Protected miSpeakerCharacterCount As Integer
    Protected mfSpeakerCapitalize As Boolean

    Protected msSpeakerCodeStart2 As String
    Protected msSpeakerCodeStop2 As String
    Protected miSpeakerLeftIndent2 As Integer
    Protected miSpeakerRightIndent2 As Integer
    Protected miSpeakerFirstLineIndent2 As Integer
    Protected mfSpeakerBold2 As Boolean
    Protected mfSpeakerUnderline2 As Boolean
    Protected miSpeakerCharacterCount2 As Integer
    Protected mfSpeakerCapitalize2 As Boolean

    ''' <summary>
    ''' The Q/A group holds the same nine settings as a speaker group, with capitalize listed first.
    ''' </summary>
    Protected mfQACapitalize As Boolean
    Protected msQACodeStart As String
    Protected msQACodeStop As String
    Protected miQALeftIndent As Integer
    Protected miQARightIndent As Integer
    Protected miQAFirstLineIndent As Integer
    Protected mfQABold As Boolean
    Protected mfQAUnderline As Boolean
    Protected miQACharacterCount As Integer

    ''' <summary>
    ''' Both flags are Boolean and start False.
    ''' </summary>
    Protected mfAllCapsNext, mfCapitalizeNext As Boolean

    ' typing interface stuff
    Protected mfTypingCorrection As Boolean
    Protected miLastStart As Integer

    ' recording and creating utterances
    Protected miLastUtteranceStart As Integer
    Protected miLastUtteranceLength As Integer

    Protected mfSREMicOn As Boolean

    Protected mStatus As StatusWrapper                     ' status bar!


#Region "Realtime Settings"

    Protected mfSendCRLF As Boolean
    Protected miLastCRLFLine As Integer
    Protected mfOverwrite As Boolean                ' overwrite or replace text

    ''' <summary>
    ''' Both fields are Integer. The marked range runs from start to start + length - 1, so a length
    ''' of 0 marks nothing.
    ''' </summary>
    Private miMarkedTextStart, miMarkedTextLength As Integer

    Private mfColonActsLikePeriod As Boolean
#End Region   'Realtime Settings

    Private mfActivated As Boolean    ' set to true the first time we get activated
    Private mPrinter As AsPrinter                          ' for printing
    ''' <summary>
    ''' mWordSwaps and mConflicts share the WordSwaps type but are separate fields, so either can be
    ''' replaced without affecting the other.
    ''' </summary>
    Protected mWordSwaps As New WordSwaps("Word Swap")    ' the main case-sensitive library of word swaps
    Protected mConflicts As New WordSwaps("Conflicts")    ' the main conflict library for word swaps
    Private miLastLineNumber As Integer             ' last line where keydown was pressed
    ''' <summary>
    ''' KeyList is a non-generic Queue. Its items come back as Object and must be cast to their real
    ''' type after Dequeue.
    ''' </summary>
    Private KeyList As New Queue

    Protected mfDictatedWords As Boolean
    Protected mfSomethingChanged As Boolean
    Private mfSaidNoToIsJobCorrectable As Boolean

    Private mfIgnoreFootpedal As Boolean

    ''' <summary>
    ''' miDisplaySetIndex selects an entry of msDisplaySetFiles, so it is valid only from 0 to
    ''' Length - 1. The array is Nothing until it is assigned.
    ''' </summary>
    Private msDisplaySetFiles() As String
    Private miDisplaySetIndex As Integer
    Private mReplacementFields As ReplacementFields
    Private mReplacementSpeakers As ReplacementSpeakers
    Private mReplacementInfos As ReplacementInfos
    Private mReplacementIndexes As ReplacementIndexes
    Private mReplacementClient As ReplacementClient

    ''' <summary>
    ''' Each tool window is held in a single WithEvents field, so at most one instance per kind is
    ''' wired to this form's handlers at a time. Assigning a new instance moves the handlers to it.
    ''' </summary>
    Private WithEvents mfrmSeatingChart As SeatingChartViewer

    ' Realtime rules list
    Private WithEvents mfrmAddRealtimeRules As AddRealtimeRules

    ' Seatable speakers - send to multiple SpeechCATScopists at the same time
    Private WithEvents mfrmSendToMultipleSpeechCATScopists As SendToMultipleSpeechCATScopists


    ' Footpedal setup
    Private WithEvents mfrmFootPedalSetup As FootpedalSetup

    ' Kepad Inspector
    Private WithEvents mfrmKeyPadInspector As KeyPadInspector

    ' Kepad Setup
    Private WithEvents mfrmKeyPadSetup As KeyPadSetup

    Protected WithEvents mfrmRealtimeSettings As RealtimeSettings

    ''' <summary>
    ''' This field is not WithEvents, so the test sender's events cannot reach Handles clauses on
    ''' this form.
    ''' </summary>
    Private mfrmTestRealtimeFeedSender As TestRealtimeFeedSender

    Private WithEvents mfrmFindReplace As FindReplace

    Protected WithEvents mfrmCaptionCurrentPosition As CaptionCurrentPosition

    Protected WithEvents mfrmCaptionPreviewWindow As CaptionPreviewWindow

    Protected WithEvents mfrmCaptionStatusWindow As CaptionStatusWindow

    Protected WithEvents mfrmPhoneBook As PhoneBook
    ''' <summary>
    ''' msLastPhoneNumber and msLastDescription keep the most recent phone book values between uses
    ''' of the phone book window.
    ''' </summary>
    Protected msLastPhoneNumber As String
    Protected msLastDescription As String = ""

    Protected mfShowMarkers As Boolean
    Protected mfReadOnly As Boolean
    Protected mfCancel As Boolean
    Protected mfReadyForEditing As Boolean
    Protected mfLoadingSession As Boolean
    Protected mfWordMovement As Boolean
    Protected mfKeyPadQAInsertsMacro As Boolean

    Private mSizeSaver As FormSizeSaver

    Private mfShowDisplaySetName As Boolean


    ' Editing
    Private miForDeletionSelStart As Integer
    Private miForDeletionSelLength As Integer
    Private mfJobEditorOnly As Boolean

    ' Updating Lines 
    Private mfUpdateLines As Boolean

    Private miSelStart As Integer

    Private msCharacter As String

    ''' <summary>
    ''' mFeedGovernor goes with timerFeedGovernor and mfUseFeedGovernor.
    ''' </summary>
    Protected WithEvents mFeedGovernor As FeedGovernor
    ' Large Deletion Control
    Protected miLargeDeletionAmount As Integer
    Protected mfWarnOnLargeDeletions As Boolean
    Protected mfDisallowLargeDeletions As Boolean

    Protected mfUseStream As Boolean

    ''' <summary>
    ''' mfClosing, mfInKeyDown, mfInDrawWordArray and mfInKeyStroke are form-wide fields, not
    ''' per-call locals. Every handler on the UI thread sees the same values.
    ''' </summary>
    Protected mfClosing As Boolean

    Protected mfInKeyDown As Boolean

    ' Used to see if we're updating words to the screen as opposed to adding words
    Protected mfInDrawWordArray As Boolean
    Protected mfInKeyStroke As Boolean

    Private miControlEndSelStart As Integer

    Protected mfShiftDown As Boolean
    Protected mfCtrlDown As Boolean

    Private mfBriefFormsOn As Boolean

    ''' <summary>
    ''' miStreamStart and mfStreamFirstWord go with mfUseStream and mStream.
    ''' </summary>
    Protected miStreamStart As Integer
    Protected mfStreamFirstWord As Boolean

    ''' <summary>
    ''' The SerialPort DataReceived event is raised on a thread-pool thread, not the UI thread.
    ''' Handlers must marshal through Invoke or BeginInvoke before they touch controls.
    ''' </summary>
    Friend WithEvents serialRealtime1 As System.IO.Ports.SerialPort
    Friend WithEvents serialRealtime2 As System.IO.Ports.SerialPort

    Friend WithEvents commRealtime As AxMSCommLib.AxMSComm

    ''' <summary>
    ''' The dialog checker and the as-you-type checker each get their own TXTextControlAdapter.
    ''' </summary>
    Friend WithEvents txtWords As TXTextControl.TextControl
    Friend WithEvents txtLinesPerPage As TXTextControl.TextControl
    Friend WithEvents RapidSpellDialog As Keyoti.RapidSpell.RapidSpellDialog
    Friend WithEvents RapidSpellAsYouType As Keyoti.RapidSpell.RapidSpellAsYouType
    Friend WithEvents RapidSpellAYTDialogCoupler As Keyoti.RapidSpell.RapidSpellAYTDialogCoupler
    Friend WithEvents adapterDialog As Keyoti.RapidSpell.TXTextControlAdapter
    Friend WithEvents adapterAsYouType As Keyoti.RapidSpell.TXTextControlAdapter
    Friend WithEvents txtTemp As TXTextControl.TextControl
    ''' <summary>
    ''' These are Windows Forms timers, so Tick runs on the UI thread. Handlers can update controls
    ''' directly, but a slow Tick holds up input to the editor.
    ''' </summary>
    Friend WithEvents timerFeedGovernor As System.Windows.Forms.Timer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pageJumpTimer As System.Windows.Forms.Timer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents SpeakerUntransFontSizeSlider As System.Windows.Forms.TrackBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnSpeakerUntransOreitnSwitch As System.Windows.Forms.Button
    Friend WithEvents btnUntransAplhabetize As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnToggleDBUsage As System.Windows.Forms.CheckBox
    Protected mLastMacroPunct As MacroPunctType


    ''' <summary>
    ''' components is the container that the Windows Forms designer pattern uses for non-control
    ''' components such as the timers and ImageList.
    ''' </summary>
    Private components As IContainer
    Friend WithEvents UltraToolbarsManager As UltraToolbarsManager
    Friend WithEvents Form1_Fill_Panel As Panel
    Friend WithEvents pnlMain As Panel
    Friend WithEvents pnlWordsAndGrids As Panel
    Friend WithEvents pnlGrids As Panel
    Friend WithEvents splitWordsAndGrids As Splitter
    Friend WithEvents splitDictationAndGarrozoNotes As Splitter
    Friend WithEvents pnlGarrozoAndNotes As Panel
    Friend WithEvents pnlNotes As Panel
    Friend WithEvents splitGarrozoAndNotes As Splitter
    Friend WithEvents pnlGarrozo As Panel
    Friend WithEvents GarrozoUI As GarrozoUI
    Friend WithEvents splitMain As Splitter
    ''' <summary>
    ''' There is one UltraToolbarsDockArea for each edge, and all four belong with
    ''' UltraToolbarsManager.
    ''' </summary>
    Friend WithEvents _Session_Toolbars_Dock_Area_Left As UltraToolbarsDockArea
    Friend WithEvents _Session_Toolbars_Dock_Area_Right As UltraToolbarsDockArea
    Friend WithEvents _Session_Toolbars_Dock_Area_Top As UltraToolbarsDockArea
    Friend WithEvents _Session_Toolbars_Dock_Area_Bottom As UltraToolbarsDockArea
    Friend WithEvents pnlMediaController As Panel
    Friend WithEvents Notes As SpeechCAT.NotesWindow
    Friend WithEvents MediaControl As SpeechCAT.MediaController
    Friend WithEvents chkGarrozoMic As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents ucUntrans As SpeakerUntrans
    Friend WithEvents ucSpeakers As Speakers
    Friend WithEvents timerAutoSave As System.Windows.Forms.Timer
    Friend WithEvents timerFakeDictation As System.Windows.Forms.Timer
    Friend WithEvents pnlWordsAndLineNumbers As Panel
    Friend WithEvents pnlLineNumbers As UserDrawPanel
    Friend WithEvents pnlWords As Panel

    ''' <summary>
    ''' Both flags start False until they are set.
    ''' </summary>
    Private mfResetDisallowKeyMsg As Boolean
    Private mfClearDoBackSpaceMessage As Boolean

End Class
