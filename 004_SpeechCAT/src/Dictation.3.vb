Imports Infragistics.Win
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolBars
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Threading.Thread
Imports System.IO
Imports System.IO.Path
Imports System.IO.File
Imports ShortcutUtils
Imports SpeechCAT.MembershipCodes
Imports SpeechCAT.TextProcessing
Imports SpeechCAT.SynchronizeDictation
Imports SpeechCAT.SpeechUtils
Imports SpchGateLib
Imports UtteranceStreamLib

Partial Class Dictation

    Inherits JobEditor

    '****************************************
    '****** ASR Recognition Processing ******
    '****************************************

    Private Sub SpchGateMicOn()
        ' Runs on the form's UI thread, queued by mSpchGate_MicOn through BeginInvoke, so the
        ' toolbar, status and transcript controls are touched from the thread that owns them.
        Try
            If gfLogState Then gLogger.Write("Mic On Event Starts...")
            ' mfSREMicOn is what SaveJob and ApplyCorrections check to skip saving voice data and
            ' to refuse corrections while dictation is live.
            mfDictatedWords = True
            mfSREMicOn = True
            mfConflictsOn = True
            ' The button is changed only when it disagrees with the engine. The ignore flag is
            ' raised first so the resulting checked change is treated as engine-driven rather than
            ' as a user request.
            If Not CType(UltraToolbarsManager.Tools("SRE Mic"), StateButtonTool).Checked Then
                mfIgnoreSREMicClickEvent = True
                CType(UltraToolbarsManager.Tools("SRE Mic"), StateButtonTool).Checked = True
            End If

            DrawDictationCursor()
            ' Dictation and typed correction are exclusive, so correction mode is always switched
            ' off when the mic comes on.
            CType(UltraToolbarsManager.Tools("Correction Mode"), StateButtonTool).Checked = False

            mStatus.Reset()

            mSpchGate.ResultsBoxPosition(0, 0, 0, 0, 0)

            ' With a stream and dictation cursor, new speech goes at miDictationStart and is
            ' scrolled into view. Otherwise the caret moves to the end so dictation appends to the
            ' transcript.
            If mfUseStream AndAlso mfUseDictationCursor Then
                mTranscript.SelectText(miDictationStart, 0)
                mTranscript.ScrollToCursor()
            Else
                mTranscript.MoveToEnd()
            End If

            ' Focus goes back to the transcript after the toolbar changes above, which may have
            ' taken it.
            mTranscript.SetFocus()

            If gfLogState Then gLogger.Write("Mic On Event Ends...")

        Catch ex As Exception
            ' Only logged; flags set before the failure, such as mfSREMicOn, stay set.
            gLogger.WriteException(ex, "Dictation", "SpchGateMicOn")
        End Try
    End Sub

    ''' <summary>
    ''' Engine-side mic-on notification. The UI work is queued with BeginInvoke, which returns
    ''' without waiting, so this handler never blocks on the form's message loop.
    ''' </summary>
    Private Sub mSpchGate_MicOn() Handles mSpchGate.MicOn
        Try

            Dim d As New NoArgsDelegate(AddressOf SpchGateMicOn)
            Me.BeginInvoke(d)

            ' The mic is unmuted right after the UI update is queued, without waiting for it. Any
            ' exception here, including one from BeginInvoke, is swallowed.
            Utils.MuteUnmuteSREMic(False)

        Catch
        End Try
    End Sub

    Private Sub SendEOLToCaseView()
        Try
            ' Only a connected feed of the legacy realtime sender type gets the end-of-line. A
            ' missing, disconnected or other kind of feed is silently skipped.
            If (mFeed IsNot Nothing) AndAlso mFeed.Connected AndAlso (TypeOf mFeed Is RealtimeFeedSenderLegacy) Then
                Dim asFeed As RealtimeFeedSenderLegacy
                asFeed = CType(mFeed, RealtimeFeedSenderLegacy)
                asFeed.SendEOLToCaseView()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SendEOLToCaseView")
        End Try
    End Sub

    ''' <summary>
    ''' UI-thread half of the mic-off handling, queued by mSpchGate_MicOff. It mirrors
    ''' SpchGateMicOn: it syncs the button without triggering its handler, clears the cursor and
    ''' leaves correction mode.
    ''' </summary>
    Private Sub SpchGateMicOff()
        Try
            If gfLogState Then gLogger.Write("Mic Off Event Starts...")
            ' Raised on every mic-off event.
            mfSetResultsBoxPosition = True
            mfSREMicOn = False
            If CType(UltraToolbarsManager.Tools("SRE Mic"), StateButtonTool).Checked Then
                mfIgnoreSREMicClickEvent = True
                CType(UltraToolbarsManager.Tools("SRE Mic"), StateButtonTool).Checked = False
            End If

            ClearDictationCursor()

            CType(UltraToolbarsManager.Tools("Correction Mode"), StateButtonTool).Checked = False
            ' During closing the status bar is left as is, so a closing message is not wiped out.
            If Not mfClosing Then mStatus.Reset()

            ' Each time the mic goes off, an end-of-line goes to a connected legacy realtime feed.
            SendEOLToCaseView()

            If gfLogState Then gLogger.Write("Mic Off Event Ends...")

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SpchGateMicOff")
        End Try
    End Sub

    ''' <summary>
    ''' The order is the reverse of mic-on: the mic is muted synchronously first, then the UI update
    ''' is queued. There is no Try here, so an exception from muting reaches the caller and the UI
    ''' update is never queued.
    ''' </summary>
    Private Sub mSpchGate_MicOff() Handles mSpchGate.MicOff
        Utils.MuteUnmuteSREMic(True)

        Dim d As New NoArgsDelegate(AddressOf SpchGateMicOff)
        Me.BeginInvoke(d)

    End Sub
    ''' <summary>
    ''' Removes the space in front of sWord when sWord begins with punctuation that binds to the
    ''' preceding text. The text compared is sPreviousWord if supplied, otherwise the text before
    ''' iStartPos. Quote markers are reported back through fOpenQuote and fCloseQuote; fOpenQuote is
    ''' written only when the word is not a close quote, so for a close quote it keeps the caller's
    ''' value.
    ''' </summary>
    Private Sub CheckTrimPreviousSpace(ByRef sPreviousWord As String, ByVal sWord As String, ByRef iStartPos As Integer,
                                       ByRef fOpenQuote As Boolean, ByRef fCloseQuote As Boolean, ByVal fIsPeriod As Boolean)
        Dim sPrevText As String
        Dim sFirst As String

        If sPreviousWord IsNot Nothing Then
            sPrevText = sPreviousWord
        Else
            sPrevText = GetPreviousText(iStartPos)
        End If

        ' Markers are matched as case-insensitive prefixes. Strings.Left returns the whole string
        ' when it is shorter than the count, so short words compare without error; "*quoteclose*,"
        ' matches here.
        fCloseQuote = ("*QUOTECLOSE*" = Strings.Left(sWord, 12).ToUpper)

        If Not fCloseQuote Then

            ' The capitalizing open marker is tested before the plain one and also sets
            ' mfCapitalizeNext, so the word after the quote is capitalized.
            If "*QUOTEOPENCAP*" = Strings.Left(sWord, 14).ToUpper Then
                fOpenQuote = True
                mfCapitalizeNext = True
            Else
                fOpenQuote = ("*QUOTEOPEN*" = Strings.Left(sWord, 11).ToUpper())
            End If

        End If

        sFirst = Strings.Left(sWord, 1)

        ' The space is trimmed for a close quote, for a leading ) , ? ; : or !, for a leading
        ' period when fIsPeriod is set, or for a decimal point after a number. For example,
        ' previous text "3 " and word ".5" pass FormatPoint, and the space is removed to give
        ' "3.5". An empty sWord gives an empty sFirst, which InStr reports as found at position 1,
        ' so it also trims.
        If fCloseQuote OrElse InStr("),?;:!", sFirst) > 0 OrElse (fIsPeriod AndAlso (sFirst = ".")) OrElse
                FormatPoint(sFirst, sPrevText) Then
            ' Nothing is removed at the very start of the document, or when the previous text does
            ' not actually end in a space.
            If iStartPos > 0 AndAlso Strings.Right(sPrevText, 1) = " " Then
                RemoveSpaces(sPreviousWord, iStartPos)
            End If

        End If
    End Sub

    ''' <summary>
    ''' True only for "." following a word that ends in a digit; trailing spaces on the previous
    ''' word are ignored through RTrim, so "12  " counts.
    ''' </summary>
    Private Function FormatPoint(ByVal sCharacter As String, ByVal sPreviousWord As String) As Boolean
        Try
            Return (sCharacter = ".") AndAlso TextUtils.WordEndsWithDigit(RTrim(sPreviousWord))
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "FormatPoint")
        End Try

    End Function

    ''' <summary>
    ''' Loads the base job, then the caption positions from the case file, then places the caret on
    ''' the first field. The engine itself is opened later, in Dictation_Activated.
    ''' </summary>
    Public Overrides Function LoadJob() As Boolean
        Try
        If Not MyBase.LoadJob() Then Return False

        mCaptionPosition = CaptionPosition.Load(Me.mCase.File)
        If mCaptionPosition IsNot Nothing AndAlso mfrmCaptionCurrentPosition IsNot Nothing Then mfrmCaptionCurrentPosition.CaptionPosition = mCaptionPosition(miCurrentPosition)

        MoveToFirstField()

        ' Editing stays blocked until the engine is ready; the error paths in Dictation_Activated
        ' set this back to True so the user is not locked out.
        mfReadyForEditing = False

            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "LoadJob")
            Me.Cursor = Cursors.Default

            If Not mfReportedClosingError Then
                mfReadyForEditing = True
                mfReportedClosingError = True
                mfLoadingSession = False
                MsgBox("There was a problem opening the engine.  Closing this application " & _
                    "and re-opening may fix the problem.", MsgBoxStyle.Critical, "Problem Opening Engine")
            End If

            Return False
        End Try
    End Function


    ''' <summary>
    ''' Saves the text through the base class, hiding the caption buffer meanwhile. Unless
    ''' fRtfFileOnly is set, it then saves the engine session to the job's word-list file and offers
    ''' to save the speech files.
    ''' </summary>
    Public Overrides Function SaveJob(ByVal fRtfFileOnly As Boolean, ByVal fClosing As Boolean, ByVal fClearLastUtterance As Boolean, _
                                      ByVal fAutoSave As Boolean, ByVal fFromUtteranceSummary As Boolean, ByVal fDoNotSaveSpeechFiles As Boolean) As Boolean

        Dim iRC As ASRC

        Dim dWordListDate As Date

        ' Starts as a failure code, so unless SaveSession actually returns an accepted code the
        ' result check below reports a problem.
        iRC = -1

        If mCaptionBuffer IsNot Nothing Then mCaptionBuffer.Hide()

        ' The last utterance and dictation cursor are cleared before the base save runs, and the
        ' cursor is redrawn right after it.
        If fClearLastUtterance Then
            ClearLastUtterance()
            ClearDictationCursor()
        End If

        MyBase.SaveJob(fRtfFileOnly, fClosing, fClearLastUtterance, fAutoSave, fFromUtteranceSummary, fDoNotSaveSpeechFiles)

        DrawDictationCursor()


        If mCaptionBuffer IsNot Nothing Then mCaptionBuffer.Show()

        If Not fRtfFileOnly Then
            Try
                ' A closed engine only triggers a warning; execution still continues to the
                ' session check below.
                If Not mSpchGate.EngineState = EngineStateCode.Opened Then
                    MsgBox("The text has been saved, but the speech engine was closed.  The voice information can not be saved.", MsgBoxStyle.Information, "Can't Save Voice Information")
                End If

                ' Voice data is written only when the engine reports the session as modified
                ' (nonzero).
                If Not mSpchGate.IsSessionModified = 0 Then
                    ' While the mic is on, the session is not saved, although the text already has
                    ' been.
                    If mfSREMicOn Then
                        gLogger.WriteForJob(mJob, "The Job text was saved.  Because the SRE Mic is on, Voice Data will not be saved.", False)
                        mStatus.WarningMsg("The Job text was saved, but because the SRE Mic is on, Voice Data was not saved.")

                    ElseIf mJob.ASWordListFile.Length = 0 AndAlso gOptions.PromptToSaveVoiceData AndAlso
                            MsgBox("Save Voice Data?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                        ' The prompt appears only for a job with no word-list file yet and with
                        ' the option enabled. Answering No leaves the function at once, which also
                        ' skips the speech-files prompt.
                        Exit Function
                    Else

                        mStatus.GoodMsg("Saving Voice Data...", "Msg")
                        gLogger.WriteForJob(mJob, "Saving Voice Data...", False)

                        Dim fExists As Boolean
                        With mJob
                            ' A job without a session file gets a new unique .awl name in the
                            ' voice folder. Otherwise dWordListDate is recorded first, so the
                            ' checks after the save can tell whether the file was updated.
                            If .ASWordListFile.Length = 0 Then
                                fExists = False
                                .ASWordListFile = Utils.UniqueNewFileName(gProduct.PathVoice, "awl", Nothing, "", "", "")

                                gLogger.Write("Using New Session File: " & .ASWordListFile)

                            Else
                                fExists = TestForVoiceDataExistance(dWordListDate)
                            End If

                            mStatus.AttentionMsg("Saving Session, Please Wait...")
                            mStatus.Refresh()

                            Try
                                iRC = mSpchGate.SaveSession(0, .ASWordListFile)
                            Catch ex As Exception
                                iRC = -1
                                gLogger.WriteException(ex, "Dictation", "SaveSession")
                            End Try

                            If fExists Then
                                TestForVoiceDataUpdated(dWordListDate)
                            Else
                                TestForVoiceDataExistance(dWordListDate)
                            End If

                            gLogger.ReportSpeechGATEResult(mJob, iRC, "SaveSession", 0, .ASWordListFile)

                        End With

                        ' Return codes 0, -8 and 1 are all counted as success; everything else,
                        ' including the -1 set on an exception, shows the error message.
                        If iRC = 0 OrElse iRC = -8 OrElse iRC = 1 Then
                            mStatus.GoodMsg("Saved Voice Data.", "Msg")
                        Else
                            mStatus.ErrorMsg("There was a problem saving the voice information.")
                        End If

                    End If

                Else
                    gLogger.Write("SaveJob, Session was not modified, skipped save voice data.")

                End If

            Catch ex As Exception
                ' Reached when the engine calls throw. The user is warned, and End stops the whole
                ' program at once.
                gLogger.WriteException(ex, "Dictation", "SaveJob")
                MsgBox("The speech engine is not responding.  As much data was " &
                       "saved as possible.  This program will end shortly.",
                       MsgBoxStyle.Exclamation, "Speech Engine Not Responding")
                Me.Cursor = Cursors.WaitCursor
                End
            End Try

            ' The speech-files prompt follows only a full save that got this far. ApplyCorrections
            ' passes True here on its first save to skip it, and False on its final save.
            If Not fDoNotSaveSpeechFiles Then
                PromptToSaveSpeechFiles(fFromUtteranceSummary)

            End If ' Saving Speech Files

        End If ' Saving a Job

    End Function

    Private Sub Dictation_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        Try
            ' Activated fires on every activation; the rest of this handler runs once.
            If mfActivated Then Return

            mfActivated = True
            mfReadyForEditing = False

            ' A missing session or voice-data file is only logged. The check below then falls back
            ' to opening the engine fresh.
            If (Me.mJob.ASWordListFile.Length > 0) AndAlso Not IO.File.Exists(Me.mJob.ASWordListFile) Then
                gLogger.WriteForJob(mJob, "AWL set but does not exist: " & Me.mJob.ASWordListFile, False)
            End If
            If (Me.mJob.VoiceDataFile.Length > 0) AndAlso Not IO.File.Exists(Me.mJob.VoiceDataFile) Then
                gLogger.WriteForJob(mJob, "Voice Data set but does not exist: " & Me.mJob.VoiceDataFile, False)
            End If

            mfIgnoreReset = True
            ' A saved session is loaded asynchronously only when both files exist. A nonzero
            ' return is turned into an exception so that the catch below logs it.
            If IO.File.Exists(Me.mJob.ASWordListFile) AndAlso
                    IO.File.Exists(Me.mJob.VoiceDataFile) Then

                ' The explicit Refresh calls repaint the status bar and panels before the async
                ' call starts, so the message is visible while the engine works.
                mStatus.AttentionMsg("Loading the voice data...")
                mStatus.Refresh()
                ucSpeakers.Refresh()
                ucUntrans.Refresh()
                Me.Refresh()

                mfLoadingSession = True
                If 0 <> mSpchGate.LoadSessionAsync(0, Me.mJob.ASWordListFile, 0) Then

                    Throw New System.Exception

                End If

            Else

                mStatus.AttentionMsg("Opening Speech Engine, Please Wait...")
                mStatus.Refresh()
                ucSpeakers.Refresh()
                ucUntrans.Refresh()
                Me.Refresh()

                ' A nonzero result means the engine did not start opening. The error box is shown
                ' only once per form, and editing is re-enabled so the user can still work. On
                ' success the wait cursor is shown.
                If 0 <> mSpchGate.OpenAsync(0) Then

                    If Not mfReportedClosingError Then
                        mfReportedClosingError = True
                        Me.Cursor = Cursors.Default
                        mfReadyForEditing = True
                        MsgBox("There was a problem opening the engine.  Closing this application " & _
                            "and re-opening may fix the problem.", MsgBoxStyle.Critical, "Problem Opening Engine")
                    End If
                    Exit Sub
                Else
                    Me.Cursor = Cursors.WaitCursor
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "Dictation_Activated")
            Me.Cursor = Cursors.Default
            mfReadyForEditing = True
            mfLoadingSession = False
            If Not mfReportedClosingError Then
                mfReportedClosingError = True
                MsgBox("There was a problem opening the engine.  Closing this application " & _
                    "and re-opening may fix the problem.", MsgBoxStyle.Critical, "Problem Opening Engine")
            End If
        End Try
    End Sub

    Private Sub Dictation_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Ctrl+Shift+N always calls OutsideConflictCall, whatever mfApplyCommasToNumbers is.
        If e.Shift AndAlso e.Control AndAlso Not e.Alt AndAlso e.KeyCode = Keys.N Then
            OutsideConflictCall()
        End If

        ' When commas-to-numbers is enabled, Ctrl+Shift+C toggles its button, and every Ctrl+Shift
        ' key without Alt is marked handled and suppressed.
        If mfApplyCommasToNumbers AndAlso e.Shift AndAlso e.Control AndAlso Not e.Alt Then
            If e.KeyCode = Keys.C Then
                mbtnCommaToNumbers.Checked = Not mbtnCommaToNumbers.Checked
            End If

            e.Handled = True
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub Dictation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mfUseDictationCursor = Not (mfIsCaptioning Or mfIsCART) AndAlso mStyle.UseDictationCursor
            If mfUseDictationCursor Then
                mfUseDictationCursor = False
            End If

            ' The style's punctuation-marker setting is read before the realtime rules are
            ' reloaded and the tools are added.
            mfAddPunctuation = mStyle.MarkersAddPunctuation
            ReloadRealtimeRules()

            AddTools()

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "Load")
        End Try
    End Sub

    ''' <summary>
    ''' Works in two phases. First it checks that correction is allowed, saves, and gathers the
    ''' stream's corrections, optionally through the batched dialog. Then it applies each chosen
    ''' correction in turn through CorrectAsync, waits for it, and finishes with a full save.
    ''' </summary>
    Private Sub ApplyCorrections(ByVal fUtteranceSummary As Boolean)
        Dim iAppliedCount As Integer
        Dim i As Integer
        Dim fError As Boolean
        Dim Corrections As Array = Nothing
        Dim UnappliedCorrections() As UnappliedCorrection = Nothing

        Try
            ' Typed-correction mode is left first so it cannot overlap with batched corrections.
            If mfTypingCorrection Then CType(UltraToolbarsManager.Tools("Correction Mode"), StateButtonTool).Checked = False

            If mfSREMicOn Then
                MsgBox("Can't perform corrections when the SRE Mic is on.  Please turn off the SRE Mic first.", MsgBoxStyle.Information, "Turn Off The SRE Mic")
                Exit Sub

            ElseIf Not mfUseStream Then
                If Not mJob.TurnedOffStream Then
                    TurnOffStream()
                End If
                MsgBox("Correction has been disabled for this job.", MsgBoxStyle.Information, "Correction Has Been Disabled For This Job")
                Exit Sub

            Else
                If Not fUtteranceSummary Then
                    If vbCancel = MsgBox("Are you sure you want to apply all corrections?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Apply All Corrections?") Then Exit Sub
                End If

                ' Saves the text (RTF only when mfIsIBM), clears the last utterance and skips the
                ' speech-files prompt before the corrections are gathered.
                SaveJob(mfIsIBM, False, True, False, False, True)
                Me.Cursor = Cursors.WaitCursor

                ' GetCorrections fills Corrections and fError through its arguments. An error
                ' turns the stream off for the job, the same way the no-stream case does.
                Dim fHaveCorrections As Boolean = mStream.GetCorrections(Corrections, mDisplaySet.AllCaps, fError)
                If fError Then
                    TurnOffStream()
                    Me.Cursor = Cursors.Default
                    MsgBox("There was a problem gathering the corrections.  " & _
                            "Correction has been disabled for this job.",
                            MsgBoxStyle.Information, "No Speech Corrections")
                    Exit Sub

                ElseIf fHaveCorrections Then
                    If fUtteranceSummary Then
                        gLogger.Write("Utterance Summary Starts.")
                        Dim dlg As New BatchedCorrections()
                        dlg.UnappliedCorrections = GatherCorrections(Corrections)

                        Me.Cursor = Cursors.Default

                        ' The engine reference is dropped for as long as the modal dialog is open
                        ' and restored from gSpchGate afterwards. Cancelling the dialog exits with
                        ' no corrections applied.
                        mSpchGate = Nothing
                        Dim dlgResult As DialogResult = dlg.ShowDialog(Me)
                        mSpchGate = gSpchGate
                        If DialogResult.OK <> dlgResult Then Exit Sub

                        Me.Cursor = Cursors.WaitCursor

                        UnappliedCorrections = dlg.UnappliedCorrections

                        ' When the dialog asks for it, each correction the user left unticked is
                        ' marked in the stream at its CorrectionStart with the go-to-keyboard
                        ' state.
                        If dlg.UnperformedGoToKeyboard Then
                            For i = 0 To UBound(UnappliedCorrections)
                                With UnappliedCorrections(i)
                                    If Not .Apply Then
                                        mStream.State(.CorrectionStart) = state_t.ST_GOTO_KEYBOARD
                                    End If
                                End With
                            Next
                        End If
                        dlg = Nothing
                        gLogger.Write("Utterance Summary Ends.")

                    Else
                        ' Without the summary dialog, every gathered correction goes straight to
                        ' the apply loop, which still honours each item's Apply flag.
                        UnappliedCorrections = GatherCorrections(Corrections)

                    End If

                Else
                    Me.Cursor = Cursors.Default
                    MsgBox("There are no speech corrections to make.", MsgBoxStyle.Information, "No Speech Corrections")
                    Exit Sub

                End If

            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "ApplyCorrections1")
            mStatus.ErrorMsg("There was a problem, no corrections were performed.")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Try
            ' Nothing is gathered when no correction survived GatherCorrections. In that case the
            ' loop is skipped and only the final save runs.
            If Not (UnappliedCorrections Is Nothing) Then

                mStatus.GoodMsg("Corrections are being applied, please wait or select Cancel", "Msg")
                Status.Panels("Cancel").Visible = True
                ' The Cancel panel is shown and mfCancel is cleared, so a cancel left over from an
                ' earlier run cannot stop this one.
                mfCancel = False


                For i = 0 To UBound(UnappliedCorrections)
                    With UnappliedCorrections(i)
                        If .Apply Then
                            If gfLogState Then gLogger.Write("Attempting to apply correction: " & (i + 1).ToString & ", Time Start: " & .TimeStampStart.ToString & ", Time End: " & .TimeStampEnd.ToString & ", '" & .Corrected & "'")
                            mfCorrectionDone = False
                            mfSomethingChanged = True
                            ' An in-progress result counts as success and is treated as already
                            ' done, so no wait follows. Any other nonzero code stops the loop;
                            ' corrections applied before it keep their count and state.
                            Dim iError As ASRC = mSpchGate.CorrectAsync(CorrectionModeCode.CorrectUsingPhrases, .TimeStampStart, .TimeStampEnd, .Corrected)
                            If iError = ASRC.asrc_InProgress Then
                                iError = ASRC.asrc_SUCCESS
                                mfCorrectionDone = True
                            End If
                            If iError = 0 Then

                                ' DoEvents pumps the UI message queue so that completion and a
                                ' Cancel click can be processed while waiting. When the wait ends
                                ' through Cancel, the correction is still counted and marked for
                                ' editing.
                                Do While ((Not mfCorrectionDone) AndAlso (Not mfCancel))
                                    Application.DoEvents()
                                    Application.DoEvents()
                                    Application.DoEvents()
                                    Application.DoEvents()
                                    Application.DoEvents()
                                    Application.DoEvents()
                                Loop

                                iAppliedCount += 1
                                mStream.State(.CorrectionStart) = state_t.ST_GOTO_EDITING
                                If mfCancel Then Exit For

                            Else
                                gLogger.Write("Error: Correct Async retured " & iError.ToString & ".")
                                Exit For

                            End If

                        End If

                    End With
                Next

                Status.Panels("Cancel").Visible() = False
                ' The transcript is recoloured only if something was applied. The message picks
                ' singular or plural: a count of 1 gives "Performed 1 correction."
                If (iAppliedCount > 0) Then Recolor()
                mStatus.GoodMsg("Performed " & iAppliedCount.ToString & IIf(iAppliedCount = 1, " correction.", " corrections."), "Msg")
            End If

        Catch ex As Exception
            ' An exception skips the final save, but the Finally block still restores the normal
            ' cursor.
            gLogger.WriteException(ex, "Dictation", "ApplyCorrections")
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' The final full save clears the last utterance and passes the after-summary flag.
        ' PromptToSaveSpeechFiles then offers to save speech files even if the option is off or
        ' the files are unmodified, unless the form is closing.
        SaveJob(False, False, True, False, True, False)

    End Sub

    ''' <summary>
    ''' Keeps only the corrections whose corrected text is not blank and whose time span maps to a
    ''' non-empty phrase from the engine. Both the original and corrected text pass through
    ''' ReplaceSpeechGATECharacters. Returns Nothing when no correction is kept.
    ''' </summary>
    Private Function GatherCorrections(ByVal Corrections As Array) As UnappliedCorrection()
        Dim i, iCount As Integer
        Dim Correction As UtteranceStreamLib.correction_t
        Dim UnappliedCorrections() As UnappliedCorrection = Nothing

        Try

            With Corrections
                For i = 0 To .Length - 1
                    Correction = Corrections.GetValue(i)
                    If Correction.sCorrectedText.Trim.Length > 0 Then
                        Dim sOriginal As String = mSpchGate.GetPhrase(Correction.lTimeStart, Correction.lTimeStop)
                        If (sOriginal IsNot Nothing) AndAlso (sOriginal.Length > 0) Then

                            ReplaceSpeechGATECharacters(sOriginal)
                            ReplaceSpeechGATECharacters(Correction.sCorrectedText)

                            ' The array grows by one slot for each kept correction, so indexes
                            ' stay dense even when entries are skipped; three kept out of five
                            ' give indexes 0 to 2.
                            ReDim Preserve UnappliedCorrections(iCount)
                            UnappliedCorrections(iCount) = New UnappliedCorrection(
                                Correction.lCorrectionStart, Correction.lTimeStart, Correction.lTimeStop, Correction.sCorrectedText.Trim(), sOriginal)
                            iCount += 1

                        End If

                    End If
                Next
            End With

            If Not (UnappliedCorrections Is Nothing) Then
                gLogger.Write("Unapplied Corrections Count: " &
                    Enumerable.Count(Of UnappliedCorrection)(UnappliedCorrections).ToString)
            Else
                gLogger.Write("Unapplied Corrections Count: Nothing")
            End If

            ' Callers treat a Nothing result as no corrections, both here and after a failure.
            Return UnappliedCorrections

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "Gather Corrections")
            MsgBox("There was a problem gathering the corrections but the corections were not lost.", MsgBoxStyle.Critical, "Problem Gathering Corrections")
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sets the wait cursor and status on the UI thread, then runs the engine's speech-file save on
    ''' a background worker, so the form stays responsive. The completion handler posts the final
    ''' status.
    ''' </summary>
    Private Sub BackgroundSaveSpeechFiles()
        Try
            If gfLogState Then gLogger.Write("Background Save Speech begins")
            Me.Cursor = Cursors.WaitCursor
            Cursor.Show()
            mStatus.AttentionMsg("Saving Speech Files, Please Wait...")
            Status.Refresh()

            mbwSpeechFiles = New BackgroundWorker()
            mbwSpeechFiles.WorkerSupportsCancellation = True

            ' Returns at once; the save continues on the worker thread.
            mbwSpeechFiles.RunWorkerAsync()

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "BackgroundSaveSpeechFiles")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. Failures are only logged, and the completion handler runs
    ''' either way.
    ''' </summary>
    Private Sub SaveSpeechFilesDoWork() Handles mbwSpeechFiles.DoWork
        Try
            If mSpchGate.SaveSpeechFiles(0) <> 0 Then
                gLogger.Write("ERROR: failure to save speech files")
            End If
        Catch ex As Exception
            gLogger.Write("ERROR: failure to save speech files - Catch Block")
            gLogger.WriteException(ex, "Dictation", "SaveSpeechFilesDoWork")
        End Try
    End Sub

    ''' <summary>
    ''' Raised on the UI thread because the worker was started from it, so the status bar can be
    ''' updated directly.
    ''' </summary>
    Private Sub SaveSpeechFilesCompleted() Handles mbwSpeechFiles.RunWorkerCompleted
        gLogger.Write("Save Speech Files Completed")
        Me.Cursor = Cursors.Default
        mStatus.GoodMsg("Saved Speech Files.", "Msg")
        Status.Refresh()
    End Sub

    ''' <summary>
    ''' Returns True at once when the option is off and this is not after an utterance summary.
    ''' Otherwise it prompts if the engine reports modified speech files, or always after a summary.
    ''' No prompt is shown while closing, and a Yes starts the background save without waiting for
    ''' it.
    ''' </summary>
    Protected Function PromptToSaveSpeechFiles(ByVal fIsAfterUtteranceSummary As Boolean) As Boolean
        Try
            If Not gOptions.PromptToSaveSpeechFiles AndAlso Not fIsAfterUtteranceSummary Then
                Return True
            ElseIf ((mSpchGate.IsSpeechFilesModified <> 0) OrElse fIsAfterUtteranceSummary) Then
                PromptToSaveSpeechFiles = True
                If ((Not mfClosing AndAlso MsgBox("Speech files have been modified since the last save.  Would you like to save speech files?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground, "Save Speech Files?") = MsgBoxResult.Yes)) Then
                    BackgroundSaveSpeechFiles()
                End If
            End If
            Return True

        Catch ex As Exception
            ' On an exception the status is reset and the cursor restored, and the function
            ' returns its default value of False.
            gLogger.WriteException(ex, "Dictation", "PromptToSaveSpeechFiles")
            mStatus.Reset()
        End Try

        Me.Cursor = Cursors.Default
    End Function

End Class
