#Region " Imports"

Imports System.ComponentModel
Imports System.IO

#End Region ' Imports

Partial Public Class Dictation

        Inherits JobEditor
#Region " DictationScripting Variables"

    'Boolean values for fake dictation.

    'To hold the Fake Dict AWL.

    'Index into the fake dictation utterances.


#End Region 'DictationScripting Variables

#Region " Local Variables"

    'Used when we add a word via dictation.

    'The users state of where to put the dicatation text.
    '  True - Dictation Cursor
    '  False - Cursor at end of text.

    'The user placed dictation cursor, start of where the next utterance should be placed.

    'For fake dictation.

#End Region 'Local Variables


#Region " Local Functions"

    ''' <summary>
    ''' Sets mfTranscribing, shows a wait message, then asks the speech gate to transcribe
    ''' msTranscribeFile in a single call, so msTranscribeFile must already hold the path. Any
    ''' nonzero asrc return counts as failure, and its name from ToString is added to both the
    ''' status text and the log.
    ''' </summary>
    Private Sub LocalTranscribe()
      Try
        mfTranscribing = True
        mStatus.AttentionMsg("Transcribing, Please Wait...")
        If Main.gOptions.LogState Then Main.gLogger.Write("Beginning Transcription Process")
        Dim sCode As SpchGateLib.asrc
        sCode = mSpchGate.TranscribeFile(0, msTranscribeFile)
        If sCode <> 0 Then
          mStatus.ErrorMsg("Error transcribing file: " & msTranscribeFile & ", " & sCode.ToString)
          If Main.gOptions.LogState Then Main.gLogger.Write("Error transcribing file: " & msTranscribeFile & ", " & sCode.ToString)
        Else
          If Main.gOptions.LogState Then Main.gLogger.Write("Transcription Finished")
        End If
      Catch ex As System.Exception
        ' An exception goes to the log only. The status bar keeps the attention message that was
        ' set above.
        Main.gLogger.WriteException(ex, "Dictation", "LocalTranscribe")
      End Try
    End Sub 'LocalTranscribe

    ''' <summary>
    ''' Runs on the form's thread, posted by mSpchGate_TextArrayDeletion. It does nothing unless the
    ''' SRE mic is on and the stream is in use. Each entry's timestamp is mapped to a span of
    ''' transcript text, and that span is replaced with an empty string through ReplaceSelection,
    ''' which keeps it undoable.
    ''' </summary>
    Private Sub SpchGateTextArrayDeletion(ByVal TextArray As Array)
      If gfLogState Then gLogger.Write("TextArrayDeletion Starts")
      Dim TextSRE As SpchGateLib.text_t
      Dim iStart As Integer
      Dim iSelLen As Integer
      Try
        If mfSREMicOn AndAlso mfUseStream Then
          'Create a selection in the edit control for the words
          ' removed, add that to history and then cut it.
          mTranscript.BeginUpdate()
          ' SaveSelection and RestoreSelection bracket the per-word selections so the user's caret
          ' returns to where it was. BeginUpdate and EndUpdate keep the editor from redrawing
          ' after every cut.
          mTranscript.SaveSelection()
          Try
            Dim i As Integer
            For i = 0 To TextArray.GetUpperBound(0)
              TextSRE = CType(TextArray.GetValue(i), SpchGateLib.text_t)
              ' The start and end of the range are both lTime, so the span covers only the text
              ' stamped with that one time. A zero length means no stream text matched, and that
              ' entry is skipped.
              mStream.TimeRangeToSelection(TextSRE.lTime, TextSRE.lTime, iStart, iSelLen)
              mTranscript.SelectText(iStart, iSelLen)
              If iSelLen > 0 Then
                'Replace out the words that SRE is telling us to replace with nothing.
                ' We'll add the words to the history list.  We need the option of the user
                'manually not cutting the recognized text and that's why we're marking
                'the text as undoable in the ReplaceSelection function.
                ReplaceSelection("", False, True, Nothing)
              End If
            Next i
          Catch ex As System.Exception
            Main.gLogger.WriteException(ex, "Dictation", "TextArrayDeletion")
            mStatus.WarningMsg("There was a problem with dictation.")
          End Try
          ' Sits after the inner Try so that a failure on one word still restores the selection
          ' and balances the BeginUpdate call.
          mTranscript.RestoreSelection()
          mTranscript.EndUpdate()
        End If
        If gfLogState Then gLogger.Write("TextArrayDeletion Ends")
      Catch ex As System.Exception
      End Try
    End Sub 'TextArrayDeletion

    ''' <summary>
    ''' Copies the array reference into a BeginInvoke call, so the transcript edit runs later on the
    ''' form's thread and this handler returns at once.
    ''' </summary>
    Private Sub mSpchGate_TextArrayDeletion(ByRef TextArray As Array) Handles mSpchGate.TextArrayDeletion
      'This routine will go through the words in the array provided
      ' by Speech Gate to see if any need to be removed because they
      ' match the words the SRE system is telling us to remove.
      Try
        Dim OneArr As New OneArrayArgDelegate(
          AddressOf SpchGateTextArrayDeletion)
        Me.BeginInvoke(OneArr, New Object() {TextArray})
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "TextArrayDeletion")
      End Try

    End Sub 'mSpchGate_TextArrayDeletion

    ''' <summary>
    ''' Unlike deletion, this handler checks the mic and stream flags itself at the moment of the
    ''' event. The corrected words then reach DrawWordArray through CallDrawWordArray with
    ''' fIsCorrection set to True.
    ''' </summary>
    Private Sub mSpchGate_TextArrayCorrection(ByRef TextArray As Array) Handles mSpchGate.TextArrayCorrection
      'This routine passes the corrected words in the array provided
      ' by Speech Gate on to be drawn in the transcript.

      Try
        If gfLogState Then gLogger.Write("TextArrayCorrection Starts")
        Try
          If mfSREMicOn AndAlso mfUseStream Then
            CallDrawWordArray(TextArray, True, "mSpchGate_TextArrayCorrection")
          End If
        Catch ex As System.Exception
          Main.gLogger.WriteException(ex, "Dictation", "TextArrayCorrection")
          mStatus.WarningMsg("There was a problem with dictation.")
        End Try
        If gfLogState Then gLogger.Write("TextArrayCorrection Ends")

      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dication", "mSpchGate_TextArrayCorrection2")
      End Try
    End Sub 'TextArrayCorrection

    ''' <summary>
    ''' Opens the speech gate's user list. A nonzero asrc return is shown only as a generic status
    ''' error, and the code itself is not logged.
    ''' </summary>
    Private Sub ChangeUser()
      Try

        Dim iCode As SpchGateLib.asrc
        iCode = mSpchGate.ShowUsers(0)
        If iCode <> 0 Then
          mStatus.ErrorMsg("There was a problem showing users.")
        End If
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "ChangeUser")
      End Try
    End Sub 'ChangeUser

    ''' <summary>
    ''' Same pattern as ChangeUser, using the SetTopic command so that the topic picked in the
    ''' gate's dialog becomes the active one.
    ''' </summary>
    Private Sub ChangeTopic()
      Try

        Dim iCode As SpchGateLib.asrc
        iCode = mSpchGate.ShowTopics(0, SpchGateLib.eTopicCommand.TopicCommand_Open)
        If iCode <> 0 Then
          mStatus.ErrorMsg("There was a problem showing topics")
        End If
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "ChangeTopic")
      End Try
    End Sub 'ChangeTopic

    Private Sub MediaControl_ChannelChange( _
      ByVal iChannel As Integer, ByVal sChannelName As String) Handles MediaControl.ChannelChange
      ' Channel 0 leaves playback alone. Any other channel stops speech gate playback if it is
      ' running.
      If iChannel <> 0 Then
        If mSpchGate.IsPlaying Then
          mSpchGate.Play(0, SpchGateLib.ePlayCommand.PlayCommand_Stop, 0, 0)
        End If
      End If
    End Sub

    ''' <summary>
    ''' After the base class turns the stream off, this resets typing-correction mode and the last
    ''' utterance. It then takes the correction tools off the additional toolbar and disables every
    ''' stream-dependent tool.
    ''' </summary>
    Protected Overrides Sub TurnOffStream()
      MyBase.TurnOffStream()

      mfTypingCorrection = False
      ClearLastUtterance()

      ' Each removal is guarded by Exists, so running TurnOffStream again once the tools are gone
      ' leaves that toolbar as it is.
      With Me.UltraToolbarsManager.Toolbars("AdditionalToolbar").Tools
        If .Exists("Correction Mode") Then
          .Remove(.Item("Correction Mode"))
        End If
        If .Exists("Toggle Correction") Then
          .Remove(.Item("Toggle Correction"))
        End If
        If .Exists("Correct") Then
          .Remove(.Item("Correct"))
        End If

      End With

      ' SharedProps belongs to the tool itself, not to one placement of it. Disabling here
      ' therefore greys the tool everywhere it appears, and these lookups expect every key to
      ' still exist in the manager.
      With Me.UltraToolbarsManager.Tools
        .Item("Correction Mode").SharedProps.Enabled = False
        .Item("Toggle Correction").SharedProps.Enabled = False
        .Item("Correct").SharedProps.Enabled = False
        .Item("Fix Corrected Markers").SharedProps.Enabled = False
        .Item("Insert SRE Ignored Punctuation / Text").SharedProps.Enabled = False
        .Item("Perform Single Correction").SharedProps.Enabled = False
        .Item("Utterance Summary").SharedProps.Enabled = False
        .Item("Perform Single Correction").SharedProps.Enabled = False
        .Item("View Choices").SharedProps.Enabled = False
        .Item("Perform Single Correction").SharedProps.Enabled = False
        .Item("Select Utterance").SharedProps.Enabled = False
        .Item("Move To Next Utterance").SharedProps.Enabled = False
        .Item("Move To Previous Utterance").SharedProps.Enabled = False
        .Item("Select To End Of Utterance").SharedProps.Enabled = False
      End With

    End Sub 'TurnOffStream

    'User is trying to exit. If the user has closed the correct form,
    ' allow them to exit.
    Private Sub Dictation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
      Try
        ' If an earlier handler has already cancelled the close, the prompt form is left open.
        ' Otherwise it is closed along with this form.
        If e.Cancel = True Then
          Main.gLogger.Write("Cancel was passed")
        Else
          Utils.CloseForm(mfrmPromptIgnoredText)
        End If
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "Closing")
      End Try
    End Sub 'Closing

    Private Sub GetWords()
      Try
        ' Launches the external Get Words utility; see GetPutWords.
        GetPutWords("Get")
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "GetWords")
      End Try

    End Sub 'GetWords

    Private Sub PutWords()
      Try

        ' Launches the external Put Words utility; see GetPutWords.
        GetPutWords("Put")
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "PutWords")
      End Try

    End Sub 'PutWords

    ''' <summary>
    ''' sGetPut is placed between PathBinary and "Words.exe", so PathBinary must end with a path
    ''' separator. For example, "bin\" with "Get" gives "bin\GetWords.exe". Process.Start returns
    ''' without waiting for the utility to finish.
    ''' </summary>
    Private Sub GetPutWords(ByVal sGetPut As String)
      Try

        'Run GetWords.exe in the PathBinary folder.
        If IO.File.Exists(Main.gProduct.PathBinary + sGetPut & "Words.exe") Then
          Process.Start(Main.gProduct.PathBinary + sGetPut & "Words.exe")
        Else
          mStatus.WarningMsg("The " & sGetPut & " Words Utility was not found!")
        End If
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "GetPutWords")
        mStatus.ErrorMsg("There was a problem starting the " & sGetPut & " Words utility.")
      End Try

    End Sub 'GetPutWords

    ''' <summary>
    ''' Each line of a text file is added to the speech vocabulary, one word at a time. AddWordAsync
    ''' completes through the AddWordAsyncDone event, which sets mfAddWord by way of BeginInvoke.
    ''' The loop below pumps messages until that flag flips or the k counter reaches 100000, then
    ''' reads the next line.
    ''' </summary>
    Private Sub AddVocabularyTextFileToVocabulary()
      Try
        Dim sLine As String
        Dim sm As StreamReader
        Dim sVocabFile As String
        Dim k As Integer

        mStatus.Reset()
        sVocabFile = Nothing

        'Ask the user if they'd like to read in PathVocabulary file as the vocabulary.
        If IO.File.Exists(gProduct.PathVocabulary) Then
          If MsgBox("Add the words in " & Main.gProduct.PathVocabulary & " to your vocabulary?", _
              MsgBoxStyle.Question + _
              MsgBoxStyle.YesNo, "Use " & Main.gProduct.PathVocabulary & "?") = MsgBoxResult.Yes Then
            sVocabFile = Main.gProduct.PathVocabulary
          End If

        Else
          mStatus.WarningMsg(Main.gProduct.PathVocabulary & " was not found.  Please browse to the file containing the words to add.")
        End If 'If File.Exists(gProduct.PathVocabulary)

        ' sVocabFile is still Nothing when the default file is missing or the user answered No. In
        ' that case a browse dialog is shown, and cancelling it ends the method before any file is
        ' opened.
        If (sVocabFile Is Nothing) Then
          If Not Utils.BrowseForTextFile(Me, Main.gProduct.PathVocabulary, "Vocabulary Text File", sVocabFile, True, False) Then
            Exit Sub
          End If
        End If

        sm = New StreamReader(sVocabFile)
        Me.Cursor = Cursors.WaitCursor
        Try

        mStatus.GoodMsg("Adding words to vocabulary, please wait...", "Msg")

        With sm
          Do
            sLine = .ReadLine()
            ' ReadLine returns Nothing only at end of file. A blank line comes back as an empty
            ' string and is still sent to AddWordAsync.
            If sLine Is Nothing Then Exit Do
            ' Cleared before each request so that the completion of the previous word cannot end
            ' the wait for this one.
            mfAddWord = False
            k = 0
            ' The whole line is passed as both arguments of AddWordAsync.
            mSpchGate.AddWordAsync(0, sLine, sLine)

            'Wait for the event that the word was added to the vocabulary.
            Do
              k += 1
              ' SetAddWord sits in the form's message queue because it was posted with
              ' BeginInvoke. Without DoEvents this loop would hold the UI thread, and mfAddWord
              ' could never change.
              Application.DoEvents()
              Application.DoEvents()
              Application.DoEvents()
              If mfAddWord Then Exit Do
            Loop While k < 100000
          Loop
          mStatus.GoodMsg("Done adding words to vocabulary.", "Msg")
          .Close()
          sm = Nothing
          Me.Cursor = Cursors.Default
        End With 'sm
        Finally
          If sm IsNot Nothing Then sm.Close()
          Me.Cursor = Cursors.Default
        End Try

      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "AddVocabularyTextFileToVocabulary")
        mStatus.ErrorMsg("There was a problem adding those words to the vocabulary.")
      End Try
    End Sub 'AddVocabularyTextFileToVocabulary

    ''' <summary>
    ''' Target of the BeginInvoke in mSpchGate_AddWordAsyncDone. It runs on the form's thread, where
    ''' the vocabulary loop polls the flag.
    ''' </summary>
    Private Sub SetAddWord()
      mfAddWord = True
    End Sub 'SetAddWord

    ''' <summary>
    ''' lResult is not examined, so every completion, whether or not the word was accepted, lets the
    ''' vocabulary loop move on to the next line.
    ''' </summary>
    Private Sub mSpchGate_AddWordAsyncDone(ByVal lResult As Integer) Handles mSpchGate.AddWordAsyncDone
      Try

        'If a new word was added to the system, set mfAddWord to
        ' true so the vocabulary routine will know to keep
        ' reading.
        Dim NoArgsDel As New NoArgsDelegate(AddressOf SetAddWord)
        Me.BeginInvoke(NoArgsDel)
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "AddWordAsyncDone")
      End Try
    End Sub 'AddWordAsyncDone

    Private Sub SpchGatePlaybackNoSpeech()
      mStatus.GoodMsg(
        "Break in voice track playback.", "Msg")
    End Sub 'PlaybackNoSpeech

    ''' <summary>
    ''' lNextTimeStamp is not used. The status message is posted with BeginInvoke so that it is
    ''' written on the form's thread.
    ''' </summary>
    Private Sub mSpchGate_PlaybackNoSpeech( _
       ByVal lNextTimeStamp As Integer) Handles mSpchGate.PlaybackNoSpeech
      ' Tells the user there is no more recorded audio at this point.
      Dim delg As New NoArgsDelegate(AddressOf SpchGatePlaybackNoSpeech)
      Me.BeginInvoke(delg)
    End Sub


    ''' <summary>
    ''' Fills slot iIndex with the word and the speech gate's current TimeStamp, then advances
    ''' iIndex by reference so that successive calls append. Once iIndex is past the last slot, the
    ''' word is dropped and iIndex stays where it is. For a 30-slot array, a call with iIndex 30
    ''' writes nothing.
    ''' </summary>
    Protected Sub MakeSREWord(ByVal sWord As String, ByRef iIndex As Integer, ByRef textSRE() As SpchGateLib.text_t)
      If iIndex <= textSRE.GetUpperBound(0) Then
        With textSRE(iIndex)
          .lTime = Main.gSpchGate.TimeStamp
          .sWord = sWord
        End With
        iIndex += 1
      End If
    End Sub

    Private Sub timerFakeDictation_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerFakeDictation.Tick

      ' AWL mode plays one recorded utterance per tick, with its own timestamps, and stops the
      ' timer once no AWL is loaded or every utterance has been sent. The other mode sends a fixed
      ' set of five numbered lines on every tick.
      If mfFakeDictationAWL Then
        If mAwlFakeDict Is Nothing OrElse mAwlFakeDict.Utterances Is Nothing OrElse miFakeIndex > mAwlFakeDict.Utterances.GetUpperBound(0) Then
          timerFakeDictation.Enabled = False
          Exit Sub
        End If
        Dim textSRE() As SpchGateLib.text_t = Nothing
        Dim utt As AWL.Utterance = mAwlFakeDict.Utterances(miFakeIndex)


        Dim i, k, j As Integer

        ' The first pass only counts words that are not blank, so the array can be sized exactly.
        ' For example, words "the", " ", "." give j = 2, then ReDim textSRE(1), and "." is flagged
        ' as a period. An utterance made only of blanks gives ReDim textSRE(-1), which is an empty
        ' array.
        j = 0
        For i = 0 To utt.Words.GetUpperBound(0)
          If utt.Words(i).sText.Trim(" "c).Length > 0 Then
            j += 1
          End If
        Next i

        ReDim textSRE(j - 1)
        j = 0
        For i = 0 To utt.Words.GetUpperBound(0)
          With utt.Words(i)
            If .sText.Trim(" "c).Length > 0 Then
              textSRE(j) = New SpchGateLib.text_t
              With textSRE(j)
                .sWord = utt.Words(i).sText
                ' Timestamps come from the AWL utterance and not from the speech gate clock,
                ' unlike the words built by MakeSREWord.
                .lTime = utt.Words(i).iTimestamp
                If .sWord = "." Then
                  .fPeriod = True
                End If
              End With
              j += 1
            End If
          End With
        Next i


        CallDrawWordArray(textSRE, False, "timerFakeDictation_Tick")

        ' The index moves forward only after a draw has been posted, so the next tick takes the
        ' following utterance.
        miFakeIndex += 1

      Else

        ' Nothing assigned to an Integer is 0, so filling starts at slot 0. textSRE(29) gives 30
        ' slots.
        Dim ix As Integer = Nothing
        Dim textSRE(29) As SpchGateLib.text_t
        MakeSREWord("*Q*", ix, textSRE)
        miFakeLineNumber += 1
        MakeSREWord(miFakeLineNumber.ToString, ix, textSRE)
        MakeSREWord("good", ix, textSRE)
        MakeSREWord("test", ix, textSRE)
        MakeSREWord("U.S.", ix, textSRE)
        MakeSREWord("test", ix, textSRE)
        MakeSREWord(".", ix, textSRE)

        MakeSREWord("*Q*", ix, textSRE)
        miFakeLineNumber += 1
        MakeSREWord(miFakeLineNumber.ToString, ix, textSRE)
        MakeSREWord("What", ix, textSRE)
        MakeSREWord("is", ix, textSRE)
        MakeSREWord("your", ix, textSRE)
        MakeSREWord("favorite", ix, textSRE)
        MakeSREWord("color", ix, textSRE)

        MakeSREWord("*Q*", ix, textSRE)
        miFakeLineNumber += 1
        MakeSREWord(miFakeLineNumber.ToString, ix, textSRE)
        MakeSREWord("What", ix, textSRE)
        MakeSREWord("is", ix, textSRE)
        MakeSREWord("your", ix, textSRE)
        MakeSREWord("quest", ix, textSRE)

        MakeSREWord("*Q*", ix, textSRE)
        miFakeLineNumber += 1
        MakeSREWord(miFakeLineNumber.ToString, ix, textSRE)
        MakeSREWord("Enchantment", ix, textSRE)
        MakeSREWord("falls", ix, textSRE)
        MakeSREWord("around", ix, textSRE)
        MakeSREWord("me", ix, textSRE)

        MakeSREWord("*Q*", ix, textSRE)
        miFakeLineNumber += 1
        MakeSREWord(miFakeLineNumber.ToString, ix, textSRE)
        MakeSREWord("this", ix, textSRE)
        MakeSREWord("is", ix, textSRE)
        MakeSREWord("a", ix, textSRE)
        MakeSREWord("test", ix, textSRE)
        MakeSREWord("OK", ix, textSRE)


        ' The five groups make 33 MakeSREWord calls into 30 slots, so the bound check leaves out
        ' "a", "test" and "OK". A "." here does not get fPeriod set, unlike in AWL mode.
        CallDrawWordArray(textSRE, False, "timerFakeDictation_Tick")
      End If

    End Sub

    ''' <summary>
    ''' DrawWordArray receives the array and the correction flag through BeginInvoke, so it always
    ''' runs on the form's thread. The source argument is not passed on.
    ''' </summary>
    Private Sub CallDrawWordArray(ByVal textSRE As Array, ByVal fIsCorrection As Boolean, ByVal source As String)

      Try
        Dim WordArrayDel As New DrawWordArrayDelegate(AddressOf DrawWordArray)
        Me.BeginInvoke(WordArrayDel, New Object() {textSRE, fIsCorrection})
      Catch
        ' Swallow the exception, If the app is shutting down there is no problem.
      End Try

    End Sub 'CallDrawWordArray

    ''' <summary>
    ''' Undoes DrawDictationCursor's painting at miDictationStart. Inside a field the whole field
    ''' gets ColorField again; anywhere else the single character gets ColorBackground. Callers must
    ''' run this before changing miDictationStart, or the old spot stays painted.
    ''' </summary>
    Private Sub ClearDictationCursor()
      Try

        If mfUseDictationCursor Then
          With mTranscript
            ' At or past the end of the text there is no character to repaint, so nothing is done.
            If miDictationStart < .TextLength Then
              Dim iFieldStart As Integer
              Dim iFieldLen As Integer

              .BeginUpdate()
              .SaveSelection()
              ' Collapses the saved selection first so that the start and length set next define
              ' exactly the span to recolor.
              .SelectionLength = 0
              'Now check to see if the dictation cursor was in the middle of typing in a field.
              If mStream.isField(miDictationStart, iFieldStart, iFieldLen) Then
                'Yes.  Restore the field color over the whole field.
                .SelectionStart = iFieldStart
                .SelectionLength = iFieldLen

                .SelectionBackColor = mDisplaySet.ColorField
              Else
                'We are dictating into the middle of the transcript.  Restore
                ' the background color at the position of the dictation cursor.
                .SelectionStart = miDictationStart
                .SelectionLength = 1
                .SelectionBackColor = mDisplaySet.ColorBackground
              End If
              .RestoreSelection()
              .EndUpdate()
            End If
          End With
        End If

      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "ClearDictationCursor")
      End Try
    End Sub

    ''' <summary>
    ''' Paints the dictation cursor when the cursor option, the SRE mic and the stream are all on.
    ''' miDictationStart is first moved forward to the next token start. If that position is inside
    ''' a field, the field is painted ColorCurrentField, then the single character is painted
    ''' ColorDictationCursor.
    ''' </summary>
    Private Sub DrawDictationCursor()
      Try
        Dim iFieldStart As Integer
        Dim iFieldLen As Integer

        If mfUseDictationCursor Then
          If mfSREMicOn Then

            If mfUseStream Then
              With mTranscript
                ' Moves the cursor position itself. For example, a start of 10 in the middle of a
                ' word whose next token begins at 13 becomes 13. If no token starts before the end
                ' of the stream, the loop ends at the stream length and nothing is painted.
                Do While mStream.Length > miDictationStart
                  If mStream.IsTokenStart(miDictationStart) Then
                    .BeginUpdate()
                    .SaveSelection()
                    .SelectionLength = 0
                    If mStream.isField(miDictationStart, iFieldStart, iFieldLen) Then
                      .SelectionStart = iFieldStart
                      .SelectionLength = iFieldLen
                      .SelectionBackColor = mDisplaySet.ColorCurrentField
                    End If

                    .SelectionStart = miDictationStart
                    .SelectionLength = 1
                    .SelectionBackColor = mDisplaySet.ColorDictationCursor
                    .RestoreSelection()
                    .EndUpdate()
                    Exit Do
                  Else
                    miDictationStart += 1
                  End If
                Loop
              End With
            End If
          End If
        End If
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "DrawDictationCursor")
      End Try
    End Sub

    Private Sub txtWords_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWords.Click
      Try
        ' Highlighting by click happens only in typing-correction mode with the mic off, so it
        ' cannot interfere with words still arriving.
        If mfTypingCorrection Then
          If Not mfSREMicOn Then
            If gfLogState Then gLogger.Write("Click event calling HighlightUtterance")
            HighlightUtterance(False, True, False, False, False)
          End If
        End If
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "Click")
      End Try
    End Sub

    ''' <summary>
    ''' The cursor highlight is taken off before the base edit shifts the text, then painted again
    ''' at miDictationStart afterwards. InsertMacro and InsertInclude below follow the same pattern.
    ''' </summary>
    Protected Overrides Sub FixCorrectedMarkers()
      ClearDictationCursor()
      MyBase.FixCorrectedMarkers()
      DrawDictationCursor()
    End Sub
    Protected Overrides Sub InsertMacro(ByVal sKey As String, Optional ByVal fNoChangeOfState As Boolean = False)
      ' mfInDrawWordArray is set while recognized words are being drawn. A macro inserted then is
      ' dropped with a log entry rather than mixed in with the incoming text.
      If mfInDrawWordArray Then
        gLogger.Write("Text Falling, Blocked Macro Insertion.")
        Return
      End If

      ClearDictationCursor()
      MyBase.InsertMacro(sKey, fNoChangeOfState)
      DrawDictationCursor()
    End Sub
    Protected Overrides Sub InsertInclude()
      ClearDictationCursor()
      MyBase.InsertInclude()
      DrawDictationCursor()
    End Sub

    Private Sub txtWords_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtWords.MouseUp
      If e.Button = 1 Then
        If mfShiftDown Then
          ' The old spot is repainted before the position changes. The new start is the editor's
          ' caret, and DrawDictationCursor may push it forward to the next token start.
          ClearDictationCursor()
          miDictationStart = mTranscript.SelectionStart
          DrawDictationCursor()
        End If
      End If

    End Sub

    ''' <summary>
    ''' Looks for the next or previous field from the dictation cursor. When one is found, the old
    ''' cursor is cleared, mfCapitalizeNext is set if the field is blank or its text ends a
    ''' sentence, and the cursor is redrawn inside that field.
    ''' </summary>
    Protected Overrides Sub NextField(ByVal fForward As Boolean)
      Try
        If mfUseStream Then
          Dim iStart As Integer
          Dim iFieldLen As Integer
          ' iStart and iFieldLen are filled by reference and describe the field that was found,
          ' not the field the cursor is leaving.
          If mStream.NextField(miDictationStart, fForward, iStart, iFieldLen) Then
            ClearDictationCursor()
            Dim sField As String = mStream.GetFieldText(iStart)
            'if there was a previous field, i.e. an SRE Ignored Text
            ' field, then the currently typed-in items should be
            ' JOINED to that field.
            If sField.Trim.Length = 0 Then
              'We were on an empty field before we moved to the next field.
              miDictationStart = iStart
              mfCapitalizeNext = True
            Else
              'We were at the end of an IgnoredText field in the stream.
              miDictationStart = iStart + iFieldLen - 1
              ' Looks at the field's last three characters. A period or question mark followed by
              ' two spaces means the next dictated word should start with a capital.
              Dim j As String = Microsoft.VisualBasic.Strings.Right(sField, 3)
              If j = ".  " OrElse j = "?  " Then mfCapitalizeNext = True
            End If
            ' Whichever branch ran, the cursor ends on the field's last character. For example, a
            ' field at 40 with length 6 puts it at 45.
            miDictationStart = iStart + iFieldLen - 1
            DrawDictationCursor()
            mStatus.Reset()
          Else
            If fForward Then
              mStatus.WarningMsg("No field was found to move forward to.")
            Else
              mStatus.WarningMsg("No field was found to move back to.")
            End If
          End If
        End If
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "NextField")
      End Try
    End Sub

    ''' <summary>
    ''' Clear, set, then draw, so that only one spot is ever painted. The final position can still
    ''' move forward to a token start in DrawDictationCursor.
    ''' </summary>
    Protected Overrides Sub MoveDictationCursor(ByVal iPosition As Integer)
      ClearDictationCursor()
      miDictationStart = iPosition
      DrawDictationCursor()
    End Sub

    Private Sub MoveToFirstField()
      Try

        ' Applies only to the Transcriptionist product with the stream in use. The search starts
        ' at position 0 so that the first field in the transcript is found.
        If Main.gProduct.Transcriptionist Then
          Dim iStart As Integer, iLen As Integer
          If mfUseStream Then
            If mStream.NextField(0, True, iStart, iLen) Then
              ' Lands on the field's last character, the same place NextField uses.
              MoveDictationCursor(iStart + iLen - 1)
            End If
          End If
        End If
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "MoveToFirstField")
      End Try
    End Sub

    ''' <summary>
    ''' Returns True and shows a warning while the SRE mic is on, so that a caller can refuse an
    ''' option until recognition has stopped.
    ''' </summary>
    Protected Overrides Function MicIsOn() As Boolean
      'Boolean MicIsOn checks to make sure the SRE mic is not turned on.
      ' We may have to wait for Selection to update as words come back.
      If mfSREMicOn Then
        mStatus.WarningMsg("Please wait till all text has been recognized, and then turn off the SRE mic to run this option.")
        Return True
      Else
        Return False
      End If
    End Function

    Private Sub Dictation_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
      Try

        ' Only the reference is dropped, which also detaches the handlers declared through
        ' WithEvents.
        If mSpchGate IsNot Nothing Then
          mSpchGate = Nothing
        End If
      Catch ex As System.Exception
        Main.gLogger.WriteException(ex, "Dictation", "Dictation_Closed")
      End Try
    End Sub

    'To debug changes to the vocabulary
    Private Function TestForVoiceDataExistance(ByRef dateVoiceDataAccessed As DateTime) As Boolean
      ' Returns True only when the job's word-list file name is set, that file exists and the
      ' voice data file exists. In that case the voice data's last access time is written back
      ' through the ByRef argument for later use by TestForVoiceDataUpdated. Every other path logs
      ' the reason and returns the Boolean default, False.
      Try
        If mJob.ASWordListFile.Length = 0 Then
          gLogger.WriteForJob(mJob, "Testing for AWL but file name was not set", True)
        ElseIf Not IO.File.Exists(mJob.ASWordListFile) Then
          gLogger.WriteForJob(mJob, mJob.ASWordListFile & " does not exist", True)
        ElseIf Not IO.File.Exists(mJob.VoiceDataFile) Then
          gLogger.WriteForJob(mJob, mJob.VoiceDataFile & " does not exist", True)
        Else
          'voice data file exists, but was it updated?
          'Get last access date of the file. 
          dateVoiceDataAccessed = IO.File.GetLastAccessTime(mJob.VoiceDataFile)
          Return True
        End If
      Catch ex As Exception
        gLogger.WriteException(ex, "Dictation", "TestForVoiceDataExistance")
        Return False
      End Try
    End Function
    ''' <summary>
    ''' Expects a time captured earlier by TestForVoiceDataExistance. It logs that the voice data
    ''' was updated only when the file's last access time is now strictly later than that value.
    ''' </summary>
    Private Sub TestForVoiceDataUpdated(ByVal dateVoiceDataPreviousAccess As DateTime)
      Try
        If Not IO.File.Exists(mJob.ASWordListFile) Then
          gLogger.WriteForJob(mJob, mJob.ASWordListFile & " does not exist", True)
        ElseIf Not IO.File.Exists(mJob.VoiceDataFile) Then
          gLogger.WriteForJob(mJob, mJob.VoiceDataFile & " does not exist", True)
        ElseIf IO.File.GetLastAccessTime(mJob.VoiceDataFile) <= dateVoiceDataPreviousAccess Then
          gLogger.WriteForJob(mJob, mJob.VoiceDataFile & " does not exist", True)
        Else
          gLogger.WriteForJob(mJob, mJob.VoiceDataFile & " exists and was updated", False)
        End If
      Catch ex As Exception
        gLogger.WriteException(ex, "Dictation", "TestForVoiceDataUpdated")
      End Try
    End Sub

#End Region 'Local Functions

End Class 'Dictation
