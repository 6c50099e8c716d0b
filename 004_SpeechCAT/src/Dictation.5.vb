Partial Public Class Dictation
    Inherits JobEditor


    ' posted from Dragon when transcription request has succeeded--must handle with care!
    ' although Dragon is being very nice, this thread I'm writing in is NOT a VB app thread.  Thus, WS_CAT calls should ALWAYS be sent
    ' via this BeginInvoke

    ' correctiondone variable is to indicate that a correction has been completed.


#Region "Correction Methods"


    ''' <summary>
    ''' Shows the engine's alternative recognitions for the selection (or the word at the cursor)
    ''' and replaces the selection with the one the user picks. The selection is turned into a time
    ''' range through the utterance stream, and a start time of 0 means no speech lies under it.
    ''' </summary>
    Private Sub ViewChoices()
        ' Upper limit on the number of alternatives requested from the engine.
        Dim iMaxChoices As Integer = 20
        Dim asChoices() As String = Nothing
        Dim iStart, iEnd As Integer
        Try
            With mTranscript
                If .SelectionLength = 0 Then
                    ' With no selection, the word at the cursor is selected, so the choices cover
                    ' one word.
                    .SelectWord(False, False)
                End If
                ' make sure there was a correction here
                If .SelectionLength > 0 Then
                    ' Turns the character start and length into the engine time range used by
                    ' GetChoices.
                    mStream.SelectionToTimeRange(.SelectionStart, .SelectionLength, iStart, iEnd)
                    If iStart = 0 Then
                        mStatus.WarningMsg("There was nothing in that selection to gather choices for.")
                    Else
                        ' GetChoices returns false if there were no choices or there was an error.
                        If mSpchGate.GetChoices(iStart, iEnd, iMaxChoices, asChoices) Then
                            Dim frmChoices As New ViewChoices(.SelectedText, asChoices)
                            ' move it closer to the cursor
                            frmChoices.Left = Cursor.Position.X
                            ' Places the dialog at the mouse pointer, 10 pixels lower, so it opens
                            ' next to where the user is working.
                            frmChoices.Top = Cursor.Position.Y + 10
                            If frmChoices.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                ' The chosen alternative replaces the selected text; other buttons
                                ' leave the transcript unchanged.
                                ReplaceSelection(frmChoices.ReplacementText, True, False, Nothing)
                            End If
                            frmChoices.Dispose()
                            frmChoices = Nothing
                            ' Clears the stored utterance highlight so the next HighlightUtterance
                            ' call realigns it to the changed text.
                            ClearLastUtterance()
                        Else
                            mStatus.ErrorMsg("There was a problem gathering choices.")
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "ViewChoices")
        End Try
    End Sub

    ''' <summary>
    ''' Switches the correction under the cursor between its keyboard and speech forms through the
    ''' stream, and reports each possible result in the status bar. A result not listed here
    ''' produces no message.
    ''' </summary>
    Private Sub ToggleCorrection()
        Select Case mStream.ToggleCorrection(mTranscript.SelectionStart)
            Case UtteranceStreamLib.toggle_correction_result.toggle_correction_result_ok
                mStatus.GoodMsg("Toggled correction.", "Msg")
            Case UtteranceStreamLib.toggle_correction_result.toggle_correction_result_cannot
                mStatus.WarningMsg("Can't Toggle Correction--the cursor is not on a keyboard or speech correction.")
            Case UtteranceStreamLib.toggle_correction_result.toggle_correction_result_locked
                mStatus.WarningMsg("Can't Toggle Correction--the cursor is on an utterance that must remain a keyboard utterance.")
        End Select
    End Sub

    ' This is used to change the mic state, along with any application-specific code
    ' that's needed due to changing the state
    Protected Overridable Function ToggleSREMic(ByVal fChecked As Boolean) As Boolean
        ' Returns True once the engine has been started or stopped. It returns the default False
        ' when there is no engine object or when an exception is caught, after showing a warning.
        Try
            mTranscript.SetFocus()
            If mSpchGate Is Nothing Then
                gLogger.Write("ERROR: SpchGate not set.")
                mStatus.WarningMsg("There was a problem toggling the SRE Mic.")
            Else
                With mSpchGate
                    ' must always stop playback first--even speechgate can't handle this!
                    mSpchGate.Play(0, SpchGateLib.ePlayCommand.PlayCommand_Stop, 0, 0)
                    If fChecked Then
                        ' Keyboard correction mode and the mic are not kept on together: turning
                        ' the mic on clears the flag and unchecks the matching toolbar state
                        ' button.
                        If mfTypingCorrection Then
                            ' turn of keyboard correction
                            mfTypingCorrection = False
                            CType(UltraToolbarsManager.Tools.Item("Correction Mode"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                        End If

                        gLogger.Write("Setting Recognition Mode...")
                        ' Normal recognition mode is set before Start so dictation is recognized
                        ' in the usual way.
                        .DragonRecognitionMode = SpchGateLib.eRecognitionMode.as_Recog_Normal

                        ' turn on the recorder
                        gLogger.Write("Turning SRE Mic On...")
                        .Start(0)
                        gLogger.Write("Turned SRE Mic On.")

                    Else
                        ' turn off mic
                        gLogger.Write("Turning SRE Mic Off...")
                        ' Clears the status bar before the recorder stops, so no stale recognition
                        ' text is left showing.
                        mStatus.Reset()
                        .Stop(0)
                        gLogger.Write("Turned SRE Mic Off.")

                    End If
                    Return True
                End With
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "ToggleSREMic")
            mStatus.WarningMsg("There was a problem toggling the SRE Mic.")
        End Try
    End Function

#End Region

#Region "Utterance Realignment and Highlighting"


    ' move back or forward one selection (utterance, underline, correction)
    Public Overrides Sub MoveToNextUtterance(fForward As Boolean)
        ' With the mic on, moving is refused. Outside keyboard correction mode the move becomes
        ' FindNext. Only in correction mode does the cursor jump to the next or previous utterance
        ' start.
        If mfSREMicOn Then
            mStatus.WarningMsg("The SRE Mic is on.  To move by utterance or find next, turn off the SRE Mic.")
        ElseIf Not mfTypingCorrection Then
            FindNext()
        Else
            Try
                With mTranscript
                    .SelectionStart = mStream.NextUtteranceStart(.SelectionStart, fForward)
                    ClearLastUtterance()
                    ' Setting the last start to -1 makes HighlightUtterance treat the next call as
                    ' a first highlight. That skips its early exit for a cursor inside the current
                    ' highlight, and it ignores the 200 ms playback throttle.
                    miLastUtteranceStart = -1
                    If gfLogState Then
                        gLogger.Write("Move To Next Utterance Calling Highlight Utterance")
                    End If
                    ' Highlights without selecting. Playback is suppressed when the
                    ' AutoPlaybackOnCorrection option is off.
                    HighlightUtterance(False, True, False, False, Not gOptions.AutoPlaybackOnCorrection)
                    .ScrollToCursor()
                End With
            Catch ex As Exception
                gLogger.WriteException(ex, "Dictation", "MoveToNextUtterance")
            End Try
        End If
    End Sub


    ' override this in child class
    Protected Overridable Sub BeforeCorrectionPlayback()

    End Sub


    '==========
    ' Purpose:  This function highlights the current utterance. It assumes that all text is underlined
    ' so that the previous utterance is removed.
    ' It also performs the playback if the appropriate state variable is set.
    ' If param fReset is true, the underline and highlighting are reset to cover the utterance start and
    ' end times.  This is normally done before reselecting.
    ' Inputs: fArrowKeyLeft and fArrowKeyRight are used to specify whether the left or right arrows moved
    ' us to the utterance.  If the right arrow moved us, we try to move to the next utterance start, which
    ' will allow the user to see and listen to one utterance each time they hit the right arrow key.
    ' This is not applicable if the user has already typed a correction.
    ' Note on autoplayback: Calling speech gate play may seem simple and innocent enough, but
    ' it causes a lot of re-entrant events.  Thus, I have to guard the calls in the past.
    ' Also, the background stream could be trying to delete an utterance from the queue in order to
    ' update it, but we can't let that happen until the playback on that utterance has stopped.
    ' Relationship to Menu Spell Check: since we are working from start and length, it was important that
    ' any procedures that used this know to call assume concurrency (assume the tw_textcontrol was modified in between
    ' events.  Thus, if the HighlightUtterance is called from any uncontrolled source, the routine
    ' must always assume that the selection position may have changed.
    '==========
    Protected Overrides Function HighlightUtterance(fSelect As Boolean, fHighlight As Boolean, fArrowKeyLeft As Boolean, fArrowKeyRight As Boolean, fDontPlay As Boolean) As Long
        ' Captured before anything else, because miLastUtteranceStart is overwritten below. It
        ' lets the first highlight after a reset play its utterance even if the last highlight was
        ' within 200 ms.
        Dim fFirstHighlight As Boolean = (miLastUtteranceStart = -1)
        Try
            ' don't play so many times we crash speech gate
            Dim iCurTick As Integer = Environment.TickCount
            With mTranscript
                ' if no text, exit.
                If .TextLength = 0 Then Exit Function

                ' get the starting and ending time codes of the utterance selected
                Dim iStartUtterance As Integer
                Dim iEndUtterance As Integer
                Dim iStartTime As Integer
                Dim iEndTime As Integer

                ' can't use the normal selectionstart here--it could be negative.
                Dim iStartSelect As Integer = .SelectionStart
                ' Clamps the position into the text. For example, with TextLength 50 a
                ' SelectionStart of 50 becomes 49, and a negative start becomes 0.
                If iStartSelect >= .TextLength - 1 Then iStartSelect = .TextLength - 1
                If iStartSelect < 0 Then iStartSelect = 0

                ' if we are just before the start of an utterance, we still don't want to realign the highlight (added 9-30-02 v4.4.45)
                If miLastUtteranceStart <> -1 AndAlso (mStream.IsInHighlightedUterance(iStartSelect) OrElse mStream.IsBetweenHighlightedAndNextUtterance(iStartSelect)) Then
                    ' The cursor is still inside the highlighted utterance or in the gap before
                    ' the next one, so the highlight stays, no playback happens, and the function
                    ' returns 0.
                    Exit Function
                End If
                If gfLogState Then gLogger.Write("Highlight Utterance STARTS")
                ' Fills the utterance's character start and length (stored in iEndUtterance, as
                ' the log line shows) and its start and end times.
                mStream.GetUtterance(iStartSelect, True, iStartUtterance, iEndUtterance, iStartTime, iEndTime)
                If gfLogState Then gLogger.Write("At position: " & iStartSelect.ToString & ", Start: " & iStartUtterance.ToString & ", Length: " & iEndUtterance.ToString & ", Time: " & iStartTime.ToString & ", End Time: " & iEndTime.ToString)

                ' does it need to be relaligned to highlight this utterance?  Could already be highligted.
                If miLastUtteranceStart <> iStartUtterance OrElse miLastUtteranceLength <> iEndUtterance Then
                    'stop loop playback when the selection moves.

                    Me.Cursor = Cursors.WaitCursor
                    ' 8/6/02 issue
                    ' We don't want to save the selection if we are selecting here becuase the
                    ' save selection has the side-effect of actually moving the selection.
                    If Not fSelect Then
                        ' Without fSelect, the user's selection is saved here and restored after
                        ' recoloring so it stays where it was.
                        .SaveSelection()
                    End If
                    Try
                        ' if we have an utterance highlighted, clear this

                        ' don't clear highlight if we haven't changed utterance
                        If miLastUtteranceStart <> iStartUtterance Then
                            If gfLogState Then
                                gLogger.Write("Clearing Utterance because new utterance start.")
                            End If
                            ' The old highlight is cleared only when the start changes. A change
                            ' in length alone keeps the old coloring and recolors over it.
                            ClearLastUtterance()
                        End If

                        ' These are recorded before coloring, so the early exit above and the
                        ' realignment test use this utterance from now on.
                        miLastUtteranceStart = iStartUtterance
                        miLastUtteranceLength = iEndUtterance
                        If fHighlight Then
                            ' Colors the utterance range. If the range is rejected, the stream is
                            ' turned off and the rest of this inner block is skipped, but the
                            ' status and playback steps below still run.
                            If Not .TextColorChange(False, mDisplaySet.ColorUtterance, iStartUtterance, iEndUtterance) Then
                                gLogger.Write("Error: HighlightUtterance, Bad Args: " & iStartUtterance.ToString & ", " & iEndUtterance.ToString)
                                TurnOffStream()
                                Exit Try
                            End If
                            If gfLogState Then
                                gLogger.Write("Highlighting Utterance - start: " & iStartUtterance.ToString & ", length: " & iEndUtterance.ToString)
                            End If
                        End If
                        If fSelect Then
                            .SelectText(iStartUtterance, iEndUtterance)
                        End If

                    Catch ex As Exception
                        gLogger.WriteException(ex, "Dictation", "HighlightUtterance - After Begin Update")
                    End Try
                End If

                ' get the end utterance time.
                ' if begin update changed, EndUpdate() must go first since it changes the cursor position.
                If Not fSelect Then .RestoreSelection()
                ' Selection is restored first, then EndUpdate ends the batched redraw and the wait
                ' cursor is cleared.
                .EndUpdate()
                Me.Cursor = Cursors.Default
                ' get the text of the utterance
                If iEndTime <= 0 Then
                    ' there is no speech in this utterance...
                    mStatus.GoodMsg("There is no speech associated with this utterance.")
                Else
                    Dim sText As String = Nothing
                    If Not mSpchGate Is Nothing Then
                        ' Asks the engine for the utterance text keyed by its end time and shows
                        ' it in the status bar.
                        mSpchGate.GetUtterance(iEndTime, sText)
                        ' put it in the status bar
                        mStatus.GoodMsg(sText)

                        If Not fDontPlay Then
                            ' this playback code works with different assumptions.
                            ' If fFirstHighlight, we will play the utterance no matter what, even immediate consecutive highlights.
                            ' If not fFirstHighlight, we still don't want 2 playbacks of the same utterance end time.
                            If ((fFirstHighlight OrElse iCurTick - miLastTickCount > 200) AndAlso mfAutoPlaybackOnCorrection) AndAlso fHighlight AndAlso iEndTime <> miLastPlaybackStartTime Then
                                ' set the field that denotes the last playback started time
                                miLastPlaybackStartTime = iEndTime
                                ' Hook for derived classes, run just before the stop and play
                                ' commands.
                                BeforeCorrectionPlayback()
                                ' stop any playback that might be in progress
                                mSpchGate.Play(0, SpchGateLib.ePlayCommand.PlayCommand_Stop, 0, 0)

                                ' play the utterance (removed scan since we aren't implementing that here right now)
                                mSpchGate.Play(0, SpchGateLib.ePlayCommand.PlayCommand_Play, iEndTime, 0)
                            End If
                        End If
                    End If
                End If
                ' The return value is the utterance end time, or 0 from any early exit.
                HighlightUtterance = iEndTime
            End With
            miLastTickCount = iCurTick
            If gfLogState Then
                gLogger.Write("HIGHLIGHT UTTERANCE ENDS")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "HighlightUtterance")
        End Try

    End Function

#End Region

#Region "Server Events"

#Region "Speech Gate Key Events"

    ''' <summary>
    ''' Runs on the form's thread once the engine has loaded a session. A waiting transcription file
    ''' starts LocalTranscribe; otherwise the editor is marked ready.
    ''' </summary>
    Private Sub SpchGateLoadSessionSuccess()
        Try
            If mSpchGate Is Nothing Then Exit Sub
            If gOptions.LogState Then gLogger.Write("SpeechGate load session success")
            Me.Cursor = Cursors.Default
            mfLoadingSession = False

            ' Length is read directly, so msTranscribeFile must be a string, not Nothing, when
            ' this runs.
            If msTranscribeFile.Length > 0 AndAlso IO.File.Exists(msTranscribeFile) Then
                LocalTranscribe()
            Else
                mfReadyForEditing = True
                mStatus.GoodMsg("Loaded Voice Data.", "Msg")
                If mTranscript.TimeStamps Then
                    ' update the line numbers as they may show wrong timecodes during the transcription
                    mTranscript.RedrawLineNumbers()
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SpchGateLoadSessionSuccess")
        End Try
    End Sub

    Private Sub mSpchGate_LoadSessionSuccess() Handles mSpchGate.LoadSessionSuccess
        Try
            ' Engine events do not arrive on the form's thread, so each handler only posts its
            ' worker to the message loop with BeginInvoke and returns at once. The worker runs
            ' later, on the form's thread.
            Dim dlgt As New NoArgsDelegate(AddressOf SpchGateLoadSessionSuccess)
            Me.BeginInvoke(dlgt)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "LoadSessionSuccess")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the engine open failure. A cancel marker file closes the form at once. Otherwise a
    ''' message is shown once, and the editor is marked ready so editing can go on without the
    ''' engine.
    ''' </summary>
    Private Sub OpenFail()
        Try
            ' if they clicked on cancel twice, exit.
            If HandleCancelButton() Then Exit Sub
            Me.Cursor = Cursors.Default
            If Not mfReportedClosingError Then
                MsgBox("There was a problem opening the engine.  Closing this application and re-opening may fix the problem.", MsgBoxStyle.Critical, "Problem Opening Engine")
                mfReportedClosingError = True
                mfLoadingSession = False
                mfReadyForEditing = True
                mfLoadingSession = False
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "OpenFail")
        End Try
    End Sub

    Private Sub mSpchGate_OpenFail() Handles mSpchGate.OpenFail
        Try
            Dim dlgt As New NoArgsDelegate(AddressOf OpenFail)
            Me.BeginInvoke(dlgt)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "mSpchGate_OpenFail")
        End Try
    End Sub

    Private Function HandleCancelButton() As Boolean
        Try
            ' The marker file is deleted when found, so a later start does not see it. The engine
            ' reference is then dropped and the form closes.
            If IO.File.Exists("C:\bririzocancelbuttonpushed.txt") Then
                IO.File.Delete("C:\bririzocancelbuttonpushed.txt")
                mSpchGate = Nothing
                Me.Close()
                Return True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "HandleCloseButton")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' After a successful open, transcription starts only when the job has no word list file, the
    ''' engine will not prompt for a speaker, and a waiting transcription file exists. Otherwise the
    ''' editor is marked ready, unless a session is still loading; in that case the session-load
    ''' handler does it.
    ''' </summary>
    Private Sub SpchGateOpenSuccess()
        Try
            gLogger.Write("SpeechGATE OpenSuccess")
            If Not IO.File.Exists(mJob.ASWordListFile) AndAlso Not mSpchGate.PromptForSpeaker AndAlso msTranscribeFile.Length > 0 AndAlso IO.File.Exists(msTranscribeFile) Then
                LocalTranscribe()
            ElseIf Not mfLoadingSession Then
                mfReadyForEditing = True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SpchGateOpenSuccess")
        End Try
    End Sub

    Private Sub mSpchGate_OpenSuccess() Handles mSpchGate.OpenSuccess
        Try
            Dim dlgt As New NoArgsDelegate(AddressOf SpchGateOpenSuccess)
            Me.BeginInvoke(dlgt)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "mSpchGate_OpenSuccess")
        End Try
    End Sub

    ''' <summary>
    ''' Extends the selection from the cursor to the end of its utterance. For example, an utterance
    ''' at 100 with length 30 and the cursor at 110 gives length 30-(110-100)=20, which selects 110
    ''' to 130.
    ''' </summary>
    Public Sub SelectToEndOfUtterance()
        Try
            With mTranscript
                Dim iStartUtterance As Integer
                Dim iEndUtterance As Integer
                Dim iStartTime As Integer
                Dim iEndTime As Integer

                .BeginUpdate()

                mStream.GetUtterance(.SelectionStart, True, iStartUtterance, iEndUtterance, iStartTime, iEndTime)
                .SelectText(.SelectionStart, iEndUtterance - (.SelectionStart - iStartUtterance))
                .EndUpdate()
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SelectToEndOfUtterance")
        End Try
    End Sub


    Private Sub SetCorrectionEnd()
        ' Set on the form's thread when the engine reports a correction has ended. This ends the
        ' wait loop in PerformSingleCorrection.
        mfCorrectionDone = True
    End Sub

    Private Sub mSpchGate_CorrectionEnd() Handles mSpchGate.CorrectionEnd
        Try
            Dim dlgt As New NoArgsDelegate(AddressOf SetCorrectionEnd)
            Me.BeginInvoke(dlgt)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "CorrectionEnd")
        End Try
    End Sub

    ' this performs a single correction
    Private Sub PerformSingleCorrection()
        Try

            ' Array of one element, because GatherCorrections takes an array; GetCorrection fills
            ' element 0.
            Dim vCorrections(0) As UtteranceStreamLib.correction_t

            ' can't do a correction when the mic is on or when recovering from an error (dragon provides the correction)
            If mfSREMicOn Then
                mStatus.WarningMsg("Can't perform corrections when the SRE Mic is on.  Please turn off the SRE Mic first.")
            ElseIf Not mStream.GetCorrection(mTranscript.SelectionStart, vCorrections(0)) Then
                mStatus.WarningMsg("Can't perform a single correction--the cursor is not on a speech correction.")
            Else
                ' gather corrections--in this case there is just one.
                Dim avCorrections() As UnappliedCorrection = GatherCorrections(vCorrections)
                ' Cleared before the asynchronous call, so only the CorrectionEnd that follows
                ' this request ends the wait.
                mfCorrectionDone = False
                mfSomethingChanged = True
                With avCorrections(0)
                    ' Set the stream state
                    mStream.State(.CorrectionStart) = UtteranceStreamLib.state_t.state_applied
                    mSpchGate.CorrectAsync(1, .TimeStampStart, .TimeStampEnd, .Corrected)
                    ' DoEvents keeps the message loop running. It is needed because the
                    ' CorrectionEnd handler reaches SetCorrectionEnd only through BeginInvoke on
                    ' this thread. If no end event ever arrives, this loop does not exit.
                    While mfCorrectionDone = False
                        Application.DoEvents()
                    End While
                    ' since we don't know if the length of the correction matches, we need to get the utterance via the stream
                    Dim iStart As Integer
                    Dim iLength As Integer
                    Dim iStartTime As Integer
                    Dim iEndTime As Integer
                    ' The corrected text may differ in length from the original, so the utterance
                    ' bounds are read again from the stream before recoloring.
                    mStream.GetUtterance(.CorrectionStart, True, iStart, iLength, iStartTime, iEndTime)
                    mTranscript.TextColorChange(True, mDisplaySet.ColorApplied, iStart, iLength)
                    mStatus.GoodMsg("Performed 1 Correction.", "Msg")
                End With
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "PerformSingleCorrection")
        End Try
    End Sub

    Private Sub WaitCursor()
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Private Sub mSpchGate_TranscriptionStart() Handles mSpchGate.TranscriptionStart
        Try
            Dim dlgt As New NoArgsDelegate(AddressOf WaitCursor)
            Me.BeginInvoke(dlgt)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "TranscriptionStart")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when batch transcription ends. Clearing the waiting file and the transcribing flag
    ''' stops the open, speaker and topic handlers from starting it again. Words count as dictated
    ''' only if the transcript has text.
    ''' </summary>
    Private Sub TranscriptionEnd()
        Try
            msTranscribeFile = ""
            mfTranscribing = False
            Me.Cursor = Cursors.Default
            If mTranscript.TextLength > 0 Then
                mfDictatedWords = True
            End If
            mStatus.GoodMsg("Transcription Complete.", "Msg")
            mfReadyForEditing = True
            MsgBox("Transcription Complete.", MsgBoxStyle.Information, "TranscriptionComplete")

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "TranscriptionEnd")
        End Try
    End Sub

    Private Sub mSpchGate_TranscriptionEnd() Handles mSpchGate.TranscriptionEnd
        Try
            Dim dlgt As New NoArgsDelegate(AddressOf TranscriptionEnd)
            Me.BeginInvoke(dlgt)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "TranscriptionEnd")
        End Try
    End Sub

#End Region


#End Region

#Region "Toolbar Commands"

    ' launches the word training UI
    Private Sub TrainWords()
        ' Nothing happens while the mic is on. The screen index passed depends on the engine type;
        ' other engine types open nothing.
        If Not MicIsOn() Then
            Select Case mSpchGate.EngineType
                Case SpchGateLib.eEngineType.EngineType_DragonNaturallySpeaking, SpchGateLib.eEngineType.EngineType_Insight
                    Main.ShowWithHelp(True, SpchGateLib.eTopicCommand.TopicCommand_TrainWords, Nothing, Nothing)
                Case SpchGateLib.eEngineType.EngineType_SAPI
                    Main.ShowWithHelp(True, SpchGateLib.eTopicCommand.TopicCommand_Edit, Nothing, Nothing)

            End Select
        End If
    End Sub


    Private Sub ShowAudioSetupWizard()
        'going straight to SpeechGate Audio Setup 
        mSpchGate.ShowSetup(0, SpchGateLib.eSetupCommand.SetupCommand_Audio)

    End Sub


    Private Sub AudioSetupWizard()

        Try
            ' Like the other engine screens, this is skipped while the mic is on.
            If MicIsOn() Then Exit Sub

            Main.ShowWithHelp(False, SpchGateLib.eSetupCommand.SetupCommand_Audio, Nothing, Nothing)

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "AudioSetupWizard")
            mStatus.ErrorMsg("There was a problem running Audio Setup Wizard.")
        End Try
    End Sub

    Private Sub DictationOptions()
        If Not MicIsOn() Then
            mfSkipWarning = True
            Main.ShowWithHelp(False, SpchGateLib.eSetupCommand.SetupCommand_Dictation, Nothing, Nothing)
        End If
    End Sub

    Private Sub VocabularyEditor()
        If Not MicIsOn() Then
            mfSkipWarning = True
            ' Insight engines use a different screen index from all other engine types.
            Select Case mSpchGate.EngineType
                Case SpchGateLib.eEngineType.EngineType_Insight
                    Main.ShowWithHelp(True, SpchGateLib.eTopicCommand.TopicCommand_Edit, Nothing, Nothing)
                Case Else
                    Main.ShowWithHelp(True, SpchGateLib.eTopicCommand.TopicCommand_TrainWords, Nothing, Nothing)
            End Select
        End If
    End Sub

    Private Sub GeneralTraining()
        If Not MicIsOn() Then
            mfSkipWarning = True
            ' This is the only screen opened with this form and its status bar. A False return is
            ' reported as an error.
            If Not Main.ShowWithHelp(True, SpchGateLib.eTopicCommand.TopicCommand_Train, Me, mStatus) Then
                mStatus.ErrorMsg("Could not open General Training.  Please close SpeechCAT and open Dragon to General Training.")
            End If
        End If
    End Sub

    Private Sub VocabularyBuilder()
        If Not MicIsOn() Then
            mfSkipWarning = True
            Main.ShowWithHelp(True, SpchGateLib.eTopicCommand.TopicCommand_Build, Nothing, Nothing)
        End If
    End Sub

    Private Sub InsertIgnoredText()
        ' Offers the last inserted ignored text as the default. The insertion itself happens in
        ' the NewText handler while the dialog is shown.
        mfrmPromptIgnoredText = New PromptText(gOptions.LastIgnoredText, "Ignored Text", "", True, "This text will be ignored by speech corrections.", "Insert")
        mfrmPromptIgnoredText.ShowDialog(Me)
    End Sub

    ' prompts the user for text to insert which speech corrections will ignore
    Private Sub mfrmPromptIgnoredText_NewText(ByVal sText As String) Handles mfrmPromptIgnoredText.NewText
        ' Inserts the text in keyboard color and records it in the stream with the ignored state,
        ' so speech corrections skip it. The user's selection is saved and restored around the
        ' work.
        Dim iSpacesBefore As Integer
        mTranscript.BeginUpdate()
        mTranscript.SaveSelection(-1)
        Try
            ' get the current selection start and length
            Dim iSel As Integer = mTranscript.SelectionStart
            Dim iLen As Integer = mTranscript.SelectionLength
            ' get the number of spaces in front...
            With mTranscript
                ' Counts up to two spaces starting at the cursor by selecting one character at a
                ' time, then restores the original start and length.
                .SelectionLength = 1
                If .SelectedText = " " Then
                    iSpacesBefore = 1
                    .SelectionLength = 0
                    .SelectionStart = iSel + 1
                    .SelectionLength = 1
                    If .SelectedText = " " Then
                        iSpacesBefore += 1
                    End If
                End If
                .SelectionLength = 0
                .SelectionStart = iSel
                .SelectionLength = iLen
            End With
            ' put 2 spaces before punctuation and one after
            Select Case sText
                Case ".", "?"
                    If iSpacesBefore = 1 Then
                        sText = sText + " "
                    ElseIf iSpacesBefore = 0 Then
                        sText = sText + "  "
                    End If
                Case ",", ":", ";"
                    If iSpacesBefore < 1 Then
                        sText = sText + " "
                    End If
            End Select
            ' The original selection length is passed, so a selection is replaced by the inserted
            ' text.
            InsertText(sText, mTranscript.SelectionStart, True, False, False, mDisplaySet.ColorKeyboard, False, False, "", 0, JobEditor.MacroType.None, "", False, iLen, False, False, False, False, False)
            ' put in the modify.
            If Not mStream.Modify(sText, "", mfOverwrite, iLen, iSel, UtteranceStreamLib.state_t.state_ignored, True, False) Then
                gLogger.Write("Modify failed at: " & "mfrmPromptIgnoredText_NewText")
                gLogger.WriteForJob(mJob, "ERROR: Modify failed at " & iSel.ToString & " for text: " & sText & ".", True)

                ' turn off the stream
                mfUseStream = False
                mJob.UseStream = False
            Else
                If Not mFeed Is Nothing AndAlso mFeed.Connected Then
                    mFeed.SendModifyText(sText, mfOverwrite, iSel, iLen)
                End If
            End If

            ' save the text, too--checked again 11-16-04
            gOptions.LastIgnoredText = sText
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "IgnoredPunct")
        Finally
            mTranscript.RestoreSelection(-1)
            mTranscript.EndUpdate()
        End Try
    End Sub

#End Region

#Region "Control Events"

#Region "Speech Gate"

    ''' <summary>
    ''' Null or empty speaker names are ignored. A new name is stored on the job and shown in the
    ''' title. A waiting transcription starts if none is running and the job has no word list file.
    ''' </summary>
    Private Sub SpchGateSpeakerChanged(ByVal sNewSpeaker As String)
        Try
            If Not sNewSpeaker Is Nothing AndAlso sNewSpeaker.Length > 0 Then
                msSpeaker = sNewSpeaker
                ' put it in the job so it will show up in the job timeline
                mJob.SpeechGateSpeaker = sNewSpeaker
                SetTitle()
                ' once they tell me to transcribe... compensate
                If Not mfTranscribing AndAlso Not IO.File.Exists(mJob.ASWordListFile) AndAlso msTranscribeFile.Length > 0 AndAlso IO.File.Exists(msTranscribeFile) Then
                    LocalTranscribe()
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SpchGateSpeakerChanged")
        End Try
    End Sub

    Private Sub mSpchGate_SpeakerChanged(sNewSpeaker As String) Handles mSpchGate.SpeakerChanged

        Try
            Dim dlgt As New OneStringArgDelegate(AddressOf SpchGateSpeakerChanged)
            ' The string argument is passed in an object array to BeginInvoke, so the worker
            ' receives it on the form's thread.
            Me.BeginInvoke(dlgt, New Object() {sNewSpeaker})
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "TopicChanged")
        End Try

    End Sub
    ' This is called whenever a new speakergate topic is running
    Private Sub SpchGateTopicChanged(ByVal sNewTopic As String)
        Try

            If Not sNewTopic Is Nothing AndAlso sNewTopic.Length > 0 Then
                msTopic = sNewTopic
                SetTitle()
                Me.Cursor = Cursors.Default

                ' once they tell me to transcribe... compensate
                If Not mfTranscribing AndAlso Not IO.File.Exists(mJob.ASWordListFile) AndAlso msTranscribeFile.Length > 0 AndAlso IO.File.Exists(msTranscribeFile) Then
                    LocalTranscribe()
                End If

                ' "Topic Ready." is shown only when neither a transcription nor a session load is
                ' in progress, since those report their own status.
                If Not mfTranscribing AndAlso Not mfLoadingSession Then
                    mStatus.GoodMsg("Topic Ready.", "Msg")
                End If

                mfReadyForEditing = True

                ' sometimes you have to hit the mic on again after a first transcription...
                mTranscript.SetFocus()
                ' kill the interim results when asked
                If gOptions.KillDragonUIProcess Then
                    ' When the option is set, the named engine process is ended after each topic
                    ' change.
                    Utils.KillProcess("dgnuiasvr_x64")
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SpchGateTopicChanged")
        End Try

    End Sub

    Private Sub mSpchGate_TopicChanged(ByVal sNewTopic As String) Handles mSpchGate.TopicChanged
        Try

            Dim dlgt As New OneStringArgDelegate(AddressOf SpchGateTopicChanged)
            Me.BeginInvoke(dlgt, New Object() {sNewTopic})
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "TopicChanged")
        End Try
    End Sub

    ''' <summary>
    ''' The base class builds the caption first, and speaker and topic are appended to it. For
    ''' example, "Job" with speaker "A" and an empty topic becomes "Job, Speaker: A". Both fields
    ''' must be strings, not Nothing.
    ''' </summary>
    Public Overrides Sub SetTitle()
        Try
            MyBase.SetTitle()

            ' show the name of the speaker and topic
            If msSpeaker.Length > 0 Then
                Me.Text = Me.Text & ", Speaker: " & msSpeaker
            End If
            If msTopic.Length > 0 Then
                Me.Text = Me.Text & ", Topic: " & msTopic
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SetTitle")
        End Try
    End Sub

#End Region

#End Region


End Class
