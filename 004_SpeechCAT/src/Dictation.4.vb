#Region "Imports Statements"

Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports System.Configuration
Imports System.Data.SqlClient
Imports SpeechCAT.Utils
Imports EVDARIA.MsWordRichEdit
Imports System.Math
#End Region

Partial Public Class Dictation
    Inherits JobEditor

#Region "Speech Toolbars"
    ' Speech Toolbar
#End Region

    ' This routine handles special commands used for Captioning
    Protected Function CaptioningIsCommand(ByVal sText As String, ByVal fFirstInUtterance As Boolean,
                                           ByRef fCaptioningDeleteLast As Boolean, ByRef sExtraText As String) As Boolean
        ' Splits trailing text off a command word. For "*DELETELAST*word", LastIndexOf finds the
        ' star at 11, so sExtraText becomes "word" and sText becomes "*DELETELAST*". The iSpot > 1
        ' test needs a closing star after the opening one. When the word does not start with "*",
        ' sExtraText is left as the caller passed it.
        Try
            ' If we are in edit mode, always treat this as normal text
            If mfShowMarkers Then Return False

            ' Check to see if this is a command structure
            If Not sText.StartsWith("*") Then Return False
            sExtraText = ""

            ' Check to see if there is any extra text and place it in the sExtraText
            If Not sText.EndsWith("*") Then
                Dim iSpot As Integer = sText.LastIndexOf("*")
                If iSpot > 1 AndAlso iSpot < sText.Length - 1 Then
                    sExtraText = sText.Substring(iSpot + 1)
                    sText = sText.Substring(0, iSpot + 1)
                End If
            End If

            ' For commands, return TRUE so they are not sent to be printed
            Select Case sText.ToUpper
                ' Each handled command returns True so the caller does not print it. The Select
                ' compares the uppercased word, so command case does not matter.
                Case "*MUSICON*"
                    SetToolbarMusicMode(True)
                    Return True

                Case "*MUSICOFF*"
                    SetToolbarMusicMode(False)
                    Return True

                Case "*CLEARCAPTIONSCREEN*"
                    ' When captioning output is off, only a warning is shown. The Select then ends
                    ' without a Return, so the function returns False and the caller treats the
                    ' word as text.
                    If Not mfCaptioningOutput Then
                        mStatus.WarningMsg("Captioning Output is OFF.")
                    Else
                        ClearCaptionScreen()
                        Return True
                    End If

                Case "*SENDEDITS*"
                    ' Pending caption edits are flushed only when a buffer exists and the primary
                    ' feed is connected. The command is consumed either way.
                    If mCaptionBuffer IsNot Nothing Then
                        If mFeed IsNot Nothing AndAlso mFeed.Connected Then
                            mCaptionBuffer.Flush()
                        Else
                            mStatus.WarningMsg("You are not connected.")
                        End If
                    End If
                    Return True

                Case "*SENDSCRIPT*"
                    If mFeed IsNot Nothing AndAlso mFeed.Connected Then
                        ScriptToCaptioning()
                    Else
                        mStatus.WarningMsg("You are not connected.")
                    End If
                    Return True

                Case "*DELETELAST*"

                    ' This case both sets the ByRef flag for the caller and removes the word from
                    ' the editor. DrawWordArray uses the flag to drop the last pending stream
                    ' entry.
                    fCaptioningDeleteLast = True      ' Tells the calling routine to delete the word that was spoken
                    DeleteLastEditorWord(fFirstInUtterance)     ' This routine erases the last word from the editor screen
                    Return True

                Case "*DELETEEDITS*"
                    DeleteEdits()
                    Return True

                Case "*ADDCOMMAS*"
                    ' The comma toggle button is flipped only when the style allows comma
                    ' insertion. Otherwise the command is swallowed with no effect.
                    If mStyle.AddCommasToNumbers Then
                        mbtnCommaToNumbers.Checked = Not mbtnCommaToNumbers.Checked
                    End If
                    Return True
            End Select
        Catch ex As Exception
            ' On any exception the error is logged and the function falls through to return False,
            ' so the word is printed as text.
            gLogger.WriteException(ex, "Dictation", "CaptioningIsCommand")
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Base command table used by DrawWordArray for every word. True means the word was consumed as
    ''' a command. fDeleteLast asks the caller to remove the previous word, and sExtraText returns
    ''' any text after the closing star, which the caller processes as a new word. Most commands
    ''' here only set editor flags that later words read, such as mfCapitalizeNext and
    ''' mfAllCapsNext.
    ''' </summary>
    Protected Overridable Function IsCommand(ByVal sWord As String, ByRef fDeleteLast As Boolean,
                                             ByRef fCaptioningDeleteLast As Boolean, ByVal fFirstInUtterance As Boolean,
                                             ByRef sExtraText As String) As Boolean
        ' Effectively perform the command, and return TRUE - that way it won't print the command
        ' to the screen.  Otherwise, return FALSE

        ' If in EDIT mode, always treat a command as normal text
        If mfShowMarkers Then Return False

        ' If the command does not start with '*', then treat as normal text
        If Not sWord.StartsWith("*") Then Return False
        ' Same trailing-text split as in CaptioningIsCommand. "*DELETEWORD*Smith" yields the
        ' command "*DELETEWORD*" and the extra text "Smith".
        sExtraText = ""

        ' Check to see if there is any extra text and place it in the sExtraText
        If Not sWord.EndsWith("*") Then
            Dim iSpot As Integer = sWord.LastIndexOf("*")
            If iSpot > 1 AndAlso iSpot < sWord.Length - 1 Then
                sExtraText = sWord.Substring(iSpot + 1)
                sWord = sWord.Substring(0, iSpot + 1)
            End If
        End If

        Select Case sWord.ToUpper
            Case "*DELETEWORD*"
                ' The deletion itself is done by the caller, through DeleteLastWord, after this
                ' returns.
                fDeleteLast = True
                Return True

            Case "*NOTHING*"
                Return True

            Case "*CON*"
                mfConflictsOn = True
                Return True

            Case "*COFF*"
                mfConflictsOn = False
                Return True

            Case "*STITCHNEXT*"
                mfStitchNext = True
                Return True

            Case "*CAPNEXT*"
                mfCapitalizeNext = True
                Return True

            Case "*ALLCAPSNEXT*"
                mfAllCapsNext = True
                Return True

            Case "*ADDCOMMAS*"
                If mStyle.AddCommasToNumbers Then
                    mbtnCommaToNumbers.Checked = Not mbtnCommaToNumbers.Checked
                End If
                Return True
        End Select

        ' Any other word, including "*ROMAN*" and "*SSN*", returns False and reaches
        ' DrawWordArray's text path, where those two tokens are prepended to the following number.
        Return False
    End Function

    ''' <summary>
    ''' Inserts a comma every three digits of the integer part and keeps any fractional part as it
    ''' is. Numbers shorter than four characters, or already containing a comma, are returned
    ''' unchanged.
    ''' </summary>
    Private Function AddCommasToNumbers(ByVal sNumber As String) As String
        Dim iDigitCount As Integer
        Try
            If sNumber.Length < 4 Then Return sNumber
            If sNumber.Contains(",") Then Return sNumber
            ' see where decimal is
            Dim iSpot As Integer = sNumber.IndexOf(".")
            Dim sResult As String
            ' Everything from the decimal point on is kept as the starting suffix. For
            ' "1234567.89", iSpot is 7 and sResult starts as ".89".
            If iSpot >= 0 Then
                sResult = sNumber.Substring(iSpot)
            Else
                iSpot = sNumber.Length
                sResult = ""
            End If
            ' Now beginning at the spot before the decimal (or last char of number),
            ' add digits to the end of sResult, adding commas every 3 digits
            For i As Integer = iSpot - 1 To 0 Step -1
                sResult = CStr(sNumber(i)) & sResult
                iDigitCount += 1
                If iDigitCount = 3 AndAlso i <> 0 AndAlso Char.IsDigit(sNumber(i - 1)) Then
                    iDigitCount = 0
                    sResult = "," & sResult
                End If
            Next
            Return sResult

        Catch ex As Exception
            If sNumber.Length < 4 Then Return sNumber
        End Try
        ' Reached only after an exception on input of four or more characters.
        Return "0"  ' we get here only if exception is thrown
    End Function

    ''' <summary>
    ''' Draws one recognized batch. It translates and formats the words, runs commands, and inserts
    ''' each word through NewWord. It builds a parallel list of stream entries, appends them to the
    ''' utterance stream, and sends the new text to the feeds. It then restores the caret or
    ''' dictation cursor. mfInDrawWordArray is true for the whole call and is cleared at the end
    ''' even after an error, because both Try blocks catch everything.
    ''' </summary>
    Private Sub DrawWordArray(ByVal TextArray As Array, ByVal fIsCorrection As Boolean)

        Dim fSaveOverwrite As Boolean
        mfInDrawWordArray = True

        If gfLogState Then gLogger.Write("DrawWordArray Starts")

        Try
            mTranscript.BeginUpdate()

            Try

                ' The caret's overwrite setting is saved and insert mode is forced, so dictated
                ' words never replace text under the caret. The setting is restored after drawing.
                If Not (mfUseDictationCursor) Then
                    fSaveOverwrite = mfOverwrite
                    mfOverwrite = False
                End If

                ' Clear the last known dictation cursor position
                ClearDictationCursor()

                ' Reset the last utterance positions
                ClearLastUtterance()

                Dim wArray As SpchGateLib.text_t
                Dim aStreamArray() As UtteranceStreamLib.stream_text_t = Nothing
                Dim iStreamCount As Integer
                Dim sWordOld, sWordCalled As String
                Dim sOldTranslation As String = Nothing
                Dim sTranslationTags As String = Nothing
                Dim fAllowCap, fNoNewStreamItem, fDeleteLast As Boolean
                Dim fStreamItemForConflicts, fCaptioningDeleteLast As Boolean

                Dim fMovedToEnd As Boolean
                Dim fTranslationsFound As Boolean
                Dim fWasConvertedTo101 As Boolean

                ' Set the starting place for sending text to the stream
                With mTranscript
                    ' Marks where this batch's text begins. PreSendTextToFeed sends only the
                    ' characters added after this length.
                    miTextLengthNewArrayStart = .TextLength

                    ' fMovedToEnd is true when insertion is already at the end: the dictation
                    ' cursor sits at the end, or the caret is at the end or has no position. In
                    ' that case the caret is moved to the new end afterward. Otherwise, in caret
                    ' mode, the selection is saved so it can be restored.
                    If (mfUseDictationCursor AndAlso .TextLength = miDictationStart) _
                    OrElse (Not mfUseDictationCursor AndAlso (.SelectionStart = .TextLength OrElse .SelectionStart = -1)) Then
                        fMovedToEnd = True

                    ElseIf Not mfUseDictationCursor Then

                        ' Save the current selection
                        .SaveSelection(-1)
                    End If
                End With

                ' perform translations on entire array of words - batch mode
                Dim asAttributes() As WordAttibutes = Nothing
                ' Phrase replacement runs once over the whole array. It fills asAttributes with
                ' one entry per word and reports whether anything changed. That result marks the
                ' first drawn word as Transformed.
                Dim fAnythingTranslated As Boolean = gTranslations.ReplacePhrases(TextArray, asAttributes, mfUseTranslations)
                ' Working copy of the batch, one Word2 per incoming word, with the same bounds as
                ' TextArray.
                Dim ActuararyWords(TextArray.GetUpperBound(0)) As Word2

                For iTextCount As Integer = 0 To ActuararyWords.GetUpperBound(0)
                    wArray = TextArray(iTextCount)

                    ' Check to see if this word is a Bad Word
                    If mfBlockBadWords AndAlso gCarlin IsNot Nothing AndAlso gCarlin.IsBadWord(wArray.sWord) Then
                        wArray.sWord = "[Bleep]"
                    End If

                    ActuararyWords(iTextCount) = New Word2(wArray.sWord, wArray.lTime, wArray.fPeriod, asAttributes(iTextCount))

                    ' convert numbers to have commas, if requested
                    If mfApplyCommasToNumbers AndAlso mbtnCommaToNumbers.Checked AndAlso IsNumeric(ActuararyWords(iTextCount).Text) Then
                        ActuararyWords(iTextCount).Text = AddCommasToNumbers(ActuararyWords(iTextCount).Text)
                        fWasConvertedTo101 = True

                    ElseIf mfUseTranslations AndAlso gTranslations.Find(ActuararyWords(iTextCount).Text) Then
                        ActuararyWords(iTextCount).Translation = gTranslations.Translation
                        fTranslationsFound = True
                        fWasConvertedTo101 = True
                    End If


                Next
                ' Translation rules run once, over the whole array, and only when at least one
                ' word had a table translation.
                If fTranslationsFound Then
                    gTranslations.ApplyRules(ActuararyWords)
                End If

                ' Clear the last utterance area to build
                ' the text array
                msLastUtterance = ""

                ' Move all the text into the transcript
                Dim fFirstTimeThroughStream As Boolean = True
                ' ----------- handles Commands and adds text only ----------

                Dim sDeleteCommandExtraText As String = ""
                ' Each word either runs as a command or is drawn as text. A delete command that
                ' carried extra text makes the same index run again with that text.
                For i As Integer = 0 To ActuararyWords.GetUpperBound(0)
                    ' Delete flags are reset per word, because IsCommand only sets them to True.
                    fCaptioningDeleteLast = False
                    fDeleteLast = False
                    ' Check for a command
                    Dim fDeleteBecauseOfRemotecatCommand As Boolean = False

                    ' fFirstTimeThroughStream is passed as the first-in-utterance flag. It stays
                    ' True for commands that come before the first drawn word.
                    If Not IsCommand(ActuararyWords(i).Text, fDeleteLast, fCaptioningDeleteLast, fFirstTimeThroughStream, sDeleteCommandExtraText) Then

                        ' apply Capitalization and All Caps commands to incoming word
                        If mfCapAllWithExceptions AndAlso Not gCapExceptions.IsException(ActuararyWords(i).Text) Then
                            ' Names starting with "Mc" keep the lowercase "c". "McDonald" becomes
                            ' "McDONALD". Any other word is fully uppercased.
                            If Strings.Left(ActuararyWords(i).Text, 2) = "Mc" AndAlso ActuararyWords(i).Text.Length > 2 Then
                                ActuararyWords(i).Text = "Mc" & Mid(ActuararyWords(i).Text, 3).ToUpper
                            Else
                                ActuararyWords(i).Text = ActuararyWords(i).Text.ToUpper

                                ' Make org and com lower case only
                                If mfLowerDotOrg Then
                                    If ActuararyWords(i).Text.EndsWith(".ORG") Then
                                        ActuararyWords(i).Text = ActuararyWords(i).Text.Substring(0, ActuararyWords(i).Text.Length - 4) & ".org"
                                    ElseIf ActuararyWords(i).Text.EndsWith(".COM") Then
                                        ActuararyWords(i).Text = ActuararyWords(i).Text.Substring(0, ActuararyWords(i).Text.Length - 4) & ".com"
                                    End If
                                End If
                            End If
                        End If

                        ' If the word was a correction, translated, or transformed,
                        ' mark it so
                        If fAnythingTranslated Then
                            ' fAnythingTranslated is cleared after first use, so only the first
                            ' non-command word of the batch is marked Transformed.
                            ActuararyWords(i).Transformed = True
                            fAnythingTranslated = False
                        End If

                        ' Adds this word onto the utterance for 'ninjas'
                        msLastUtterance &= ActuararyWords(i).Text.ToUpper

                        ' To avoid bug from properly adding words in show markers, save the old translation
                        ' and then find out if there is a new translation
                        sWordOld = sOldTranslation
                        ' save what was dictated just before cappitalizations and other stuff - for speaker ids
                        sWordCalled = ActuararyWords(i).Text
                        ' Per-word outputs passed to NewWord are reset, so values from the
                        ' previous word do not carry into this word's stream entry.
                        sTranslationTags = ""
                        fNoNewStreamItem = False
                        fAllowCap = False
                        fStreamItemForConflicts = False
                        ' The displayed text becomes the conflict form, while sWordCalled keeps
                        ' the dictated word. The stream entry then records the dictated word in
                        ' sDictated.
                        If Not mfShowMarkers AndAlso mfShowConflicts AndAlso mfConflictsOn AndAlso mConflicts.Find(sWordCalled, True) Then
                            ActuararyWords(i).Text = mConflicts.WordsAsConflicts(sWordCalled)
                            fStreamItemForConflicts = True
                        End If

                        ' Put this word into the screen by determining where the starting
                        ' point is (in relation to the old utterance text)
                        Dim iStart As Integer
                        ' In dictation-cursor mode, words go at miDictationStart if it lies inside
                        ' the text. Otherwise they are appended at the end.
                        If mfUseDictationCursor AndAlso miDictationStart < mTranscript.TextLength Then
                            iStart = miDictationStart
                        Else
                            iStart = mTranscript.TextLength
                        End If

                        ' -------------------------------------------------

                        ' If this is the first word of the utterance, save the word
                        ' start for the 'last utterance' here
                        If fFirstTimeThroughStream Then
                            ' The first drawn word fixes miStreamStart, the transcript position
                            ' passed to AppendFromDictation for the whole batch.
                            If gfLogState Then gLogger.Write(String.Format("Draw Word Array setting stream start to: {0}", iStart))
                            miStreamStart = iStart
                            mfStreamFirstWord = True
                            fFirstTimeThroughStream = False
                        Else
                            mfStreamFirstWord = False

                        End If

                        ' ----------- Adds words to a stream for dictation ----------

                        ' Remove ROMAN from dictation stream, leaving only
                        ' the digits (if needed)
                        If i + 1 <= ActuararyWords.GetUpperBound(0) Then
                            If ActuararyWords(i).Text = "*ROMAN*" Then

                                ' If next word is a number, add ROMAN to it
                                If IsNumeric(ActuararyWords(i + 1).Text) Then
                                    ActuararyWords(i + 1).Text = "" & ActuararyWords(i).Text & ActuararyWords(i + 1).Text
                                    ActuararyWords(i).Text = ""
                                    Continue For

                                End If

                            ElseIf ActuararyWords(i).Text = "*STITCHNEXT*" Then

                                ' make the ROMAN go to the undefined word (stitching)
                                ActuararyWords(i + 1).Text = "" & ActuararyWords(i).Text & ActuararyWords(i + 1).Text
                                ActuararyWords(i).Text = ""
                                Continue For

                            ElseIf ActuararyWords(i).Text = "*SSN*" AndAlso
                                    IsNumeric(ActuararyWords(i + 1).Text) AndAlso
                                    ActuararyWords(i + 1).Text.Length <= 9 Then

                                ' make the commands "SSN" be prepended to the following number
                                ' if it is nine or less digits
                                ActuararyWords(i + 1).Text = "" & ActuararyWords(i).Text & ActuararyWords(i + 1).Text
                                ActuararyWords(i).Text = ""
                                Continue For

                            End If
                        End If

                        ' Add the word to the dictation stream AND the editor & then
                        ' increment the stream array counter
                        NewWord(
                            ActuararyWords(i).Text, fAllowCap, fNoNewStreamItem, sOldTranslation,
                             sTranslationTags, iStart, fStreamItemForConflicts, ActuararyWords(i).Period,
                             ActuararyWords(i).Time, ActuararyWords(i).Attributes)

                        ' If the word has length, add it to the dictation stream
                        If ActuararyWords(i).Text.Length > 0 Then
                            If mfUseStream Then
                                ' A change in sOldTranslation across the NewWord call is written
                                ' back into the previous stream entry's translated text.
                                If sOldTranslation <> sWordOld Then
                                    aStreamArray(iStreamCount - 1).sTranslated = sOldTranslation
                                End If

                                ' add tags (translation tags begin and end before and after translated word respectively)
                                If sTranslationTags.Length > 0 Then
                                    ' Translation tags get their own ignored stream entry, with no
                                    ' time and no dictated text, placed just before the word's
                                    ' entry.
                                    ReDim Preserve aStreamArray(iStreamCount)
                                    With aStreamArray(iStreamCount)
                                        .lTime = 0
                                        .sDictated = ""
                                        .fIgnore = True
                                        .sTranslated = sTranslationTags
                                    End With
                                    iStreamCount += 1

                                End If

                                ' Redim the array, filling in the current row
                                ReDim Preserve aStreamArray(iStreamCount)
                                With aStreamArray(iStreamCount)
                                    .fTranslation = ActuararyWords(i).Transformed
                                    .lTime = ActuararyWords(i).Time
                                    .sTranslated = ActuararyWords(i).Text

                                    ' Dictated text is stored only when it differs from the
                                    ' displayed text in a way the stream must keep, such as
                                    ' capitalization or conflict marking. Otherwise it is left
                                    ' empty.
                                    If fAllowCap OrElse fStreamItemForConflicts Then
                                        .sDictated = sWordCalled

                                    Else
                                        .sDictated = ""
                                    End If

                                    .fIsConflicts = fStreamItemForConflicts
                                    .fIgnore = False
                                    .fIsMarkerOrSpeaker = fNoNewStreamItem
                                End With
                                ' The last entry's text is remembered so a following delete
                                ' command knows how many characters to remove.
                                sOldTranslation = aStreamArray(iStreamCount).sTranslated
                                iStreamCount += 1
                            End If

                            ' Turn off the 'No new Stream Item' now that the .sTranslated and .fMarkerOrSpeaker
                            ' words have been used.  The stream end will now be received from SpchGate.
                            fNoNewStreamItem = False

                        End If   'only if word is longer than 0
                    ElseIf fDeleteLast Then   ' is a command
                        fDeleteBecauseOfRemotecatCommand = True

                        Dim fDeleted As Boolean

                        ' When no word has been drawn yet in this batch, sOldTranslation is
                        ' Nothing. DeleteLastWord then removes earlier text and reports fDeleted
                        ' as False, so no pending entry is dropped. Otherwise the word just drawn
                        ' is removed from the screen, and its entry is dropped here by reducing
                        ' iStreamCount.
                        DeleteLastWord(sOldTranslation, fDeleted)

                        ' add 'imaging' for deleted word
                        If fDeleted Then
                            iStreamCount -= 1
                            If iStreamCount > 0 Then
                                sOldTranslation = aStreamArray(iStreamCount - 1).sTranslated
                            Else
                                iStreamCount = 0
                                sOldTranslation = Nothing
                            End If
                        End If

                    ElseIf mfIsCaptioning AndAlso mFeed IsNot Nothing AndAlso mFeed.Connected Then
                        If fCaptioningDeleteLast Then ' Tells the calling routine to delete the word that was spoken
                            fDeleteBecauseOfRemotecatCommand = True
                            iStreamCount -= 1
                            fWasConvertedTo101 = True
                            If iStreamCount > 0 Then
                                sOldTranslation = aStreamArray(iStreamCount - 1).sTranslated
                            Else
                                iStreamCount = 0
                                sOldTranslation = Nothing
                            End If
                        End If
                    End If

                    ' If there was a command that included words, replace the array words
                    ' with the extra words (for managing the next word through the array - this
                    ' will skip it
                    If fDeleteBecauseOfRemotecatCommand AndAlso sDeleteCommandExtraText.Length > 0 Then
                        ActuararyWords(i).Text = sDeleteCommandExtraText
                        i -= 1
                    End If
                Next

                ' Send dictation to the stream
                Try
                    If mfUseStream AndAlso iStreamCount > 0 Then
                        ' Convert the time of day to an Integer for the Stream
                        Dim fConvertFailed As Boolean = False
                        ' The stream time is the clock's hours and minutes as an integer. At
                        ' 14:32:07, the first five characters "14:32" become 1432.
                        Dim iTime As Integer = Utils.SafeCInt(Strings.Left(Now.TimeOfDay.ToString, 5).Replace(":", ""), fConvertFailed)

                        ' If any translations were made, tell the stream to
                        ' perform the translations
                        If fWasConvertedTo101 Then
                            ' A converted word anywhere in the batch sets fTranslation on the
                            ' first entry to -1.
                            aStreamArray(0).fTranslation = -1
                        End If

                        ' The utterance stream is for historical purposes.  It usually
                        ' throws a wide variety of exceptions and is not reliable.  Catch
                        ' all the exceptions here - the editor will still work without
                        ' the exceptions being thrown.

                        If Not mStream.AppendFromDictation(iTime, miStreamStart, mfOverwrite, aStreamArray, iStreamCount) Then
                            mfUseStream = False
                            mJob.UseStream = False
                            gLogger.Write("Dictation - DrawWordArray - AppendFromDictation Failed")
                        End If
                    End If

                Catch exD As Exception
                    If mfUseStream Then
                        mfUseStream = False
                        mJob.UseStream = False
                    End If
                    gLogger.WriteException(exD, "Dictation", "DrawWordArray AppendFromDictation ""DrawWordArray " & IIf(fIsCorrection, "Correction", "New Text"))
                End Try

                ' Feeds are sent before the caret is restored. PreSendTextToFeed changes the
                ' selection to read the new text, and the restore below undoes that.
                SendTextToFeed()

                If Not fMovedToEnd Then
                    With mTranscript
                        ' Restore the cursor
                        If Not mfUseDictationCursor Then
                            .RestoreSelection(-1)
                        End If
                    End With
                Else
                    ' Move the cursor to the end of the selection
                    mTranscript.MoveToEnd()
                    ' Records the new end as the dictation insertion point for the next batch.
                    miDictationStart = mTranscript.SelectionStart
                End If

                ' Set the correct line numbers for the transcript
                SetLineNumbers()

                ' Draw the Dictation Cursor
                DrawDictationCursor()

                If Not mfUseDictationCursor Then
                    mfOverwrite = fSaveOverwrite
                End If

                ' This updates the 'move results box' box command
                If mfSetResultsBoxPosition Then
                    mfSetResultsBoxPosition = False
                    mSpchGate.ResultsBoxPosition(0, 0, 0, 0, 0)
                End If

                ' --------------------------------------------------------------------

            Catch ex As Exception
                gLogger.WriteException(ex, "Dictation", "DrawWordArray " & IIf(fIsCorrection, "Correction", "New Text"))
                mStatus.ErrorMsg("There was a problem with dictation.")

            End Try

            ' Runs even when drawing failed, because the inner Try catches all exceptions. This
            ' keeps BeginUpdate and EndUpdate paired.
            mTranscript.EndUpdate()

            If gfLogState Then gLogger.Write("DrawWordArray Ends")

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "TextArrayNew")
            mStatus.ErrorMsg("There was a problem with dictation.")

        End Try

        mfInDrawWordArray = False

    End Sub

    ''' <summary>
    ''' Removes the last dictated word. When sPrevWord is given, that many characters are cut from
    ''' where it was drawn and fRemoveFromStream is set, so the caller drops its pending
    ''' entry. With Nothing, it deletes the stream's last token and its screen range, or deletes
    ''' characters from the screen when there is no stream. The caller's selection is saved and
    ''' restored around either path.
    ''' </summary>
    Private Sub DeleteLastWord(ByVal sPrevWord As String, ByRef fRemoveFromStream As Boolean)
        ' ----- Remove this word from the stream -----
        fRemoveFromStream = False

        ' Save the current selection in the transcript
        mTranscript.SaveSelection(-1)
        mTranscript.BeginUpdate()

        Try

            If sPrevWord Is Nothing AndAlso mTranscript.TextLength > 0 Then
                If mfUseStream Then
                    ' This will delete from the screen and the stream
                    Dim iStart As Integer
                    Dim iLen As Integer
                    mStream.DeleteLastToken(iStart, iLen)

                    ' For begin and end tokens, no character results in the stream
                    ' need to delete from the screen
                    If iLen Then
                        mTranscript.SelectText(iStart, iLen)
                        mTranscript.SelectedText = ""

                    End If

                Else

                    ' delete the last char from the screen until a whole word is gone
                    With mTranscript
                        ' From a caret on the last character, text is removed only when
                        ' GetSelection returns something. The removed range runs from the current
                        ' SelectionStart to the end.
                        If .TextLength > 0 Then
                            .SelectionStart = .TextLength - 1
                            If .GetSelection(True, True).Length > 0 Then
                                .SelectText(.SelectionStart, .TextLength - .SelectionStart)
                                .SelectedText = ""
                            End If
                        End If
                    End With
                End If
                ' Delete the last word from the screen
            Else
                ' The text of sPrevWord ends where DrawWordArray drew it: at the dictation cursor in
                ' dictation-cursor mode, else at the end of the transcript. The cursor moves back
                ' over it.
                mTranscript.SelectText(If(mfUseDictationCursor, miDictationStart, mTranscript.TextLength) - sPrevWord.Length, sPrevWord.Length)
                mTranscript.SelectedText = ""
                If mfUseDictationCursor Then miDictationStart -= sPrevWord.Length
                fRemoveFromStream = True

            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "DeleteLastWord")
        End Try

        mTranscript.RestoreSelection(-1)
        mTranscript.EndUpdate()

    End Sub

    ''' <summary>
    ''' Collects the text added since miTextLengthNewArrayStart, cleans it, and hands it to
    ''' passthrough. It returns False when nothing was added, the selection could not be set
    ''' exactly, or an error occurred. SendTextToFeed sends nothing in those cases.
    ''' </summary>
    Protected Function PreSendTextToFeed(ByRef sSendText As String) As Boolean
        Try

            If mTranscript.TextLength - miTextLengthNewArrayStart <= 0 Then Return False

            ' Text is read from the transcript only when a feed is connected or passthrough is on.
            ' Otherwise sSendText keeps the caller's value and True is still returned.
            If (mFeed IsNot Nothing AndAlso mFeed.Connected) OrElse mfPassThrough Then

                ' Select the text to send
                If gfLogState Then gLogger.Write("SendTextToFeed using start: " & miTextLengthNewArrayStart.ToString & ", text length: " & mTranscript.TextLength.ToString)
                Dim iStartSend As Integer = miTextLengthNewArrayStart
                Dim iLengthSend As Integer = mTranscript.TextLength - miTextLengthNewArrayStart
                If mfUseDictationCursor AndAlso mfInDrawWordArray AndAlso miStreamStart < miTextLengthNewArrayStart Then
                    iStartSend = miStreamStart
                End If
                mTranscript.SelectText(iStartSend, iLengthSend)
                ' If the control did not select exactly the requested range, the send is dropped
                ' rather than sending partial or wrong text.
                If mTranscript.SelectionStart <> iStartSend OrElse mTranscript.SelectionLength <> iLengthSend Then
                    gLogger.Write("ERROR: Send Command exited")
                    Return False
                End If

                sSendText = mTranscript.SelectedText
            End If

            ' Remove stray periods on the end of sentences
            sSendText = sSendText.Replace(" . ", ". ")

            DoPassthrough(sSendText)
            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "PreSendTextToFeed")
            Return False

        End Try


    End Function

    Protected Overridable Sub SendTextToFeed()

        Try
            Dim sSendText As String = ""
            ' Sends the batch's new text to the primary and secondary feeds, each of which can be
            ' blocked separately.
            If Not PreSendTextToFeed(sSendText) Then Exit Sub


            ' Send out the text
            If mFeed IsNot Nothing AndAlso mFeed.Connected AndAlso sSendText.Length > 0 Then

                ' If necessary, send the text with carriage Returns & line-feeds
                If mfSendCRLF Then
                    ' In line mode the text is re-read from the transcript line by line, from the
                    ' batch start to the last character inclusive, instead of using sSendText.
                    SendFeedWithCRLF(miTextLengthNewArrayStart, mTranscript.TextLength - 1)
                Else

                    If Not (mfBlockPrimaryFeed) Then
                        mFeed.Send(sSendText, -1)

                    End If

                    If mFeedAdditional IsNot Nothing AndAlso Not mfBlockSecondaryFeed Then
                        mFeedAdditional.Send(sSendText, -1)

                    End If

                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SendTextToFeed")
            mStatus.ErrorMsg("Problem sending text to feed.")

        End Try

    End Sub

    ''' <summary>
    ''' Sends iStart through iEnd inclusive, one completed line at a time. It walks each position
    ''' and compares the value read from the transcript at miLinesPerPage, minus one, with
    ''' miLastCRLFLine. When they differ, the text from the last break up to this position is sent.
    ''' miLastCRLFLine persists across calls, so a line already ended is not broken again. For
    ''' iStart 100, iEnd 130 and a change at 112, positions 100 to 111 go out as one line, and 112
    ''' to 130 go out at the end.
    ''' </summary>
    Private Sub SendFeedWithCRLF(ByVal iStart As Integer, ByVal iEnd As Integer)
        Try
            Dim iSaveStart As Integer = iStart

            For iSpot As Integer = iStart To iEnd
                mTranscript.SelectText(iSpot, 0)
                If (mTranscript(miLinesPerPage) - 1) <> miLastCRLFLine Then
                    miLastCRLFLine = (mTranscript(miLinesPerPage) - 1)

                    mTranscript.SelectText(iSaveStart, iSpot - iSaveStart)
                    If mTranscript.SelectionLength > 0 Then
                        Dim sSend As String = mTranscript.SelectedText
                        Dim fCRLF As Boolean = sSend.EndsWith(vbCrLf)

                        ' A CRLF is added only when the text does not already end with one. In
                        ' CASEview mode the byte value 250 is sent after the text instead.
                        If Not (mfIsCaseView) AndAlso Not (fCRLF) Then
                            sSend &= vbCrLf
                        End If

                        If Not (mfBlockPrimaryFeed) Then
                            mFeed.Send(sSend, -1)

                            ' If in CASEview mode, add a Line Feed character to the string
                            If mfIsCaseView AndAlso Not (fCRLF) Then
                                mFeed.SendBytes(New Byte() {CType(250, Short)})

                            End If
                        End If

                        If mFeedAdditional IsNot Nothing AndAlso Not (mfBlockSecondaryFeed) Then
                            mFeedAdditional.Send(sSend, -1)

                            ' If in CASEview mode, add a Line Feed character to the string
                            If mfIsCaseView AndAlso Not (fCRLF) Then
                                mFeedAdditional.SendBytes(New Byte() {CType(250, Short)})

                            End If
                        End If
                    End If

                    iSaveStart = iSpot
                End If
            Next

            ' The unfinished last line is sent without a line ending. The next call continues it.
            If iSaveStart <= iEnd Then
                mTranscript.SelectText(iSaveStart, iEnd - iSaveStart + 1)

                If mTranscript.SelectionLength > 0 Then
                    Dim sSend As String = mTranscript.SelectedText

                    If Not (mfBlockPrimaryFeed) Then
                        mFeed.Send(sSend, -1)

                    End If

                    If mFeedAdditional IsNot Nothing AndAlso Not (mfBlockSecondaryFeed) Then
                        mFeedAdditional.Send(sSend, -1)
                    End If

                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SendFeedWithCRLF")

        End Try

    End Sub

    ''' <summary>
    ''' Types the text into whatever window has focus, using SendKeys. It does this only when the
    ''' editor's own text control is not focused, so the keys do not come back into the transcript.
    ''' </summary>
    Protected Sub DoPassthrough(ByVal sSendText As String)
        Try
            If mfPassThrough AndAlso sSendText IsNot Nothing AndAlso sSendText.Length > 0 _
                    AndAlso TextControlNotFocused() Then
                ' Convert the string
                sSendText = sSendText.Replace("+", "{+}") _
                    .Replace("^", "{^}") _
                    .Replace("%", "{%}") _
                    .Replace("~", "{~}") _
                    .Replace("(", "{(}") _
                    .Replace(")", "{)}") _
                    .Replace("[", "{[}") _
                    .Replace("]", "{]}") _
                    .Replace(vbCrLf, vbCr) _
                    .Replace(Microsoft.VisualBasic.vbBack, "{BS}")

                ' Send the word out to passthrough
                System.Windows.Forms.SendKeys.Send(sSendText)
                If gfLogState Then gLogger.Write("Sending: '" & sSendText & "'")

            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "DoPassthrough")

        End Try

    End Sub

    ''' <summary>
    ''' Shows recognition accuracy. Histogram fills aMisrecognized and returns 0 on success. For
    ''' stream jobs the user can add corrected-word data. Cancel aborts, Yes loads the old words,
    ''' and No shows the histogram alone. Without a stream the dialog opens directly.
    ''' </summary>
    Private Sub Analysis()
        Try

            Dim aMisrecognized As Array = Nothing
            Dim aOldWords As Array = Nothing
            If mSpchGate.Histogram(aMisrecognized) = 0 Then

                If mJob.UseStream Then
                    Select Case MsgBox(
                        "Would you like to see accuracy information for this job?  Accuracy Information is only relavent for jobs that have been voice corrected.",
                        MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "View Accuracy Information?")
                        Case MsgBoxResult.Cancel : Exit Sub
                        Case MsgBoxResult.Yes
                            ' If corrected words cannot be computed, aOldWords is set back to
                            ' Nothing. The dialog's last argument then tells it no corrected-word
                            ' data exists.
                            If Not mStream.CorrectedWordsPerMinute(aMisrecognized.Length, aOldWords) Then
                                aOldWords = Nothing
                            End If
                    End Select
                End If


                Dim f2 As New Analysis2(aMisrecognized, aOldWords, Text, mJob.File, Not aOldWords Is Nothing)
                f2.ShowDialog(Me)

            Else
                MsgBox("There was a problem generating that analysis.", MsgBoxStyle.Information, "Problem Generating Analysis")

            End If
        Catch Ex As Exception
            gLogger.WriteException(Ex, "Dictation", "Analysis")

        End Try

    End Sub

    Public Overridable Sub txtWords_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtWords.MouseDown
        Try
            ' Double and triple clicks are ignored. Only a single click sets the playback position
            ' for the clicked word.
            If e.Clicks <> 1 Then Exit Sub

            ' Set the playback time for the word clicked on
            Dim sTime As String = Nothing
            Dim iOverride As Integer = 0

            SetPlaybackTime(e.Button, True, sTime, iOverride)

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "txtWords_MouseDown")

        End Try

    End Sub


    Private Function TextControlNotFocused() As Boolean
        ' Compares the Win32 focus handle with the editor control's handle.
        Return Win32API.GetFocus() <> txtWords.Handle.ToInt32
    End Function

End Class
