Imports Word = Microsoft.Office.Interop.Word
Imports System.IO
Imports System.Runtime.InteropServices
Imports Infragistics.Win.Printing
Imports Infragistics.Win.UltraWinToolbars
Imports System.Drawing.Drawing2D
Imports Infragistics.Win.UltraWinEditors

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

    'Instance variables to be set in overridden LoadJob

    ''' <summary>
    ''' Writes the transcript's rich text, then the timing stream only on a manual save while the
    ''' stream is in use. It returns True whenever no exception is thrown, even after the write-time
    ''' check below has shown a warning. It returns False only from the catch path. Only fAutoSave
    ''' is read here.
    ''' </summary>
    Public Overridable Function SaveJob(ByVal fRtfFileOnly As Boolean, ByVal fClosing As Boolean, _
                     ByVal fClearLastUtterance As Boolean, ByVal fAutoSave As Boolean, _
                     ByVal fFromUtteranceSummary As Boolean, ByVal fDoNotSaveSpeechFiles As Boolean) As Boolean

        Me.Cursor = Cursors.WaitCursor

        Try
            mStatus.GoodMsg("Saving Text...", "Msg")

            Dim fFileExistsAlready As Boolean
            Dim fNoNewSaveHappenedIn5Seconds As Boolean

            With mJob

                ' Both flags are reset before writing, so a throw part-way leaves them False.
                ' AutoSavedText True with AutoSavedStream False is the combination LoadJob checks
                ' before turning the stream off.
                .AutoSavedText = False
                .AutoSavedStream = False

                'So that we don't overwrite when we shouldn't
                If .RichTextFile.Length = 0 Then
                    ' An empty name gets a fresh unique .rtf name in the text folder, so a job
                    ' with no file yet never writes over another job's file.
                    .RichTextFile = Utils.UniqueNewFileName(gProduct.PathText, "rtf", Nothing, "", "", "")
                End If

                'SaveFile sometimes fails to properly save the first time, reporting that it succeeded,
                '  but not actually writing the last bit of text.  A second attempt at saving has always
                '  succeeded.  So we will check to see if the file already existed, and has been modified
                Dim lTimeBeforeFirstSave As DateTime

                ' The previous write time is recorded only for an existing file; for a new file it
                ' keeps its default and only the file's existence is checked afterwards.
                If IO.File.Exists(.RichTextFile) Then
                    lTimeBeforeFirstSave = IO.File.GetLastWriteTime(.RichTextFile)
                    fFileExistsAlready = True
                End If

                mTranscript.SaveFile(.RichTextFile)

                .AutoSavedText = True

                ' The save is suspect when an existing file's write time did not change, or when a
                ' new file still does not exist. Only the timestamps are compared; no delay is
                ' involved.
                If fFileExistsAlready Then
                    If IO.File.GetLastWriteTime(.RichTextFile) = lTimeBeforeFirstSave Then
                        fNoNewSaveHappenedIn5Seconds = True
                    End If
                Else
                    If Not IO.File.Exists(.RichTextFile) Then
                        fNoNewSaveHappenedIn5Seconds = True
                    End If
                End If

                ' Only manual saves clear the change flag, so unsaved-work state survives
                ' autosaves.
                If Not fAutoSave Then
                    mfSomethingChanged = False
                End If

                ' Autosaves write text only. After one, AutoSavedText is True and AutoSavedStream
                ' False.
                If mfUseStream AndAlso fAutoSave = False Then
                    If .StreamFile.Length = 0 Then
                        .StreamFile = Utils.UniqueNewFileName(gProduct.PathText, "stream", Nothing, "", "", "")
                    End If
                    mStream.Save(.StreamFile)
                    .AutoSavedStream = True
                End If

                ' A suspect save still returns True; it shows a warning and logs the earlier write
                ' time, the file and the current time instead of the success message.
                If Not fNoNewSaveHappenedIn5Seconds Then
                    mStatus.GoodMsg("Saved Text.", "Msg")
                Else
                    Dim lTimeNow As DateTime = DateTime.Now
                    mStatus.WarningMsg("Save may have failed to save the text.  Please try to save again.")
                    gLogger.Write(String.Format("Save issued a warning. {0} for {1} at {2}", lTimeBeforeFirstSave, .RichTextFile, lTimeNow))
                End If
            End With

            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SaveJob")
            mStatus.ErrorMsg("There was a problem saving the text.")
        Finally
            ' Runs on both the success and the exception path, so the wait cursor never stays up.
            Me.Cursor = Cursors.Default
        End Try

        Return False

    End Function

	''' <summary>
	''' Matches the thread-exception handler signature. It logs every exception but shows the status
	''' warning only when mStatus exists and the exception's Source does not start with
	''' "infragistics", compared in lower case. The empty Catch keeps this handler from raising
	''' anything itself.
	''' </summary>
	Private Sub Handler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)

		Try
			gLogger.WriteException(e.Exception, "JobEditor", "Handler")
            If Not mStatus Is Nothing AndAlso Strings.Left(e.Exception.Source, 12).ToLower <> "infragistics" Then
				mStatus.WarningMsg("An error was logged.  Exit and re-enter if possible.")
            End If
        Catch
		End Try

	End Sub

	Private Sub JobEditor_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
		RemoveHandler Application.ThreadException, AddressOf Handler
	End Sub

#Region " Instantiation Stuff "

	''' <summary>
	''' Depends on SetSize having created mSizeSaver, which happens on first activation.
	''' </summary>
	Public Overridable Sub SaveSize()
		mSizeSaver.Save()
	End Sub

	Public Overridable Sub SetSize()
		mSizeSaver = New FormSizeSaver(Me, Nothing, 1)
	End Sub

#End Region

	''' <summary>
	''' Prepares the editor for a job in order: speakers, display set, marker codes, rich text, then
	''' stream. It reconciles stream and text lengths, warns about an improper close, marks the job
	''' as open and restores the caret. It returns False only when an exception was caught and
	''' reported. The stream and close-prompt steps all sit inside the branch for an existing RTF
	''' file.
	''' </summary>
	Public Overridable Function LoadJob() As Boolean

        'The error indicates that the associated stream is not sync'd with the audio file; to correct the situation press Alt + F4 to close the stream, and then re-open the job.

        Try
            Dim fClosedImproperly As Boolean = False

            If gOptions.ClearClipboard Then
                Utils.ClearClipboard()
            End If

            gLogger.Write("Job File is: " + mIni.File)

            gLogger.Write("Assigning From Display Set")

            'Speakers
            If mStyle.SpeakerConfigName1.Length = 0 AndAlso mStyle.SpeakerConfigName2.Length = 0 Then
                Me.ucSpeakers(0) = "1"
                Me.ucSpeakers(1) = "2"
            Else
                Me.ucSpeakers(0) = mStyle.SpeakerConfigName1
                Me.ucSpeakers(1) = mStyle.SpeakerConfigName2
            End If

            Me.ucSpeakers.UseSpeakerConfig = mStyle.UseSpeaker2Configuration

            btnToggleDBUsage.Checked = gOptions.SpeakerAutocompleteOn

            Me.ucSpeakers.Populate(mIni.File, "Speaker")

            ' Applied before the text is loaded. Captioning jobs sized to the display set apply it
            ' again after loading.
            AssignFromDisplaySet(False)

            gLogger.Write("Getting RTF Codes")

            ' Custom texts are copied from the style before GetRtfCodes runs.
            msCustomText = mStyle.CustomText
            msCustomText2 = mStyle.CustomText2
            msCustomText3 = mStyle.CustomText3


            GetRtfCodes()

            ' Cleared first, so a job whose RTF file is missing opens as an empty document.
            mTranscript.ClearAll()

            If IO.File.Exists(mJob.RichTextFile) Then
                gLogger.Write("Loading file: " & mJob.RichTextFile)
                mTranscript.LoadFile(mJob.RichTextFile)

                If mfIsCaptioning Then
                    If gOptions.SizeDocumentToScreen Then
                        Me.mTranscript.DocumentSizeMatchScreen()
                    ElseIf gOptions.SizeDocumentToDisplaySet Then
                        AssignFromDisplaySet(False)
                    End If
                End If

                ' A job whose last save wrote text but not the stream, as SaveJob leaves it after
                ' an autosave, has its stream turned off here.
                If mfUseStream Then
                    If mJob.AutoSavedText AndAlso Not mJob.AutoSavedStream Then
                        'The user chose a font style that was not a fixed width font last time
                        TurnOffStream()
                    End If
                End If

                ' Scope jobs can force stream logging on through their own option; otherwise the
                ' general stream option decides.
                If mfUseStream AndAlso IO.File.Exists(mJob.StreamFile) Then
                    If mfIsScope AndAlso gOptions.ScopeLogsForStream Then
                        mStream.LogState = True
                    Else
                        mStream.LogState = gOptionsStream.LogState
                    End If

                    mStream.Load(mJob.StreamFile, Nothing)
                    If gfLogState Then gLogger.Write(mJob.StreamFile)

                    ' Reconciliation runs only for jobs with text and no wave files. Example: 102
                    ' text characters against a 100-position stream differ by 2. If the character
                    ' at index Count is a carriage return and the stream lacks a final newline,
                    ' vbCrLf is inserted at position 100 with zero length and overwrite off.
                    If Not txtWords.TextChars Is Nothing AndAlso txtWords.TextChars.Count > 0 AndAlso mJob.WaveFileCount = 0 Then
                        If txtWords.TextChars.Count - mStream.Length = 2 Then
                            If txtWords.TextChars.Item(txtWords.TextChars.Count).Char.ToString() = vbCr Then
                                gLogger.Write("WARNING - Lenght of Utterance stream is 2 less than length of transcript excluding the extra carriage return.")

                                'Do not make this exclusion condition mTranscript Char Count - mStream.Length = 2 to 1 because this is evidence of a whole bigger issue 
                                'that needs to be fixed and should not be temporarily masked for any job that was already corrupted early on. This is how JobForeground
                                'actually gets the corruption in the first place when there should be not error at all! THEREFORE, DO NOT EXCLUDE THE CONDITION. LET IT TRIGGER!!!

                                If Not mStream.EndsInNewLine Then
                                    If Not mStream.Modify(vbCrLf, "", False, 0, mStream.Length, UtteranceStreamLib.action_t.actionInsert, True, False) Then
                                        gLogger.Write("Modify failed - Load Job")
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Only jobs with a stream file can be flagged as improperly closed here;
                    ' without one the prompts below never appear.
                    fClosedImproperly = Not mJob.ClosedProperly
                End If

                mStatus.GoodMsg("Loaded Text.", "Msg")

                'v.5.3.9 - No longer turn on stream automatically
                'This should just be to handle older jobs that may not have a stream file
                If mJob.TurnedOffStream OrElse Not mJob.UseStream Then
                    TurnOffStream()

                ElseIf fClosedImproperly Then
                    'Permits access to direct database method.
                    If mJob.FromDatabase Then
                        If MsgBox(
                        "This job did not close properly the last time, reloading most recent edit from database.  " &
                        "However, in order access to the most recent edit you made before committing to the database, you will need to use the Historic Edit Manager, " &
                        "which requires that you shut down SpeechCAT and restart it.  Is this what you need to do?",
                            MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground Or MsgBoxStyle.Question, "Job Did Not Close Properly") _
                            = MsgBoxResult.Yes Then
                            Main.gControl.Shutdown()
                        End If

                    Else
                        If MsgBox("This job did not close properly last time.  Would you like to check the job for errors?",
                        MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground Or MsgBoxStyle.Question,
                        "Job Did Not Close Properly") = MsgBoxResult.Yes Then
                            mStatus.AttentionMsg("Please Wait...")
                            MatchToStream(False)
                        End If
                    End If

                End If
            End If

            ' 720 twips is half an inch at 1440 twips per inch.
            mTranscript.SetTabStopTwips(720)

            ' This check reads ClosedProperly before it is cleared and runs even when no RTF file
            ' was loaded.
            If Not mJob.ClosedProperly AndAlso mJob.WaveFileCount > 0 Then
                MsgBox("If you were recording audio when this job closed, you may need to run the Repair Utility before using that audio.  Please verify that all recorded wave files are the correct length and properly play back, and if not, run the Repair Utility.", _
                       MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxSetForeground, "You May Need To Run The Repair Utility")
            End If
            ' The job is marked open while it is being edited. The flag stays False until
            ' something marks a proper close, and the next LoadJob reads it to decide on the
            ' warnings above.
            mJob.ClosedProperly = False

            ' The button is checked only when time stamps are off and the job hides line numbers,
            ' and line numbers are shown in every other case. Example: UseTimeStamps True gives
            ' unchecked and shown, whatever HideLineNumbers holds.
            If Me.UltraToolbarsManager.Tools.Exists("Show / Hide Line Numbers") Then
                CType(Me.UltraToolbarsManager.Tools.Item("Show / Hide Line Numbers"), StateButtonTool).Checked = Not mStyle.UseTimeStamps AndAlso mJob.HideLineNumbers
                ShowHideLineNumbers(mStyle.UseTimeStamps OrElse Not mJob.HideLineNumbers)
            End If

            ' The caret first goes to the top and scrolls there, then moves to the saved scope
            ' position and scrolls again, so the view lands on the saved spot from the top of the
            ' document.
            Dim lSavedPosition As Integer = mJob.LastScopePosition

            mTranscript.SelectionStart = 0
            mTranscript.SelectText(0, 0)
            mTranscript.ScrollToCursor()
            mTranscript.SelectionStart = lSavedPosition
            mTranscript.SelectText(lSavedPosition - 1, 0)
            mTranscript.ScrollToCursor()

            gLogger.Write("Ready for editing.")

            mfReadyForEditing = True

            mTranscript.SetFocus()

            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "Job", "LoadJob")
            mStatus.ErrorMsg("There was a problem loading that text.")
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Brings the form to the front, moves the cursor to the form's Left and Top, then sends a
    ''' synthetic left button down and up at that cursor position.
    ''' </summary>
    Protected Overridable Sub ClickOnWindow(ByVal frm As Form)
        Try
            frm.BringToFront()
            System.Windows.Forms.Cursor.Position = frm.Location
            Win32API.mouse_event(Win32API.MOUSEEVENTF_LEFTDOWN, frm.Left, frm.Top, 0, 0)
            Win32API.mouse_event(Win32API.MOUSEEVENTF_LEFTUP, frm.Left, frm.Top, 0, 0)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ClickOnWindow")
            mStatus.ErrorMsg("There was a problem setting the focus.")
        End Try
    End Sub

#Region " Form Events "

    ''' <summary>
    ''' On first activation only: size saver, sliders, insert-mode label, LoadJob, margins,
    ''' autosave, and then header and time-stamp setup. LoadJob's result is not checked, so the
    ''' later steps run even after a failed load.
    ''' </summary>
    Private Sub Job_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If Not mfActivated Then
                SetSize()

                gLogger.Write("JobEditor: Activating...")

                ' Set before LoadJob so that reactivation while LoadJob's message boxes are open
                ' does not start a second load.
                mfActivated = True

                gLogger.Write("Before Slider Width: " & Me.Width.ToString)

                SliderPositions(True)
                gLogger.Write("After Slider Width: " & Me.Width.ToString)

                gLogger.Write("JobEditor: Done with sliders.")

                Me.Status.Panels("Insert Mode").Text = "Insert"

                gLogger.Write("About To Load Job.")

                LoadJob()
                SetDocumentMargins()
                InitializeAutoSave()

                ' Must follow LoadJob so TextLength reflects the loaded file. An empty courtroom
                ' job starts with a "New Job Begins" header, and the caret is moved past it.
                If mTranscript.TextLength = 0 AndAlso mJob.FromCourtroom Then
                    InsertNewCase()
                    mTranscript.SelectionStart = mTranscript.TextLength
                End If

                If mStyle.UseTimeStamps Then
                    UseTimeStamps()
                End If
                gLogger.Write("JobEditor: Activated, New Width:" & Me.Width.ToString)

            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Activated")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Inserts a "New Job Begins" line stamped with the stream time at the caret and then applies
    ''' the same change to the stream and the live feed. Because InsertText takes sNewCase, iStart
    ''' and iLength by reference, the stream receives any AllCaps upper-casing and the selection or
    ''' overwrite length InsertText settled on.
    ''' </summary>
    Private Sub InsertNewCase()
        '¶New Job Begins: 00:00:00:00¶
        Try
            Dim iStart As Integer = mTranscript.SelectionStart()
            Dim iLength As Integer = mTranscript.SelectionLength()
            Dim iTime As Integer = 0
            If mfUseStream Then
                ' At the end of the text there is no character at iStart, so the time of the
                ' previous position is used. Example: TextLength 50 and caret at 50 reads
                ' PositionToTime(49).
                If iStart > 0 AndAlso iStart = mTranscript.TextLength Then
                    iTime = mStream.PositionToTime(iStart - 1)
                Else
                    iTime = mStream.PositionToTime(iStart)
                End If
            End If

            Dim sNewCase As String
            ' A leading CRLF separates the header from earlier text except at the very start of
            ' the document.
            If iStart = 0 Then
                sNewCase = "New Job Begins: " & Garrozo.MillisecondsToGarrozoClock(iTime) & vbCrLf
            Else
                sNewCase = vbCrLf & "New Job Begins: " & Garrozo.MillisecondsToGarrozoClock(iTime) & vbCrLf
            End If

            Dim Color As Color = System.Drawing.Color.Black

            If mfUseStream Then 'Only 1 color if no stream
                Color = mDisplaySet.ColorKeyboard
            End If

            'Append text
            InsertText(sNewCase, iStart, True, False, False, Color, False, _
                       False, "", 0, _
                       MacroType.None, "", _
                       False, iLength, False, False, _
                       False, False, Nothing)

            ' A failed Modify turns the stream off for both the editor and the job, so later edits
            ' stop touching it. A successful one is echoed to the feed only when it is connected.
            If mfUseStream Then
                If Not mStream.Modify(sNewCase, "*NEWCASE*", mfOverwrite, iLength, iStart, _
                        UtteranceStreamLib.action_t.actionInsert, True, _
                        False) Then
                    gLogger.Write("InsertNewCase broke stream")
                    gLogger.WriteForJob(mJob, "ERROR: Modify failed  at " & iStart.ToString() & " for text: " & sNewCase & ".", True)
                    'Modify sets UseStream to off...
                    mfUseStream = False
                    mJob.UseStream = False

                ElseIf (Not mFeed Is Nothing AndAlso mFeed.Connected) Then
                    mFeed.SendModifyText(sNewCase, mfOverwrite, iStart, iLength)

                End If
            End If

            ' A "New Job" note is added only for a header at position 0 with time 0.
            If iTime = 0 AndAlso iStart = 0 Then
                Notes.Add("New Job", -1)
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "InsertNewCase")
        End Try
    End Sub

    '¶(WNY - 6/14/2012 Tape 1) 00:23:01:00¶
    Protected Function GetPreviousText(ByVal iStartPos As Integer) As String

        ' Returns up to seven characters just before iStartPos without moving the visible
        ' selection. From 7 on it takes 7 characters; for 4 to 6 it takes 4 characters starting at
        ' iStartPos - 4; below 4 it returns "". Example: iStartPos 10 returns the characters at 3
        ' through 9.
        Dim str As String = ""
        Dim iGetText As Integer = -1

        ' BeginUpdate and the saved selection hide the temporary selection used to read the text;
        ' both are undone before returning.
        mTranscript.BeginUpdate()
        mTranscript.SaveSelection(-1)

        If iStartPos >= 7 Then
            iGetText = iStartPos - 7
        ElseIf iStartPos >= 4 Then
            iGetText = iStartPos - 4
        ElseIf iStartPos > 3 Then
            iGetText = iStartPos - 3
        End If

        If iGetText >= 0 Then
            mTranscript.SelectionLength = 0
            mTranscript.SelectionStart = iGetText
            mTranscript.SelectionLength = iStartPos - iGetText
            str = mTranscript.SelectedText
        End If

        mTranscript.RestoreSelection(-1)
        mTranscript.EndUpdate()

        Return str

    End Function

    ''' <summary>
    ''' Should not overwrite the stream if nothing was inserted.  Caller should set UseStream to false if Modifies failed.
    ''' </summary>
    Protected Overridable Function InsertText(ByRef sText As String, ByRef iStart As Integer,
                                              ByVal fUseSelectionLength As Boolean, ByVal fIsRtf As Boolean,
                                              ByVal fIsWord As Boolean, ByVal colorText As Color,
                                              ByVal fIsPeriod As Boolean, ByVal fIsMarkerOrSpeaker As Boolean,
                                              ByVal sFile As String, ByVal iTime As Integer,
                                              ByVal MacroType As MacroType, ByVal sExtraText As String,
                                              ByVal fUpdateSelStart As Boolean, ByRef iSelectionLength As Integer,
                                              ByVal fOpenQuote As Boolean, ByVal fIsConflicts As Boolean,
                                              ByVal fIsCaptioning As Boolean, ByVal fIsAddedPunct As Boolean,
                                              ByRef prenl As Boolean) As Boolean 'Insert, newline
        'prenl As Boolean means PreviousSectionEndsWithNewline

        Try
            mTranscript.BeginUpdate()
            Try

                'Need to reverse the order of these things so the formatting is applied to everything

                'Want RTF insertion to be first because we save the current selection length before
                'anything else is called here.
                'Put the selection length changes back into this function (instead of
                'BuildTextToInsert) because the Scope and utterabcbox do not necessarily call
                'BuildTextToInsert.

                Dim trans As Transcript = mTranscript
                ' With fUseSelectionLength, the caller's iSelectionLength is replaced, by
                ' reference, with the current selection length before the selection is moved to
                ' iStart.
                If fUseSelectionLength Then
                    iSelectionLength = trans.SelectionLength
                End If
                trans.SelectionStart = iStart
                trans.SelectionLength = iSelectionLength

                ' The fIsRtf argument is ignored: RTF mode is decided only by whether sFile is
                ' non-empty. The word spacing and colour steps below are skipped in that mode.
                fIsRtf = Not sFile Is Nothing AndAlso sFile.Length > 0

                If fIsRtf Then
                    InsertRichTextFile(sFile, iStart, 0, prenl, True, sText, "")

                ElseIf fIsWord AndAlso Not fIsMarkerOrSpeaker Then
                    ' Spacing looks at the word's last character and at up to seven characters
                    ' already before the insertion point. Example: "done." with fIsPeriod True and
                    ' no abbreviation becomes "done.  ", or "done." plus CRLF when captioning adds
                    ' new lines. A closing quote counts as a sentence end only when the text
                    ' before it ends in "." or "?".
                    Dim str As String = GetPreviousText(iStart)
                    Dim sPrevLastChar As String = Strings.Right(sText, 1)

                    'if period at end of utterance, add 2 spaces after it
                    If (mfColonActsLikePeriod AndAlso sPrevLastChar = ":") _
                    OrElse
                    (sPrevLastChar = """" AndAlso (Strings.Right(str, 1) = "." OrElse Strings.Right(str, 1) = "?")) OrElse
                    (sPrevLastChar = "?" OrElse
                     sPrevLastChar = "!" OrElse
                     (sPrevLastChar = "." AndAlso
                      (fIsPeriod OrElse mfIsIBM) AndAlso
                      Not TextUtils.IsAbreviation(sText, mfIsIBM, fIsCaptioning) AndAlso
                      Strings.Right(sText, 3) <> "...")) Then
                        If fIsCaptioning AndAlso mfCaptioningAddsNewLine AndAlso sPrevLastChar <> ":" AndAlso sPrevLastChar <> """" Then
                            sText += vbCrLf
                        ElseIf Not fIsAddedPunct Then
                            ' Added punctuation gets no double space, though the function still
                            ' reports a sentence end.
                            sText += "  " 'double space after periods
                        End If
                        ' The function returns True only when this sentence-end branch ran; every
                        ' other path, exceptions included, returns the default False.
                        InsertText = True
                    ElseIf sPrevLastChar <> "¶" AndAlso
                            fOpenQuote = False AndAlso
                            "(" <> sPrevLastChar AndAlso
                            Strings.Right(sText, 2) <> vbCrLf Then
                        ' A period that is a real sentence end gets no space here. Example:
                        ' "wait..." with fIsPeriod True misses the branch above and stays
                        ' unspaced. "Mr." as an abbreviation, or any period word with fIsPeriod
                        ' False, gets one space.
                        If sPrevLastChar <> "." OrElse Not fIsPeriod OrElse TextUtils.IsAbreviation(sText, mfIsIBM, fIsCaptioning) Then
                            sText += " " 'single space after comma, semicolon, etc                            
                        End If
                    End If
                End If

                If Not fIsRtf Then
                    'Set color before inserting text

                    If mfOverwrite AndAlso trans.SelectionStart < trans.TextLength AndAlso iSelectionLength = 0 Then
                        trans.SelectionLength = sText.Length
                        If trans.SelectionLength = 0 Then
                            trans.SelectionStart = iStart
                            trans.SelectionLength = sText.Length
                        End If
                        iSelectionLength = trans.SelectionLength
                    End If

                    ' sText is passed by reference, so the caller also sees the upper-cased text.
                    If mDisplaySet.AllCaps Then
                        sText = sText.ToUpper
                    End If

                    ' Conflict text is first coloured entirely with the conflict colour; the
                    ' plain-insert path later recolours the part before the pipe.
                    If fIsConflicts Then
                        trans.SelectionForeColor = mDisplaySet.ColorConflicts
                    Else
                        trans.SelectionForeColor = colorText
                    End If

                    ' Marker types are drawn by DrawMarkerPreservingMargins with their own code
                    ' set, so the overwrite, conflict and typing-correction steps in the plain
                    ' branch below do not apply to them.
                    If MacroType = MacroType.Answer OrElse MacroType = MacroType.Question Then
                        DrawMarkerPreservingMargins(msQACodeStart, _
                                                    msQACodeStop, _
                                                    sText, _
                                                    sExtraText, _
                                                    mfQABold, _
                                                    mfQAUnderline, MacroType, iStart, miQACharacterCount, mfQACapitalize)

                    ElseIf MacroType = MacroType.Speaker Then
                        DrawMarkerPreservingMargins(msSpeakerCodeStart, _
                                                    msSpeakerCodeStop, _
                                                    sText, _
                                                    sExtraText, _
                                                    mfSpeakerBold, _
                                                    mfSpeakerUnderline, MacroType, iStart, miSpeakerCharacterCount, mfSpeakerCapitalize)

                    ElseIf MacroType = MacroType.Speaker2 Then
                        DrawMarkerPreservingMargins(msSpeakerCodeStart2, _
                                                    msSpeakerCodeStop2, _
                                                    sText, _
                                                    sExtraText, _
                                                    mfSpeakerBold2, _
                                                    mfSpeakerUnderline2, MacroType, iStart, miSpeakerCharacterCount2, mfSpeakerCapitalize2)

                    ElseIf MacroType = MacroType.Custom Then
                        DrawMarkerPreservingMargins(msCustomCodeStart,
                                                    msCustomCodeStop,
                                                    sText,
                                                    sExtraText,
                                                    mfCustomBold,
                                                    mfCustomUnderline, MacroType, iStart, miCustomCharacterCount, mfCustomCapitalize)

                    ElseIf MacroType = MacroType.Custom2 Then
                        DrawMarkerPreservingMargins(msCustomCodeStart2,
                                                    msCustomCodeStop2,
                                                    sText,
                                                    sExtraText,
                                                    mfCustomBold2,
                                                    mfCustomUnderline2, MacroType, iStart, miCustomCharacterCount2, mfCustomCapitalize2)

					ElseIf MacroType = MacroType.Custom3 Then
						DrawMarkerPreservingMargins(msCustomCodeStart3,
													msCustomCodeStop3,
													sText,
													sExtraText,
													mfCustomBold3,
													mfCustomUnderline3, MacroType, iStart, miCustomCharacterCount3, mfCustomCapitalize3)

					Else
                        If mfOverwrite Then
                            trans.SelectedText = ""  'Overwrite mode
                        End If
                        trans.SelectedText = sText  'Here is where text is inserted after it is constructed!!!

                        'The next section of code for the conflicts is not redundant, the first version select the entire word but set the color to black
                        If fIsConflicts Then
                            trans.SaveSelection(-1)
                            Try
                                Dim iPipeLoc As Integer = InStr(sText, "|")
                                If iPipeLoc >= 2 Then
                                    trans.SelectionStart = iStart + 1
                                    trans.SelectionLength = iPipeLoc - 2
                                    trans.SelectionForeColor = colorText
                                End If
                            Catch ex As Exception
                                gLogger.WriteException(ex, "JobEditor", "Insert Text, conflict color")
                            End Try
                            trans.RestoreSelection(-1)
                        End If

                        ' Paints the background of the just-inserted range, iStart for
                        ' sText.Length characters, with the utterance colour, keeping the caller's
                        ' selection.
                        If mfTypingCorrection Then
                            trans.SaveSelection(-1)
                            Try
                                trans.SelectionStart = iStart
                                trans.SelectionLength = sText.Length
                                trans.SelectionBackColor = mDisplaySet.ColorUtterance
                            Catch ex As Exception
                                gLogger.WriteException(ex, "JobEditor", "Background Color Set")
                            End Try
                            trans.RestoreSelection(-1)
                        End If

                    End If
                End If

                trans = Nothing 'release reference to COM object

                ' Advances the caller's iStart by the inserted length with each CRLF counted as
                ' one position. Example: "A" + CRLF + "B" advances by 3.
                If fUpdateSelStart Then
                    iStart += sText.Replace(vbCrLf, vbCr).Length
                End If

            Catch ex As Exception
                gLogger.WriteException(ex, "JobEditor", "InsertText - 1")
            End Try
            ' Sits outside the inner Try so the update lock is released even after an insertion
            ' error.
            mTranscript.EndUpdate()

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "InsertText - 2")

        End Try
    End Function

    Private Sub UltraToolbarsManager_BeforeToolbarListDropdown(ByVal sender As System.Object, _
              ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolbarListDropdownEventArgs) _
              Handles UltraToolbarsManager.BeforeToolbarListDropdown
        e.Cancel = True 'prevent user from seeing Infragistics dropdown menus.
    End Sub

#Region "Properted in ancestor forms"

#End Region

End Class
