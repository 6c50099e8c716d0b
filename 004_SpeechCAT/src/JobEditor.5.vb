Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Shared
Imports Infragistics.Win

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

Imports Word = Microsoft.Office.Interop.Word
Imports TXTextControl
Imports Keyoti.RapidSpell
Imports System.Threading
Imports SpeechCAT.ScribeDoDBInterface

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

#Region " Toolbar Item Events "

    ''' <summary>
    ''' Handles all tool click events.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick

        ' Every command runs inside this one Try, so an exception from any branch is logged
        ' with the tool key and answered with a generic status error instead of leaving the
        ' handler. InitializationCheck runs first and can stop the click outright, before the
        ' status line is touched.
        Try
            'assume the same code if two toolbar buttons are pressed then this will be the code that executes
            If Not InitializationCheck(e.Tool.Key) Then Exit Sub

            ' mfIgnoreReset is a one-shot flag. When it is False, the status line is reset for
            ' every key except "Mic Lock". When it is True, the reset is skipped once and the
            ' flag is cleared, so only a single pass through this handler keeps the existing
            ' status.
            If mfIgnoreReset = False Then  'see buildsample routine for description
                If Not e.Tool.Key = "Mic Lock" Then
                    mStatus.Reset()
                End If
            Else
                mfIgnoreReset = False
            End If

            ' Pattern tests run before the Select Case, so their order matters. Any key ending
            ' in "Macro" goes to InsertMacro here and never reaches a Case below, even if a
            ' Case with that key exists.
            If Strings.Right(e.Tool.Key, 5) = "Macro" Then
                InsertMacro(e.Tool.Key, False)

            ElseIf Strings.Left(e.Tool.Key, 5) = "Page " AndAlso e.Tool.Key.Length = 6 Then
                ' Only keys of exactly six characters that start with "Page " land here, for
                ' example "Page 3", which calls AddIndex(3). A last character that is not a
                ' digit makes Convert.ToInt32 throw, and the Catch below handles it.
                AddIndex(Convert.ToInt32(Strings.Right(e.Tool.Key, 1)))

            ElseIf Strings.Left(e.Tool.Key, 16) = "Show Index Page " Then
                ' Only the final character is read as the page number, so "Show Index Page 4"
                ' gives 4. Keys shorter than sixteen characters just fail the comparison,
                ' because Strings.Left returns the whole string in that case.
                Me.ShowIndexPage(Convert.ToInt32(Strings.Right(e.Tool.Key, 1)))

            Else
                ' Exact-key dispatch. A key that matches no Case falls out of the Select with
                ' nothing done, apart from the status reset above.
                Select Case e.Tool.Key
                    Case "Build From Stream File" : BuildFromStream()
                    Case "Word Swaps List" : WordSwapsList()
                    Case "Voc Editor List" : VocEditorList()
                    Case "Brief Forms List" : BriefFormsList()

                    Case "Realtime Rules List" : RealtimeRulesList()
                    Case "Realtime Rules Folders" : RealtimeRulesFolders()
                    Case "Scroll To Cursor" : ScrollToCursor()

                    Case "Copy AWL To Desktop" : CopyAWLToDesktop()
                    Case "Scrollbar Visibility" : ScrollBarVisibility()
                    Case "Delete Word Backspace" : DeleteWordBackSpace()
                    Case "Input Scroll Position" : InputScrollPosition()
                    Case "Musical Note"
                        ' With multiple encoder output enabled, the musical note is refused
                        ' with a warning and MusicalNote is never called.
                        If mStyle.MultipleEncoderOutput Then
                            mStatus.WarningMsg("Multiple Encoder Output does not support Musical Note.")
                        Else
                            MusicalNote()
                        End If

                    ' The time and date keys share the macro path, with the same False
                    ' argument used for keys ending in "Macro".
                    Case "12 Hour Time", "24 Hour Time", "Short Date", "Medium Date", "Long Date"
                        InsertMacro(e.Tool.Key, False)

                    Case "Move To Next Conflict" : MoveToNextConflict()

                    ' By the time ToolClick fires, the state button's Checked value is its new
                    ' state, so the field mirrors what the user now sees.
                    Case "Brief Forms" : mfBriefFormsOn = CType(e.Tool, StateButtonTool).Checked
                    Case "Job Information" : JobInformation()
                    ' Both block flags are read back from the toolbar manager's tool
                    ' collection by key rather than from e.Tool, and stored in fields.
                    Case "Block Primary Feed" : mfBlockPrimaryFeed = CType(UltraToolbarsManager.Tools("Block Primary Feed"), StateButtonTool).Checked
                    Case "Block Secondary Feed (Serial)" : mfBlockSecondaryFeed = CType(UltraToolbarsManager.Tools("Block Secondary Feed (Serial)"), StateButtonTool).Checked
                    Case "Is Job Correctable?"
                        IsCorrectable(False)

                    Case "Period or Question Mark" : PeriodOrQuestionMark()
                    Case "Add s To Word" : AddToWord("s")
                    Case "Add 's To Word" : AddToWord("'s")
                    Case "Add d To Word" : AddToWord("d")
                    Case "Add ed To Word" : AddToWord("ed")
                    Case "Go to Page" : GoToPage()
                    Case "Jump To End"
                        mTranscript.MoveToEnd()
                        ' Moving the caret to the end changes the visible lines, so line
                        ' numbers are recomputed straight after.
                        Me.SetLineNumbers()
                    ' Defaults takes two Booleans. The brief-forms command passes (False,
                    ' True), the word-swaps command passes (True, False), and the plain
                    ' "Defaults" command further down passes (False, False).
                    Case "Edit Brief Forms" : Defaults(False, True)
                    Case "Edit Word Swaps" : Defaults(True, False)
                    Case "Reset" : mTranscript.Reset()
                    Case "Page Break" : PageBreak()
                    Case "Add Realtime Rules"
                        AddRealtimeRules()

                    Case "Change Font" : ChangeFont()
                    Case "Match Text To Stream" : MatchToStream(False)
                    Case "Create Character Debug File" : CreateCharacterDebugFile()
                    Case "Show Stream (Character Only)" : ShowStreamCharacterOnly()
                    Case "Stream Relink" : StreamRelink()

                    Case "Renumber Q's" : RenumberQs()

                    'File Menu Options *******************************************
                    Case "Save As Rich Text File" : SaveAsRichTextFile()
                    Case "Save" : SaveJob(False, False, True, False, False, False)
                    Case "Save As Text File" : SaveAsTextFile()
                    Case "Auto Save" : ToggleAutoSave()
                    Case "Send Backspace" : SendBackspace()
                    Case "Print" : Print()
                    Case "Print Preview" : PrintPreview()
                    Case "Import Speakers/Untrans" : ImportSpeakersUntrans()
                    Case "Export Speakers/Untrans" : ExportSpeakersUntrans()

                    Case "Print Set" : PrintSetJobOnly()
                    Case "Page Setup"
                    Case "Cut"
                        ' Cut and Paste both change text, so DisallowKey vets the current
                        ' selection first. If it objects, the handler exits before the edit
                        ' runs. Copy has no such check.
                        If (DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength)) Then Exit Sub

                        Cut()
                    Case "Copy" : Copy()
                    Case "Paste"
                        If (DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength)) Then Exit Sub

                        Paste()

                    Case "Bold"
                        mTranscript.ToggleBold()

                    Case "Italic"
                        mTranscript.ToggleItalics()

                    Case "Underline"
                        mTranscript.ToggleUnderline()

                    Case "No Indent"
                        ' A left indent of zero removes any indent from the transcript's
                        ' current paragraph formatting.
                        mTranscript.LeftIndent = 0

                    Case "Hanging Indent" : HangingIndent()
                    Case "Indent" : Indent()
                    Case "Right Indent" : RightIndent()
                    Case "Set Indent Amounts" : SetIndentAmounts()
                    Case "Undo" : Undo()

                    Case "Insert Text"
                        ' "Insert Text" depends on focus. When the Notes control is the active
                        ' control it gets its F11 insert; in every other case, including no
                        ' active control, an include is inserted into the transcript.
                        If ActiveControl IsNot Nothing AndAlso ActiveControl.Name = Notes.Name Then
                            Notes.AddF11()
                        Else
                            InsertInclude()
                        End If

                    Case "Exit" : Close()
                    Case "Select Word" : mTranscript.SelectWord(False, False)
                    Case "Initial Caps" : InitialCaps()
                    Case "All Caps" : AllCaps()

                    Case "Cursor Movement" : CursorMovement()
                    Case "Stitch Word" : StitchWord()
                    Case "Single Quote Word" : SingleQuoteWord()
                    Case "Double Quote Word" : DoubleQuoteWord()

                    Case "Delete Word" : DeleteWord()
                    Case "Comma Enclose" : CommaEnclose()
                    Case "Parens Enclose" : ParensEnclose()
                    Case "Clear Phone Number" : ClearPhoneNumber()
                    Case "Bracket Enclose" : BracketEnclose()

                    Case "Sentence Period" : SentencePeriod()
                    Case "Sentence Question" : SentenceQuestion()
                    Case "Next Punctuation" : mTranscript.NextPunctuation()
                    Case "Previous Punctuation" : mTranscript.PreviousPunctuation()
                    Case "Next Word" : mTranscript.NextWord()
                    Case "Previous Word" : mTranscript.PreviousWord()
                    Case "Word Swap" : WordSwap()
                    Case "Set Line Spacing" : SetLineSpacing()

                    Case "Debug" : Debug()
                    Case "Turn Off Stream"
                        TurnOffStream()
                        ' The success message is posted only after TurnOffStream returns. If
                        ' it throws, the Catch shows the error message instead.
                        mStatus.GoodMsg("The stream is off.", "Msg")

                    Case "Formatting" : Formatting()
                    ' Setting DialogResult on a form shown with ShowDialog closes it and hands
                    ' Yes back to the caller.
                    Case "Present" : Me.DialogResult = System.Windows.Forms.DialogResult.Yes

                    ' One routine serves both directions: True steps to the next display set
                    ' and False to the previous one.
                    Case "Next Display Set" : NextDisplaySet(True)
                    Case "Previous Display Set" : NextDisplaySet(False)
                    Case "Time of Day Is First" : Notes.TimeOfDayIsFirst = CType(e.Tool, StateButtonTool).Checked

                    Case "Finalize" : DoFinalize()
                    Case "Connect" : LocalConnect()
                    Case "Connect To File" : ConnectToFile()
                    Case "Reload Realtime Rules" : ReloadRealtimeRules()
                    Case "Send Unlock Code" : SendUnlockCode()
                    Case "Send Timestamp" : SendTimestamp()
                    Case "Resend Text" : ResendText()

                    Case "Send To Multiple SpeechCAT Scopists"
                        If Not UltraToolbarsManager.Toolbars("AdditionalToolbar") Is Nothing Then
                            ' The scopist button is read from "AdditionalToolbar" when that
                            ' toolbar is present, and from "Toolbar" otherwise. Sending
                            ' happens only when the button is now checked, so a click that
                            ' unchecks it sends nothing.
                            If CType(UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools("Send to Multiple SpeechCAT Scopists"), StateButtonTool).Checked Then
                                SendToMultipleSpeechCATScopists()
                            End If
                        ElseIf CType(UltraToolbarsManager.Toolbars("Toolbar").Tools("Send to Multiple SpeechCAT Scopists"), StateButtonTool).Checked Then
                            SendToMultipleSpeechCATScopists()
                        End If

                    Case "Test Connection" : TestConnection()

                    ' Two menu keys open the same settings dialog.
                    Case "Realtime Settings", "Captioning Feed Settings" : Me.RealtimeSettings()
                    Case "Save Timing" : SaveTiming()
                    Case "Find" : Me.FindReplace(False)
                    Case "Replace" : Me.FindReplace(True)
                    Case "Find Next" : FindNext()

                    Case "Show Files" : Me.ShowFiles()
                    Case "Speaker Information" : Me.SpeakerInformation()

                    ' The three alignment keys set SelectionAlignment, so they act on the
                    ' paragraphs of the current selection rather than on the whole document.
                    Case "Left Align" : mTranscript.SelectionAlignment = TXTextControl.HorizontalAlignment.Left
                    Case "Center" : mTranscript.SelectionAlignment = TXTextControl.HorizontalAlignment.Center
                    Case "Right Align" : mTranscript.SelectionAlignment = TXTextControl.HorizontalAlignment.Right

                    Case "Foot Pedal Setup" : FootPedalSetup()

                    Case "Foot Pedal"
                        ' If FootPedal reports failure, the button's check state is flipped
                        ' back so it matches the pedal's real state. Setting mfIgnoreReset
                        ' first means the next pass through this handler skips the status
                        ' reset, and mfIgnoreFootpedal is raised alongside it.
                        If Not FootPedal() Then
                            mfIgnoreReset = True
                            mfIgnoreFootpedal = True
                            CType(e.Tool, StateButtonTool).Checked = Not CType(e.Tool, StateButtonTool).Checked
                        End If
                    ' Select All acts on txtWords, not on mTranscript.
                    Case "Select All" : txtWords.SelectAll()
                    Case "Defaults" : Defaults(False, False)
                    Case "Fix Corrected Markers" : FixCorrectedMarkers()
                    Case "Count Total Pages" : CountTotalPages()
                    Case "Reapply Formatting" : ReapplyFormatting()
                    Case "Set First Page For Indexes" : SetFirstPageForIndexes()
                    Case "Open For Readback" : Me.OpenForReadback()
                    ' The spell-check keys differ only in scope: True checks the selected text
                    ' and False checks the entire document.
                    Case "Selected Text" : SpellCheck(True)
                    Case "Entire Document" : SpellCheck(False)
                    Case "Key Pad" : Me.KeyPad()
                    Case "Key Pad Setup" : SCUtils.OpenKeyPadSetup(mfrmKeyPadSetup, mStatus, "JobEditor")

                    Case "Backup Text And Stream" : BackupTextAndStream(True)
                    Case "Set Bookmark" : SetBookmark()
                    Case "Jump To Bookmark" : JumpToBookmark()
                    Case "Add To Vocabulary File" : AddToVocabularyFile()
                    Case "Move To Next Utterance" : MoveToNextUtterance(True)

                    ' Both show/hide commands pass the inverse of the button's new Checked
                    ' state. For example, a click that leaves "Show / Hide Line Numbers"
                    ' checked calls ShowHideLineNumbers(False).
                    Case "Show / Hide Speakers And Untranslates" : ShowHideSpeakersAndUntranslates(Not CType(e.Tool, StateButtonTool).Checked, True)
                    Case "Show / Hide Line Numbers" : ShowHideLineNumbers(Not CType(e.Tool, StateButtonTool).Checked)
                    Case "Insert Time Stamps" : InsertTimeStamps()
                    Case "Remove Time Stamps" : RemoveTimeStamps()
                    Case "Character Position" : CharacterPosition()
                    Case "Turn On Stream" : TurnOnStream()
                    Case "Allow Bad Stream For Time Stamps" : AllowBadStreamForTimeStamps()
                    Case "Remove Spaces" : RemoveSpaces()
                    ' The full-screen variants pass the button's new Checked state straight
                    ' through, so checked turns the mode on.
                    Case "Full Screen Mode" : FullScreenMode(CType(e.Tool, StateButtonTool).Checked)
                    Case "Full Screen Mode (Receiver)" : FullScreenModeReceiver(CType(e.Tool, StateButtonTool).Checked)
                    Case "Remove Conflicts" : RemoveConflicts()

                    ' As with full screen, the viewer is blackened while the button is checked
                    ' and restored when it is unchecked.
                    Case "Blacken SpeechCAT Viewer" : BlackenViewer(CType(e.Tool, StateButtonTool).Checked)
                    ' Zoom In and Zoom Out share ChangeZoomFactor, with True for in and False
                    ' for out.
                    Case "Zoom In" : ChangeZoomFactor(True)
                    Case "Zoom Out" : ChangeZoomFactor(False)
                    Case "Erase SpeechCAT Viewer" : EraseSpeechCATViewer()

                    Case "Create Indexes" : CreateIndexes()
                    Case "Refresh Indexes" : RrefreshIndexes()

                    Case "Seating Chart" : Me.SeatingChart()
                    Case "Feed Governor Options" : FeedGovernorOptions()
                    Case "Synchronize SpeechCAT Viewer" : SyncDisplays()
                    Case "Show/Hide Speaker Untrans Options" : SpeakerUntransControlShift()

                    Case "Show/Hide Column 1" : ToggleSpeakersPanel()
                    Case "Show/Hide Column 2" : ToggleUntranslatesPanel()
                    Case "Speaker/Untrans Vertical Switch" : speakerUntransVertSwitch()
                    Case "Untrans are Alphabetized" : alphabetizeUntrans()

                End Select

            End If
        Catch ex As Exception
            ' The key is appended to the source text, so a failing Save is logged as
            ' "ToolClick Save". Every failure gets the same user message whatever the key.
            gLogger.WriteException(ex, "JobEditor", "ToolClick " & e.Tool.Key)
            mStatus.ErrorMsg("There was a problem running that option.")
        End Try

    End Sub

#End Region

End Class
