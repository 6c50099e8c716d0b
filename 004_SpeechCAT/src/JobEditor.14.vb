Imports System.IO
Imports Keyoti.RapidSpell.NET2.Common
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop

Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

    '************************************************************************************************************************************************
    ' Class Variables
    '************************************************************************************************************************************************
    'Change Tracking

    Protected Sub JumpToPlayTimeScope()
        Try
            ' The channel is switched only when the media has at least as many channels as the
            ' bookmark's channel number. The play time is applied either way.
            If MediaControl.ChannelCount >= mJob.BookmarkChannel Then
                MediaControl.Channel = mJob.BookmarkChannel
            End If
            MediaControl.GarrozoTime = mJob.BookmarkPlayTime
        Catch ex As Exception
            ' Failures are only logged, so a bad bookmark leaves playback where it was.
            Main.gLogger.WriteException(ex, "JobEditor", "JumpToPlayTimeScope")
        End Try
    End Sub

    ''' <summary>
    ''' Writes a start code, the text and a stop code at the current selection. It applies bold and
    ''' underline to the text only, then pads to a fixed width. The caller's sText is replaced with
    ''' the full string that was written, so the caller can track what ended up in the document.
    ''' </summary>
    Private Sub DrawMarkerPreservingMargins(ByVal sCodeStart As String, ByVal sCodeStop As String, _
            ByRef sText As String, ByVal sExtraText As String, ByVal fBold As Boolean, _
            ByVal fUnderline As Boolean, ByVal MacroType As MacroType, ByVal iStart As Integer, _
            ByVal iCharacterCount As Integer, ByVal fCapitalize As Boolean)


        Try
            Dim oTrans As Transcript = Me.mTranscript
            Dim sStart As String

            Dim sExtra As String = ""
            Dim iExtraLength As Integer


            ' Questions get a numbered start code; every other marker type has its "#" placeholder
            ' removed.
            If MacroType = MacroType.Question Then
                miQCount += 1
                sStart = sCodeStart.Replace("#", miQCount.ToString)
            Else
                sStart = sCodeStart.Replace("#", "")

                ' Drops the leading two characters of the start code so an answer does not get a
                ' second line break after the one already placed before the question.
                If MacroType = MacroType.Answer AndAlso mfNewLineBeforeQ Then
                    'answer macros follow new line so remove the /r/n at the beginning
                    sStart = Mid(sStart, 3)
                End If
            End If

            'if we are dealing with a captioning transcript
            'remove the beginning crlf that is standard for the start markers
            If mfIsCaptioning Then
                ' In captioning, a leading line break is dropped only when the text before iStart
                ' already ends in one, which avoids an empty line between markers.
                If Strings.Left(sStart, 2) = vbCrLf Then
                    If Strings.Right(Me.GetPreviousText(iStart), 2) = vbCrLf Then
                        sStart = Mid(sStart, 3)
                    End If
                End If
            End If

            ' Bold is switched on before the start code is written and again after, so both the
            ' start code and the text that follows take the bold setting.
            If fBold = True Then oTrans.FontBold = True
            If gfLogState Then gLogger.Write("Pre Updated Text: " & oTrans.SelectedText)

            oTrans.SelectedText = sStart     'Update the start marker
            If fBold Then oTrans.FontBold = True
            If fUnderline Then oTrans.FontUnderline = True

            'Draw in the selected text (we do this after bolding and underlining to let it take on the properties of sStart)
            If fCapitalize Then sText = sText.ToUpper
            ' Written after the font flags are set, so the text inherits bold and underline from
            ' the start marker.
            oTrans.SelectedText = sText

            'hanging indent styles by default
            SetMargins(MacroType)

            ' The flags are switched off before the stop code, so the stop code and the padding
            ' are written plain.
            If fBold Then oTrans.FontBold = False
            If fUnderline Then oTrans.FontUnderline = False

            'add extra text if any
            iExtraLength = iCharacterCount - sText.Length() - sCodeStart.Length - sCodeStop.Length + 2

            ' The pad length is the target width minus the lengths of the text and of both codes,
            ' plus 2. It uses the length of sCodeStart before "#" was replaced. Example: a width
            ' of 20, text of 5, a start code of 4 and a stop code of 3 give 20-5-4-3+2 = 10
            ' spaces. A zero or negative result adds no padding.
            If iExtraLength > 0 Then
                sExtra = Space(iExtraLength)
            End If
            oTrans.SelectedText = sCodeStop & sExtra & sExtraText
            If gfLogState Then gLogger.Write("After Update: " & oTrans.SelectedText)

            'Reset back to incoming text
            sText = sStart & sText & sCodeStop & sExtra & sExtraText
            oTrans = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "DrawMarkerPreservingMargins")
        End Try
    End Sub


    ''' <summary>
    ''' Appends either the selected text or, when nothing is selected, the word under the caret to
    ''' the product vocabulary file.
    ''' </summary>
    Private Sub AddToVocabularyFile()
        Try
            Dim sText As String
            'Get the selection or word under the cursor
            If mTranscript.SelectionLength = 0 Then
                ' With no selection, the caret is saved, the word is selected and read, and the
                ' caret is restored. All of this runs between BeginUpdate and EndUpdate, so the
                ' user sees no change of selection.
                Me.mTranscript.BeginUpdate()
                mTranscript.SaveSelection(-1)
                mTranscript.SelectWord(True, False)
                sText = mTranscript.SelectedText
                mTranscript.RestoreSelection(-1)
                mTranscript.EndUpdate()
            Else
                sText = mTranscript.SelectedText
            End If

            ' Trimming removes the trailing space that a word selection can include. An empty
            ' result is not written.
            sText = sText.Trim
            If sText.Length = 0 Then
                mStatus.WarningMsg("There is nothing selected to add to the vocabulary.")
                Exit Sub
            End If

            'Add to vocabulary file
            Utils.AppendToTextFile(sText, gProduct.PathVocabulary)

            mStatus.GoodMsg("'" & sText & "' was added to " & gProduct.PathVocabulary, "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "AddToVocabularyFile")
        End Try
    End Sub

    Private Sub txtWords_InputPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWords.InputPositionChanged
        SetLineNumbers()
    End Sub
    ''' <summary>
    ''' The queue's first element is the oldest key, so this matches Down, Down, Up in that order
    ''' (Keys values 40 and 38). If fewer than three keys are queued, ElementAtOrDefault yields
    ''' Nothing and there is no match.
    ''' </summary>
    Private Function IsDownDownUpQueued() As Boolean
        Try
            Return KeyList.Cast(Of Object)().ElementAtOrDefault(0) = "40" AndAlso KeyList.Cast(Of Object)().ElementAtOrDefault(1) = "40" AndAlso KeyList.Cast(Of Object)().ElementAtOrDefault(2) = "38"
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "IsDownDownUpQueued")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Matches three Shift key values (Keys.ShiftKey is 16) in a row.
    ''' </summary>
    Private Function IsShiftShiftShiftQueued() As Boolean
        Try
            Return KeyList.Cast(Of Object)().ElementAtOrDefault(0) = "16" AndAlso KeyList.Cast(Of Object)().ElementAtOrDefault(1) = "16" AndAlso KeyList.Cast(Of Object)().ElementAtOrDefault(2) = "16"
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "IsShiftShiftShiftQueued")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Filters and routes every key down. Keys are blocked while text is being drawn or while an
    ''' earlier key is still in progress. The key is then checked for the Down, Down, Up page-jump
    ''' gesture and handed to KeyStroke, which decides whether the control may act on it.
    ''' </summary>
    Private Sub txtWords_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWords.KeyDown

        mfCtrlDown = e.Control
        mfShiftDown = e.Shift

        If mfInDrawWordArray Then
            gLogger.Write("Text Falling, Blocked Keyboard.")
            ' Both flags are set so that neither KeyDown processing nor the KeyPress that would
            ' follow reaches the control.
            e.SuppressKeyPress = True : e.Handled = True
            Exit Sub
        End If

        If mfInKeyDown = True Then
            e.SuppressKeyPress = True : e.Handled = True
            Exit Sub
        Else
            mfInKeyDown = True
        End If

        ' Each key is queued before the gesture check, so the check always sees the three most
        ' recent keys.
        KeyList.Enqueue(e.KeyValue.ToString())
        If KeyList.Count = 3 Then
            If IsDownDownUpQueued() Then
                ' The queue is cleared on a match so that the same keys cannot trigger a second
                ' jump.
                KeyList.Clear()
                Try

                    ' In draft view, the jump scrolls to the top of the page object indexed by the
                    ' caret's page number. Pages other than the first add a fixed 2400 to that
                    ' top.
                    If txtWords.ViewMode = TXTextControl.ViewMode.Draft Then
                        If txtWords.InputPosition.Page = 1 Then
                            txtWords.ScrollLocation = New Point(txtWords.ScrollLocation.X, txtWords.GetPages()(txtWords.InputPosition.Page).Bounds.Top)
                        Else
                            ' The same page lookup as above, shifted down by the fixed offset.
                            txtWords.ScrollLocation = New Point(txtWords.ScrollLocation.X, txtWords.GetPages()(txtWords.InputPosition.Page).Bounds.Top + 2400)

                        End If

                    Else
                        'calculate approximately what page the desired target location is on
                        'this is sort of displaced by one page, because I believe the line count actually occurs one page previous
                        Dim nPageNum As Double = Math.Floor(txtWords.InputPosition.Line / mTranscript.LinesPerPage)
                        'calculate where that page should be in continuous view mode
                        Dim nOffsetLoc As Double = (nPageNum * mTranscript.LinesPerPage) + 1
                        'account for a bug where you sometimes end up on page zero
                        If nOffsetLoc = 0 Then nOffsetLoc = 0 Else nOffsetLoc += 1
                        If gOptions.LogState Then gLogger.Write("page num: " & nPageNum)
                        If gOptions.LogState Then gLogger.Write("lpp: " & mTranscript.LinesPerPage)
                        If gOptions.LogState Then gLogger.Write("line calc: " & nOffsetLoc)
                        txtWords.ScrollLocation = New Point(0, txtWords.Lines(CInt(nOffsetLoc)).TextBounds.Y)
                    End If
                    ' Moves the caret to the point now at the top of the view, so typing continues
                    ' where the jump landed.
                    txtWords.InputPosition = New TXTextControl.InputPosition(txtWords.ScrollLocation)

                Catch ex As Exception
                    gLogger.WriteException(ex, "JobEditor", "page jump exceptions")
                End Try
            Else
                ' No gesture: the oldest key is dropped, keeping two, so the next key makes three
                ' again.
                KeyList.Dequeue()
            End If

            ' The timer is restarted after every three-key check, whether or not a jump happened.
            pageJumpTimer.Stop()
            pageJumpTimer.Start()
        End If

        Try
            Try
                mfInKeyStroke = True 'Avoids triggering events that may caused by editing code
                ' KeyStroke returns False to veto the key. In that case both Handled and
                ' SuppressKeyPress are set so the control does not act on it.
                Dim fAllow As Boolean = KeyStroke(e)
                mfInKeyStroke = False

                If gfLogState Then gLogger.Write("Allow Key: " & e.KeyValue.ToString & " " & fAllow.ToString)

                If fAllow = False Then
                    If gfLogState Then gLogger.Write("Not allowed")
                    e.Handled = True : e.SuppressKeyPress = True
                Else
                    ' Any key that KeyStroke allows marks the job as changed, including keys that
                    ' do not edit text.
                    mfSomethingChanged = True
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "JobEditor", "KeyDownEvent")
                mStatus.WarningMsg("There was a problem with editing.")
            End Try
        Catch ex As Exception

        End Try

        If gfLogState Then
            Try
                gLogger.Write("Key Down, Position: " & txtWords.Selection.Start.ToString)
            Catch ex As Exception
                gLogger.WriteException(ex, "JobEditor", "txtWords_KeyDown")
            End Try
        End If
        ' Every error inside is caught, so this line always runs and clears the reentrancy guard
        ' for the next key.
        mfInKeyDown = False

    End Sub 'txtWords_KeyDown

    Private Sub txtWords_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWords.KeyPress
        Try
            If gfLogState Then gLogger.Write("Key Press: " & e.KeyChar.ToString & ", Position: " & txtWords.Selection.Start.ToString)
            'added new try block to protect against .net framework 3.5 reimplementation of the txtWords_KeyPress event in JobEditor2.vb.
            'these lines of code force TXTextControl to reject the key press if the codeEdit function canceled it.
            Try
                ' This runs for every key press, so the control never inserts a typed character
                ' itself. Text reaches the document only through code such as the KeyDown path.
                e.KeyChar = ChrW(0)
                e.Handled = True
            Catch ex As Exception
                gLogger.WriteException(ex, "JobEdtior", "txtWords_KeyPress1")
            End Try
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "txtWords_KeyPress2")
        End Try

    End Sub

    Private Sub txtWords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWords.Click
        ' Runs ResolveConflict first, then refreshes the line numbers for the new caret position.
        ResolveConflict()
        SetLineNumbers()

    End Sub

    Private Sub txtWords_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWords.DoubleClick
    End Sub

    ''' <summary>
    ''' Applies the style's hanging indent to the selection. With no selection, it applies to the
    ''' current line, marked with MarkLine, and the caret is restored afterwards.
    ''' </summary>
    Private Sub HangingIndent()
        mTranscript.BeginUpdate()

        ' BeginUpdate and EndUpdate sit outside the Try, so updating is always resumed even if
        ' applying the indent throws.
        Try
            Dim fNoSelection As Boolean = mTranscript.SelectionLength = 0
            If fNoSelection Then
                mTranscript.SaveSelection(-1)
                mTranscript.MarkLine(miLinesPerPage)
            End If
            mTranscript.HangingIndent = mStyle.IndentHanging
            If fNoSelection Then mTranscript.RestoreSelection(-1)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "HangingIndent")
        End Try
        mTranscript.EndUpdate()
    End Sub

    ''' <summary>
    ''' Same save, mark and restore pattern as HangingIndent, applying the style's left indent.
    ''' </summary>
    Private Sub Indent()
        mTranscript.BeginUpdate()

        Try
            Dim fNoSelection As Boolean = mTranscript.SelectionLength = 0
            If fNoSelection Then
                mTranscript.SaveSelection(-1)
                mTranscript.MarkLine(miLinesPerPage)
            End If
            mTranscript.LeftIndent = mStyle.IndentLeft
            If fNoSelection Then mTranscript.RestoreSelection(-1)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Indent")
        End Try
        mTranscript.EndUpdate()
    End Sub

    ''' <summary>
    ''' Same pattern again, assigning mStyle.IndentRight to the transcript's RightIndent property.
    ''' </summary>
    Private Sub RightIndent()
        mTranscript.BeginUpdate()

        Try
            Dim fNoSelection As Boolean = mTranscript.SelectionLength = 0
            If fNoSelection Then
                mTranscript.SaveSelection(-1)
                mTranscript.MarkLine(miLinesPerPage)
            End If
            mTranscript.RightIndent = mStyle.IndentRight
            If fNoSelection Then mTranscript.RestoreSelection(-1)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "IndentRight")
        End Try
        mTranscript.EndUpdate()
    End Sub

    ''' <summary>
    ''' Shows the indent dialog loaded with the current style values. The values are copied back
    ''' only when the dialog returns OK, so Cancel leaves the style unchanged.
    ''' </summary>
    Private Sub SetIndentAmounts()
        Try
            Dim frm As New PromptIndents
            With frm
                .IndentLeft = mStyle.IndentLeft
                .IndentRight = mStyle.IndentRight
                .IndentHanging = mStyle.IndentHanging

                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    mStyle.IndentLeft = .IndentLeft
                    mStyle.IndentRight = .IndentRight
                    mStyle.IndentHanging = .IndentHanging
                End If
            End With
            frm = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetIndentAmounts")
        End Try
    End Sub
    Private Sub SetIndexCaptions()
        Try
            'Set the page indexing turbo button tooltips
            For i As Integer = 1 To 9
                ' Buttons one to nine are looked up by their key "Page n". When the style gives
                ' that list another name, the name is appended to the caption in parentheses.
                Dim sToolCaption = UltraToolbarsManager.Tools("Page " & i.ToString).Key
                ' The style file is reloaded from the job on every pass of the loop, not read from
                ' mStyle.
                Dim sStyle As New Style(mJob.StyleFile)
                Dim sListName As String = sStyle.ListName(i)

                If sToolCaption <> sListName Then
                    With UltraToolbarsManager.Tools("Page " & i.ToString).SharedProps
                        ' The suffix is appended to whatever caption the tool already has when
                        ' this runs.
                        .Caption &= " (" & sStyle.ListName(i) & ")"
                    End With
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetIndexCaptions")
        End Try

    End Sub
    ''' <summary>
    ''' Records the selection as a new entry in index list iListNumber. The entry stores the text,
    ''' line, page and a job-wide item ID, and the selected range in the stream is linked to that
    ''' ID.
    ''' </summary>
    Private Sub AddIndex(ByVal iListNumber As Integer)
        Try
            Dim sListName As String
            sListName = "Index Page " & iListNumber.ToString
            If mStyle.ListName(iListNumber) <> "Page " & iListNumber.ToString Then
                sListName &= " (" & mStyle.ListName(iListNumber) & ")"
            End If

            ' Nothing is recorded without a selection; the user only gets a warning.
            If mTranscript.SelectionLength = 0 Then
                mStatus.WarningMsg("There is nothing selected to add to " & sListName & ".")
                Exit Sub
            End If

            Dim sText As String = mTranscript.SelectedText
            ' Line breaks and tabs become spaces, so each index entry is stored as one line.
            sText = sText.Replace(vbCrLf, " ").Replace(vbTab, " ")

            ' The current IndexCount is the next free slot. Name, line, page and ID are all
            ' written at that same slot before the count is increased at the end.
            mJob.IndexName(iListNumber, mJob.IndexCount(iListNumber)) = sText


            Dim iStart As Integer = mTranscript.SelectionStart
            Dim iLength As Integer = mTranscript.SelectionLength
            Dim iPage As Integer = 0

            ' Draft view reports the page directly. Other views derive the page from the caret's
            ' line and the lines per page.
            Select Case txtWords.ViewMode
                Case TXTextControl.ViewMode.Draft
                    iPage = mTranscript.PageNumber
                Case Else
                    Dim iPageNumber As Integer
                    Dim iLine As Integer = mTranscript.Line(miLinesPerPage)
                    Utils.PageAndLineCalculation(iLine, miLinesPerPage, iPageNumber, iPage)
            End Select

            mJob.IndexLine(iListNumber, mJob.IndexCount(iListNumber)) = mTranscript.Line(miLinesPerPage)
            mJob.IndexPage(iListNumber, mJob.IndexCount(iListNumber)) = iPage
            ' The ID counter belongs to the job and is shared by all lists, so IDs are unique
            ' across lists. It is increased before being stored.
            mJob.LastIndexItemID += 1
            mJob.IndexItemID(iListNumber, mJob.IndexCount(iListNumber)) = mJob.LastIndexItemID
            mJob.IndexCount(iListNumber) += 1

            ' Uses the start and length captured before the page calculation, tying this text
            ' range in the stream to the new ID.
            mStream.AddIndexItem(iStart, iLength, mJob.LastIndexItemID)
            mStatus.GoodMsg("Index '" & sText & "' found on page " & iPage.ToString & " was added to " & sListName & ".", "Msg")

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "AddIndex")
        End Try
    End Sub

    Private Sub ShowIndexPage(ByVal iListNumber As Integer)
        ' Opens the editor for one index list of the job file as a modal dialog.
        Dim frm As New IndexPageEditor(mJob.File, iListNumber)
        frm.ShowDialog(Me)
    End Sub

    Private Sub CreateCharacterDebugFile()

        ' The three debug actions below all refuse to run when the stream is disabled for the job.
        If Not mfUseStream Then
            mStatus.ErrorMsg("Realtime / Scope Voice Correction is disabled for this job.")
            Exit Sub
        End If

        Try
            ' Loads the job's stream file into a separate temporary stream, writing a character
            ' log to a fixed path on the C drive. The log is then opened in Notepad. The live
            ' mStream is not touched.
            Dim streamTemp As New UtteranceStreamLib.UtteranceStream
            streamTemp.Load(mJob.StreamFile, "C:\debug.character.log")
            streamTemp = Nothing
            Utils.ShowInNotepad("C:\debug.character.log", mStatus)
            mStatus.GoodMsg("Created character debug file.", "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "CreateCharacterDebugFile")
            mStatus.ErrorMsg("There was a problem creating the character file.")
        End Try
    End Sub

    Private Sub StreamRelink()

        If Not mfUseStream Then
            mStatus.ErrorMsg("Realtime / Scope Voice Correction is disabled for this job.")
            Exit Sub
        End If

        ' Runs only after an explicit Yes; answering No returns before anything is written.
        If MsgBox("DO NOT USE THIS FUNCTION UNLESS ASKED BY AN BRIRIZO REPRESENTATIVE TO DO SO!  Do you want to continue?", vbExclamation + vbYesNo, "ARE YOU SURE?") = vbNo Then Exit Sub
        Try
            ' Dumps the live stream to a fixed log path. Its only difference from
            ' ShowStreamCharacterOnly is the second argument, True here, and that no log is opened
            ' afterwards.
            mStream.Debug("C:\debug.stream.character.log", True, True)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "RelinkStream")
            mStatus.ErrorMsg("There was a problem attempting the relink.")
        End Try
    End Sub

    Private Sub ShowStreamCharacterOnly()

        If Not mfUseStream Then
            mStatus.ErrorMsg("Realtime / Scope Voice Correction is disabled for this job.")
            Exit Sub
        End If

        Try
            ' The same dump with the second argument set to False; the resulting log is then shown
            ' in Notepad.
            mStream.Debug("C:\debug.stream.character.log", False, True)
            Utils.ShowInNotepad("C:\debug.stream.character.log", mStatus)
            mStatus.GoodMsg("Created character debug file.", "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ShowStreamCharacterOnly")
            mStatus.ErrorMsg("There was a problem showing the character stream.")
        End Try
    End Sub

    Private Sub SaveAsTextFile()
        Try
            Dim sFile As String = Nothing
            ' Browsing starts at the root of the C drive. Saving happens only if a file was
            ' chosen.
            If Utils.BrowseForTextFile(Me, "C:\", "Text File", sFile, False, True) Then
                ' An existing file is overwritten only if the user does not answer No.
                If IO.File.Exists(sFile) AndAlso _
                        MsgBox("This file exists already, would you like to replace it?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Replace Existing File?") = MsgBoxResult.No Then
                    Exit Sub
                End If
                mTranscript.SaveTextFile(sFile)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SaveAsTextFile")
        End Try
    End Sub

    Private Sub MediaControl_ReadyToGo() Handles MediaControl.ReadyToGo
        Try
            gLogger.Write("Setting scope position.")
            ' Restores the last scope position once the media is ready, but only when one was
            ' saved (a position above zero).
            If mJob.LastScopePosition > 0 Then
                ' The channel changes only when the channel count is strictly greater than the
                ' saved channel number.
                If MediaControl.ChannelCount > mJob.LastScopeChannel Then
                    MediaControl.Channel = mJob.LastScopeChannel
                End If
                Dim sTime As String = Nothing
                Dim iTime As Integer = 0
                ' An empty saved time is passed as Nothing, not as an empty string.
                If mJob.LastScopeTime.Length > 0 Then
                    sTime = mJob.LastScopeTime
                End If
                If gfLogState Then
                    If sTime Is Nothing Then
                        gLogger.Write("Setting Playback Time (nothing)")
                    Else
                        gLogger.Write("Setting Playback Time" & sTime)
                    End If
                End If
                SetPlaybackTime(CType(2, MouseButtons), False, sTime, iTime)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ReadyToGo")
        End Try
    End Sub

    Private Sub MediaControl_Status(ByVal sMessage As String) Handles MediaControl.Status
        mStatus.GoodMsg(sMessage, "Msg")
    End Sub

    Private Sub MediaControl_Warning(ByVal sMessage As String) Handles MediaControl.Warning
        mStatus.WarningMsg(sMessage)
    End Sub

    Private Sub txtWords_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWords.KeyUp
        mfCtrlDown = e.Control
        mfShiftDown = e.Shift
        If gfLogState = True Then gLogger.Write("Key UP, position: " & txtWords.Selection.Start.ToString)
        ' Pending line-number refreshes are done once per key release and then the flag is
        ' cleared.
        If mfUpdateLines = True Then
            SetLineNumbers()
            mfUpdateLines = False
        End If

        ' With the microphone off and typing correction on, each key release highlights the
        ' utterance at the caret.
        If mfSREMicOn = False AndAlso mfTypingCorrection Then
            If gfLogState = True Then gLogger.Write("KeyUp calling Highlight Utterance.  Position: " & txtWords.Selection.Start.ToString)
            HighlightUtterance(False, True, False, False, False)
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selection, or the whole current line when nothing is selected. Either way,
    ''' DisallowKey is consulted first and can cancel the delete.
    ''' </summary>
    Private Sub ShiftDelete()
        mTranscript.BeginUpdate()
        Try
            If mTranscript.SelectionLength > 0 Then
                ' Exit Try skips Cut but still reaches EndUpdate below, so screen updates always
                ' resume.
                If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then Exit Try
                Cut()
            Else
                ' MarkLine turns the empty selection into the current line, so the check and the
                ' cut apply to that line.
                mTranscript.MarkLine(miLinesPerPage)
                If DisallowKey(mTranscript.SelectionStart, mTranscript.SelectionLength) Then Exit Try
                Cut()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "KeyStroke")
        End Try
        mTranscript.EndUpdate()
    End Sub
    Private Sub Copy()
        txtWords.Copy()
    End Sub
    Private Sub mFootPedal_PedalAction(ByVal sAction As String) Handles Notes.PedalAction
        ' Pedal actions are ignored while the pedal is only being set up.
        If gFootPedal.SetupOnly Then Exit Sub

        Select Case sAction
            Case "Question"
                mStatus.GoodMsg(sAction, "Msg")
                ' Each Question or Answer press is noted in the Notes window. When the option is
                ' on, the matching macro is also inserted at the end of the transcript. The caret
                ' is saved and restored around the insert, so the user's editing place does not
                ' move.
                Notes.Add(sAction, -1)
                If gOptions.NumericKeypadQAInsertsMacro Then
                    mTranscript.SaveSelection(-1)
                    mTranscript.MoveToEnd()
                    InsertMacro("Question Macro", False)
                    mTranscript.RestoreSelection(-1)
                End If
            Case "Answer"
                mStatus.GoodMsg(sAction, "Msg")
                Notes.Add(sAction, -1)

                If gOptions.NumericKeypadQAInsertsMacro Then
                    mTranscript.SaveSelection(-1)
                    mTranscript.MoveToEnd()
                    InsertMacro("Answer Macro", False)
                    mTranscript.RestoreSelection(-1)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Reapplies settings to both feeds, restores the phone number display where needed, and
    ''' refreshes the connection status.
    ''' </summary>
    Private Sub mfrmRealtimeSettings_RealtimeSettingsChanged() Handles mfrmRealtimeSettings.RealtimeSettingsChanged
        Try
            If Not mFeed Is Nothing Then mFeed.SetOptions()
            If Not mFeedAdditional Is Nothing Then mFeedAdditional.SetOptions()
            'Add Phone Line Info back in if feed not connected.
            If Me.msLastDescription.Length = 0 AndAlso mStyle.PhoneNumber.Length > 0 Then
                If mFeed Is Nothing OrElse mFeed.Connected = False Then
                    Me.msLastPhoneNumber = mStyle.PhoneNumber
                    ' The caption status window is updated only while it exists and has not been
                    ' disposed.
                    If Not mfrmCaptionStatusWindow Is Nothing AndAlso mfrmCaptionStatusWindow.IsDisposed = False Then
                        mfrmCaptionStatusWindow.PhoneNumber = msLastPhoneNumber
                    End If
                End If
            End If
            SetStatusConnectionInfo()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "RealtimeSettingsChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Swaps a selected period for a question mark, or a question mark for a period. The return
    ''' value tells the caller whether a swap was made. Any other selection, including an empty one,
    ''' returns False without changing anything.
    ''' </summary>
    Private Function PeriodToQuestionMarkToPeriod() As Boolean
        If mTranscript.SelectedText = "." Then
            ReplaceSelection("?", False, False, Nothing)
            Return True
        ElseIf mTranscript.SelectedText = "?" Then
            ReplaceSelection(".", False, False, Nothing)
            Return True
        Else
            Return False
        End If
    End Function

End Class 'JobEditor
