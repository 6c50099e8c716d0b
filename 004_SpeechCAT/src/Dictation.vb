Option Explicit On
Option Strict Off

Imports System.IO
Imports UtteranceStreamLib
Imports System.ComponentModel
Imports EVDARIA.Common.Speech
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class Dictation
    Inherits JobEditor

#Region "Declarations"
    Private mfActivated As Boolean
    Private WithEvents mbwSpeechFiles As BackgroundWorker
    Protected WithEvents mSpchGate As SpchGateLib.SpchGate
    Protected txtWordsScript As MsRTF
    Protected mfDisplayedCloseMsg As Boolean
    Protected mfIgnoreGarrozoCheck As Boolean
    Protected mfGarrozoOk As Boolean
    Protected mbtnCommaToNumbers As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private msLastUtterance As String = ""
    Protected mfSkipWarning As Boolean
    Private mSizeSaver As FormSizeSaver
    Private mfStitchNext As Boolean
    Private mfFakeDictationAWL As Boolean
    Private mAwlFakeDict As AWL
    Private miFakeIndex As Integer
    Private miFakeLineNumber As Integer
    Private mfSuppressPunctuation As Boolean
    Private mfAddPunctuation As Boolean
    Private mfWasChecked As Boolean
    Protected miChannel As Integer
    Private mfTranscribing As Boolean
    Private msTranscribeFile As String
    Private WithEvents mfrmPromptIgnoredText As PromptText
    Private mfIgnoreSREMicClickEvent As Boolean
    Private msPreviousWordThisUtterance As String
    Private mfAutoPlaybackOnCorrection As Boolean
    Private miLastPlaybackStartTime As Integer
    Private miLastStartTime As Integer
    Private mfCorrectionDone As Boolean
    Private mfSetResultsBoxPosition As Boolean = True
    Private msSpeaker As String = ""
    Private msTopic As String = ""
    Private mLastMacroType As JobEditor.MacroType = JobEditor.MacroType.None
    Private mfAddWord As Boolean
    Private miLastTickCount As Integer
    Private mfConflictsOn As Boolean
    Protected mfShowConflicts As Boolean
    Private mfUseDictationCursor As Boolean
    Private miDictationStart As Integer
    Private mfWordFell As Boolean
    Private mfReportedClosingError As Boolean
    Protected WithEvents mCaptionPreview As CaptionPreview
    Protected mfUseTranslations As Boolean = True
    Protected mCaptionPosition() As CaptionPosition
    Protected miCurrentPosition As Integer
    Protected mCaptionPositionDefault As CaptionPosition
    Protected mfCaptioningOutput As Boolean
    Protected WithEvents mCaptionBuffer As CaptioningBuffer
    Protected miCaptionEditorWordCount As Integer
    Private components As System.ComponentModel.IContainer
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Runs the JobEditor setup for sFile first, then wires the speech gate, enables the speech
    ''' toolbar tools and applies options. Any exception is logged and swallowed, so the form still
    ''' gets built, but every step after the failing one is skipped.
    ''' </summary>
    Public Sub New(ByVal sFile As String, ByVal sTranscribeFile As String, Optional ByVal isRecDic2 As Boolean = False)
        MyBase.New(sFile)

        Try
            InitializeComponent()

            gLogger.Write("Initializing Dictation")

            ' The constructor always turns voice tracking on. The auto-playback flag is captured
            ' once here from the global options.
            mfVoiceTrack = True
            mfAutoPlaybackOnCorrection = gOptions.AutoPlaybackOnCorrection

            txtWords.BorderStyle = BorderStyle.None
            msTranscribeFile = sTranscribeFile
            ' The gate is set up before OptionsChanged and the toolbar work below, so the engine
            ' flags and mStream.IsDragon are already set when those run.
            InitializeSpchGate()

            'Toolbar stuff
            UltraToolbarsManager.Tools.Item("Speech").SharedProps.Enabled = True
            UltraToolbarsManager.Tools.Item("Select Utterance").SharedProps.Enabled = True
            UltraToolbarsManager.Tools.Item("Realtime").SharedProps.Enabled = True

            ' OptionsChanged runs after mfIsCaptioning and mfIsCART are settled by the base
            ' constructor, so it can decide whether the Use Conflicts tool is shown.
            OptionsChanged()

            ShowSelectedRealtimeRules()

            ' The toggle's checked state mirrors mStyle.OpenMic. With open mic the tool is also
            ' hidden, so it stays checked and the user cannot turn it off.
            CType(UltraToolbarsManager.Tools.Item("Show / Hide Speakers And Untranslates"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = mStyle.OpenMic
            If (mStyle.OpenMic) Then
                UltraToolbarsManager.Tools.Item("Show / Hide Speakers And Untranslates").SharedProps.Visible = False
            End If

            whatForm = FormType.Dictation

            gLogger.Write("Done initializing Dictation")
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "New")
        End Try
    End Sub

    ''' <summary>
    ''' The container from InitializeComponent is disposed only on an explicit dispose. The base
    ''' dispose runs in both cases, and any exception is only logged.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "Dispose")
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Text = ""
    End Sub
#End Region

#Region "Component Configuration / Disassembly"
    ''' <summary>
    ''' Needs SetSize to have run first, because mSizeSaver is assigned only there.
    ''' </summary>
    Public Overrides Sub SaveSize()
        mSizeSaver.Save()
    End Sub

    Public Overrides Sub SetSize()
        ' Creates the saver under the key "Dictation" with the KeepOnScreen option, so a saved
        ' size is restored without leaving the form off screen.
        mSizeSaver = New FormSizeSaver(Me, "Dictation", FormSizeSaver.enumSize.KeepOnScreen)
    End Sub

    ''' <summary>
    ''' Initialize the SpeechGate
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeSpchGate()
        Try
            gLogger.Write("Initializing SpeechGATE")

            ' mSpchGate refers to the shared global gate, not a private one. Everything set below
            ' changes the gate for the whole application, and this form's WithEvents handlers now
            ' receive its events.
            mSpchGate = gSpchGate
            With (mSpchGate)
                ' Channel 0 is disconnected before the event mask, window handle and engine are
                ' reassigned, so the gate is rewired from a disconnected state.
                .Disconnect(0)

                ' Subscribes channel 0 to stream-data events only. The other event arguments are
                ' passed as Nothing.
                .SetEventEx(0, True, Nothing, SpchGateLib.event2_t.EVENT2_STREAM_DATA, Nothing)
                .hWnd = Me.Handle.ToInt32
                .EngineType = mJob.EngineType
                ' The speaker is read from the gate after EngineType has been copied from the job.
                mJob.SpeechGateSpeaker = mSpchGate.Speaker
                ' Exactly one or neither of the IBM and Dragon flags is true, depending on the
                ' job's engine type. Only the Dragon flag is passed on to the utterance stream.
                mfIsIBM = mJob.EngineType = SpeechCAT.DisplayedJob.jEngineType.EngineType_IBMViaVoice
                mfIsDragon = mJob.EngineType = SpeechCAT.DisplayedJob.jEngineType.EngineType_DragonNaturallySpeaking
                mStream.IsDragon = mfIsDragon

            End With

            gLogger.Write("Done initializing SpeechGATE")
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "InitializeSpchGate")
        End Try
    End Sub
#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Forwards governor output only while a primary feed exists and is connected, and only for
    ''' non-empty text. The secondary feed is nested inside that check, so it gets nothing when the
    ''' primary is absent or disconnected, even if the secondary itself is connected.
    ''' </summary>
    Private Sub mFeedGovernor_Send(ByVal sText As String) Handles mFeedGovernor.Send
        Try
            If Not mFeed Is Nothing Then
                If mFeed.Connected Then
                    If sText.Length > 0 Then
                        ' The primary and secondary block flags are checked independently.
                        ' Blocking one feed does not stop the other.
                        If Not mfBlockPrimaryFeed Then mFeed.Send(sText, -1)

                        If Not mFeedAdditional Is Nothing Then
                            If Not mfBlockSecondaryFeed Then mFeedAdditional.Send(sText, -1)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "mFeedGovernor_Send")
        End Try
    End Sub

    ''' <summary>
    ''' Pushes caption geometry to the preview control. It does nothing when no preview window
    ''' exists or when that window is already disposed.
    ''' </summary>
    Private Sub SetPreviewProperties(ByVal iLineCount As Integer, ByVal iCharactersPerLine As Integer, ByVal fIsEncoder As Boolean)
        Try
            If Not mfrmCaptionPreviewWindow Is Nothing Then
                If mfrmCaptionPreviewWindow.IsDisposed Then Exit Sub ' Window currently closing. Do not set a windows property

                With mfrmCaptionPreviewWindow.CaptionPreview
                    .LineCount = iLineCount
                    .CharactersPerLine = iCharactersPerLine
                    .IsEncoder = fIsEncoder
                End With
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SetPreviewLineCount")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the base connect, then sizes the caption preview to match the chosen feed. It returns
    ''' the base result, or False if anything throws.
    ''' </summary>
    Public Overrides Function Connect(ByVal fChecked As Boolean) As Boolean
        Try
            ' Connecting always leaves the dictation cursor off.
            If mfUseDictationCursor Then
                mfUseDictationCursor = False
                gLogger.Write("Use Dictation Cursor was turned off, Connect.")
            End If

            If Not mfrmCaptionPreviewWindow Is Nothing Then
                If Not mfrmCaptionPreviewWindow.IsDisposed Then ' Window currently closing. Do not set a windows property
                    ' The preview is cleared before connecting, so text from an earlier session is
                    ' not left in it.
                    mfrmCaptionPreviewWindow.CaptionPreview.EraseCtrl()
                End If
            End If

            Dim fResult As Boolean = MyBase.Connect(fChecked)
            If Not mFeed Is Nothing Then
                ' The three feed-type blocks are separate Ifs, not ElseIf. Each one that the
                ' feed's type matches runs, and feeds of other types leave the preview as it was.
                If TypeOf mFeed Is RealTimeFeedSenderComPort Then
                    Dim oComm As RealTimeFeedSenderComPort = mFeed
                    ' The position array wins when the index is within it. For example, with three
                    ' positions the upper bound is 2: index 2 picks the third position, while
                    ' index 3 falls through to the current-position form. If neither source
                    ' exists, the feed keeps whatever CaptionPostion it already had.
                    If Not mCaptionPosition Is Nothing AndAlso
                        miCurrentPosition <= mCaptionPosition.GetUpperBound(0) Then
                        oComm.CaptionPostion = mCaptionPosition(miCurrentPosition)
                    ElseIf Not mfrmCaptionCurrentPosition Is Nothing Then
                        oComm.CaptionPostion = mfrmCaptionCurrentPosition.CaptionPosition
                    End If

                    If Not oComm.CaptionPostion Is Nothing Then
                        ' The preview takes rows and characters per line from the chosen position.
                        ' It is flagged as an encoder only when the style's Viewer is exactly
                        ' "Caption Encoder".
                        SetPreviewProperties(oComm.CaptionPostion.RollupRows, oComm.CaptionPostion.CharactersPerLine,
                                         mStyle.Viewer = "Caption Encoder")
                    Else
                        ' Without any position, the style's own rollup rows and characters per
                        ' line are used instead.
                        SetPreviewProperties(mStyle.RollupRows, mStyle.CharactersPerLine,
                                         mStyle.Viewer = "Caption Encoder")
                    End If
                End If

                If TypeOf mFeed Is RealTimeFeedSenderInternetLine21 Then
                    Dim oInternet As RealTimeFeedSenderInternetLine21 = mFeed
                    If Not mCaptionPosition Is Nothing AndAlso
                        miCurrentPosition <= mCaptionPosition.GetUpperBound(0) Then
                        oInternet.CaptionPostion = mCaptionPosition(miCurrentPosition)
                    ElseIf Not mfrmCaptionCurrentPosition Is Nothing Then
                        oInternet.CaptionPostion = mfrmCaptionCurrentPosition.CaptionPosition
                    End If

                    If Not oInternet.CaptionPostion Is Nothing Then
                        SetPreviewProperties(oInternet.CaptionPostion.RollupRows, oInternet.CaptionPostion.CharactersPerLine,
                                         mStyle.Viewer = "Caption Encoder")
                    Else
                        SetPreviewProperties(mStyle.RollupRows, mStyle.CharactersPerLine,
                                         mStyle.Viewer = "Caption Encoder")
                    End If
                End If

                If TypeOf mFeed Is RealTimeFeedSenderMultipleEncoder Then
                    Dim oMultiEncoder As RealTimeFeedSenderMultipleEncoder = mFeed
                    If Not mCaptionPosition Is Nothing AndAlso
                        miCurrentPosition <= mCaptionPosition.GetUpperBound(0) Then
                        oMultiEncoder.CaptionPostion = mCaptionPosition(miCurrentPosition)
                    ElseIf Not mfrmCaptionCurrentPosition Is Nothing Then
                        oMultiEncoder.CaptionPostion = mfrmCaptionCurrentPosition.CaptionPosition
                    End If

                    If Not oMultiEncoder.CaptionPostion Is Nothing Then
                        SetPreviewProperties(oMultiEncoder.CaptionPostion.RollupRows, oMultiEncoder.CaptionPostion.CharactersPerLine,
                                         mStyle.Viewer = "Caption Encoder")
                    Else
                        SetPreviewProperties(mStyle.RollupRows, mStyle.CharactersPerLine,
                                         mStyle.Viewer = "Caption Encoder")
                    End If
                End If
            End If
            Return (fResult)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "Connect")
            Return (False)
        End Try
    End Function
#End Region

#Region "Menu / Toolbar Functionality"
    Public Overridable Sub AddTools()
        Try
            ' The tool has to be created here before InsertTool and the later AddTool call can
            ' refer to it by key.
            mUltraToolbarHelper.CreateTool("Manage Dictation Sources", Nothing,
                                           My.Resources.dictationSource, Shortcut.None)
            mUltraToolbarHelper.InsertTool("Speech", _
                                           "Train Words", _
                                           "Manage Dictation Sources", False)

            UltraToolbarsManager.Tools("SpeechGATE Options").SharedProps.Visible = False
            'Set the shared properties for the RTR tools to be visible
            UltraToolbarsManager.Tools("Realtime Rules Folders").SharedProps.Visible = True
            UltraToolbarsManager.Tools("Add Realtime Rules").SharedProps.Visible = True
            UltraToolbarsManager.Tools("Add Realtime Rules").SharedProps.Enabled = True
            UltraToolbarsManager.Tools("Reload Realtime Rules").SharedProps.Visible = True
            UltraToolbarsManager.Tools("Reload Realtime Rules").SharedProps.Enabled = True


            UltraToolbarsManager.Toolbars("AdditionalToolbar").Visible = True
            ' The additional toolbar is made visible and docked in row 2, then filled in the order
            ' below.
            UltraToolbarsManager.Toolbars("AdditionalToolbar").DockedRow = 2

            With UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools
                .AddTool("SRE Mic")

                .Item("SRE Mic").InstanceProps.IsFirstInGroup = True

                .AddTool("Mic Lock")

                .AddTool("Play")
                .AddTool("Pause / Resume")
                .AddTool("Reload Realtime Rules")
                ' The correction and utterance tools are added only when the utterance stream is
                ' in use.
                If mfUseStream Then
                    .AddTool("Correction Mode")
                    .AddTool("Toggle Correction")
                    .AddTool("Utterance Summary")
                    .AddTool("Correct")
                    .AddTool("Is Job Correctable?")
                    .AddTool("Jump To SRE Time")
                End If

                .AddTool("Save Speech Files")

                .AddTool("Audio Setup Wizard")
                .Item("Audio Setup Wizard").InstanceProps.IsFirstInGroup = True
                .AddTool("Vocabulary Editor")
                .AddTool("General Training")
                .AddTool("Add Words From List")
                .AddTool("Add Words From Documents")
                .AddTool("Dictation Options")

                ' Formatting Options is offered only for Dragon jobs. For other engines the shared
                ' tool is hidden everywhere, not just left off this toolbar.
                If mJob.EngineType = SpeechCAT.DisplayedJob.jEngineType.EngineType_DragonNaturallySpeaking Then
                    .AddTool("Formatting Options")
                Else
                    UltraToolbarsManager.Tools.Item("Formatting Options").SharedProps.Visible = False
                End If

                .AddTool("Train Words")
                .AddTool("Manage Dictation Sources")

                ' The Phone Book and Connect group is added only if a Connect tool is registered.
                ' Phone Book also requires captioning or CART.
                If UltraToolbarsManager.Tools.Exists("Connect") Then
                    If (mfIsCaptioning OrElse mfIsCART) Then
                        .AddTool("Phone Book")
                    End If

                    .AddTool("Connect")
                    .Item("Connect").InstanceProps.IsFirstInGroup = True
                End If

                .AddTool("Open For Readback")

                ' Captioning and CART force conflicts off. Otherwise the global option adds the
                ' tool checked and visible. OptionsChanged applies the same rule again later.
                If mfIsCaptioning OrElse mfIsCART Then
                    mfShowConflicts = False
                ElseIf gOptions.ShowConflicts Then
                    If Not .Exists("Use Conflicts") Then .AddTool("Use Conflicts")
                    CType(.Item("Use Conflicts"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    CType(.Item("Use Conflicts"), StateButtonTool).SharedProps.Visible = True
                End If
                .AddTool("Dictate To Active Window")

                If mStyle.AddCommasToNumbers Then
                    .AddTool("Add Comma to Numbers")
                    mbtnCommaToNumbers = CType(UltraToolbarsManager.Tools.Item("Add Comma to Numbers"), StateButtonTool)
                    ' The comma button defaults to checked only in captioning jobs, and exists
                    ' only when the style enables the feature.
                    mbtnCommaToNumbers.Checked = mfIsCaptioning
                End If
            End With

            ' Reads the engine type from the gate, so InitializeSpchGate must have run first.
            ' Dragon disables the vocabulary-text-file tool, and every other engine enables it.
            If mSpchGate.EngineType = SpchGateLib.eEngineType.EngineType_DragonNaturallySpeaking Then
                UltraToolbarsManager.Tools("Add Vocabulary Text File To Vocabulary").SharedProps.Enabled = False
            Else
                UltraToolbarsManager.Tools("Add Vocabulary Text File To Vocabulary").SharedProps.Enabled = True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "AddTools")
        End Try
    End Sub

    Protected Overrides Sub OptionsChanged()
        Try
            ' Base options are applied first, because mfShowMarkers and the captioning and CART
            ' flags they set decide the conflicts state below.
            MyBase.OptionsChanged()

            If mfShowMarkers OrElse mfIsCaptioning OrElse mfIsCART Then
                mfShowConflicts = False
            Else
                mfShowConflicts = gOptions.ShowConflicts
            End If

            With UltraToolbarsManager.Toolbars("AdditionalToolbar")
                If mfShowConflicts = False Then
                    ' Turning conflicts off removes the tool from the toolbar. Turning them on
                    ' re-adds it checked only when it is missing, so an existing tool keeps the
                    ' user's checked state.
                    If .Tools.Exists("Use Conflicts") Then .Tools.Remove(.Tools("Use Conflicts"))
                Else
                    If Not .Tools.Exists("Use Conflicts") Then
                        .Tools.AddTool("Use Conflicts")
                        CType(.Tools.Item("Use Conflicts"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    End If
                End If
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "OptionsChanged")
            mStatus.ErrorMsg("There was a problem setting options.")
        End Try
    End Sub
#End Region

#Region "Captioning Methods"
    ''' <summary>
    ''' Rebuilds the captioning buffer from the global word count on every call. The previous buffer
    ''' is hidden first. Because the field is WithEvents, reassigning it moves this form's handlers
    ''' to the new instance.
    ''' </summary>
    Protected Sub CaptioningOptionsChanged()
        Try
            miCaptionEditorWordCount = gOptions.CaptionEditorWordCount

            If Not mCaptionBuffer Is Nothing Then
                mCaptionBuffer.Hide()
            End If

            ' A word count of zero or less leaves no buffer at all. For example, a count of 0 sets
            ' mCaptionBuffer to Nothing, and code using it must check for that.
            If miCaptionEditorWordCount > 0 Then
                mCaptionBuffer = New CaptioningBuffer
                mCaptionBuffer.OptionsChanged(gOptions.CaptionEditorWordCount)
            Else
                mCaptionBuffer = Nothing
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "CaptioningOptionsChanged")
            mStatus.ErrorMsg("There was a problem setting captioning options.")
        End Try
    End Sub
#End Region

#Region "Media Controls"
    Protected Sub SetToVoiceTrackMediaController()
        Try
            ' A hidden media control is left untouched. Otherwise it is switched to channel 0.
            If Not MediaControl.Visible Then Exit Sub

            MediaControl.Channel = 0
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SetToVoiceTrackMediaController")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Applies the typing-correction state. When it is off, the stream stops reusing the last
    ''' highlighted utterance and the last utterance is cleared. When it is on, nothing happens here
    ''' while the SRE mic is on.
    ''' </summary>
    Protected Overridable Sub TypingCorrectionCheck()
        Try
            If Not mfTypingCorrection Then
                mStream.UseLastHighlightedUtterance = False
                Me.ClearLastUtterance()
            Else
                'if SRE mic is on, handle this in the SreMicClicked event handler
                If Not mfSREMicOn Then
                    ' The save warning comes before highlighting, so the user is told about
                    ' unsaved voice data before the correction view changes.
                    CorrectionModeSaveCheck()
                    ' Setting the start to -1 means no last utterance is remembered when
                    ' HighlightUtterance runs.
                    miLastUtteranceStart = -1 ' Clear last utterance turning off correction Mode.
                    If gfLogState Then gLogger.Write("Typing Correction Check calling HighlightUtterance")
                    Me.HighlightUtterance(False, True, False, False, False)
                End If

            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "TypingCorrectionCheck")
        End Try
    End Sub

    ''' <summary>
    ''' Warns only when the gate reports a modified session and an engine is loaded. The warning
    ''' goes to the status bar, a modal message box and the log. The box blocks the caller until it
    ''' is dismissed, but it does not stop correction mode.
    ''' </summary>
    Public Overridable Sub CorrectionModeSaveCheck()
        Try
            If (mSpchGate.IsSessionModified <> 0) AndAlso (mSpchGate.EngineType <> SpchGateLib.eEngineType.EngineType_NoneAvailable) Then
                Dim msg As String = "Although you can continue in correction mode, the Voice Data has been modified and should be saved!  To save Voice Data, make sure the SRE Mic is off first, and then select Save (Ctrl + S)."

                mStatus.WarningMsg(msg)
                MsgBox(msg, MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground, "Voice Data Has Been Modified")
                gLogger.Write("Warning: In correction mode with modified session!")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "CorrectionModeSaveCheck")
        End Try
    End Sub

End Class
