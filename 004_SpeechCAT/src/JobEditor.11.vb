Imports System.Configuration
Imports System.Configuration.Install
Imports System.IO
Imports InfragisticsWrapper
Imports System.Text
Imports QATrackEnums


Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

    'internet will be secondary
    '===========================================================
    Private Sub Cut()
        ' The stream removal runs before the control's Cut, while SelectionStart, SelectionLength
        ' and SelectedText still describe the text being removed. That way the stream and the
        ' visible text lose the same span.
        Dim tsTranscript As Transcript = Me.mTranscript
        tsTranscript.BeginUpdate()
        Dim iSelectionStart As Integer = tsTranscript.SelectionStart
        Dim iSelectionLength As Integer = tsTranscript.SelectionLength
        If gfLogState Then gLogger.Write("Cut is cutting text with Start: " & iSelectionStart.ToString & ", Length: " & iSelectionLength.ToString)
        Dim sCut As String = tsTranscript.SelectedText
        If mfUseStream Then
            ' A failed removal is only logged. The text is still cut, and mfUseStream stays on.
            If Not Me.mStream.Remove(iSelectionStart, iSelectionLength, Not mfTypingCorrection, False, sCut) Then
                gLogger.Write("Error: Remove failed for: " & iSelectionStart.ToString & ", " & iSelectionLength.ToString & "'" & sCut.ToString & "'")
            End If
        End If
        tsTranscript.Cut()
        tsTranscript.EndUpdate()
        tsTranscript = Nothing
    End Sub
    ''' <summary>
    ''' Replaces any selection with clipboard text and keeps the utterance stream and any connected
    ''' live feed in step. The selection is first deleted from the stream, feed and control. The
    ''' clipboard is then read as plain text through txtPaste and inserted at the old selection
    ''' start.
    ''' </summary>
    Private Sub Paste()
        'Canhave issues with pasting during drawing because a paste will invalidate the iLine and iChar arrays
        If Me.mfInDrawWordArray Then
            gLogger.Write("blocking paste.")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Me.mTranscript.BeginUpdate()
        Try
            Dim tsTranscript As Transcript = Me.mTranscript
            Dim iSelectionStart As Integer = tsTranscript.SelectionStart
            If tsTranscript.SelectionLength > 0 Then
                ' The selection length is held as a string here and converted back with CInt for
                ' the stream and feed calls. For example, a 12-character selection becomes "12"
                ' and then 12 again.
                Dim sSelectionLength As String = tsTranscript.SelectionLength
                Dim sSelectedText As String = tsTranscript.SelectedText
                If mfUseStream Then
                    If Not Me.mStream.Remove(iSelectionStart, CInt(sSelectionLength), Not mfTypingCorrection, False, sSelectedText) Then
                        gLogger.Write("Error: Remove failed for: " & iSelectionStart.ToString & ", " & sSelectionLength.ToString & "'" & sSelectedText.ToString & "'")
                    ElseIf Not Me.mFeed Is Nothing Then
                        If Me.mFeed.Connected Then Me.mFeed.SendModifyText("", False, iSelectionStart, CInt(sSelectionLength))
                    End If
                End If
                tsTranscript.SelectedText = ""
            End If
            ' The caret is reset to the original start so the pasted text lands where the
            ' selection began.
            tsTranscript.SelectionLength = 0
            tsTranscript.SelectionStart = iSelectionStart
            Me.txtPaste.Text = ""
            ' Pasting into a plain TextBox keeps only the clipboard's text. txtTemp then takes it
            ' in the editor's font before it is inserted.
            Me.txtPaste.Paste()
            Me.txtTemp.ResetContents()
            Me.txtTemp.Font = txtWords.Font
            Me.txtTemp.Text = Me.txtPaste.Text
            ' Text is inserted only when mTempRTF reports a length above zero. Otherwise the paste
            ' only deletes the old selection.
            If Me.mTempRTF.TextLength > 0 Then
                tsTranscript.SelectedText = Me.txtTemp.Text
                If mfUseStream Then
                    Dim eState As UtteranceStreamLib.state_t
                    Dim colorFore As Color
                    ' Typing-correction mode marks the inserted text as a correction and gives it
                    ' the correction colour. Otherwise it is keyboard input with the keyboard
                    ' colour.
                    If Me.mfTypingCorrection Then
                        eState = UtteranceStreamLib.state_t.INSERT_CORRECTION
                        colorFore = Me.mDisplaySet.ColorCorrection
                    Else
                        eState = UtteranceStreamLib.state_t.INSERT_TYPE
                        colorFore = Me.mDisplaySet.ColorKeyboard
                    End If
                    tsTranscript.SelectionForeColor = colorFore

                    ' The stream gets the same text at the same start the control just received.
                    ' If that fails, streaming is switched off for this editor and the job instead
                    ' of letting the two drift apart.
                    If Not Me.mStream.Modify(Me.txtTemp.Text, "", False, 0, iSelectionStart, eState, False, False) Then
                        gLogger.Write("Stream Modify failed at Paste")
                        gLogger.WriteForJob(mJob, "ERROR: Modify (paste) failed at " & iSelectionStart.ToString & " for text: " & Me.txtPaste.Text & ".", True)
                        mfUseStream = False
                        mJob.UseStream = False
                    ElseIf Not Me.mFeed Is Nothing Then
                        ' A successful stream insert is sent to the feed as a modify with zero
                        ' removed length at the paste position.
                        If Me.mFeed.Connected Then Me.mFeed.SendModifyText(Me.txtTemp.Text, False, iSelectionStart, 0)
                    End If
                    Me.txtTemp.ResetContents()
                End If
            End If

            tsTranscript = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Paste")
        End Try

        ' Scrolling and EndUpdate run after the Try, so the update block always closes even when
        ' the paste throws.
        mTranscript.ScrollToCursor()

        mTranscript.EndUpdate()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes the page/line and absolute-line status panels from the caret position. It also
    ''' turns off the stream's reuse of the last deleted utterance once the caret leaves the
    ''' deletion point. Every path returns False.
    ''' </summary>
    Protected Overridable Function SetLineNumbers() As Boolean

        Dim iCurrentLine As Integer
        Dim iPage As Integer
        Dim iLine As Integer
        Try
            Dim ts As Transcript = mTranscript
            ' Only a change of start clears UseLastDeletedUtterance. A change in selection length
            ' alone just updates the stored length.
            If ts.SelectionStart <> miForDeletionSelStart OrElse ts.SelectionLength <> miForDeletionSelLength Then
                If miForDeletionSelStart <> ts.SelectionStart Then
                    miForDeletionSelStart = ts.SelectionStart
                    mStream.UseLastDeletedUtterance = False
                End If
                miForDeletionSelLength = ts.SelectionLength
            End If
            ' The caret's absolute line, computed with the measured lines per page. The status
            ' text is rebuilt only when this differs from the last value.
            Dim line As Integer = ts.Line(miLinesPerPage)
            If line = miLastLineNumber Then Return False
            miLastLineNumber = line

            If txtWords.ViewMode = TXTextControl.ViewMode.PageView Then
                ' "/" is floating division here, so Ceiling counts a partial last page. For
                ' example, 130 lines at 50 per page gives 2.6, which rounds up to 3 pages. With
                ' zero lines per page the conversion fails, and the Catch logs it.
                Dim pages As Integer = Math.Ceiling(txtWords.Lines.Count / miLinesPerPage)
                Me.Status.Panels("PageLine").Text = "Pg " & ts.PageNumber.ToString & " of " & pages.ToString & ", Ln " & ts.PageLineNumber.ToString
            Else
                ' Outside page view, Utils.PageAndLineCalculation splits the absolute line into
                ' page and line-on-page. In page view the transcript's own page numbering is used.
                Utils.PageAndLineCalculation(line, miLinesPerPage, iLine, iPage)
                Dim pages As Integer = Math.Ceiling(txtWords.Lines.Count / miLinesPerPage)
                Me.Status.Panels("PageLine").Text = "Pg " & iPage.ToString & " of " & pages.ToString & ", Ln " & iLine.ToString
            End If
            Me.Status.Panels("AbsoluteLine").Text = ts.Line(miLinesPerPage).ToString
            ts = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetLineNumbers")
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Switches the transcript to time stamps and shows the line-number panel and its splitter at
    ''' the saved split position.
    ''' </summary>
    Private Sub UseTimeStamps()
        Try
            Me.mTranscript.TimeStamps = True
            Me.splitLineNumbersAndText.Visible = True
            Me.pnlLineNumbers.Visible = True
            Me.splitLineNumbersAndText.SplitPosition = gOptions.splitLineNumbersAndText
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "UseTimeStamps")
        End Try

    End Sub
    ''' <summary>
    ''' Hides the line-number panel and splitter. The toolbar button for showing them is offered
    ''' only if line numbers or style time stamps are on. The speakers/untranslates toggle is set
    ''' from the global option.
    ''' </summary>
    Private Sub ShowHideSpeakersAndLineNumbers()
        Try
            Me.pnlLineNumbers.Visible = False
            Me.splitLineNumbersAndText.Visible = False
            If Me.UltraToolbarsManager.Tools.Exists("Show / Hide Line Numbers") Then
                Me.UltraToolbarsManager.Tools.Item("Show / Hide Line Numbers").SharedProps.Visible = (gOptions.UseLineNumbers OrElse mStyle.UseTimeStamps)
            End If
            CType(Me.UltraToolbarsManager.Tools.Item("Show / Hide Speakers And Untranslates"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = gOptions.HideSpeakersAndUntranslates
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ShowHideSpeakersAndLineNumbers")
        End Try
    End Sub
    ''' <summary>
    ''' Measures how many lines fit on a page under the display set. It fills a hidden text control
    ''' with numbered lines and finds the first line that falls on page 2. Load calls it before
    ''' anything reads miLinesPerPage.
    ''' </summary>
    Private Sub SetLinesPerPage()
        Try
            ' The control is made visible so it lays out its pages. It is pushed behind the other
            ' controls so the measuring text stays out of sight, and hidden again at the end.
            txtLinesPerPage.SendToBack()
            txtLinesPerPage.SendToBack()
            txtLinesPerPage.SendToBack()
            txtLinesPerPage.SendToBack()
            txtLinesPerPage.Visible = True
            txtLinesPerPage.SendToBack()
            txtLinesPerPage.SendToBack()
            txtLinesPerPage.SendToBack()
            txtLinesPerPage.SendToBack()
            txtLinesPerPage.SendToBack()
            Dim fs As FontStyle = FontStyle.Regular
            ' The FontStyle flags are distinct bits, so adding them combines them. For example,
            ' Bold plus Underline gives 1 + 4 = 5.
            If mDisplaySet.Bold Then fs += FontStyle.Bold
            If mDisplaySet.Italic Then fs += FontStyle.Italic
            If mDisplaySet.Underline Then fs += FontStyle.Underline
            mTransLinesPerPage.ClearAll()

            ' This builds 302 lines: "Blah0", then 1 to 300, each followed by a line break. That
            ' is more than the scan below needs to reach page 2.
            txtLinesPerPage.Text = "Blah"
            For i As Integer = 0 To 300
                txtLinesPerPage.Text = txtLinesPerPage.Text & i.ToString & vbCrLf
            Next

            mTransLinesPerPage.SelectAll()
            mTransLinesPerPage.PageHeightInches = mDisplaySet.PageSizeHeightInches
            mTransLinesPerPage.PageWidthInches = mDisplaySet.PageSizeWidthInches
            mTransLinesPerPage.LineSpacing = mDisplaySet.LineSpacing
            ' The font size is converted to Single for the Font constructor and measured in
            ' points.
            mTransLinesPerPage.Font = New Font(mDisplaySet.FontName, CType(mDisplaySet.FontSize, Single), fs, GraphicsUnit.Point)
            mTransLinesPerPage.TopMarginInches = mDisplaySet.TopMarginInches
            mTransLinesPerPage.BottomMarginInches = mDisplaySet.BottomMarginInches
            For i1 As Integer = 1 To 299
                If txtLinesPerPage.Lines(i1).Page = 2 Then
                    miLinesPerPage = i1 - 1
                    Exit For
                End If
            Next
            If gfLogState Then gLogger.Write("Lines per page is: " & miLinesPerPage)
            txtLinesPerPage.Visible = False
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetLinesPerPage")
        End Try
    End Sub
    ''' <summary>
    ''' Sets up spell checking, measures lines per page, prepares the formatting printer and
    ''' word-movement state, then backs up, sets brief forms, sets the title and focuses the
    ''' transcript. The two Try blocks let the second half run even if the first throws.
    ''' </summary>
    Private Sub JobEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'set the custom dictionary
            Try
                ' An empty or missing dictionary path is replaced by a new unique file name in the
                ' hard-coded data folder. Both spell checkers then share that user dictionary.
                If gOptions.SpellCheckDictionary.Length = 0 OrElse IO.File.Exists(gOptions.SpellCheckDictionary) = False Then
                    gOptions.SpellCheckDictionary = Utils.UniqueNewFileName(gProduct.PathHardCodedData, "dictionary", Nothing, "", "", "")
                End If
                RapidSpellDialog.UserDictionaryFile = gOptions.SpellCheckDictionary
                RapidSpellAsYouType.UserDictionaryFile = gOptions.SpellCheckDictionary
                RapidSpellAsYouType.CheckAsYouType = gOptions.CheckAsYouType
            Catch ex As Exception
                gLogger.WriteException(ex, "JobEditor", "Load-Dictionary")
                ' If setting up the dictionary throws, the option is still pointed at a fresh
                ' unique file name.
                gOptions.SpellCheckDictionary = Utils.UniqueNewFileName(gProduct.PathHardCodedData, "dictionary", Nothing, "", "", "")
            End Try
            ' Lines per page must be known before the title, backup and any line-number display
            ' are set up.
            Me.SetLinesPerPage()
            If gfLogState Then gLogger.Write("Lines per page is: " & miLinesPerPage.ToString)
            'printer used by the non-transcript text control.
            Me.txtTemp.FormattingPrinter = "Display"    'set the display port formatting printer so we can use FormatRange
            mPrinter = New AsPrinter(Me.txtTemp, Nothing, Nothing, Nothing)

            'set word movement value
            If gOptions.UseWordMovement Then
                ' Word movement cannot be used in page view, so the user is only warned. In other
                ' views the "Cursor Movement" toggle is checked.
                If Me.txtWords.ViewMode = TXTextControl.ViewMode.PageView Then
                    Me.mStatus.WarningMsg("Move by word is not supported in Page View.")
                Else
                    CType(Me.UltraToolbarsManager.Tools.Item("Cursor Movement"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                End If
            Else
                SetWordMovementPanel()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Load1")
        End Try
        Try
            ' The text and stream are backed up at load only when this window runs as a job editor
            ' alone.
            If Me.mfJobEditorOnly Then BackupTextAndStream(False)

            SetBriefFormsOn()
            SetTitle()
            mTranscript.SetFocus()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Load")
            mStatus.WarningMsg("There was a problem loading this window.")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the "Brief Forms" toggle from the global option when the tool exists. Failures are
    ''' logged and shown as a warning.
    ''' </summary>
    Private Sub SetBriefFormsOn()
        Try
            Dim tool As Infragistics.Win.UltraWinToolbars.ToolBase = Me.UltraToolbarsManager.Tools("Brief Forms")
            If Not tool Is Nothing Then
                Dim bTool As Infragistics.Win.UltraWinToolbars.StateButtonTool = tool
                If Not bTool Is Nothing Then bTool.Checked = gOptions.BriefFormsOn
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetBriefFormsOn")
            Me.mStatus.WarningMsg("There was a problem setting brief forms on.")
        End Try
    End Sub
    ''' <summary>
    ''' Connects the live feed when fChecked is True and returns whether it connected. When fChecked
    ''' is False and the feed is connected, it turns captions off, disconnects both feeds, allocates
    ''' fresh senders and returns True. When fChecked is False and the feed is not connected, it
    ''' returns the default False.
    ''' </summary>
    Overridable Function Connect(ByVal fChecked As Boolean) As Boolean
        If fChecked Then
            mStatus.GoodMsg("Checking for Receiver...", "Msg")
            Me.Cursor = Cursors.WaitCursor
            ' A new sender is allocated on every connect attempt. It is chosen by the style's
            ' connection method and uses the music-mode toggle, the serial and comm controls and
            ' the last phone number.
            mFeed = RealTimeFeedSender.Allocate(SafeGetMusicMode(), serialRealtime1, Me, commRealtime, mStyle.ConnectionMethodSender, mStyle.File, msLastPhoneNumber)

            If Me.mStyle.ConnectionMethodSender = "Serial And Internet" Then mFeedAdditional = RealTimeFeedSender.AllocateAdditional(mStyle.File)

            If Not mFeed.Connect Then
                mStatus.ErrorMsg("Not Connected.  " & mFeed.ErrorMsg)
                mfIgnoreReset = True
                If gfLogState Then gLogger.Write("Connection failed.")
            Else
                mfSendCRLF = (Me.mfIsCaseView OrElse Me.mStyle.Viewer = "LiveNote")
                If gfLogState Then gLogger.Write("Connected...Send CRLF " & mfSendCRLF.ToString & ", " & Me.mStyle.Viewer & ".")
                ' For internet links, or serial links with no number to dial, the link counts as
                ' live now and caption output is enabled. A serial link with a phone number only
                ' reports that it is dialing.
                If Not mFeed.IsSerial OrElse msLastPhoneNumber.Length = 0 Then
                    'added EnableCaptionOutput for LiveNote

                    EnableCaptionOutput(True)

                    ' Show internet addresses status, if sender is multiple encoder type
                    Dim connectedMsg As String = "Connected."
                    ' Only a multiple-encoder sender adds its connection counts to the status
                    ' message and the caption status window.
                    Dim senderMultiConnect As RealTimeFeedSenderMultipleEncoder = TryCast(Me.mFeed, RealTimeFeedSenderMultipleEncoder)

                    If (Not Me.mFeed Is Nothing) AndAlso
                       (Not senderMultiConnect Is Nothing) Then
                        ' Get counts of connected and total addresses to add to message
                        connectedMsg = String.Format("{0} {1}",
                            connectedMsg,
                            senderMultiConnect.ConnectionMessage)

                        If (Not mfrmCaptionStatusWindow Is Nothing) AndAlso
                           (Not mfrmCaptionStatusWindow.IsDisposed) Then
                            ' This can be ignored if status window is not running
                            mfrmCaptionStatusWindow.Details = senderMultiConnect.ConnectionMessage
                        End If
                    End If

                    If (Not mfrmCaptionStatusWindow Is Nothing) AndAlso
                            (Not mfrmCaptionStatusWindow.IsDisposed) Then
                        mfrmCaptionStatusWindow.Connected = True
                    End If

                    mStatus.AttentionMsg(connectedMsg)

                Else
                    mStatus.GoodMsg("Com Port " & mStyle.CommPortSender.ToString & " is Open...Dialing " & msLastPhoneNumber, "Msg")
                End If
                ' The secondary feed connects only after the primary succeeds.
                If Not mFeedAdditional Is Nothing Then mFeedAdditional.Connect()

            End If
            Me.Cursor = Cursors.Default
            ' This result can differ from the earlier Connect call's result, for example while a
            ' dial is still in progress.
            Return mFeed.Connected
        ElseIf mFeed.Connected Then
            ' The encoder is taken out of caption mode and put back into pass-through (mic off)
            ' before the link is broken.
            EnableCaptionOutput(False)
            TurnOffCaptionOutput()
            CaptionsPassThrough(True)

            mFeed.ConnectionBroken(0)

            Try
                ' When the style asks for a hard disconnect, this sequence is sent before the link
                ' closes. A failure here is logged and the disconnect continues.
                If mStyle.HardDisconnect Then mFeed.Send(ChrW(1).ToString & "R", -1)
            Catch ex As Exception
                gLogger.WriteException(ex, "JobEditor", "Connect - Hard Disconnect")
            End Try
            mFeed.Disconnect()
            ' A fresh sender without a phone number replaces the old one, so mFeed is never left
            ' as a disconnected object with old state.
            mFeed = RealTimeFeedSender.Allocate(SafeGetMusicMode(), serialRealtime1, Me, commRealtime, mStyle.ConnectionMethodSender, mStyle.File, Nothing)
            mStatus.Reset()
            If Not mFeedAdditional Is Nothing Then
                mFeedAdditional.ConnectionBroken(0)
                mFeedAdditional.Disconnect()
                mFeedAdditional = RealTimeFeedSender.AllocateAdditional(mStyle.File)
            End If

            ' Reset status window
            If (Not mfrmCaptionStatusWindow Is Nothing) AndAlso
                    (Not mfrmCaptionStatusWindow.IsDisposed) Then
                mfrmCaptionStatusWindow.Connected = False
            End If

            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns the "Music Mode" toggle's checked state. It returns the Boolean default, False, when
    ''' the tool is missing or reading it throws.
    ''' </summary>
    Protected Function SafeGetMusicMode() As Boolean
        Try
            With Me.UltraToolbarsManager
                If .Tools.Exists("Music Mode") Then
                    Return CType(.Tools.Item("Music Mode"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
                End If
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SafeGetMusicMode")
        End Try
    End Function
    ''' <summary>
    ''' Unchecks the "Caption Output" toolbar toggle when it exists.
    ''' </summary>
    Private Sub TurnOffCaptionOutput()
        Try
            With Me.UltraToolbarsManager
                If .Tools.Exists("Caption Output") Then
                    CType(.Tools.Item("Caption Output"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                End If
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "TurnOffCaptionOutput")
        End Try
    End Sub
    ''' <summary>
    ''' Switches a connected caption encoder between pass-through (mic off) and its caption sequence
    ''' (mic on). Returns True only when the feed is connected, the viewer is "Caption Encoder" and
    ''' the send did not throw. Any other viewer sends nothing.
    ''' </summary>
    Protected Function CaptionsPassThrough(ByVal fMicOff As Boolean) As Boolean
        'Added MicOn and MicOff
        'Added check for database collection mode - if in database collection typing, 
        'we have to turn on the caption mode in order to start. To fix this, the passthrough was put 
        ' into effect in dictation and during typing
        'increased timeouts
        '5/27/03 commented out send crlf for passthrough
        Try
            Dim fPassThrough As Boolean = False
            ' Exit Try skips to the final Return False, so a missing or disconnected feed gives
            ' False.
            If Me.mFeed Is Nothing Then Exit Try
            If Not Me.mFeed.Connected Then Exit Try
            If Me.mStyle.Viewer = "Caption Encoder" Then
                fPassThrough = True
                If fMicOff Then
                    mFeed.Send(ChrW(3).ToString, -1)
                Else
                    ' Mic on sends the pass-through code followed by a control sequence and a
                    ' carriage return, then tells the feed the mic is on.
                    mFeed.Send(ChrW(3).ToString & ChrW(1).ToString & "3" & Chr(13).ToString, -1)
                    Me.mFeed.MicIsOn()
                End If
            End If
            Return fPassThrough
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "PassThrough")
        End Try
        Return False
    End Function
    Private Sub ConnectToFile()

    End Sub
    Private Sub SendUnlockCode()
        Try
            ' Does nothing unless a connected feed exists. Otherwise it asks the feed to send its
            ' allow-save code.
            If mFeed Is Nothing OrElse Not Me.mFeed.Connected Then Return
            mFeed.SendAllowSave()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SendUnlockCode")
        End Try

    End Sub
    Private Sub SendTimestamp()

    End Sub
    ''' <summary>
    ''' Sends the whole editor text again over a connected feed. The success message shows only when
    ''' Send returns True.
    ''' </summary>
    Private Sub ResendText()
        Try

            If mFeed Is Nothing OrElse Not mFeed.Connected Then
                Me.mStatus.WarningMsg("The feed is not connected.")
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            If Me.txtWords.Text.Length > 0 Then
                If mFeed.Send(Me.txtWords.Text, -1) Then
                    mStatus.GoodMsg("The text was sent.", "Msg")
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ResendText")
            mStatus.ErrorMsg("There was a problem sending text.")
        End Try
        ' The cursor is reset after the Try, so it is restored whether or not the send throws.
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Seeds the dialog with the display set's last line spacing. On OK, the value is applied to
    ''' the transcript and remembered for next time.
    ''' </summary>
    Private Sub SetLineSpacing()
        Try
            Dim f As New PromptLineSpacing
            f.LineSpacing = mDisplaySet.LastLineSpacing
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                mTranscript.LineSpacing = f.LineSpacing
                mDisplaySet.LastLineSpacing = f.LineSpacing
            End If
            f = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "SetLineSpacing")
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the multi-scopist window. The first call opens it, for internet sender connections
    ''' only. The next call closes it and clears the field.
    ''' </summary>
    Private Sub SendToMultipleSpeechCATScopists()
        If Me.mfrmSendToMultipleSpeechCATScopists Is Nothing Then
            If Me.mStyle.ConnectionMethodSender <> "Internet" Then
                Me.mStatus.WarningMsg("This system is configured to use the Serial Port.  Send To Multiple SpeechCAT Scopists is for use with the Internet only.")
                Return
            End If

            ' The window is told whether this editor is the AutoCAT form.
            Dim fAutoCAT As Boolean = whatForm = FormType.Captioning

            Me.mfrmSendToMultipleSpeechCATScopists = New SendToMultipleSpeechCATScopists(Me.mStyle.File, fAutoCAT)
            Me.mfrmSendToMultipleSpeechCATScopists.Show(Me)
        Else
            Me.mfrmSendToMultipleSpeechCATScopists.Close()
            Me.mfrmSendToMultipleSpeechCATScopists = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Opens the test-sender window for a "SpeechCAT" receiver only. It unchecks the Connect toggle
    ''' first, and the test window is reused while it is open; a closed one is made anew, owned by the
    ''' editor so that it comes up over it.
    ''' </summary>
    Overridable Sub TestConnection()
        Try
            If mStyle.Viewer <> "SpeechCAT" Then
                Me.mStatus.WarningMsg("Test Connection may only be used when the receiver is SpeechCAT")
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            CType(Me.UltraToolbarsManager.Tools.Item("Connect"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            If Me.mfrmTestRealtimeFeedSender Is Nothing OrElse Me.mfrmTestRealtimeFeedSender.IsDisposed Then
                Me.mfrmTestRealtimeFeedSender = New TestRealtimeFeedSender(Me.mStyle.File)
                Me.mfrmTestRealtimeFeedSender.Owner = Me
            End If
            Me.mfrmTestRealtimeFeedSender.Show()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "TestConnection")
        End Try
    End Sub
    ''' <summary>
    ''' Multiple-encoder styles get a modal dialog that edits the style directly. All other styles
    ''' get a new modeless RealtimeSettings window each time.
    ''' </summary>
    Overridable Sub RealtimeSettings()
        Try
            ' If MultipleEncoder output, just show new multiple encoder settings
            ' editing form
            If mStyle.MultipleEncoderOutput Then
                Dim newSettingsForm As New EncodersConnectionDetails()

                newSettingsForm.lblShowHelp.Visible = True ' Show insertion number help
                newSettingsForm.Style = Me.mStyle

                newSettingsForm.ShowDialog(Me)
                newSettingsForm.Dispose()

                ' See if Music Mode toolbar button needs updating
                If (Not mStyle.MultipleEncoderOutput) AndAlso
                   mfIsCaptioning AndAlso
                   (Me.UltraToolbarsManager.Tools.Exists("Music Mode")) Then
                    ' If tool is visible, enable it
                    Me.UltraToolbarsManager.Tools.Item("Music Mode").SharedProps.Visible = True
                    Me.UltraToolbarsManager.Tools.Item("Music Mode").SharedProps.Enabled = True
                End If
            Else
                Me.Cursor = Cursors.WaitCursor
                Me.mfrmRealtimeSettings = New RealtimeSettings(True, Me.mStyle.File)
                Me.Cursor = Cursors.Default
                Me.mfrmRealtimeSettings.Show(Me)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "RealtimeSettings")
        End Try
    End Sub
    Private Sub SaveTiming()

    End Sub

    ''' <summary>
    ''' When the multi-scopist window asks to close, it closes together with the test and settings
    ''' windows. Its toolbar toggle is then unchecked on the additional toolbar if one exists, or on
    ''' the main toolbar otherwise.
    ''' </summary>
    Private Sub mfrmSendToMultipleSpeechCATScopists_CloseMe() Handles mfrmSendToMultipleSpeechCATScopists.CloseMe
        Utils.CloseForm(Me.mfrmSendToMultipleSpeechCATScopists)
        Utils.CloseForm(Me.mfrmTestRealtimeFeedSender)
        Utils.CloseForm(Me.mfrmRealtimeSettings)
        If Not Me.UltraToolbarsManager.Toolbars("AdditionalToolbar") Is Nothing Then
            CType(Me.UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools.Item("Send to Multiple SpeechCAT Scopists"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
        Else
            CType(Me.UltraToolbarsManager.Toolbars("Toolbar").Tools.Item("Send to Multiple SpeechCAT Scopists"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Connects a single scopist address by index for internet sender connections only, creating
    ''' the internet sender on first use. fSuccess and sMsg go back to the window; sMsg is set only
    ''' on failure.
    ''' </summary>
    Private Sub mfrmSendToMultipleSpeechCATScopists_Connect(iIndex As Integer, ByRef fSuccess As Boolean, ByRef sMsg As String) Handles mfrmSendToMultipleSpeechCATScopists.Connect
        If Me.mStyle.ConnectionMethodSender = "Internet" Then
            If Me.mFeed Is Nothing Then
                Me.mFeed = RealTimeFeedSender.Allocate(False, Nothing, Me, commRealtime, Me.mStyle.ConnectionMethodSender, Me.mStyle.File, Nothing)
            End If

            ' DirectCast requires mFeed to be the internet sender type. If it holds another sender
            ' type, the call throws.
            fSuccess = DirectCast(Me.mFeed, RealTimeFeedSenderInternet).Connect(iIndex)
            If Not fSuccess Then
                sMsg = "Not Connected (Address " & iIndex.ToString & "): " & DirectCast(Me.mFeed, RealTimeFeedSenderInternet).ErrorMsg(iIndex)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Drops the one address at iIndex. It is ignored for non-internet connections or when no feed
    ''' exists.
    ''' </summary>
    Private Sub mfrmSendToMultipleSpeechCATScopists_Disconnect(ByVal iIndex As Integer) Handles mfrmSendToMultipleSpeechCATScopists.Disconnect
        Try
            If Me.mStyle.ConnectionMethodSender <> "Internet" Then Exit Sub
            If Me.mFeed Is Nothing Then Exit Sub
            DirectCast(Me.mFeed, RealTimeFeedSenderInternet).DisconnectSingleConnection(iIndex)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "Disconnect")
        End Try
    End Sub
End Class
