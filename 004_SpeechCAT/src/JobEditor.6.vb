Imports System.ComponentModel
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

#Region "Global Declarations"

    'custom RTF codes when Speaker successfully hot keyed or from punctuation rules

    'custom RTF codes when Speaker2 successfully hot keyed

    'custom RTF codes when Speaker3 successfully hot keyed

    'RTF codes when Speaker is successfully hot keyed

    'RTF codes when Speaker2 is successfully hot keyed

    'RTF codes when a question is hot keyed

    'SRE Mic

#End Region

#Region "Form Events"

    ''' <summary>
    ''' The erase runs before the resend, so the viewer is cleared and then refilled. Swapping the
    ''' two calls would erase the text that was just sent.
    ''' </summary>
    Private Sub SyncDisplays()
        EraseSpeechCATViewer()
        ResendText()
    End Sub

    ''' <summary>
    ''' Toggles Panel1 of SplitContainer2 and saves the new state to SpeakerUntransOptionsHidden.
    ''' The four related toolbar tools are visible only while the panel is collapsed, so each branch
    ''' sets them to the opposite of the panel state.
    ''' </summary>
    Private Sub SpeakerUntransControlShift()
        Try
            If SplitContainer2.Panel1Collapsed Then
                SplitContainer2.Panel1Collapsed = False
                Main.gOptions.SpeakerUntransOptionsHidden = False

                UltraToolbarsManager.Tools("Show/Hide Column 1").SharedProps.Visible = False
                UltraToolbarsManager.Tools("Show/Hide Column 2").SharedProps.Visible = False
                UltraToolbarsManager.Tools("Speaker/Untrans Vertical Switch").SharedProps.Visible = False
                UltraToolbarsManager.Tools("Untrans are Alphabetized").SharedProps.Visible = False
            Else
                SplitContainer2.Panel1Collapsed = True
                Main.gOptions.SpeakerUntransOptionsHidden = True

                UltraToolbarsManager.Tools("Show/Hide Column 1").SharedProps.Visible = True
                UltraToolbarsManager.Tools("Show/Hide Column 2").SharedProps.Visible = True
                UltraToolbarsManager.Tools("Speaker/Untrans Vertical Switch").SharedProps.Visible = True
                UltraToolbarsManager.Tools("Untrans are Alphabetized").SharedProps.Visible = True
            End If
        Catch oEx As Exception
            ' Errors are logged and not rethrown. A failure part-way can leave the panel state and
            ' the tool visibility out of step.
            Main.gLogger.WriteException(oEx, "JobEditor", "SpeakerUntransControlShift")
        End Try
    End Sub

    ''' <summary>
    ''' Flips SplitContainer1 between vertical and horizontal and remembers the choice in
    ''' SpeakerUntransIsVeritcal. Each branch sets SplitterDistance before it changes Orientation.
    ''' There is no Try here, so an exception from either setter reaches the caller.
    ''' </summary>
    Private Sub speakerUntransVertSwitch()
        If SplitContainer1.Orientation = Orientation.Vertical Then
            'Speaker/untrans to horizontal mode
            SplitContainer1.SplitterDistance = Main.gOptions.splitSpeakerAndUntrans
            SplitContainer1.Orientation = Orientation.Horizontal

            Me.btnSpeakerUntransOreitnSwitch.Text = "Speaker/Untrans is Horizontal"
            Main.gOptions.SpeakerUntransIsVeritcal = False
        Else
            'Speaker/untrans to vertical mode
            If Main.gOptions.splitSpeakerUntransVert = -1 Then
                SplitContainer1.SplitterDistance = CInt(SplitContainer1.Width / 2)
            Else
                SplitContainer1.SplitterDistance = Main.gOptions.splitSpeakerUntransVert
            End If

            SplitContainer1.Orientation = Orientation.Vertical

            ' The button caption always names the orientation just applied.
            Me.btnSpeakerUntransOreitnSwitch.Text = "Speaker/Untrans is Vertical"

            Main.gOptions.SpeakerUntransIsVeritcal = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps a single live seating chart. Any earlier viewer is disposed first, and a new one is
    ''' built for the job file and filled from the current speaker and untranslate controls.
    ''' </summary>
    Private Sub SeatingChart()
        Try
            If Not mfrmSeatingChart Is Nothing Then
                mfrmSeatingChart.Dispose()
                mfrmSeatingChart = Nothing
            End If

            mfrmSeatingChart = New SeatingChartViewer(mJob.File)
            mfrmSeatingChart.UpdateSeatText(ucSpeakers, ucUntrans)
            ' Show(Me) opens the chart as a modeless form owned by the editor, so the user can
            ' keep working in the editor while the chart is open.
            mfrmSeatingChart.Show(Me)
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "SeatingChart")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the user closes the seating chart, and hides pnlGarrozoAndNotes only when
    ''' whatForm is FormType.Dictation.
    ''' </summary>
    Private Sub mfrmSeatingChart_Closed() Handles mfrmSeatingChart.FormClosed
        If Me.whatForm = FormType.Dictation Then
            Me.pnlGarrozoAndNotes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Turns a seating chart click into a posted WM_SPEAKER message. The message carries the
    ''' speaker index and the current transcript length.
    ''' </summary>
    Private Sub mfrmSeatingChart_SpeakerClick(ByVal iIndex As Integer, ByVal sName As String) _
            Handles mfrmSeatingChart.SpeakerClick
        ' This stays -1 when there is no transcript, so the receiver gets -1 instead of a length.
        Dim lLength As Integer = -1
        Dim lParam As IntPtr

        Try
            If Not mTranscript Is Nothing Then
                lLength = mTranscript.TextLength
            End If

            ' The index is shifted up by one before packing. For example, the third speaker
            ' (iIndex 2) is sent as PackIntegers(0, 3).
            lParam = CType(PackIntegers(0, iIndex + 1), IntPtr)
            ' PostMessage queues the message and returns without waiting. The length sent is the
            ' one read at click time.
            Win32API.PostMessage(CType(Me.mhWndVal, IntPtr), CType(Me.WM_SPEAKER, UInt32), lParam, CType(lLength, IntPtr))
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "mfrmSeatingChart_SpeakerClick")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the window that receives the seating chart messages. It has to be set before a
    ''' speaker or untranslate click can reach that window.
    ''' </summary>
    Protected Sub SetMHWnd(ByVal mhwndProcVal As Integer)
        mhWndVal = mhwndProcVal
    End Sub

    ''' <summary>
    ''' Same flow as the speaker click, but it posts WM_UNTRANS. Only the index is forwarded; the
    ''' clicked text is not sent.
    ''' </summary>
    Private Sub mfrmSeatingChart_UntranslateClick(ByVal iIndex As Integer, ByVal sText As String) _
            Handles mfrmSeatingChart.UntranslateClick
        Dim lLength As Integer = -1
        Dim lParam As IntPtr

        Try
            If Not mTranscript Is Nothing Then
                lLength = mTranscript.TextLength
            End If

            ' Same one-up shift as for speakers. Untranslate index 0 is sent as PackIntegers(0,
            ' 1).
            lParam = CType(PackIntegers(0, iIndex + 1), IntPtr)
            Win32API.PostMessage(CType(Me.mhWndVal, IntPtr), CType(Me.WM_UNTRANS, UInt32), lParam, CType(lLength, IntPtr))
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "mfrmSeatingChart_UntranslateClick")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the seating chart close handler. When whatForm is FormType.Dictation, closing the key pad inspector
    ''' also hides pnlGarrozoAndNotes.
    ''' </summary>
    Private Sub mfrmKeyPadInspector_Closed() Handles mfrmKeyPadInspector.FormClosed
        If Me.whatForm = FormType.Dictation Then
            Me.pnlGarrozoAndNotes.Visible = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Asks the user for a send interval in seconds and a maximum number of characters per send.
    ''' Each value is asked for again until it converts to Integer. Then both values are applied to
    ''' the live feed governor and written to the style.
    ''' </summary>
    Public Sub FeedGovernorOptions()
        Try
            Dim iSend As Integer
            Dim iLength As Integer
            Dim fSendNotOK As Boolean = True
            Dim fLenNotOK As Boolean = True

            If Not Me.mfUseFeedGovernor Then
                MsgBox("This job does not use the Feed Governor", MsgBoxStyle.Information, "Incompatible style")
                Return
            End If

            ' CType throws on text that is not numeric, and the Catch shows a message and keeps
            ' the loop going. An empty reply, such as the one Cancel returns, also fails the cast
            ' and asks again.
            Do While fSendNotOK
                Try
                    ' SendInterval is held in milliseconds, so the default text is that value
                    ' divided by 1000. For example, 2500 is shown as 2.5, and if the user accepts
                    ' it, the Integer conversion rounds it to 2.
                    iSend = CType(InputBox("Enter a new Send Interval in seconds", "Tick speed", (Me.mFeedGovernor.SendInterval / 1000).ToString), Integer)
                    fSendNotOK = False
                Catch
                    MsgBox("Please enter a new Send Interval in seconds", MsgBoxStyle.Exclamation, "Invalid Entry")
                End Try
            Loop

            Do While fLenNotOK
                Try
                    iLength = CType(InputBox("Enter a new Maximum Characters Per Send", "Buffer Speed", Me.mFeedGovernor.MaxCharsPerSend.ToString), Integer)
                    fLenNotOK = False
                Catch
                    MsgBox("Please enter a new Maximum Characters Per Send", MsgBoxStyle.Exclamation, "Invalid Entry")
                End Try
            Loop

            ' Nothing is applied until both answers have converted. The governor gets milliseconds
            ' (seconds * 1000), while the style keeps whole seconds.
            Me.mFeedGovernor.SendInterval = iSend * 1000
            Me.mFeedGovernor.MaxCharsPerSend = iLength

            Me.mStyle.SendIntervalSeconds = iSend
            Me.mStyle.AverageCharsPerSend = iLength
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "FeedGovernorOptions")
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '   Remove Conflicts
    '       RealTime:   Remove Conflicts
    '-------------------------------------------------------------------------------
    Private Sub RemoveConflicts()
        ' Scans the transcript for bracketed alternatives such as [cat|hat] and replaces each one
        ' with its first choice. Brackets without a | are skipped and left in place.
        mStatus.GoodMsg("Removing Conflicts, please wait.", "Msg")

        Try
            ' BeginUpdate and EndUpdate bracket the whole scan. The inner Try swallows loop
            ' errors, so EndUpdate is still reached after a failure inside the loop.
            mTranscript.BeginUpdate()
            Try
                Dim lConflictStart As Integer
                Dim lConflictLen As Integer
                Dim fContinue As Boolean

                ' A [ at position 0 is tested directly. fContinue lets the first pass of the loop
                ' use it without calling FindTextEx.
                mTranscript.SelectText(0, 1)
                fContinue = mTranscript.SelectedText = "["
                'while loop performance improvement
                Do While fContinue OrElse mTranscript.FindTextEx("[", True, False)
                    ' Once a [ is found, the selection starts at that [, so its position is taken
                    ' as the start of the conflict.
                    lConflictStart = mTranscript.SelectionStart
                    If fContinue Then
                        fContinue = False
                        mTranscript.SelectText(2, 0) '(0, 0) is where the first [ would be
                    End If
                    ' A [ with no closing ] after it ends the whole scan, not just this conflict.
                    If Not mTranscript.FindTextEx("]", True, False) Then
                        'no more conflicts
                        Exit Do
                    Else
                        ' The span runs from the [ to the ] inclusive. For example, [cat|hat] with
                        ' [ at 10 and ] at 18 gives 18 - 10 + 1 = 9 characters.
                        lConflictLen = mTranscript.SelectionStart - lConflictStart + 1
                        If lConflictLen > 0 Then
                            mTranscript.SelectText(lConflictStart, lConflictLen)
                            ' FirstConflict returns "" when there is no |, and only a non-empty
                            ' result replaces the selection.
                            If FirstConflict(mTranscript.SelectedText).Length > 0 Then
                                ReplaceSelection(FirstConflict(mTranscript.SelectedText), False, False, Nothing)
                            Else
                                ' this is highlighting the []. If I replace the text then the spell checker will see this again
                                ' and ask to correct so.. Go back to original and skip that part
                                mTranscript.SelectText(lConflictStart + lConflictLen, 0)
                            End If
                        End If
                    End If


                Loop
            Catch oEx As System.Exception
                Main.gLogger.WriteException(oEx, "JobEditor", "RemoveConflicts")
                mStatus.ErrorMsg("There was a problem removing conflicts.")
            End Try

            mTranscript.EndUpdate()
            mStatus.GoodMsg("Done Removing Conflicts.", "Msg")
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "RemoveConflicts2")
            mStatus.ErrorMsg("There was a problem removing conflicts.")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text before the first | after dropping a leading [. If there is no |, it returns
    ''' "", which RemoveConflicts treats as a bracket to skip.
    ''' </summary>
    Private Function FirstConflict(ByVal sConflicts As String) As String
        Dim lLoc As Integer

        Try
            ' Strings.Left, Mid and InStr are 1-based. Mid(s, 2) drops only the first character.
            If Strings.Left(sConflicts, 1) = "[" Then
                sConflicts = Mid(sConflicts, 2)
            End If

            ' For example, [cat|hat] becomes cat|hat], InStr finds | at 4, and Left(..., 3) gives
            ' cat. For [|hat], | is at 1 and the result is "".
            lLoc = InStr(sConflicts, "|")
            If lLoc > 0 Then
                sConflicts = Strings.Left(sConflicts, lLoc - 1)
            Else
                sConflicts = ""
            End If
            Return sConflicts
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "FirstConflict")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Opens the job information dialog modally and disposes it once it closes. It refuses while
    ''' the SRE mic is on and shows an error instead.
    ''' </summary>
    Private Sub JobInformation()
        Try
            If Not mfSREMicOn Then
                Dim JobInfo As New JobInformation(Me.mJob.File, False, False, False, True)
                JobInfo.ShowDialog(Me)
                JobInfo.Dispose()
            Else
                mStatus.ErrorMsg("Please turn off the SRE Mic before opening Job Information.")
            End If
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "JobInformation")
            mStatus.ErrorMsg("There was a problem showing Job Information.")
        End Try
    End Sub

    ''' <summary>
    ''' Overridable so a derived editor can report the mic state its own way. The base version
    ''' returns the mfSREMicOn flag.
    ''' </summary>
    Protected Overridable Function MicIsOn() As Boolean
        Try
            Return mfSREMicOn
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "MicIsOn")
            mStatus.ErrorMsg("There was a problem checking the Mic state.")
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick a rich text file from the include folder and inserts it at the current
    ''' selection, passing the selection length as well. Nothing is inserted when the browse returns
    ''' False.
    ''' </summary>
    Protected Overridable Sub InsertInclude()
        Try
            Dim sFile As String = Nothing
            Dim sErr As String = Nothing
            Dim fNoPlug As Boolean = False

            If BrowseForFile(Me, Main.gProduct.PathInclude, "Rich Text File To Insert", sFile, True, False, False, "") Then
                InsertRichTextFile(sFile, mTranscript.SelectionStart, mTranscript.SelectionLength, fNoPlug, False, sErr, "")
            End If
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "InsertInclude")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the job's file list modally for the job file.
    ''' </summary>
    Private Sub ShowFiles()
        'Show all files
        Dim SF As New ShowFiles(mJob.File)
        SF.ShowDialog(Me)
        SF.Dispose()
    End Sub

    ''' <summary>
    ''' The dialog is modal, and the realtime rules are reloaded after it closes whatever was
    ''' changed in it, so edits made there take effect right away.
    ''' </summary>
    Private Sub RealtimeRulesFolders()
        'Show Realtime Rules Folders
        Dim RRF As CustomRulesFolders
        Try
            RRF = New CustomRulesFolders
            RRF.ShowDialog(Me)
            RRF.Dispose()
            ReloadRealtimeRules()
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "Dictation", "RealtimeRulesFolders")
        End Try
        Return
    End Sub

    ''' <summary>
    ''' Adds the display set buttons to the first toolbar when there is more than one set. It also
    ''' swaps two realtime rule shortcuts when the old hotkey option is on.
    ''' </summary>
    Private Sub AddTools()
        Dim seperatorGroup As ToolsCollection

        ' Buttons for changing display set files
        If Not Me.msDisplaySetFiles Is Nothing Then
            If Me.msDisplaySetFiles.Length > 1 AndAlso Me.miDisplaySetIndex >= 0 Then
                Me.mfShowDisplaySetName = True
                '   Append the previous display set tool.
                seperatorGroup = Me.UltraToolbarsManager.Toolbars(0).Tools
                seperatorGroup.AddTool("Previous Display Set")
                seperatorGroup("Previous Display Set").InstanceProps.IsFirstInGroup = True
                seperatorGroup.AddTool("Next Display Set")
            End If
        End If

        ' Buttons (toolbar) "Add Realtime Rule" and "Realtime Rule Folders" should have shortcuts
        ' "Control+=" and "Control+Shift+=" respectively. In the case the Option for the old
        ' Realtime Rule hotkeys is checked(True) then swap the shortcuts of these 2 buttons.
        ' Don't just assume that the buttons exist.
        If Main.gOptions.OldRealtimeRulesHotkeys Then
            If Me.UltraToolbarsManager.Tools.Exists("Add Realtime Rules") AndAlso _
               Me.UltraToolbarsManager.Tools.Exists("Realtime Rules Folders") Then
                'Swap the shortcuts

                Dim tempShortcut As System.Windows.Forms.Shortcut

                ' Three-step swap through tempShortcut. Assigning the two shortcuts directly would
                ' leave both tools with the same key.
                tempShortcut = Me.UltraToolbarsManager.Tools("Add Realtime Rules").SharedProps.Shortcut
                Me.UltraToolbarsManager.Tools("Add Realtime Rules").SharedProps.Shortcut = _
                  Me.UltraToolbarsManager.Tools("Realtime Rules Folders").SharedProps.Shortcut
                Me.UltraToolbarsManager.Tools("Realtime Rules Folders").SharedProps.Shortcut = tempShortcut
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts every cached style field back to an empty string, zero or False. GetRtfCodes calls it
    ''' when there is no style.
    ''' </summary>
    Private Sub ClearLocalStyleFields()
        Try
            mfNewLineBeforeQ = False

            'indent, etc.
            msSpeakerCodeStart = ""
            msSpeakerCodeStop = ""
            miSpeakerLeftIndent = 0
            miSpeakerRightIndent = 0
            miSpeakerFirstLineIndent = 0
            mfSpeakerBold = False
            mfSpeakerUnderline = False
            miSpeakerCharacterCount = 0
            mfSpeakerCapitalize = False

            msSpeakerCodeStart2 = ""
            msSpeakerCodeStop2 = ""
            miSpeakerLeftIndent2 = 0
            miSpeakerRightIndent2 = 0
            miSpeakerFirstLineIndent2 = 0
            mfSpeakerBold2 = False
            mfSpeakerUnderline2 = False
            miSpeakerCharacterCount2 = 0
            mfSpeakerCapitalize2 = False

            'indent, etc.
            msQACodeStart = ""
            msQACodeStop = ""
            miQALeftIndent = 0
            miQARightIndent = 0
            miQAFirstLineIndent = 0
            mfQABold = False
            mfQAUnderline = False
            miQACharacterCount = 0
            mfQACapitalize = False

            'indent, etc.
            msCustomCodeStart = ""
            msCustomCodeStop = ""
            miCustomLeftIndent = 0
            miCustomRightIndent = 0
            miCustomFirstLineIndent = 0
            mfCustomBold = False
            mfCustomUnderline = False
            miCustomCharacterCount = 0
            mfCustomCapitalize = False

            msCustomCodeStart2 = ""
            msCustomCodeStop2 = ""
            miCustomLeftIndent2 = 0
            miCustomRightIndent2 = 0
            miCustomFirstLineIndent2 = 0
            mfCustomBold2 = False
            mfCustomUnderline2 = False
            miCustomCharacterCount2 = 0
            mfCustomCapitalize2 = False

            msCustomCodeStart3 = ""
            msCustomCodeStop3 = ""
            miCustomLeftIndent3 = 0
            miCustomRightIndent3 = 0
            miCustomFirstLineIndent3 = 0
            mfCustomBold3 = False
            mfCustomUnderline3 = False
            miCustomCharacterCount3 = 0
            mfCustomCapitalize3 = False

            ' The message is logged only when gfLogState is on. Errors are always logged.
            If Main.gfLogState Then Main.gLogger.Write("Local Style Fields Cleared")
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "ClearLocalStyleFields")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the style's formatting into the cached fields for the question, two speaker lines and
    ''' three custom sets. Code strings have each \par turned into CRLF, and each indent is
    ''' converted to twips only when its Use flag is set.
    ''' </summary>
    Private Sub GetRtfCodes()
        Try
            Dim oStyle As Style = mStyle

            ' With no style, every cached field is cleared, so later hot keys insert no codes and
            ' no indents.
            If oStyle Is Nothing Then
                ClearLocalStyleFields()
                Exit Sub
            End If

            Main.gLogger.Write("Using Style: " & oStyle.Title)

            'rtf codes when speaker is hotkeyed
            mfNewLineBeforeQ = oStyle.QANewLineBeforeQ

            If oStyle.SpeakerCodeStart Is Nothing Then
                ClearLocalStyleFields()
                Return
            End If

            ' String.Replace swaps every \par for CRLF. For example, \b \par becomes \b followed
            ' by a line break.
            msSpeakerCodeStart = oStyle.SpeakerCodeStart.Replace("\par", vbCrLf)
            msSpeakerCodeStop = oStyle.SpeakerCodeStop.Replace("\par", vbCrLf)

            msSpeakerCodeStart2 = oStyle.SpeakerCodeStart2.Replace("\par", vbCrLf)
            msSpeakerCodeStop2 = oStyle.SpeakerCodeStop2.Replace("\par", vbCrLf)

            'rtf codes when a question is hotkeyed
            msQACodeStart = oStyle.QACodeStart.Replace("\par", vbCrLf)
            msQACodeStop = oStyle.QACodeStop.Replace("\par", vbCrLf)

            msCustomCodeStart = oStyle.CustomCodeStart.Replace("\par", vbCrLf)
            msCustomCodeStop = oStyle.CustomCodeStop.Replace("\par", vbCrLf)

            msCustomCodeStart2 = oStyle.CustomCodeStart2.Replace("\par", vbCrLf)
            msCustomCodeStop2 = oStyle.CustomCodeStop2.Replace("\par", vbCrLf)

            msCustomCodeStart3 = oStyle.CustomCodeStart3.Replace("\par", vbCrLf)
            msCustomCodeStop3 = oStyle.CustomCodeStop3.Replace("\par", vbCrLf)

            mfQACapitalize = oStyle.QACapitalize
            miQACharacterCount = oStyle.QACharacterCount
            mfQABold = oStyle.QAUseBold
            mfQAUnderline = oStyle.QAUseUnderline

            ' Each indent follows the same pattern: when the Use flag is on, the inch value goes
            ' through InchesToTwips, and when it is off the field is 0.
            If oStyle.QAUseIndent Then
                miQALeftIndent = InchesToTwips(oStyle.QAIndent)
            Else
                miQALeftIndent = 0
            End If

            If oStyle.QAUseIndentRight Then
                miQARightIndent = InchesToTwips(oStyle.QAIndentRight)
            Else
                miQARightIndent = 0
            End If

            If oStyle.QAUseIndentHanging Then
                miQAFirstLineIndent = InchesToTwips(oStyle.QAIndentHanging)
            Else
                miQAFirstLineIndent = 0
            End If

            '---------------------------

            '-First Speaker Name Line

            mfSpeakerCapitalize = oStyle.SpeakerCapitalize
            miSpeakerCharacterCount = oStyle.SpeakerCharacterCount
            mfSpeakerBold = oStyle.SpeakerUseBold
            mfSpeakerUnderline = oStyle.SpeakerUseUnderline


            If oStyle.SpeakerUseIndent Then
                miSpeakerLeftIndent = InchesToTwips(oStyle.SpeakerIndent)
            Else
                miSpeakerLeftIndent = 0
            End If

            If oStyle.SpeakerUseIndentRight Then
                miSpeakerRightIndent = InchesToTwips(oStyle.SpeakerIndentRight)
            Else
                miSpeakerRightIndent = 0
            End If

            If oStyle.SpeakerUseIndentHanging Then
                miSpeakerFirstLineIndent = InchesToTwips(oStyle.SpeakerIndentHanging)
            Else
                miSpeakerFirstLineIndent = 0
            End If

            '--------------------------
            '-Second Speaker Name Line


            mfSpeakerCapitalize2 = oStyle.SpeakerCapitalize2
            miSpeakerCharacterCount2 = oStyle.SpeakerCharacterCount2
            mfSpeakerBold2 = oStyle.SpeakerUseBold2
            mfSpeakerUnderline2 = oStyle.SpeakerUseUnderline2


            If oStyle.SpeakerUseIndent2 Then
                miSpeakerLeftIndent2 = InchesToTwips(oStyle.SpeakerIndent2)
            Else
                miSpeakerLeftIndent2 = 0
            End If

            If oStyle.SpeakerUseIndentRight2 Then
                miSpeakerRightIndent2 = InchesToTwips(oStyle.SpeakerIndentRight2)
            Else
                miSpeakerRightIndent2 = 0
            End If

            If oStyle.SpeakerUseIndentHanging2 Then
                miSpeakerFirstLineIndent2 = InchesToTwips(oStyle.SpeakerIndentHanging2)
            Else
                miSpeakerFirstLineIndent2 = 0
            End If

            '--------------------------

            mfCustomCapitalize = oStyle.CustomCapitalize
            miCustomCharacterCount = oStyle.CustomCharacterCount
            mfCustomBold = oStyle.CustomUseBold
            mfCustomUnderline = oStyle.CustomUseUnderline


            If oStyle.CustomUseIndent Then
                miCustomLeftIndent = InchesToTwips(oStyle.CustomIndent)
            Else
                miCustomLeftIndent = 0
            End If

            If oStyle.CustomUseIndentRight Then
                miCustomRightIndent = InchesToTwips(oStyle.CustomIndentRight)
            Else
                miCustomRightIndent = 0
            End If

            If oStyle.CustomUseIndentHanging Then
                miCustomFirstLineIndent = InchesToTwips(oStyle.CustomIndentHanging)
            Else
                miCustomFirstLineIndent = 0
            End If

            '--------------------------


            mfCustomCapitalize2 = oStyle.CustomCapitalize2
            miCustomCharacterCount2 = oStyle.CustomCharacterCount2
            mfCustomBold2 = oStyle.CustomUseBold2
            mfCustomUnderline2 = oStyle.CustomUseUnderline2


            If oStyle.CustomUseIndent2 Then
                miCustomLeftIndent2 = InchesToTwips(oStyle.CustomIndent2)
            Else
                miCustomLeftIndent2 = 0
            End If

            If oStyle.CustomUseIndentRight2 Then
                miCustomRightIndent2 = InchesToTwips(oStyle.CustomIndentRight2)
            Else
                miCustomRightIndent2 = 0
            End If

            If oStyle.CustomUseIndentHanging2 Then
                miCustomFirstLineIndent2 = InchesToTwips(oStyle.CustomIndentHanging2)
            Else
                miCustomFirstLineIndent2 = 0
            End If

            '--------------------------

            mfCustomCapitalize3 = oStyle.CustomCapitalize3
            miCustomCharacterCount3 = oStyle.CustomCharacterCount3
            mfCustomBold3 = oStyle.CustomUseBold3
            mfCustomUnderline3 = oStyle.CustomUseUnderline3


            If oStyle.CustomUseIndent3 Then
                miCustomLeftIndent3 = InchesToTwips(oStyle.CustomIndent3)
            Else
                miCustomLeftIndent3 = 0
            End If

            If oStyle.CustomUseIndentRight3 Then
                miCustomRightIndent3 = InchesToTwips(oStyle.CustomIndentRight3)
            Else
                miCustomRightIndent3 = 0
            End If

            If oStyle.CustomUseIndentHanging3 Then
                miCustomFirstLineIndent3 = InchesToTwips(oStyle.CustomIndentHanging3)
            Else
                miCustomFirstLineIndent3 = 0
            End If

            '--------------------------

            oStyle = Nothing

        Catch oEx As Exception
            ' When an exception occurs, the fields assigned before it keep their new values and
            ' the later ones keep their old ones. The user only gets a warning.
            mStatus.WarningMsg("There was a problem getting the formatting information from the Style.")
            Main.gLogger.WriteException(oEx, "JobEditor", "GetRTFCodes")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when changes should be saved. Cancel sets fCancel to True and returns False.
    ''' fCancel is never cleared here, so the caller's starting value stands unless the user
    ''' cancels.
    ''' </summary>
    Protected Overridable Function PromptToSave(ByRef fCancel As Boolean) As Boolean
        Try
            Dim objResp As MsgBoxResult
            Dim bRet As Boolean
            Dim fWriteChanges As Boolean

            ' Clears the status line before any answer is decided.
            mStatus.Reset()

            ' Three cases answer Yes without asking: a streamed job whose text was auto-saved but
            ' whose stream was not, the AutoSaveDefault option, and mfIsScope being False.
            If mJob.UseStream AndAlso mJob.AutoSavedText AndAlso Not mJob.AutoSavedStream Then
                objResp = MsgBoxResult.Yes
            ElseIf Main.gOptions.AutoSaveDefault OrElse Not mfIsScope Then
                objResp = MsgBoxResult.Yes
            Else
                ' Only this branch asks the user. MsgBoxSetForeground brings the box to the front.
                objResp = MsgBox("Would you like to save your changes?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxSetForeground, "Save Changes?")
            End If

            If objResp = MsgBoxResult.Cancel Then
                fCancel = True
            Else
                If MsgBoxResult.Yes = objResp Then
                    bRet = True
                Else
                    bRet = False
                End If

                If Not MsgBoxResult.Yes = objResp Then
                    If fWriteChanges Then Main.gLogger.WriteForJob(mJob, "Said No To Save Changes", False)
                End If
            End If

            Return bRet
        Catch oEx As Exception
            Main.gLogger.WriteException(oEx, "JobEditor", "PromptToSave")
        End Try
    End Function

#Region " Windows Form Designer generated code "

#End Region

End Class
