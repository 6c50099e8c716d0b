Option Explicit On

Imports System.IO
Imports Infragistics.Win.UltraWinToolbars
Imports Keyoti.RapidSpell

Imports SpeechCAT.TextUtils

Partial Public Class JobEditor
    Inherits Form

#Region " ** Declarations **"

#End Region

    ''' <summary>
    ''' Fills the print copy first and then previews it. Failures inside SetupTempForPrint are
    ''' caught there, so the preview still runs on whatever the copy holds.
    ''' </summary>
    Private Sub PrintPreview()
        Try
            SetupTempForPrint()
            mPrinter.PrintPreview()
            txtTemp.Visible = False
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "PrintPreview")
        End Try
    End Sub

    Private Sub Print()
        Try
            SetupTempForPrint()
            mPrinter.Print()
            txtTemp.Visible = False
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "Print")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the transcript into the print control by saving it to a unique temporary RTF file and
    ''' loading that file back. The printed copy is then independent of the editor, and its colours
    ''' and font can be changed without touching the editor.
    ''' </summary>
    Private Function SetupTempForPrint() As Boolean
        Try
            ' The control is sent to the back both before and after it is made visible, so it
            ' stays beneath the editor while it is shown.
            txtTemp.SendToBack()
            txtTemp.Visible = True
            txtTemp.SendToBack()
            Dim sTempFile As String = Utils.UniqueNewFileName(Main.gProduct.PathTemp, "rtf", Nothing, "", "", "")
            mTranscript.SaveFile(sTempFile)
            ' Clearing before loading keeps content from an earlier print out of this copy.
            mTempRTF.ClearAll()
            mTempRTF.LoadFile(sTempFile)
            ' All text is forced to black, so the colours that mark dictated, typed and corrected
            ' text do not reach the page.
            mTempRTF.SelectAll()
            mTempRTF.SelectionForeColor = Color.Black
            mTempRTF.Font = txtWords.Font
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "Print")
        End Try
    End Function

    ''' <summary>
    ''' Steps the zoom by 10 and keeps it within 100 to 400. For example, zooming in at 400 gives
    ''' 410, which is clamped to 400 with the message "Zoomed in to 400%". Zooming out at 105 gives
    ''' 95, which is set to 100.
    ''' </summary>
    Private Sub ChangeZoomFactor(fUp As Boolean)
        Try
            Dim iCurrent As Integer = txtWords.ZoomFactor
            If fUp Then
                iCurrent += 10
            Else
                iCurrent -= 10
            End If
            If iCurrent >= 100 AndAlso iCurrent <= 400 Then
                txtWords.ZoomFactor = iCurrent
                If fUp Then
                    mStatus.GoodMsg("Zoomed in.", "Msg")
                Else
                    mStatus.GoodMsg("Zoomed out.", "Msg")
                End If
            ElseIf iCurrent < 100 Then
                txtWords.ZoomFactor = 100
                mStatus.GoodMsg("Zoomed out to 100%.", "Msg")
            ElseIf iCurrent > 400 Then
                txtWords.ZoomFactor = 400
                mStatus.GoodMsg("Zoomed in to 400%.", "Msg")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "ChangeZoomFactor")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the selection with the ¶ mark, then calls MoveSelectionStart(True) on the
    ''' transcript.
    ''' </summary>
    Protected Overridable Sub MusicalNote()
        Try
            ReplaceSelection("¶", False, False, Nothing)
            mTranscript.MoveSelectionStart(True)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "MusicalNote")
        End Try
    End Sub

#Region " ** Realtime Feed Events **"

    ''' <summary>
    ''' A direct connection from the feed is shown in the caption status window, if that window is
    ''' open.
    ''' </summary>
    Private Sub mFeed_DirectCommConnection() Handles mFeed.DirectCommConnection
        SetDirectConnection()
    End Sub

    Private Sub mFeed_ErrorMessage(ByVal sText As String) Handles mFeed.ErrorMessage
        Try
            mStatus.WarningMsg(sText)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "mFeed_ErrorMessage")
        End Try
    End Sub

    Private Sub mFeed_MessageWaiting()
        Try
            mStatus.GoodMsg("Waiting on receiving modem...", "Msg")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "mFeed_MessageWaiting")
        End Try
    End Sub

    ''' <summary>
    ''' Warns in the status bar and marks the caption status window disconnected when that window is
    ''' open; a closed window is left alone.
    ''' </summary>
    Private Sub mFeed_ModemDisconnected() Handles mFeed.ModemDisconnected
        mStatus.WarningMsg("Modem Disconnected.")
        If mfrmCaptionStatusWindow Is Nothing OrElse mfrmCaptionStatusWindow.IsDisposed Then
            ' no - do nothing
        Else
            mfrmCaptionStatusWindow.Connected = False
        End If
    End Sub

    ''' <summary>
    ''' Enables the Caption Output tool and reports the connection. The baud rate is shown only when
    ''' it is positive: 9600 gives "Modem Is Connected at 9600 Baud.", while 0 gives the plain
    ''' message and leaves the window's baud rate unchanged.
    ''' </summary>
    Private Sub mFeed_ModemConnected(ByVal iBaudRate As Integer) Handles mFeed.ModemConnected
        Try
            EnableCaptionOutput(True)
            If iBaudRate > 0 Then
                mStatus.AttentionMsg("Modem Is Connected at " & iBaudRate.ToString & " Baud.")
            Else
                mStatus.AttentionMsg("Modem Is Connected.")
            End If
            If mfrmCaptionStatusWindow Is Nothing OrElse mfrmCaptionStatusWindow.IsDisposed Then
                ' no - do nothing
            Else
                If iBaudRate > 0 Then
                    mfrmCaptionStatusWindow.BaudRate = iBaudRate
                End If
                mfrmCaptionStatusWindow.Connected = True
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "ModemConnected")
        End Try
    End Sub

    ''' <summary>
    ''' The tool is looked up with Exists first, so a toolbar without a "Caption Output" tool is
    ''' left alone.
    ''' </summary>
    Protected Sub EnableCaptionOutput(ByVal fEnabled As Boolean)
        Try
            With UltraToolbarsManager.Tools
                If .Exists("Caption Output") Then
                    .Item("Caption Output").SharedProps.Enabled = fEnabled
                End If
            End With
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "EnableCaptionOutput")
        End Try
    End Sub

    Private Sub mFeed_StatusEvent(ByVal sText As String) Handles mFeed.StatusEvent
        Try
            mStatus.GoodMsg(sText, "Msg")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "StatusEvent")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Prompts with the current scroll location as "X,Y" and applies the entry. For example,
    ''' "120,480" scrolls to X 120, Y 480. An entry without a comma fails on the second part; the
    ''' exception is logged and the scroll position is left unchanged.
    ''' </summary>
    Private Sub InputScrollPosition()
        Try
            Dim iX As Integer
            Dim iY As Integer
            Dim sText As String = txtWords.ScrollLocation.X.ToString & "," & txtWords.ScrollLocation.Y.ToString
            Dim dlg As New PromptText(sText, "Scroll Position", "", True, "", "Scroll")
            dlg.ShowDialog(Me)
            Dim saParts() As String = dlg.LastNewText.Split(","c)
            iX = Utils.SafeCInt(saParts(0))
            iY = Utils.SafeCInt(saParts(1))
            txtWords.ScrollLocation = New Point(iX, iY)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "InputScrollPosition")
        End Try
    End Sub

    ''' <summary>
    ''' The as-you-type checker and the spell dialog both route to SpellCheckWordChanged, so a fix
    ''' made either way updates the stream in the same manner.
    ''' </summary>
    Private Sub RapidSpellAsYouType_WordChanged(ByVal sender As Object, ByVal e As [Event].WordChangedEventArgs) Handles RapidSpellAsYouType.WordChanged
        Try
            SpellCheckWordChanged(e)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "RapidSpellAsYouType_WordChanged")
        End Try
    End Sub

    Private Sub RapidSpellDialog_WordChanged(ByVal sender As Object, ByVal e As [Event].WordChangedEventArgs) Handles RapidSpellDialog.WordChanged
        Try
            SpellCheckWordChanged(e)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "RapidSpellAsYouType_WordChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors a spell-check fix into the utterance stream and the transcript colours. It removes
    ''' the bad word from the stream, inserts the replacement at the same position with a typed or
    ''' correction state, and recolours the replacement. For example, "teh" at 50 replaced by "the"
    ''' removes 3 characters at 50, inserts "the" at 50 and recolours 3 characters from 50.
    ''' </summary>
    Private Sub SpellCheckWordChanged(e As [Event].WordChangedEventArgs)
        Try

            ' Jobs without a stream have no stream to keep in step, so the fix stays in the text
            ' only.
            If Not mfUseStream Then
                Return
            End If

            With e
                Dim iPos As Integer = .BadWord.StartPosition
                ' CRLF is counted as a single CR so the length matches the stream's character
                ' count. For example, "a" & vbCrLf & "b" counts as 3, not 4.
                Dim iLen As Integer = .BadWord.Word.Replace(vbCrLf, vbCr).Length
                mStream.Remove(iPos, iLen, Not mfTypingCorrection, False, Nothing)
                ' "Remove duplicate word" is a marker from the checker, not text to insert. After
                ' the word is removed, the space that now sits at the same position is removed
                ' too, so no double space is left.
                If .Replacement = "Remove duplicate word" Then
                    Dim sChar As String = mStream.GetCharacter(iPos)
                    If sChar = " " Then
                        mStream.Remove(iPos, 1, Not mfTypingCorrection, False, Nothing)
                    End If
                End If
                Dim eState As UtteranceStreamLib.state_t
                ' The dictation colour is only a starting value. Both branches below replace it,
                ' so every fix is coloured as either a correction or keyboard text.
                Dim colorText As Color = mDisplaySet.ColorDictation
                If mfTypingCorrection Then
                    eState = UtteranceStreamLib.state_t.ST_CORR
                    colorText = mDisplaySet.ColorCorrection
                Else
                    eState = UtteranceStreamLib.state_t.ST_TYPED
                    colorText = mDisplaySet.ColorKeyboard
                End If
                If Not .Replacement = "Remove duplicate word" Then
                    ' A failed Modify is logged, but the recolouring below still runs.
                    If Not mStream.Modify(.Replacement, "", False, 0, iPos, eState, False, False) Then
                        Main.gLogger.Write("Modify failed at: SpellCheckWordChanged")
                    End If
                    mTranscript.TextColorChange(True, colorText, iPos, .Replacement.Replace(vbCrLf, vbCr).Length)
                End If
            End With

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Editor", "RapidSpellAsYouType_WordChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Sends a backspace character down the realtime feed only while it is connected; otherwise it
    ''' warns instead.
    ''' </summary>
    Private Sub SendBackspace()
        Try
            If mFeed Is Nothing OrElse Not mFeed.Connected Then
                mStatus.WarningMsg("Did not send Backspace.")
            Else
                mFeed.Send(ControlChars.Back, -1)
                mStatus.GoodMsg("Sent Backspace", "Msg")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "SendBackspace")
        End Try
    End Sub

    ''' <summary>
    ''' Reports in the Msg panel whether the transcript's horizontal scrollbar is visible, as Yes or
    ''' No.
    ''' </summary>
    Private Sub ScrollBarVisibility()
        Try
            Dim fHorizontalBar As Boolean
            Dim fVerticalBar As Boolean
            mTranscript.GetScrollbarsVisible(fHorizontalBar, fVerticalBar)
            mStatus.GoodMsg("Horizontal: " & CType(IIf(fHorizontalBar, "Yes", "No"), String), "Msg")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "ScrollBarVisibility")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the Connect button's checked state to Connect. If that returns False, the button is
    ''' unchecked so it does not show a state that did not take effect.
    ''' </summary>
    Private Sub LocalConnect()
        Try
            ' Connect
            If Not [Connect](CType(UltraToolbarsManager.Tools("Connect"), StateButtonTool).Checked) Then
                CType(UltraToolbarsManager.Tools("Connect"), StateButtonTool).Checked = False
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "LocalConnect")
        End Try
    End Sub

    ''' <summary>
    ''' A new phone number is refused while the feed is connected. Otherwise it is stored, pushed to
    ''' the caption status window and reported.
    ''' </summary>
    Private Sub mfrmPhoneBook_PhoneNumberChanged(ByVal sPhoneNumber As String, ByVal sDescription As String) Handles mfrmPhoneBook.PhoneNumberChanged
        Try
            If Not mFeed Is Nothing AndAlso mFeed.Connected Then
                mStatus.WarningMsg("To change the phone number, please make sure that Connect is not currently highlighted.")
                Return
            End If
            msLastPhoneNumber = sPhoneNumber
            msLastDescription = sDescription
            UpdateCaptionPhoneNumber()
            mStatus.GoodMsg("Phone Number is now " & msLastPhoneNumber, "Msg")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "PhoneNumberChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same rule as a phone number change: nothing is cleared while connected, and
    ''' otherwise both the number and its description are emptied and pushed to the window.
    ''' </summary>
    Private Sub ClearPhoneNumber()
        Try
            If Not mFeed Is Nothing AndAlso mFeed.Connected Then
                mStatus.WarningMsg("To clear the phone number, please make sure that Connect is not currently highlighted.")
                Return
            End If
            msLastPhoneNumber = ""
            msLastDescription = ""
            UpdateCaptionPhoneNumber()
            mStatus.GoodMsg("Phone Number cleared.", "Msg")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "PhoneNumberChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the job's word list file to the desktop under a fresh unique name. If the file is
    ''' missing, nothing is copied and a warning shows the path.
    ''' </summary>
    Private Sub CopyAWLToDesktop()
        Try
            If Not IO.File.Exists(mJob.ASWordListFile) Then
                mStatus.WarningMsg("File Not Found: " & mJob.ASWordListFile)
                Return
            End If
            Dim sNewFile As String = Utils.UniqueNewFileName(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "AWL", Nothing, "", "", "Word List ")
            IO.File.Copy(mJob.ASWordListFile, sNewFile, True)
            mStatus.AttentionMsg("Copied To Desktop: " & Path.GetFileName(sNewFile))
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "CopyAWLToDesktop")
        End Try
    End Sub

    ''' <summary>
    ''' When the caption status window is closed, nothing is sent to it. The stored number and
    ''' description are kept and copied the next time this runs with the window open.
    ''' </summary>
    Private Sub UpdateCaptionPhoneNumber()
        Try
            If mfrmCaptionStatusWindow Is Nothing OrElse mfrmCaptionStatusWindow.IsDisposed Then
                ' do nothing
            Else
                mfrmCaptionStatusWindow.PhoneNumber = msLastPhoneNumber
                mfrmCaptionStatusWindow.Description = msLastDescription
                SetStatusConnectionInfo()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "UpdateCaptionPhoneNumber")
        End Try
    End Sub

    Private Sub SetDirectConnection()
        Try
            If Not mfrmCaptionStatusWindow Is Nothing AndAlso Not mfrmCaptionStatusWindow.IsDisposed Then
                mfrmCaptionStatusWindow.ShowDirectConnection()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "SetDirectConnection")
        End Try
    End Sub

    ''' <summary>
    ''' Describes the sender connection in the caption status window.
    ''' </summary>
    Protected Sub SetStatusConnectionInfo()
        Try
            If mfrmCaptionStatusWindow Is Nothing OrElse mfrmCaptionStatusWindow.IsDisposed Then
                ' do nothing
            Else
                ' With multiple encoder output, the style's own Viewer is overwritten with
                ' "Caption Encoder", so later reads of mStyle.Viewer see that value too.
                If mStyle.MultipleEncoderOutput Then
                    mStyle.Viewer = "Caption Encoder"
                    mfrmCaptionStatusWindow.Viewer = mStyle.Viewer
                    mfrmCaptionStatusWindow.SetMultipleEncoderConnection()
                Else
                    mfrmCaptionStatusWindow.Viewer = mStyle.Viewer
                    ' The connection method picks the details shown. Internet uses the first
                    ' receiver address and port (index 0), and any value other than Serial,
                    ' Internet or File is shown as a wrong connection.
                    Select Case mStyle.ConnectionMethodSender
                        Case "Serial"
                            mfrmCaptionStatusWindow.SetSerialConnection(mStyle.CommPortSender, mStyle.LineSpeedSender, mStyle.ParitySender, mStyle.DataBitSender, mStyle.StopBitSender, mStyle.HandShakingSender)
                        Case "Internet"
                            mfrmCaptionStatusWindow.SetInternetConnection(mStyle.ReceiversIPAddress(0), mStyle.ReceiversIPPort(0))
                        Case "File"
                            mfrmCaptionStatusWindow.SetFileConnection(mStyle.RealtimeFile)
                        Case Else
                            mfrmCaptionStatusWindow.SetWrongConnection()
                    End Select
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "SetStatusConnectionInfo")
        End Try
    End Sub

    ''' <summary>
    ''' An erase is sent only when the feed is connected and the style's viewer is "SpeechCAT"; each
    ''' failed condition gives its own warning.
    ''' </summary>
    Private Sub EraseSpeechCATViewer()
        Try
            If mFeed Is Nothing OrElse Not mFeed.Connected Then
                mStatus.WarningMsg("You can only erase the viewer when you are connected.")
                Return
            End If
            If mStyle.Viewer <> "SpeechCAT" Then
                mStatus.WarningMsg("To clear the viewer, you must be using the SpeechCAT Viewer.")
                Return
            End If
            If TypeOf mFeed Is RealTimeFeedSender Then
                mFeed.SendEraseViewer()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "EraseSpeechCATViewer")
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, with No as the default button, then builds indexes from the
    ''' transcript, job and stream through IndexBuilder.
    ''' </summary>
    Private Sub CreateIndexes()
        Try
            If MsgBox("Are you sure you want to create indexes now?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "Create Indexes, Are You Sure?") = MsgBoxResult.No Then
                Return
            End If
            Dim ci As New IndexBuilder(mTranscript, mJob, mStream)
            ci.Create()
            mStatus.GoodMsg("Done creating indexes.", "Msg")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "CreateIndexes")
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then refuses jobs without a stream. Otherwise it asks the stream to
    ''' update its indexes.
    ''' </summary>
    Private Sub RrefreshIndexes()
        Try
            If MsgBox("Are you sure you want to refresh indexes now?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "Create Indexes, Are You Sure?") = MsgBoxResult.No Then
                Return
            End If
            If Not mfUseStream Then
                mStatus.GoodMsg("This job can not store index information.", "Msg")
                Return
            End If
            mStream.UpdateIndexes()
            mStatus.GoodMsg("Done updating indexes.", "Msg")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "RefreshIndexes")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the given span of the transcript with the page number as text. For example,
    ''' position 200, length 2 and page 7 replaces those two characters with "7".
    ''' </summary>
    Private Sub mStream_UpdatePageNumber(iPosition As Integer, iLength As Integer, iPage As Integer) Handles mStream.UpdatePageNumber
        Try
            mTranscript.SelectText(iPosition, iLength)
            mTranscript.SelectedText = iPage.ToString
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "UpdatePageNumber")
        End Try
    End Sub

    ''' <summary>
    ''' The first index page changes only when the dialog returns OK, and the entry is converted
    ''' with Utils.SafeCInt.
    ''' </summary>
    Private Sub SetFirstPageForIndexes()
        Try
            Dim dlg As New PromptText(mJob.IndexFirstPage.ToString, "First Page For Indexes", "", True, "What page should be considered as Page 1?", "Set")
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                mJob.IndexFirstPage = Utils.SafeCInt(dlg.LastNewText)
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "SetFirstPageForIndexes")
        End Try
    End Sub

    ''' <summary>
    ''' With a selection, the selection is deleted. Otherwise the code walks back from the caret
    ''' past whitespace or missing characters and calls DeleteWord from there. For example, if the
    ''' caret is at 12, characters 12 and 11 are whitespace and 10 is a letter, the loop stops at 10
    ''' and the selection start becomes 9. The walk stops at 1 or below, and any stop below 1 puts
    ''' the selection start at 0.
    ''' </summary>
    Private Sub DeleteWordBackSpace()
        Try
            If mTranscript.SelectedText.Length > 0 Then
                ReplaceSelection("", False, False, Nothing)
            Else
                Dim i As Integer = mTranscript.SelectionStart
                Do Until i <= 1 OrElse (txtWords.TextChars(i) IsNot Nothing AndAlso Not TextUtils.IsWhiteSpace(txtWords.TextChars(i).Char.ToString))
                    i -= 1
                Loop
                If i >= 1 Then
                    mTranscript.SelectionStart = i - 1
                Else
                    mTranscript.SelectionStart = 0
                End If
                DeleteWord()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "DeleteWordBackSpace")
        End Try
    End Sub

    ''' <summary>
    ''' Reuses the open rules window, or creates and shows a new one if it is missing or closed. The
    ''' window is then cleared and its left-hand side is filled with the selected text.
    ''' </summary>
    Private Sub AddRealtimeRules()
        Try
            If mfrmAddRealtimeRules Is Nothing OrElse mfrmAddRealtimeRules.IsDisposed Then
                mfrmAddRealtimeRules = New AddRealtimeRules(mJob, Options.View.All, Me, True, Nothing, True)
                mfrmAddRealtimeRules.Show(Me)
            End If
            mfrmAddRealtimeRules.ClearForAdd()
            mfrmAddRealtimeRules.LHS = mTranscript.SelectedText()
            mfrmAddRealtimeRules.BringToFront()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "AddRealtimeRules")
        End Try
    End Sub

    ''' <summary>
    ''' Lists the active rule sets in the Rules panel. The panel is hidden when there are no
    ''' translations or no user folders. "Main" comes first when the default rules are loaded,
    ''' followed by each folder that gTranslations reports as active. For example, with default
    ''' rules and active folders A and B the panel shows "Main, A, B". With no active sets it is
    ''' visible but empty.
    ''' </summary>
    Protected Sub ShowSelectedRealtimeRules()
        'show current Realtime rules
        Try

            If gTranslations Is Nothing Then
                Status.Panels("Rules").Visible = False
                Return
            End If

            Dim sa() As String = gTranslations.UserDefinedFolders()
            If sa Is Nothing Then
                Status.Panels("Rules").Visible = False
                Return
            End If
            Status.Panels("Rules").Visible = True
            Dim sColorless As String = ""
            If gOptions.DefaultRulesLoaded Then
                sColorless = "Main"
            End If
            For i As Integer = 0 To sa.GetUpperBound(0)
                Dim sDirName As String = Path.GetFileName(sa(i))
                If gTranslations(sDirName) Then
                    If sColorless.Length > 0 Then
                        sColorless &= ", "
                    End If
                    sColorless &= sDirName
                End If
            Next
            mStatus.ColorlessMsg(sColorless, "Rules")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Dictation", "ShowSelectedRealtimeRules")
        End Try
    End Sub

    Protected Sub ReloadRealtimeRules()
        Try
            If gTranslations Is Nothing Then
                Return
            End If
            Dim eView As Options.View
            If mfIsCART Then
                eView = Options.View.CART
            ElseIf mfIsCaptioning Then
                eView = Options.View.Captioning
            Else
                eView = Options.View.CourtReporting
            End If
            ' After the rules are loaded for the chosen view, the Rules panel is refreshed so it
            ' lists the new active sets.
            gTranslations.Load(mJob, eView)
            ShowSelectedRealtimeRules()
            mStatus.GoodMsg("Reloaded Rules (" & Now.TimeOfDay.ToString & ").", "Msg")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Dictation", "ReloadRealtimeRules")
        End Try
    End Sub

    ''' <summary>
    ''' If the selection still matches the new rule's left-hand side, ignoring case, it is replaced
    ''' with the right-hand side at once. Rules are then reloaded so the new rule applies to later
    ''' text.
    ''' </summary>
    Private Sub mfrmAddRealtimeRules_AddedRealtimeRule(ByVal sLHS As String, ByVal sRHS As String) Handles mfrmAddRealtimeRules.AddedRealtimeRule
        Try
            If StrComp(mTranscript.SelectedText(), sLHS, CompareMethod.Text) = 0 Then
                ReplaceSelection(sRHS, True, False, Nothing)
            End If
            ReloadRealtimeRules()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "mfrmAddRealtimeRules_AddedRealtimeRule")
        End Try
    End Sub

    ' The editor's modal loop, which WndProc keeps.
    Private mLoop As Object
    ''' <summary>
    ''' When the editor is made active again (a prompt has closed), Mono gives the keyboard to its
    ''' outermost splitter, which takes no keys: it goes back to the control that had it, or to the
    ''' nearest control holding that one which can take it (the speaker list, once the edit of its
    ''' cell has ended). And as a dialog shown over the modal editor closes, Mono clears the editor's
    ''' loop and from then on takes the keyboard back from each window that the editor opens
    ''' (Find/Replace, Foot Pedal Setup): the editor keeps its loop. It is put back only while the
    ''' editor is enabled, that is while no dialog is open over it: Mono doesn't enable again the
    ''' window of a form that holds a loop, so a loop put back under a message box that followed a
    ''' prompt left the editor's window disabled, deaf to the mouse, once the box had closed. While the
    ''' loop is cleared, Mono also makes the editor active again when the window that the closing
    ''' dialog hands back to (Feed Settings after Port Test's message) becomes active: once the loop is
    ''' back, that window, the one that was active when the dialog disabled the editor, is made active.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_ACTIVATE As Integer = &H6
        If m.Msg <> WM_ACTIVATE OrElse m.WParam = IntPtr.Zero Then ' all but the editor made active
            MyBase.WndProc(m)
            Return
        End If
        Dim frmBack As Form = Nothing
        Dim oLoopField As Reflection.FieldInfo = GetType(Form).GetField("context", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If oLoopField IsNot Nothing AndAlso Modal AndAlso Enabled Then
            If oLoopField.GetValue(Me) Is Nothing Then
                oLoopField.SetValue(Me, mLoop)
                frmBack = mfrmActiveAtDialog
            Else
                mLoop = oLoopField.GetValue(Me)
            End If
        End If
        Dim lPath As New List(Of Control)
        Dim ctl As Control = Me
        Do While TypeOf ctl Is ContainerControl AndAlso CType(ctl, ContainerControl).ActiveControl IsNot Nothing
            ctl = CType(ctl, ContainerControl).ActiveControl
        Loop
        Do Until ctl Is Nothing OrElse ctl Is Me
            lPath.Add(ctl)
            ctl = ctl.Parent
        Loop
        MyBase.WndProc(m)
        ctl = lPath.FirstOrDefault(Function(x) x.CanSelect)
        If ctl IsNot Nothing AndAlso ContainsFocus AndAlso Not ctl.ContainsFocus Then ctl.Select()
        If frmBack IsNot Nothing AndAlso frmBack IsNot Me AndAlso frmBack.Visible Then frmBack.Activate()
    End Sub

    ' The window that was active when a dialog disabled the editor.
    Private mfrmActiveAtDialog As Form
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        If Not Enabled Then mfrmActiveAtDialog = ActiveForm
        MyBase.OnEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Speaker and untranslated-word edits from either list are forwarded to the seating chart when
    ''' it has been created.
    ''' </summary>
    Private Sub speakerUntransChanged(ByVal fIsSpeaker As Boolean, ByVal iIndex As Integer, ByVal sValue As String) Handles ucUntrans.SpeakerUntransChanged, ucSpeakers.SpeakerUntransChanged
        Try
            If mfrmSeatingChart IsNot Nothing Then
                mfrmSeatingChart.CheckUpdateSeatText(fIsSpeaker, iIndex, sValue)
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "speakerUntransChanged")
        End Try
    End Sub

    Private Sub mfrmSeatingChart_NumberKey(iDigit As Integer) Handles mfrmSeatingChart.NumberKey
        Try
            If mfrmKeyPadInspector Is Nothing Then
            Else
                If mfrmKeyPadInspector.IsDisposed Then
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "mfrmSeatingChart_NumberKey")
        End Try
    End Sub

    ''' <summary>
    ''' Seat numbers from the chart are one-based and the lists are zero-based, so seat 3 writes
    ''' index 2. When both flags are set, the speaker list takes precedence.
    ''' </summary>
    Private Sub mfrmSeatingChart_ChangedText(isSpeaker As Boolean, isUntrans As Boolean, value As String, number As Integer) Handles mfrmSeatingChart.ChangedText
        Try
            If isSpeaker Then
                ucSpeakers.Item(number - 1) = value
                ucSpeakers.Refresh()
            ElseIf isUntrans Then
                ucUntrans(number - 1) = value
                ucUntrans.Refresh()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "ChangedText")
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the current speaker and untranslated lists to the seating chart when it asks for a
    ''' refresh.
    ''' </summary>
    Private Sub mfrmSeatingChart_NeedsRefresh() Handles mfrmSeatingChart.NeedsRefresh
        Try
            mfrmSeatingChart.UpdateSeatText(ucSpeakers, ucUntrans)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobEditor", "NeedsRefresh")
        End Try
    End Sub

End Class
