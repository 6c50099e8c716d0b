Imports System.Text.RegularExpressions
Imports Infragistics.Win.UltraWinToolbars
Imports TXTextControl
Imports UtteranceStreamLib

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

#Region "Member Variables and Properites"
    'option for whether brief forms are used when correcting document    
    'option for whether conflicts resolution automatically moves to next conflict
    'Colon punctuation option
    'NOTE: mfIgnoreFootpedal was put into place because the notes window
    ' (via the JobEditor) was in control of the footpedal pausing.
    'However, the JobEditor also needs the ability to pause the footpedal.
    'and it wouldn't work in parallel.  That is why mfIgnoreFootpedal exists
    'sloppy yes, but that is how it was fixed.  

    'option for keypad Q&A to insert macros that are in
    'keypad Q&A shortcut

    'option for large deletions

#End Region
#Region "Find/Replace, Brief Forms, & Notes"
    ''' <summary>
    ''' Opens the single find/replace dialog in find or replace mode. It points the dialog at the
    ''' transcript and hands it ReplaceTextInEdit as a delegate so replacements go through the
    ''' editor.
    ''' </summary>
    Private Sub FindReplace(ByVal fReplace As Boolean)
        Try
            If mfrmFindReplace Is Nothing Then
                mfrmFindReplace = New FindReplace(fReplace)
            End If
            ' Set on every call, so a reused dialog switches mode to match the current request.
            mfrmFindReplace.Replace = fReplace
            mfrmFindReplace.TextEditor = mTranscript
            mfrmFindReplace.ReplaceTextInEditAddress = AddressOf ReplaceTextInEdit
            Dim sSelection As String
            ' With no selection, GetSelection is read between SaveSelection and RestoreSelection
            ' so the caret and selection are left as they were, and BeginUpdate keeps the
            ' temporary change from being drawn.
            If mTranscript.SelectionLength = 0 Then 'No text is selected, let them know that we are using a word
                mTranscript.BeginUpdate()
                mTranscript.SaveSelection(-1)
                sSelection = mTranscript.GetSelection(True, False)
                mTranscript.RestoreSelection(-1)
                mTranscript.EndUpdate()
            Else 'Text is selected, so use it
                sSelection = mTranscript.SelectedText
            End If
            With mfrmFindReplace
                ' Only a non-empty candidate replaces the find text, so the previous search term
                ' survives when nothing usable is at the caret.
                If sSelection IsNot Nothing AndAlso sSelection.Length > 0 Then
                    .FindText = sSelection
                End If
                .SetFields()
                .Owner = Me
                .Show()
                .BringToFront()
                ' Setting TopMost on and straight off again raises the dialog above other windows
                ' without leaving it permanently on top.
                .TopMost = True
                .TopMost = False
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "FindReplace")
        End Try
    End Sub
    ''' <summary>
    ''' Repeats the last search without showing the dialog. It needs find text entered earlier
    ''' through FindReplace; a newly created dialog has none, so only the warning is shown.
    ''' </summary>
    Protected Sub FindNext()
        Try
            If mfrmFindReplace Is Nothing Then
                mfrmFindReplace = New FindReplace(False)
            End If
            mfrmFindReplace.TextEditor = mTranscript
            If mfrmFindReplace.FindText.Length = 0 Then
                mStatus.WarningMsg("Please use find first to search for text.")
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            mStatus.AttentionMsg("Searching for '" & mfrmFindReplace.FindText & "'...")
            mfrmFindReplace.FindNext(False, False)
            mStatus.Reset()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "FindNext")
        End Try
        ' Outside the Try so the wait cursor is cleared even after an exception. The early Exit
        ' Sub leaves before the cursor was ever changed.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub CountTotalPages()
        Try
            ' Reports the page count of txtWords at the current time in the status bar.
            mStatus.GoodMsg("As of " & Now.ToShortTimeString & ", total page count is " & txtWords.Pages.ToString & ".", "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "CountTotalPages")
        End Try
    End Sub

    ''' <summary>
    ''' Checks that every stream position holds the same character as the transcript. On the first
    ''' mismatch or an exception it turns the stream off, and it returns False. When the stream is
    ''' already off it reaches the end without a Return and yields False, the function's default.
    ''' </summary>
    Private Function MatchToStream(Optional ByVal fSuppressStatus As Boolean = False) As Boolean
        Dim fMatches As Boolean = True
        If Not mfUseStream Then
            If Not fSuppressStatus Then mStatus.WarningMsg("This job no longer allows Voice Correction.")
        Else
            mTranscript.BeginUpdate()
            mTranscript.SaveSelection(-1)
            Me.Cursor = Cursors.WaitCursor
            ' Refresh forces the status message to be drawn before the long character-by-character
            ' scan begins.
            If Not fSuppressStatus Then mStatus.GoodMsg("Checking for errors, please wait...", "Msg") : mStatus.Refresh()

            Try
                Dim iX As Integer
                For iX = 0 To mStream.Length - 1
                    mTranscript.SelectText(iX, 1)
                    If mStream.GetCharacter(iX) <> mTranscript.SelectedText Then
                        ' A single-position selection that reads back as vbCrLf is accepted when
                        ' the stream holds Chr(12), the character PageBreak inserts. Such page
                        ' breaks are not counted as mismatches.
                        If mTranscript.SelectedText = vbCrLf Then
                            If mStream.GetCharacter(iX) = Chr(12).ToString Then
                                Continue For
                            End If
                        End If
                        fMatches = False
                        If Not fSuppressStatus Then
                            Dim sError As String
                            sError = "Stream does not match text at character " & iX.ToString & ".  Stream Reported: '" & mStream.GetCharacter(iX) & "'.  Text is: '" & mTranscript.SelectedText & "'."
                            gLogger.Write(sError)
                            If gOptions.ShowDebugTools = False Then
                                sError = "There was a problem found.  Real Time / Scope Voice Correction is disabled for this job."
                            End If

                            mStatus.ErrorMsg(sError)
                        End If
                        ' The update is ended before any message box so the editor can repaint
                        ' while the dialog is open. BeginUpdate is called again afterwards so the
                        ' EndUpdate after the loop stays balanced.
                        mTranscript.EndUpdate()
                        ' With debug tools on, the user may keep the stream (unless suppressed).
                        ' Without them, the stream is always turned off and only the generic
                        ' message is shown, while the detailed one has already been logged.
                        If gOptions.ShowDebugTools Then
                            If fSuppressStatus OrElse MsgBox("It is recommended that you turn off the Realtime / Scope correction feature for this job.", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Realtime / Scope Correction Should Be Disabled") = MsgBoxResult.Ok Then
                                TurnOffStream()
                            End If
                        Else
                            TurnOffStream()
                        End If

                        mTranscript.BeginUpdate()
                        Exit For
                    End If
                Next
                ' A loop that runs to the end leaves iX equal to mStream.Length, while Exit For
                ' leaves it smaller. For example, with a length of 5 a full pass ends at iX = 5.
                ' An empty stream also gives iX = 0 = Length and reports no errors.
                If iX = mStream.Length AndAlso Not fSuppressStatus Then
                    mStatus.AttentionMsg("No errors were found.")
                End If
                mTranscript.RestoreSelection(-1)
                mTranscript.EndUpdate()
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                gLogger.WriteException(ex, "Job Editor", "MatchToStream")
                mTranscript.RestoreSelection(-1)
                mTranscript.EndUpdate()
                Me.Cursor = Cursors.Default
                TurnOffStream()
                If Not fSuppressStatus Then
                    mStatus.ErrorMsg("There was a problem found.  Real Time / Scope Voice Correction is disabled for this job.")
                End If
                fMatches = False
            End Try
            Return fMatches
        End If
    End Function

    ''' <summary>
    ''' Decides whether voice correction can stay on, checking in order: equal stream and text
    ''' lengths, the stream's own correctable flag, then a silent MatchToStream. A failure either
    ''' turns the stream off or records that the user declined.
    ''' </summary>
    Protected Function IsCorrectable(ByVal fSuppressStatus As Boolean) As Boolean
        Dim fOK As Boolean = True
        Dim sMessage As String = ""
        ' Once the user has declined, an unsuppressed call warns and returns True without
        ' repeating any check. Suppressed calls always check again.
        If fSuppressStatus = False AndAlso mfSaidNoToIsJobCorrectable Then
            mStatus.WarningMsg("This job was already checked and it is not correctable")
            Return True
        End If
        Me.Cursor = Cursors.WaitCursor
        mTranscript.BeginUpdate()
        mTranscript.SaveSelection(-1)
        Try

            If mStream.Length <> mTranscript.TextLength Then
                fOK = False
                sMessage = "The stream lengths are different."
            End If
            If fOK Then
                ' The stream's debug log is written to the data path before its correctable flag
                ' is read, so a failing job leaves a trace on disk.
                mStream.Debug(DataPathRoot() & "Debug.Stream.Log", False, False)
                fOK = mStream.IsCorrectableFlag
                If fOK = False Then
                    sMessage = "The stream is not correctable."
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "IsCorrectable")
            fOK = False
            sMessage = "The stream is not correctable (exception)."
        End Try
        Try
            If fOK Then
                ' Runs only if the earlier checks passed, because the character scan is the slow
                ' step.
                If Not MatchToStream(True) Then
                    fOK = False
                    sMessage = "The stream doesn't match the text."
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "IsCorrectable2")
            fOK = False
        End Try
        mTranscript.RestoreSelection(-1)
        mTranscript.EndUpdate()
        Me.Cursor = Cursors.Default

        If fOK Then
            gLogger.Write("Job Is Correctable: " & mJob.Title & ", " & mJob.File)
            If Not fSuppressStatus Then mStatus.AttentionMsg("No Errors Found.")
        Else
            If fOK = False Then
                gLogger.Write("JOB IS NOT CORRECTABLE: " & mJob.Title & ", " & mJob.File)
                If gOptions.ShowDebugTools Then
                    sMessage = "This job should not allow voice correction.  " & sMessage
                Else
                    sMessage = "This job should not allow voice correction."
                End If
                mStatus.WarningMsg(sMessage)
                ' The stream is turned off without asking when the call is suppressed or logging
                ' is off. The Yes/No question appears only when logging is on and status is shown.
                If fSuppressStatus OrElse gfLogState = False OrElse MsgBoxResult.Yes = MsgBox(sMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "Disable Voice Correction?") Then
                    TurnOffStream()
                    If Not fSuppressStatus Then mStatus.WarningMsg("This Job must not allow Voice Correction.")
                Else
                    mfSaidNoToIsJobCorrectable = True
                End If
            End If
        End If
        Return fOK
    End Function


    ''' <summary>
    ''' Returns True with a clock string in sTime either when the caller already supplied one, which
    ''' is only reported, or on a right click where the stream gives an audio time at the caret. All
    ''' other paths return False, the function's default.
    ''' </summary>
    Public Overridable Function SetPlaybackTime(ByVal Button As MouseButtons, ByVal fPlay As Boolean, ByRef sTime As String, ByRef iTime As Integer) As Boolean
        Try
            If sTime IsNot Nothing AndAlso sTime.Length > 0 Then
                mStatus.GoodMsg("Playback time set to " & sTime & ".", "Msg")
                Return True
            ElseIf Button = MouseButtons.Right Then 'Get the current audio time based on the mouse position
                If mfUseStream Then
                    ' Without the stream, iTime keeps whatever value the caller passed in, and
                    ' that value decides the branch below.
                    iTime = mStream.PositionToTime(mTranscript.SelectionStart)
                End If
                If iTime > 0 Then 'Does not SetPlaybackTime.  Made a left mouse button click on text resent the time back to zero
                    ' Converts milliseconds to whole seconds and makes them relative to the job's
                    ' start. For example, 125400 ms becomes 125 s; with a start of 5 s it becomes
                    ' 120, which is then formatted by SecondsToGarrozoClock.
                    iTime = CInt(iTime / 1000)
                    iTime = CInt(iTime - mJob.BustOutSecondsStart())
                    sTime = SecondsToGarrozoClock(iTime)
                    Return True
                Else
                    mStatus.GoodMsg("There is no audio time at that position.", "Msg")
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetPlaybackTime")
        End Try
    End Function

    Private Sub SpeakerInformation()
        ucSpeakers.ShowSpeakerInfo()
    End Sub
#Region "NOTES WINDOW"
    ''' <summary>
    ''' The three notes-window events are routed to the status bar at matching severity: normal,
    ''' attention and error.
    ''' </summary>
    Private Sub Notes_Status(ByVal sMessage As String) Handles Notes.Status
        mStatus.GoodMsg(sMessage, "Msg")
    End Sub
    Private Sub Notes_Attention(ByVal sMessage As String) Handles Notes.Attention
        mStatus.AttentionMsg(sMessage)
    End Sub
    Private Sub Notes_ErrorMsg(ByVal sMessage As String) Handles Notes.ErrorMsg
        mStatus.ErrorMsg(sMessage)
    End Sub
#End Region
#End Region
#Region "Tools"

    ''' <summary>
    ''' Opens the pedal setup form, first switching the toolbar's pedal button on if needed. The
    ''' form is created once and reused, and gFootPedal is put in setup-only mode before the form
    ''' reads the pedal state.
    ''' </summary>
    Private Sub FootPedalSetup()
        mStatus.Reset()
        If DirectCast(UltraToolbarsManager.Tools("Foot Pedal"), StateButtonTool).Checked = False Then
            DirectCast(UltraToolbarsManager.Tools("Foot Pedal"), StateButtonTool).Checked = True
        End If
        If mfrmFootPedalSetup Is Nothing Then
            ' this footpedal is running from the Media Controller
            mfrmFootPedalSetup = New FootpedalSetup(Options.FootPedalOptionSrc.FromMediaController) With {.Owner = Me}
        End If
        gFootPedal.SetupOnly = True
        mfrmFootPedalSetup.Show()
        mfrmFootPedalSetup.BringToFront()
        mfrmFootPedalSetup.SetFootPedal()
    End Sub
    Private Sub mfrmFootPedalSetup_Reset() Handles mfrmFootPedalSetup.Reset
        ' When the toolbar shows the pedal as on, two toggles in a row cycle it off and on again
        ' on commFootPedal, so it ends in the state it started.
        If DirectCast(UltraToolbarsManager.Tools("Foot Pedal"), StateButtonTool).Checked = True Then
            ' when the footpedal setup tool is not using the JobEditor's footpedal
            ' pass the fromMediaController - you must use it here-
            ' otherwise, the footpedal setup button will return False and change the toolstrip button status
            Dim footpedaloption As Options.FootPedalOptionSrc = Options.FootPedalOptionSrc.FromMediaController
            Notes.ToggleFootPedal(footpedaloption, commFootPedal)
            Notes.ToggleFootPedal(footpedaloption, commFootPedal)
            ' The pedal built anew stays in setup-only mode and goes to the open setup form.
            gFootPedal.SetupOnly = True
            mfrmFootPedalSetup.SetFootPedal()
        End If
    End Sub
    ''' <summary>
    ''' Toggles the pedal and returns its new state, refreshing the setup form if it is open.
    ''' Returns False if an exception is logged.
    ''' </summary>
    Private Function FootPedal() As Boolean
        Try
            'NOTE: This is very similar to the toggle footpedal event in
            'JobEditorNotesWindow, except that we have an extra variable
            'that is needed: mfIgnoreFootpedal
            'In the case that we are inside of the notes window, the pedal is
            'in control of when the footpedal is started and stopped.
            'But we need to be able to stop if the user wants to
            If mfIgnoreFootpedal Then
                ' The ignore flag is one-shot: it is cleared here and this call returns True
                ' without toggling anything.
                mfIgnoreFootpedal = False
                Return True
            End If

            'Toggle, return the current state
            'if the toggle turns the footpedal on. return True.
            Dim ret As Boolean = Notes.ToggleFootPedal(Options.FootPedalOptionSrc.FromMediaController, commFootPedal)

            If mfrmFootPedalSetup IsNot Nothing Then
                mfrmFootPedalSetup.SetFootPedal()
            End If
            Return ret
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "FootPedal")
        End Try
    End Function


    Private Sub PageBreak()
        Try
            ' Chr(12) replaces the current selection. MatchToStream accepts this character in the
            ' stream where the text shows a line break.
            ReplaceSelection(Chr(12), False, False, Nothing)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "PageBreak")
        End Try
    End Sub
    ''' <summary>
    ''' Reloads every cached option from gOptions. Brief forms and word-swap lists are rebuilt as
    ''' new, empty instances on each call, so anything held in the old ones is dropped.
    ''' </summary>
    Protected Overridable Sub OptionsChanged()
        Dim fNoColonActsLikePeriod As Boolean = True
        Try
            mfUseOldIndexes = gOptions.UseOldIndexes
            Notes.IgnoreDuplicateNotes = gOptions.IgnoreDuplicateNotes
            mTextBriefForms = New BriefForms(BriefForm.BriefFormType.BriefPlainText)
            mRTFBriefForms = New BriefForms(BriefForm.BriefFormType.BriefRichText)
            mTextBriefForms.BriefFormsAreCaseSensitive = gOptions.BriefFormsAreCaseSensitive
            mRTFBriefForms.BriefFormsAreCaseSensitive = gOptions.BriefFormsAreCaseSensitive
            mWordSwaps = New WordSwaps("Word Swap")
            mConflicts = New WordSwaps("Conflicts")

            'KEYPAD Q&A option
            mfKeyPadQAInsertsMacro = gOptions.NumericKeypadQAInsertsMacro

            'Colon as period
            mfColonActsLikePeriod = gOptions.ColonActsLikePeriod Or fNoColonActsLikePeriod
            'option for using brief forms in transcription Jobs
            mfUseBriefFormsInCorrectionMode = gOptions.UseBriefFormsInCorrectionMode
            'option to automatically move to next conflict after resolving current one
            mfConflictsResolutionMovesToNext = gOptions.ConflictsResolutionMovesToNext

            ' The global log flag is updated before the speech gate is told to refresh its log
            ' state.
            gfLogState = gOptions.LogState

            'Large Deletions
            miLargeDeletionAmount = gOptions.LargeDeletionAmount
            mfWarnOnLargeDeletions = gOptions.WarnOnLargeDeletions
            mfDisallowLargeDeletions = gOptions.DisallowLargeDeletions

            If gSpchGate IsNot Nothing Then
                gSpchGate.SetLogState()
            End If
            ' Debug tools on the toolbar follow the same option that makes MatchToStream and
            ' IsCorrectable show detailed messages.
            UltraToolbarsManager.Tools("Debug").SharedProps.Visible = gOptions.ShowDebugTools
            UltraToolbarsManager.Tools("Debugging Tools").SharedProps.Visible = gOptions.ShowDebugTools
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "OptionsChanged")
            mStatus.ErrorMsg("There was a problem setting options.")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the options dialog, then applies whatever options are in effect once it returns. The
    ''' two flags are passed in but not read here.
    ''' </summary>
    Private Sub Defaults(ByVal fWordSwaps As Boolean, ByVal fBriefForms As Boolean)
        Try
            ShowOptions(Me)
            OptionsChanged()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Defaults")
        End Try
    End Sub

#Region "Insert Rich Text"
    ''' <summary>
    ''' Loads a template file into mTempRTF, reports fields that have no replacement rule, fills the
    ''' rest, sets margins and colour, and saves the result to a new temp file. sFile is replaced by
    ''' that path and iLength by the final text length, which InsertRichTextFile relies on.
    ''' </summary>
    Private Sub CreateTempRTF(ByRef sFile As String, ByRef iLength As Integer, ByVal fNoStream As Boolean, ByVal ftype As String)
        Try
            txtTemp.SendToBack()
            txtTemp.SendToBack()
            txtTemp.Visible = True
            txtTemp.SendToBack()
            txtTemp.SendToBack()
            txtTemp.SendToBack()
            mTempRTF.ClearAll()
            mTempRTF.SelectionStart = 0
            mTempRTF.SelectionLength = 0
            mTempRTF.LoadFile(sFile)
            Dim iLengthOld As Integer = mTempRTF.TextLength

            'Pre-checks for fields
            Dim missing As New List(Of String)
            If mReplacementClient IsNot Nothing Then
                With mReplacementClient
                    .Populate()
                    ' Each pre-check adds the template's fields that its set cannot fill. The
                    ' field set goes last because it filters the combined list rather than reading
                    ' the document.
                    missing.AddRange(.missingFieldPrecheck(mTempRTF))
                End With
            End If

            With mReplacementSpeakers
                .Populate()
                missing.AddRange(.missingFieldPrecheck(mTempRTF))
            End With

            If mfUseOldIndexes Then
                With mReplacementIndexes
                    .Populate()
                    missing.AddRange(.missingFieldPrecheck(mTempRTF))
                End With
            End If

            With mReplacementInfos
                .Populate()
                missing.AddRange(.missingFieldPrecheck(mTempRTF))
            End With

            With mReplacementFields
                .Populate()
                missing = .missingFieldPrecheck(missing)
            End With

            'show missing fields for word and rtf files
            If missing.Count > 0 Then
                'enable the user to see what fields are not replaced
                Cursor.Show()
                Dim msg As String
                msg = If(ftype = "", "There are fields found in the inserted file that do not have defined replacement rules", "There are fields found in the " & ftype & " file that do not have defined replacment rules.")

                If MsgBox(msg + vbCrLf + "Would you like to view the missing field list?", MsgBoxStyle.YesNo, "Warning: Fields Missing") = MsgBoxResult.Yes Then
                    Dim md As New MissingFieldDialog(missing, mfUseOldIndexes, ftype)
                    md.ShowDialog()
                    md.Dispose()
                End If

                Cursor.Hide()
            End If


            If mReplacementClient IsNot Nothing Then
                mReplacementClient.Replace(mTempRTF, False)
            End If
            mReplacementSpeakers.Replace(mTempRTF, False)
            If mfUseOldIndexes Then
                mReplacementIndexes.Replace(mTempRTF, False)
            End If
            mReplacementInfos.Replace(mTempRTF, False)
            ' Replacement runs in the same order as the pre-check. Only the final field pass is
            ' called with True.
            mReplacementFields.Replace(mTempRTF, True)
            ' The filled-in copy goes to a new unique temp file, so the template file named by the
            ' caller is never overwritten.
            sFile = UniqueNewFileName(gProduct.PathTemp, "rtf", Nothing, "", "", "")
            'Setting margins now happens when a document is inserted to keep the margins from getting messed up.
            'This means that the print set information must be passed into this subroutine for use when JobEditor
            'is being used by a scope.
            If (mfIsScope AndAlso mPrintSet IsNot Nothing) Then
                PrintSet.SetMarginsFromPrintSet(mTempRTF, mPrintSet)
            Else
                DisplaySet.SetMarginsFromDisplaySet(mTempRTF, mDisplaySet, mfIsScope)
            End If
            mTempRTF.SelectAll()
            ' Text that will be tracked in the stream is coloured as keyboard text; otherwise it
            ' takes the dictation colour.
            If mfUseStream AndAlso Not fNoStream Then mTempRTF.SelectionForeColor = mDisplaySet.ColorKeyboard Else mTempRTF.SelectionForeColor = mDisplaySet.ColorDictation
            mTempRTF.SaveFile(sFile)
            iLength = mTempRTF.TextLength
            ' Logs the case where filling fields emptied a document that had text, which would
            ' otherwise insert nothing silently.
            If iLength = 0 AndAlso iLengthOld <> 0 Then
                gLogger.Write("When inserting: " & sFile & ", orignal length is " & iLengthOld.ToString & ", now zero.")
            End If
            txtTemp.Visible = False
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "CreateTempRTF")
            txtTemp.Visible = False
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects every match of four field patterns (client, index and case markers in asterisks,
    ''' and numbered Speaker Info labels) from the transcript's raw text, keeping duplicates in the
    ''' order found. Returns an empty list on error.
    ''' </summary>
    Private Function MissingFields(ByRef rtf As Transcript) As List(Of String)
        Try
            Dim missings As New List(Of String)
            ' list of regex strings for different field formats
            Dim freg As New List(Of String)
            freg.Add("\*CLIENT\([A-Za-z-0-9- .\'\-]+\)\*+")
            freg.Add("\*INDEX\([0-9\-]+\)\*+")
            freg.Add("\*CASE\([A-Za-z-0-9 .\-]+\)\*+")
            freg.Add("Speaker Info ([0-9])+")

            ' for each type of regular expression to search for
            ' iterate through all matching parts of buffer text
            ' and add them to a list
            For findex As Integer = 0 To 3
                rtf.SelectionStart = 0

                Dim reg As New Regex(freg(findex))

                For Each mx As Match In reg.Matches(rtf.mtxt.Text)
                    missings.Add(mx.Value)
                Next
            Next
            Return missings
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "MissingFields")
            Return New List(Of String)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a template at iStart, replacing iLength positions, through the filled-in copy made
    ''' by CreateTempRTF. It keeps the stream and real-time feed in step, turns ^^^ markers into
    ''' fields, and restores the typing format. sText returns the text that was inserted.
    ''' </summary>
    Private Sub InsertRichTextFile(ByVal sFile As String, ByVal iStart As Integer, ByVal iLength As Integer, ByVal fAddPrecedingNewLine As Boolean, ByVal fNoStream As Boolean, ByRef sText As String, Optional ByVal Ftype As String = "")
        mfSomethingChanged = True
        mTranscript.BeginUpdate()
        Dim iIncludeLength As Integer
        Dim iInserted As Integer

        Try
            'Does all of the setup for finding next and PrecedingNewLine
            CreateTempRTF(sFile, iIncludeLength, fNoStream, Ftype)
            'Initially, sText is set to an empty string.
            'This is to store what text is added into the document
            sText = ""
            'These variables are used to insert a temp rtf file
            'of the notes info into the view
            Dim sFontName As String
            ' Font settings at the caret are saved so that they can be restored after the loaded
            ' file brings in its own formatting.
            Dim iFontSize As Integer
            Dim fItalic As Boolean
            Dim fBold As Boolean
            Dim iUnderline As Integer
            'Stores current text attributes in JobEditor
            sFontName = txtWords.Selection.FontName
            iFontSize = txtWords.Selection.FontSize
            fItalic = txtWords.Selection.Italic
            fBold = txtWords.Selection.Bold
            iUnderline = txtWords.Selection.Underline
            'Selects at location to insert the notes document
            mTranscript.SelectText(iStart, iLength)
            'Inserts Preceeding New Line
            If fAddPrecedingNewLine Then
                mTranscript.SelectedText = vbCrLf
                sText &= vbCrLf
                ' The newline takes the place of the selected range and fills one position, so the
                ' file goes in at iStart + 1. For example, with iStart = 100 the newline is at 100
                ' and the file starts at 101.
                mTranscript.SelectText(iStart + 1, 0)
            End If

            'Inserts the notes document into the JobEditor
            iInserted = mTranscript.SelectionStart
            ' Loads the filled-in temp file, not the original, because CreateTempRTF has updated
            ' sFile.
            txtWords.Selection.Load(sFile, StreamType.RichTextFormat)
            'Selects the document just inserted
            mTranscript.SelectionStart = iInserted
            mTranscript.SelectionLength = iIncludeLength
            mTranscript.SelectText(iInserted, iIncludeLength)

            sText &= mTranscript.SelectedText

            'This section removes the last trailing newline if that option is selected in the options dialog.
            'This takes care of the fix for '//' making it so that the '//' method of fixing things has a very similar (if not identica) result to using backspace before '//'.  (Before, one enter was lost if the '//' was used.)
            Dim fLastCRLFRemoved As Boolean = False
            If mStyle.IncludeInsertStripsTrailingNewline Then
                ' sText is trimmed by two string characters before the stream sees it. The
                ' document itself is trimmed by one position only after Modify, so stream and text
                ' agree afterwards.
                If mTranscript.SelectionLength > 0 AndAlso Microsoft.VisualBasic.Right(sText, 2) = vbCrLf Then
                    fLastCRLFRemoved = True
                    If gfLogState Then
                        gLogger.Write(sText.Length)
                    End If
                    sText = Microsoft.VisualBasic.Left(sText, sText.Length - 2)
                    If gfLogState Then
                        gLogger.Write(sText.Length)
                    End If
                Else
                    If gfLogState Then
                        gLogger.Write("vbcrlf not detected, not removed: " & Microsoft.VisualBasic.Right(sText, 2))
                    End If
                End If
            End If
            'If the live stream is being used then modify() calls are made depending on what information
            'is being inserted into the document. 
            If mfUseStream AndAlso Not fNoStream Then
                ' Any failed Modify disables the stream for both the editor and the job, so later
                ' edits stop updating a stream that is out of step.
                If Not mStream.Modify(sText, "", mfOverwrite, iLength, iStart, state_t.STATE_INSERTIONC, True, False) Then
                    gLogger.Write("Modify failed at: InsertRichTextFile")
                    gLogger.WriteForJob(mJob, "ERROR: Modify failed at " & iStart.ToString & " for text: " & sText & ".", True)
                    mfUseStream = False
                    mJob.UseStream = False
                ElseIf mFeed IsNot Nothing Then
                    If mFeed.Connected Then
                        mFeed.SendModifyText(sText, mfOverwrite, iStart, iLength)
                    End If
                End If
            End If

            ' Checks the last inserted position. A newline there is deleted only when the trim
            ' above happened, and the length shrinks by one to match.
            mTranscript.SelectText(iInserted + iIncludeLength - 1, 1)
            If fLastCRLFRemoved = True AndAlso mTranscript.SelectedText = vbCrLf Then
                mTranscript.SelectedText = ""
                iIncludeLength -= 1
            End If

            mTranscript.SelectText(iInserted + iIncludeLength, 0)
            If gfLogState Then
                gLogger.Write("Font Name: " & sFontName)
                gLogger.Write("Font Size: " & iFontSize)
                gLogger.Write("Bold: " & fBold)
                gLogger.Write("Underline: " & iUnderline)
                gLogger.Write("Italic: " & fItalic)
            End If
            ' Restores the saved format at the end of the insertion so typing continues in the
            ' surrounding style, not the template's.
            txtWords.Selection.FontName = sFontName
            txtWords.Selection.FontSize = iFontSize
            txtWords.Selection.Bold = fBold
            txtWords.Selection.Underline = iUnderline
            txtWords.Selection.Italic = fItalic
            Dim fHasFields As Boolean
            Dim iFirstField As Integer

            ' Fields are built only for stream-tracked inserts. Otherwise fHasFields stays False
            ' and the caret goes to the end of the insertion.
            If Not fNoStream Then
                BuildFields(iInserted, iIncludeLength, fHasFields, iFirstField)
            End If
            If fHasFields = False Then
                mTranscript.SelectText(iInserted + iIncludeLength, 0)
            Else
                ' With fields present, both the dictation cursor hook and the caret move to the
                ' first field.
                MoveDictationCursor(iFirstField)
                mTranscript.SelectText(iFirstField, 0)
            End If

            If Not mFeed Is Nothing Then
                If mFeed.Connected Then
                    SyncDisplays() ' this logs after the insert the way evey other edit does
                End If
            End If

            If gfLogState Then gLogger.Write(sText.Length)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "InsertRichTextFile")
        End Try

        ' Outside the Try so the BeginUpdate at the start is always matched, even when the insert
        ' fails.
        mTranscript.EndUpdate()
    End Sub

    ''' <summary>
    ''' Turns each ^^^ marker inside the inserted range into a single coloured space and registers a
    ''' field at that position in the stream. iLength shrinks by two for each marker.
    ''' </summary>
    Private Sub BuildFields(ByVal iStart As Integer, ByRef iLength As Integer, ByRef fHasFields As Boolean, ByRef iFirstField As Integer)
        Try
            'This Sub searches for embedded fields in the document text
            'and where those fields are detected it inserts corrosponding 
            'fields in the audio file which are to be ignored.
            fHasFields = False
            iFirstField = -1

            If Not mfUseStream OrElse Not mStyle.UseDictationCursor Then gLogger.Write("Program would have broken here")
            Dim iPosition As Integer
            With mTranscript
                .SelectText(iStart, 0)

                If Not .FindTextEx("^^^", True, False) Then Exit Sub
                ' Set from the first match after iStart even when that match lies beyond the
                ' range. The loop then does not run, fHasFields stays False, and the caller
                ' ignores the value.
                iFirstField = .SelectionStart
                If iStart > .TextLength OrElse iFirstField < 0 Then Exit Sub
                Do While .SelectionStart < .TextLength AndAlso .SelectionStart < iStart + iLength
                    iPosition = .SelectionStart
                    .SelectionLength = 3
                    If .SelectedText = "^^^" Then
                        fHasFields = True
                        ' Three characters become one. For example, a range of 10 at 50 with ^^^
                        ' at 52 leaves a space at 52 and a length of 8, which keeps the loop bound
                        ' and the caller's length correct.
                        iLength = iLength - 2
                        .SelectedText = " "
                        ' The search resumes from the new one-character field, so each later
                        ' marker is found in turn until FindTextEx fails or the range ends.
                        .SelectionStart = iPosition
                        .SelectionLength = 1
                        .SelectionBackColor = mDisplaySet.ColorField
                        mStream.CreateField(iPosition)
                    End If
                    If Not .FindTextEx("^^^", True, False) Then Exit Do
                Loop
            End With

        Catch ex As Exception
            mStatus.WarningMsg("There was a problem processing the include file for fields.")
            gLogger.WriteException(ex, "JobEditor", "BuildFields")
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing in this class. Forms that override it move the dictation cursor to the first
    ''' inserted field.
    ''' </summary>
    Protected Overridable Sub MoveDictationCursor(ByVal iPosition As Integer)

    End Sub
#End Region
#End Region
End Class
