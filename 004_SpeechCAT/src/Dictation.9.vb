Option Strict Off
Option Explicit On

Imports System
Imports SpchGateLib
Partial Public Class Dictation
    Inherits JobEditor

    ''' <summary>
    ''' Supplies the recognized text for a time range when the stream asks for it. A nonzero result
    ''' from GetUtterance counts as failure and yields an empty string rather than whatever
    ''' GetUtterance may have left in sText.
    ''' </summary>
    Private Sub mStream_OriginalTextRequest(ByVal iTimeStart As Integer, ByVal iTimeEnd As Integer, ByRef sText As String) Handles mStream.OriginalTextRequest
        Try
            If mSpchGate.GetUtterance(iTimeStart, sText) <> 0 Then
                sText = ""
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "OriginalTextRequest")
            mStatus.ErrorMsg("There was a problem gathering correction data.")
        End Try

    End Sub

    ''' <summary>
    ''' Makes punctuation conditional on mfAddPunctuation. The ByRef arguments pass straight
    ''' through, so changes the base makes to sPreviousWord, sNewPunct or iSelStart reach the caller
    ''' only when the flag is on.
    ''' </summary>
    Protected Overloads Overrides Sub AddPunctAndSetLast(ByRef sPreviousWord As String, ByRef sNewPunct As String, ByRef iSelStart As Integer, ByVal Punct As MacroPunctType)
        Try
            If mfAddPunctuation Then
                MyBase.AddPunctAndSetLast(sPreviousWord, sNewPunct, iSelStart, Punct)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "AddPunctAndSetLast")
            mStatus.ErrorMsg("There was a problem setting punctuation.")
        End Try
    End Sub

    ''' <summary>
    ''' The empty override means a click on a window does nothing here, because the base
    ''' ClickOnWindow is not called.
    ''' </summary>
    Protected Overloads Overrides Sub ClickOnWindow(ByVal frm As Form)

    End Sub

    ''' <summary>
    ''' Checks that Dragon's current DRA and the SpeechGATE session agree by having SessionDebug
    ''' dump both to text files and then comparing their contents.
    ''' </summary>
    Private Sub SessionCheck()
        Try
            If mSpchGate.EngineType = eEngineType.EngineType_DragonNaturallySpeaking Then
                Dim sDRALog As String = DataPathRoot() & "lastdra.txt"
                Dim sListLog As String = DataPathRoot() & "lastlist.txt"
                ' Both logs are deleted first so a file left by an earlier check cannot pass for
                ' fresh output. If SessionDebug fails to write either one, the existence test
                ' below reports that the check could not run.
                SafeDelete(sDRALog)
                SafeDelete(sListLog)
                mSpchGate.SessionDebug()
                If Not System.IO.File.Exists(sDRALog) OrElse Not System.IO.File.Exists(sListLog) Then
                    mStatus.WarningMsg("The SpeechGATE Session could not be checked.")
                Else
                    Dim sDRA As String = TextFileToString(sDRALog)
                    Dim sList As String = TextFileToString(sListLog)
                    ' This is a plain string comparison, so any difference, including whitespace
                    ' or line endings, counts as a mismatch. Both files are then opened in Notepad
                    ' for inspection.
                    If sDRA <> sList Then
                        mStatus.WarningMsg("The DRA no longer matches the SpeechGATE Session!")
                        ShowInNotepad(sDRALog, mStatus)
                        ShowInNotepad(sListLog, mStatus)
                    Else
                        mStatus.AttentionMsg("The SpeechGATE session is OK.")
                    End If
                End If
            Else
                mStatus.AttentionMsg("Session check is for use with Dragon Naturally Speaking only.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SessionCheck")
            mStatus.ErrorMsg("There was a problem running the session check.")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same SessionDebug dump as SessionCheck, but only to display the SpeechGATE list. No
    ''' comparison is made and the engine type is not checked first.
    ''' </summary>
    Private Sub ShowSGText()
        Try
            Dim sDRALog As String = DataPathRoot() & "lastdra.txt"
            Dim sListLog As String = DataPathRoot() & "lastlist.txt"
            SafeDelete(sDRALog)
            SafeDelete(sListLog)
            mSpchGate.SessionDebug()
            ' The DRA log is deleted again after the dump so only the list file remains on disk
            ' and is shown.
            SafeDelete(sDRALog)
            ShowInNotepad(sListLog, mStatus)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SessionCheck")
            mStatus.ErrorMsg("There was a problem showing the SpeechGATE Text.")
        End Try
    End Sub

    ''' <summary>
    ''' Only Dragon is accepted. This opens the topic dialog with the add-topic command and no
    ''' specific topic, and exceptions are logged without a status message.
    ''' </summary>
    Private Sub AddWordsFromDocuments()
        Try
            If mSpchGate.EngineType <> eEngineType.EngineType_DragonNaturallySpeaking Then
                mStatus.ErrorMsg("To uses this option, the engine must be Dragon Naturally Speaking.")
                Exit Sub
            End If
            mSpchGate.ShowTopics(eTopic.enumT_NONE, eTopicCommand.TopicCommand_DocsAddWords)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "AddWordsFromDocuments")
        End Try
    End Sub

    ''' <summary>
    ''' Same Dragon guard as AddWordsFromDocuments, but the topic dialog is opened with the
    ''' add-words command instead of add-topic.
    ''' </summary>
    Private Sub AddWordsFromList()
        Try
            If mSpchGate.EngineType <> eEngineType.EngineType_DragonNaturallySpeaking Then
                mStatus.ErrorMsg("To uses this option, the engine must be Dragon Naturally Speaking.")
                Exit Sub
            End If
            mSpchGate.ShowTopics(eTopic.enumT_NONE, eTopicCommand.TopicCommand_ListAddWords)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "AddWordsFromList")
        End Try
    End Sub

    ''' <summary>
    ''' After the base handling, the pilcrow is sent straight to the feed only when no captioning
    ''' buffer exists and the feed is connected. When a buffer is present, the base call is the only
    ''' action.
    ''' </summary>
    Protected Overloads Overrides Sub MusicalNote()
        Try
            MyBase.MusicalNote()
            If mCaptionBuffer Is Nothing Then
                If mFeed IsNot Nothing AndAlso mFeed.Connected Then
                    mFeed.Send("¶", -1)
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "MusicalNote")
        End Try
    End Sub

#Region "Captions"

    ''' <summary>
    ''' Steps cyclically through the position list. With five positions (upper bound 4), index 4
    ''' wraps to 0, and any lower index advances by one. Only a serial Caption Encoder connection is
    ''' accepted.
    ''' </summary>
    Private Sub SetNextCaptionPosition()
        Try
            If mStyle.Viewer <> "Caption Encoder" OrElse mStyle.ConnectionMethodSender <> "Serial" Then
                mStatus.WarningMsg("Positions only work when sending to the Caption Encoder through the com port.")
                Exit Sub
            End If
            If mCaptionPosition Is Nothing Then
                mStatus.WarningMsg("No position list has been defined.  To use multiple positions, select Edit Position List from the Positions menu.")
                Exit Sub
            End If
            If miCurrentPosition >= mCaptionPosition.GetUpperBound(0) Then miCurrentPosition = 0 Else miCurrentPosition += 1
            ' The position is pushed only to a COM-port sender. The index and the status message
            ' still change when the feed is of another type or absent.
            If mCaptionPosition IsNot Nothing AndAlso mFeed IsNot Nothing AndAlso TypeOf mFeed Is RealTimeFeedSenderComPort _
                       AndAlso miCurrentPosition <= mCaptionPosition.GetUpperBound(0) Then
                CType(mFeed, RealTimeFeedSenderComPort).CaptionPostion = mCaptionPosition(miCurrentPosition)
            End If
            If mfrmCaptionCurrentPosition IsNot Nothing Then mfrmCaptionCurrentPosition.CaptionPosition = mCaptionPosition(miCurrentPosition)
            ' The status shows the one-based number, so index 0 is reported as Caption Position 1.
            mStatus.GoodMsg("Now using Caption Position " & (miCurrentPosition + 1).ToString, "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SetNextCaptionPosition")
        End Try
    End Sub

    ''' <summary>
    ''' iPosition is one-based, and zero is taken to mean position 10, so it applies only when the
    ''' list holds at least ten entries.
    ''' </summary>
    Private Sub SetCaptionPosition(ByVal iPosition As Integer)
        Try
            If iPosition = 0 Then iPosition = 10
            If mStyle.Viewer <> "Caption Encoder" OrElse mStyle.ConnectionMethodSender <> "Serial" Then
                mStatus.WarningMsg("Positions only work when sending to the Caption Encoder through the com port.")
                Exit Sub
            End If
            If mCaptionPosition Is Nothing Then
                mStatus.WarningMsg("No position list has been defined.  To use multiple positions, select Edit Position List from the Positions menu.")
                Exit Sub
            End If
            ' For example, with a list of 4 positions, SetCaptionPosition(5) warns and leaves
            ' miCurrentPosition unchanged, while SetCaptionPosition(3) sets the index to 2.
            If mCaptionPosition.Length < iPosition Then
                mStatus.WarningMsg("Position " & iPosition.ToString & " is not defined.")
                Exit Sub
            End If
            miCurrentPosition = iPosition - 1
            ' As in SetNextCaptionPosition, only a COM-port sender receives the new position.
            ' Other feed types just get the index and status change.
            If mCaptionPosition IsNot Nothing AndAlso mFeed IsNot Nothing AndAlso TypeOf mFeed Is RealTimeFeedSenderComPort _
                       AndAlso miCurrentPosition <= mCaptionPosition.GetUpperBound(0) Then
                CType(mFeed, RealTimeFeedSenderComPort).CaptionPostion = mCaptionPosition(miCurrentPosition)
            End If
            If mfrmCaptionCurrentPosition IsNot Nothing Then mfrmCaptionCurrentPosition.CaptionPosition = mCaptionPosition(miCurrentPosition)
            mStatus.GoodMsg("Now using Caption Position " & iPosition.ToString, "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SetCaptionPosition")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the matching feed type's SendClearScreen succeeds. Every early Exit
    ''' Function returns the Boolean default False, and when captioning output is off it returns
    ''' False without any warning.
    ''' </summary>
    Private Function ClearCaptionScreen() As Boolean
        Try
            If Not mfCaptioningOutput Then Exit Function
            Dim f As Boolean = False
            If mStyle.Viewer <> "Caption Encoder" Then
                mStatus.WarningMsg("Viewer is not set to Caption Encoder.")
                Exit Function
            End If
            If mFeed Is Nothing OrElse Not mFeed.Connected Then
                mStatus.WarningMsg("The Feed is not connected.")
                Exit Function
            End If
            If TypeOf mFeed Is RealTimeFeedSenderInternetLine21 Then
                f = CType(mFeed, RealTimeFeedSenderInternetLine21).SendClearScreen()
            ElseIf TypeOf mFeed Is RealTimeFeedSenderComPort Then
                f = CType(mFeed, RealTimeFeedSenderComPort).SendClearScreen()
            ElseIf TypeOf mFeed Is RealTimeFeedSenderMultipleEncoder Then
                f = CType(mFeed, RealTimeFeedSenderMultipleEncoder).SendClearScreen()
            Else
                mStatus.WarningMsg("This Feed may not be cleared.")
                Return False
            End If
            Return f
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "ClearCaptionScreen")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Hides this form while the modal positions manager edits the list for the current case file.
    ''' Afterwards it reloads the list from that file and reapplies a position.
    ''' </summary>
    Private Sub EditPositionList()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim prf As New CaptionPositionsMgr(mCase.File)
            Me.Cursor = Cursors.WaitCursor
            Me.Visible = False
            Try
                prf.ShowDialog(Me)
                prf.Dispose()
                prf = Nothing
                ' The list is replaced by whatever Load returns. If that is Nothing, no position
                ' is reapplied and later position commands warn that no list has been defined.
                mCaptionPosition = CaptionPosition.Load(mCase.File)
                If mCaptionPosition IsNot Nothing Then
                    ' Keeps the current position if it still exists in the reloaded list,
                    ' otherwise falls back to the first. For example, index 4 with a new list of 3
                    ' entries (upper bound 2) calls SetCaptionPosition(1). The +1 converts the
                    ' zero-based index to SetCaptionPosition's one-based argument.
                    If miCurrentPosition <= mCaptionPosition.GetUpperBound(0) Then
                        SetCaptionPosition(miCurrentPosition + 1)
                    Else
                        SetCaptionPosition(1)
                    End If
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "Dictation", "EditPositionList2")
            End Try
            ' Because the inner Try catches failures from the dialog and the reload, the form is
            ' shown again and the cursor restored even when they throw.
            Me.Visible = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "EditPositionList")
        End Try
    End Sub

    Private Sub FormattingOptions()
        Try
            ' Goes through the shared gSpchGate rather than mSpchGate. Only a license-failure
            ' return is reported, as a Dragon version requirement, and other return codes pass
            ' silently.
            If CType(gSpchGate, SpchGateLib.ISpchGate).ShowTopics(eTopic.enumT_NONE, eTopicCommand.TopicCommand_Formatting) = asrc.asrc_LicenseFailure Then
                mStatus.WarningMsg("You must have Dragon Naturally Speaking 10 or greater to access Formatting Options.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "FormattingOptions")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a word list for simulated dictation, using only the first selected file. The list,
    ''' flag and index are set before the timer is enabled, so the timer begins at index 0 of the
    ''' new list. Nothing changes when the browse returns False.
    ''' </summary>
    Private Sub FakeDictationAWL()
        Try
            Dim oWords As System.Collections.Generic.List(Of String) = Nothing

            If BrowseForOther(Me, oWords) AndAlso oWords.Count > 0 Then
                mAwlFakeDict = New AWL(oWords.First)
                mfFakeDictationAWL = True
                miFakeIndex = 0
                Me.timerFakeDictation.Enabled = True
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "FormattingOptions")
        End Try
    End Sub

    Private Sub BlankCaptionScreenAndReset()
        Try
            ' The punctuation state is reset first, so it is cleared even when captioning output
            ' is off and the method exits.
            mLastMacroPunct = MacroPunctType.None
            If Not mfCaptioningOutput Then
                mStatus.WarningMsg("Captioning Output is OFF.")
                Exit Sub
            End If
            ' Both calls run regardless of each other's result. The Caption Output toolbar button
            ' is unchecked and success is reported only when both return True.
            Dim fClear As Boolean = ClearCaptionScreen()
            Dim fReset As Boolean = CaptionsPassThrough(True)
            If fClear Then
                If fReset Then
                    CType(UltraToolbarsManager.Tools("Caption Output"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    mStatus.GoodMsg("Blanked Captions And Reset(" & Now.TimeOfDay.ToString & ").", "Msg")
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "BlankCaptionScreenAndReset")
        End Try
    End Sub

    ''' <summary>
    ''' Like BlankCaptionScreenAndReset but without the pass-through reset or the punctuation reset.
    ''' A failed clear adds no message beyond any warning ClearCaptionScreen gave itself.
    ''' </summary>
    Private Sub BlankCaptionScreen()
        Try
            If Not mfCaptioningOutput Then
                mStatus.WarningMsg("Captioning Output is OFF.")
                Exit Sub
            End If
            If ClearCaptionScreen() Then
                mStatus.GoodMsg("Blanked Captions " & Now.TimeOfDay.ToString & ").", "Msg")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "BlankCaptionScreen")
        End Try
    End Sub

    Private Sub CaptionPlacementWindow()
        Try
            CaptioningCurrentPosition()
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "CaptionPlacementWindow")
        End Try
    End Sub

    ''' <summary>
    ''' Single-instance window. A new one is created and filled from the output flag, last phone
    ''' number, description and feed connection state only when none exists or the old one was
    ''' disposed; otherwise the existing window is brought forward without refreshing those values.
    ''' </summary>
    Private Sub CaptionStatusWindow()
        Try
            If mfrmCaptionStatusWindow Is Nothing OrElse mfrmCaptionStatusWindow.IsDisposed Then
                mfrmCaptionStatusWindow = New CaptionStatusWindow
                mfrmCaptionStatusWindow.CaptioningOutput = mfCaptioningOutput
                mfrmCaptionStatusWindow.PhoneNumber = msLastPhoneNumber
                mfrmCaptionStatusWindow.Description = msLastDescription
                mfrmCaptionStatusWindow.Connected = mFeed IsNot Nothing AndAlso mFeed.Connected
                ' Called after the new window is stored in mfrmCaptionStatusWindow and before it
                ' is shown.
                SetStatusConnectionInfo()
                mfrmCaptionStatusWindow.Show()
            Else
                mfrmCaptionStatusWindow.BringToFront()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "CaptionStatusWindow")
        End Try
    End Sub

    ''' <summary>
    ''' Single-instance preview. mCaptionPreview is taken from the new window so MusicMode can
    ''' update it, and it is set back to Nothing when the window closes.
    ''' </summary>
    Private Sub CaptionPreviewWindow()
        Try
            If mfrmCaptionPreviewWindow Is Nothing OrElse mfrmCaptionPreviewWindow.IsDisposed Then
                mfrmCaptionPreviewWindow = New CaptionPreviewWindow
                mCaptionPreview = mfrmCaptionPreviewWindow.CaptionPreview
                mCaptionPreview.MusicMode = SafeGetMusicMode()
                mfrmCaptionPreviewWindow.CaptioningOutput = mfCaptioningOutput
                ' Line count and width come from the current list entry, else from the default
                ' position. If neither exists, the preview keeps its own settings.
                If mCaptionPosition IsNot Nothing Then
                    mCaptionPreview.LineCount = mCaptionPosition(miCurrentPosition).RollupRows
                    mCaptionPreview.CharactersPerLine = mCaptionPosition(miCurrentPosition).CharactersPerLine
                ElseIf mCaptionPositionDefault IsNot Nothing Then
                    mCaptionPreview.LineCount = mCaptionPositionDefault.RollupRows
                    mCaptionPreview.CharactersPerLine = mCaptionPositionDefault.CharactersPerLine
                End If
                mfrmCaptionPreviewWindow.Show()
            Else
                mfrmCaptionPreviewWindow.BringToFront()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "CaptionPreviewWindow")
        End Try
    End Sub

    ''' <summary>
    ''' Single-instance phone book: a new window is created only when none exists or the previous
    ''' one was disposed, otherwise the open one is brought forward.
    ''' </summary>
    Protected Sub PhoneBook()
        Try
            If mfrmPhoneBook Is Nothing OrElse mfrmPhoneBook.IsDisposed Then
                mfrmPhoneBook = New PhoneBook
                mfrmPhoneBook.Show(Me)
            Else
                mfrmPhoneBook.BringToFront()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "PhoneBook")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the placement editor on the current list entry, or on a default built once from the
    ''' style's characters per line, data service, display row and rollup rows. Since the default is
    ''' built only while it is Nothing, later style changes do not reach it.
    ''' </summary>
    Protected Sub CaptioningCurrentPosition()
        Try
            If mfrmCaptionCurrentPosition Is Nothing OrElse mfrmCaptionCurrentPosition.IsDisposed Then
                mfrmCaptionCurrentPosition = New CaptionCurrentPosition
                If mCaptionPosition IsNot Nothing Then
                    mfrmCaptionCurrentPosition.CaptionPosition = mCaptionPosition(miCurrentPosition)
                Else
                    If mCaptionPositionDefault Is Nothing Then
                        mCaptionPositionDefault = New CaptionPosition
                        With mCaptionPositionDefault
                            .CharactersPerLine = mStyle.CharactersPerLine
                            .DataService = mStyle.DataService
                            .DisplayRow = mStyle.DisplayRow
                            .RollupRows = mStyle.RollupRows
                        End With
                    End If
                    mfrmCaptionCurrentPosition.CaptionPosition = mCaptionPositionDefault
                End If
                mfrmCaptionCurrentPosition.Show()
            Else
                mfrmCaptionCurrentPosition.BringToFront()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "CaptioningCurrentPosition")
        End Try
    End Sub

    ''' <summary>
    ''' Applies an edit from the placement window. The edited position replaces the current list
    ''' entry (or the default), is pushed to whichever of the three encoder sender types is active,
    ''' and resizes an open preview window.
    ''' </summary>
    Private Sub mfrmCaptionCurrentPosition_PositionUpdated() Handles mfrmCaptionCurrentPosition.PositionUpdated
        Try
            If mCaptionPosition IsNot Nothing Then
                mCaptionPosition(miCurrentPosition) = mfrmCaptionCurrentPosition.CaptionPosition
            Else
                mCaptionPositionDefault = mfrmCaptionCurrentPosition.CaptionPosition
            End If
            If mFeed IsNot Nothing Then
                If TypeOf mFeed Is RealTimeFeedSenderComPort Then
                    CType(mFeed, RealTimeFeedSenderComPort).CaptionPostion = mfrmCaptionCurrentPosition.CaptionPosition
                ElseIf TypeOf mFeed Is RealTimeFeedSenderInternetLine21 Then
                    CType(mFeed, RealTimeFeedSenderInternetLine21).CaptionPostion = mfrmCaptionCurrentPosition.CaptionPosition
                ElseIf TypeOf mFeed Is RealTimeFeedSenderMultipleEncoder Then
                    CType(mFeed, RealTimeFeedSenderMultipleEncoder).CaptionPostion = mfrmCaptionCurrentPosition.CaptionPosition
                End If
            End If
            If mfrmCaptionPreviewWindow IsNot Nothing Then
                With mfrmCaptionPreviewWindow.CaptionPreview()
                    ' The preview is also marked as encoder output or not from the viewer setting
                    ' each time the placement changes.
                    .IsEncoder = (mStyle.Viewer = "Caption Encoder")
                    .LineCount = mfrmCaptionCurrentPosition.CaptionPosition.RollupRows
                    .CharactersPerLine = mfrmCaptionCurrentPosition.CaptionPosition.CharactersPerLine
                End With
            End If
            mStatus.GoodMsg("Caption Placement Updated." & Now.TimeOfDay.ToString & ").", "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "CaptionCurrentPosition_PositionUpdated")
        End Try
    End Sub

    Private Sub mfrmCaptionPreviewWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles mfrmCaptionPreviewWindow.FormClosing
        Try
            ' Dropping the reference on close makes MusicMode skip the preview instead of using a
            ' control that is going away.
            mCaptionPreview = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "mfrmCaptionPreviewWindow_FormClosing")
        End Try
    End Sub

    ''' <summary>
    ''' Only captioning jobs honor fOn, and CART jobs and non-captioning jobs always end with output
    ''' on. Turning output on calls CaptionsPassThrough(False), while turning it off makes no such
    ''' call. The result is copied into any open status and preview windows.
    ''' </summary>
    Private Sub SetCaptionOutput(ByVal fOn As Boolean)
        Try
            If mfIsCART Then
                mfCaptioningOutput = True
            Else
                If Not mfIsCaptioning Then
                    mfCaptioningOutput = True
                Else
                    mfCaptioningOutput = fOn
                End If
            End If
            If mfCaptioningOutput Then
                CaptionsPassThrough(False)
            End If
            If mfrmCaptionStatusWindow IsNot Nothing AndAlso Not mfrmCaptionStatusWindow.IsDisposed Then
                mfrmCaptionStatusWindow.CaptioningOutput = mfCaptioningOutput
            End If
            If mfrmCaptionPreviewWindow IsNot Nothing AndAlso Not mfrmCaptionPreviewWindow.IsDisposed Then
                mfrmCaptionPreviewWindow.CaptioningOutput = mfCaptioningOutput
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SetCaptionOutput")
        End Try
    End Sub

    Private Sub SetResultsBoxPosition()
        Try
            Dim rc As SpchGateLib.asrc
            ' asrcOK gives a success message. Any other asrc value is shown by name in a warning.
            If rc = SpchGateLib.asrc.asrc_SUCCESS Then
                mStatus.GoodMsg("Results Box Position Was Set!", "Msg")
            Else
                mStatus.WarningMsg("Results Box Postion returned " & rc.ToString)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SetResultsBoxPosition")
        End Try
    End Sub


    ''' <summary>
    ''' Checked is written only when it differs from fOn, so the button is left untouched when it
    ''' already matches.
    ''' </summary>
    Private Sub SetToolbarMusicMode(ByVal fOn As Boolean)
        Try
            Dim musicModeTool = CType(UltraToolbarsManager.Tools("Music Mode"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
            If musicModeTool.Checked Then
                If Not fOn Then musicModeTool.Checked = False
            Else
                If fOn Then musicModeTool.Checked = True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SetToolbarMusicMode")
        End Try
    End Sub

    ''' <summary>
    ''' Sets music mode on the feed according to the style's sender connection method. With no feed,
    ''' nothing happens, not even the preview update. Multiple encoder output is refused with a
    ''' warning.
    ''' </summary>
    Private Sub MusicMode(ByVal fOn As Boolean)
        Try
            If mFeed IsNot Nothing Then
                If mStyle.MultipleEncoderOutput Then
                    mStatus.WarningMsg("Music mode is not supported by Multiple Encoder Output")
                    Exit Sub
                ElseIf mStyle.ConnectionMethodSender = "Serial" Then
                    CType(mFeed, RealTimeFeedSenderComPort).MusicMode = fOn
                ElseIf mStyle.ConnectionMethodSender = "Internet" Then
                    If TypeOf mFeed Is RealTimeFeedSenderInternetLine21 Then
                        CType(mFeed, RealTimeFeedSenderInternetLine21).MusicMode = fOn
                    Else
                        CType(mFeed, RealTimeFeedSenderInternet).BaseMusicMode = fOn
                    End If
                End If
                If mCaptionPreview IsNot Nothing Then mCaptionPreview.MusicMode = fOn
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "MusicMode")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the capitalization option for the marker type into mfMarkerForcesUpperCase. Question
    ''' and Answer share mfQACapitalize, NewJob always clears the flag, and AutoNote and None leave
    ''' the current value unchanged.
    ''' </summary>
    Private Sub SetMarkerForcesUpperCase(ByVal mt As MacroType)
        Try
            Select Case mt
                Case Dictation.MacroType.Answer
                    mfMarkerForcesUpperCase = mfQACapitalize
                Case Dictation.MacroType.AutoNote
                Case Dictation.MacroType.Custom
                    mfMarkerForcesUpperCase = mfCustomCapitalize
                Case Dictation.MacroType.Custom2
                    mfMarkerForcesUpperCase = mfCustomCapitalize2
                Case Dictation.MacroType.Custom3
                    mfMarkerForcesUpperCase = mfCustomCapitalize3
                Case Dictation.MacroType.NewJob
                    mfMarkerForcesUpperCase = False
                Case Dictation.MacroType.None
                Case Dictation.MacroType.Question
                    mfMarkerForcesUpperCase = mfQACapitalize
                Case Dictation.MacroType.Speaker
                    mfMarkerForcesUpperCase = mfSpeakerCapitalize
                Case Dictation.MacroType.Speaker2
                    mfMarkerForcesUpperCase = mfSpeakerCapitalize2
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SetMarkerForcesUpperCase")
        End Try

    End Sub

    ''' <summary>
    ''' Treats DragonRecognitionModeRW = 1 as dictation mode. After dictation is requested, the
    ''' value is read back, and anything other than 1 is logged and reported as a failed switch.
    ''' </summary>
    Private Sub DictationMode()
        Try
            If CType(gSpchGate, SpchGateLib.ISpchGate).DragonRecognitionModeRW = 1 Then
                mStatus.GoodMsg("You are already in Dictation Mode.", "Msg")
                Exit Sub
            End If
            CType(gSpchGate, SpchGateLib.ISpchGate).DragonRecognitionMode() = SpchGateLib.eRecognitionMode.as_Recog_Dictation
            If CType(gSpchGate, SpchGateLib.ISpchGate).DragonRecognitionModeRW <> 1 Then
                gLogger.Write("Mode Switch did not work.")
                mStatus.ErrorMsg("The mode is NOT dictation.")
            Else
                mStatus.GoodMsg("The mode has switched to dictation, " & Now.ToShortTimeString & ".", "Msg")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "DictationMode")
        End Try
    End Sub

    ''' <summary>
    ''' Opens Dragon's backup-user dialog through SpeechGATE, and failures are only logged.
    ''' </summary>
    Private Sub BackupUser()
        Try
            mSpchGate.ShowDragonDialog(eDragonDlgFlags.enumDD_BackupUser)
        Catch ex As Exception
            gLogger.WriteException(ex, "blah", "blah blah")
        End Try
    End Sub

    ''' <summary>
    ''' Opens Dragon's restore-users page of the user options dialog, and failures are only logged.
    ''' </summary>
    Private Sub RestoreUser()
        Try
            mSpchGate.ShowDragonDialog(eDragonDlgFlags.enumDD_UserOptions_RestoreUsers)
        Catch ex As Exception
            gLogger.WriteException(ex, "blah", "blah blah")
        End Try
    End Sub

    ''' <summary>
    ''' Opens Dragon's improve-recognition dialog, and failures are only logged.
    ''' </summary>
    Private Sub Accuracy()
        Try
            mSpchGate.ShowDragonDialog(eDragonDlgFlags.enumDD_ImproveRecognition)
        Catch ex As Exception
            gLogger.WriteException(ex, "blah", "blah blah")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dialog selected by the topic-dialog flag, and failures are only logged.
    ''' </summary>
    Private Sub RecognitionHistory()
        Try
            mSpchGate.ShowDragonDialog(eDragonDlgFlags.enumDD_TopicDialog)
        Catch ex As Exception
            gLogger.WriteException(ex, "blah", "blah blah")
        End Try
    End Sub

#End Region
    
End Class
