Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports TXTextControl
Imports UtteranceStreamLib
Imports System.IO
Imports AudioScribeRecorder
Imports Keyoti.RapidSpell.NET2.TXSupportv14
Imports SpeechCAT.DTMessages

Partial Public Class JobEditor
    Inherits Form

    ''' <summary>
    ''' Checks to see if text needs to be replaced (i.e. a macro) after a new word is added, returning the macro type if it is a recognised macro
    ''' </summary>
    ''' <param name="sWord">The word that is being examined for possible replacement</param>
    ''' <param name="sFile">The definition file for the macro</param>
    ''' <param name="fIsMacro">Is the word a macro?</param>
    ''' <param name="fIsMarkerOrSpeaker">Is the word a speaker or marker?</param>
    ''' <param name="MacroType ">The type of macro if it is recognised as a macro</param>
    ''' <param name="iSpeakerNumber">The number of the speaker if it is a speaker</param>
    ''' <param name="sSpeakerText">The speakers name if the word is a speaker</param>
    ''' <param name="sNewPunct">New punctuation being added</param>
    ''' <param name="sPreviousWord">The word before sWord</param>
    ''' <param name="iSelStart">The current insertion point in the text</param>
    ''' <param name="fCheckAddPunct">Do automatic punctuation additions? (e.g. A* and Q* macros add full stops and question marks automatically before the word)</param>
    ''' <param name="iTime">The time the word was spoken</param>
    ''' <param name="sExtraText">Any extra text from the word after the macro name (e.g. on mp family keyboards in sed 13a, we get *MACRO*14 instead of just *MACRO* for '14th').</param>
    ''' <param name="fIsPeriod">True if PERIOD macro is being used</param>
    ''' <remarks>If fIsCaptioning flag is set, will suppress certain macros (e.g. speakers, markers) or provide special handling (e.g. expand *UNTRANS* and www.*UNTRANS* macros to the untrans word)</remarks>
    Protected Overridable Sub CheckReplaceText(ByRef sWord As String, ByRef sFile As String, ByRef fIsMacro As Boolean, _
        ByRef fIsMarkerOrSpeaker As Boolean, ByRef MacroType As MacroType, _
        ByRef iSpeakerNumber As Integer, ByRef sSpeakerText As String, ByRef sNewPunct As String, _
        ByRef sPreviousWord As String, ByRef iSelStart As Integer, ByVal fCheckAddPunct As Boolean, _
        ByVal iTime As Integer, ByRef sExtraText As String, ByRef fIsPeriod As Boolean, ByVal attributes As WordAttibutes, ByRef PreNL As Boolean)
        ' Any exception is logged and swallowed, so the ByRef outputs keep whatever values were
        ' assigned before the failure.
        Try

            ReplaceSpeechGATECharacters(sWord)

            'determine last location of "*" 
            Dim iPosition As Integer
            ' InStrRev gives the 1-based position of the last "*", or 0 when there is none. For
            ' "*SPEAKER3*" it is 10; for "*MACRO*14" it is 7.
            iPosition = InStrRev(sWord, "*")

            ' Include-file words always pass through. While markers are shown, no other word is
            ' expanded. Otherwise the word must start with "*" or "www.*" and contain another "*"
            ' after the first character.
            If sWord.StartsWith("ASINCLUDEFILE:", StringComparison.CurrentCultureIgnoreCase) Then
                'We are always going to insert a file. So don't exit this block.
            ElseIf mfShowMarkers Then
                Exit Sub
            ElseIf (Strings.Left(sWord, 1) <> "*" AndAlso Strings.Left(sWord, 5).ToUpper <> "WWW.*") OrElse iPosition <= 1 Then
                'sWord doesn't start with *, doesn't end with *, or starts with * which is also the end *
                Exit Sub
            Else
                ' This keeps whatever follows the last star: "*MACRO*14" gives "14", and
                ' "*SPEAKER3*" gives "". The number lookups below skip this many characters plus
                ' the closing star.
                sExtraText = Mid(sWord, iPosition + 1)
            End If

            If sWord.StartsWith("ASINCLUDEFILE:", StringComparison.CurrentCultureIgnoreCase) Then
                ' The path is the include folder joined directly to the text after the prefix,
                ' with no separator added.
                sFile = gProduct.PathInclude & sWord.Substring("ASINCLUDEFILE:".Length)
                fIsMacro = True
                MacroType = JobEditor.MacroType.AutoNote
            ElseIf Strings.Left(sWord, 8).ToUpper = "*SPEAKER" Then 'SPEAKER macro
                fIsMacro = True
                fIsMarkerOrSpeaker = True
                MacroType = JobEditor.MacroType.Speaker

                ' Digits start after the 8 characters of "*SPEAKER". For "*SPEAKER3*", GetIndex
                ' isolates "3" and returns 3 if numlist holds "3". The failure value of -1, or 0
                ' for no match, falls through to the undefined-speaker branch.
                iSpeakerNumber = GetIndex(sWord, 8, 1 + sExtraText.Length) 'speaker number
                ' Speaker numbers are 1-based, while the speaker list is read at number minus one.
                ' A defined number with an empty name counts as undefined.
                If iSpeakerNumber > 0 AndAlso ucSpeakers.Item(iSpeakerNumber - 1).Length > 0 Then   'replace with speaker defn
                    If ucSpeakers.UseSpeakerConfig Then
                        If ucSpeakers(1) = ucSpeakers.Config(iSpeakerNumber - 1) Then
                            MacroType = JobEditor.MacroType.Speaker2
                        End If
                    End If
                    sSpeakerText = ucSpeakers.Item(iSpeakerNumber - 1)
                    sWord = sSpeakerText
                Else 'speaker not defined
                    ' When not captioning, an undefined speaker keeps the raw macro text as the
                    ' word, yet it is still flagged as a speaker macro and still triggers the
                    ' punctuation step below.
                    If mfIsCaptioning Then
                        sWord = ""
                        If gfLogState Then gLogger.Write("This is captioning, we exit")
                        Exit Sub
                    End If
                End If
                ' Speakers record Answer, so the marker after a speaker closes the preceding
                ' sentence with "." rather than "?".
                If fCheckAddPunct Then AddPunctAndSetLast(sPreviousWord, sNewPunct, iSelStart, MacroPunctType.Answer)  'add 1 space minimum before speaker
            ElseIf Strings.Left(sWord, 8) = "*PERIOD*" Then 'PERIOD macro
                ' This comparison and the TIME and DATE comparisons below are not upper-cased, so
                ' only the all-capitals spelling matches.
                sWord = "."
                fIsMacro = True
                fIsPeriod = True
            ElseIf Strings.Left(sWord, 8) = "*TIME12*" Then 'TIME macro (12 hour)
                ' "Short Time" follows the current culture's pattern, while *TIME24* always
                ' produces a fixed 24-hour hours:minutes:seconds form.
                sWord = Format(Now, "Short Time")
                fIsMacro = True
            ElseIf Strings.Left(sWord, 8) = "*TIME24*" Then 'TIME macro (24 hour)
                sWord = Format(Now, "HH:mm:ss")
                fIsMacro = True
            ElseIf Strings.Left(sWord, 11) = "*DATESHORT*" Then 'DATESHORT macro
                sWord = Format(Now, "Short Date")
                fIsMacro = True
            ElseIf Strings.Left(sWord, 12) = "*DATEMEDIUM*" Then 'DATEMEDIUM macro
                ' The medium date is the full month name, then the day without a leading zero,
                ' then a comma and a four-digit year.
                sWord = Format(Now, "MMMM d, yyyy")
                fIsMacro = True
            ElseIf Strings.Left(sWord, 10) = "*DATELONG*" Then 'DATELONG macro
                sWord = Format(Now, "Long Date")
                fIsMacro = True
            ElseIf Strings.Left(sWord, 7).ToUpper = "*UNTRAN" Then  'untrans
                fIsMacro = True
                MacroType = JobEditor.MacroType.Untrans
                Dim iIndex As Integer
                ' The number starts after the 7 characters of "*UNTRAN". For "*UNTRAN2*", the
                ' length is 9, so Substring(7, 1) yields "2" and the list is read at index 1.
                iIndex = GetIndex(sWord, 7, 1 + sExtraText.Length)
                If iIndex > 0 AndAlso ucUntrans(iIndex - 1).Length > 0 Then
                    ' A leading space is added only when the character before the caret is not
                    ' whitespace, and a trailing space only when the character at the caret is not
                    ' whitespace.
                    If gOptions.UntransSpacesAutoFormatted Then
                        Dim end_space As String = ""
                        Try
                            end_space = If(Char.IsWhiteSpace(txtWords.Text.Substring(mTranscript.SelectionStart, 1)), "", " ")
                        Catch ex As Exception
                            ' At the end of the text, Substring at the caret throws, so no
                            ' trailing space is added there.
                            end_space = ""
                        End Try
                        ' At the very start of the text there is no preceding character, so no
                        ' leading space is considered.
                        If mTranscript.SelectionStart > 0 Then
                            Dim begin_space As String = If(Char.IsWhiteSpace(txtWords.Text.Substring(mTranscript.SelectionStart - 1, 1)), "", " ")
                            sWord = begin_space & ucUntrans(iIndex - 1) & sExtraText & end_space
                        Else
                            sWord = ucUntrans(iIndex - 1) & sExtraText & end_space
                        End If
                    Else
                        sWord = ucUntrans(iIndex - 1) & sExtraText
                    End If
                    If mfIsCaptioning Then
                        sWord = sWord.Replace("<nl>", vbNewLine)
                    End If
                Else
                    If mfIsCaptioning Then
                        sWord = ""
                        Exit Sub
                    End If
                End If
            ElseIf Strings.Left(sWord, 11).ToUpper = "WWW.*UNTRAN" Then  'untrans with www prepended
                fIsMacro = True
                MacroType = JobEditor.MacroType.Untrans
                Dim iIndex As Integer
                iIndex = GetIndex(sWord, 11, 1 + sExtraText.Length)
                If iIndex > 0 AndAlso ucUntrans(iIndex - 1).Length > 0 Then
                    sWord = "www." & ucUntrans(iIndex - 1) & sExtraText
                    If mfIsCaptioning Then
                        sWord = sWord.Replace("<nl>", vbNewLine)
                    End If
                Else
                    If mfIsCaptioning Then
                        sWord = ""
                        Exit Sub
                    End If
                End If
            ElseIf Strings.Left(sWord, 5).ToUpper = "*AUTO" Then
                fIsMacro = True
                MacroType = JobEditor.MacroType.AutoNote
                ' Mid drops the first and last characters, so "*AUTOSIG*" names the file "AUTOSIG"
                ' in the include folder. With trailing extra text, only the final character is
                ' dropped.
                sFile = gProduct.PathInclude & Mid(sWord, 2, sWord.Length - 2)
            ElseIf Strings.Left(sWord.ToUpper, 3) = "*Q*" Then
                fIsMacro = True
                MacroType = JobEditor.MacroType.Question
                ' The marker first inserts punctuation based on the previous marker, then records
                ' Question, so the next marker ends this question with "?".
                If fCheckAddPunct Then AddPunctAndSetLast(sPreviousWord, sNewPunct, iSelStart, MacroPunctType.Question) 'add 1 space minimum before Q's
                sWord = "Q"
                fIsMarkerOrSpeaker = True
            ElseIf Strings.Left(sWord.ToUpper, 3) = "*A*" Then
                fIsMacro = True
                MacroType = JobEditor.MacroType.Answer
                If fCheckAddPunct Then AddPunctAndSetLast(sPreviousWord, sNewPunct, iSelStart, MacroPunctType.Answer) 'add 1 space minimum before A's
                sWord = "A"
                fIsMarkerOrSpeaker = True
            ElseIf Strings.Left(sWord.ToUpper, 8) = "*CUSTOM*" Then
                fIsMacro = True
                MacroType = JobEditor.MacroType.Custom
                sWord = msCustomText
                fIsMarkerOrSpeaker = True
                If fCheckAddPunct Then AddPunctAndSetLast(sPreviousWord, sNewPunct, iSelStart, MacroPunctType.Answer) 'add 1 space minimum before Custom's
            ElseIf Strings.Left(sWord.ToUpper, 9) = "*CUSTOM2*" Then
                fIsMacro = True
                MacroType = JobEditor.MacroType.Custom2
                sWord = msCustomText2
                fIsMarkerOrSpeaker = True
                If fCheckAddPunct Then AddPunctAndSetLast(sPreviousWord, sNewPunct, iSelStart, MacroPunctType.Answer) 'add 1 space minimum before Custom2's
            ElseIf Strings.Left(sWord.ToUpper, 9) = "*CUSTOM3*" Then
                fIsMacro = True
                MacroType = JobEditor.MacroType.Custom3
                sWord = msCustomText3
                fIsMarkerOrSpeaker = True
                If fCheckAddPunct Then AddPunctAndSetLast(sPreviousWord, sNewPunct, iSelStart, MacroPunctType.Answer) 'add 1 space minimum before Custom3's
            ElseIf Strings.Left(sWord.ToUpper, 13) = "*DELETEEDITS*" Then
                'handled immediately
            ElseIf Strings.Left(sWord.ToUpper, 12) = "*DELETELAST*" Then
                ' The transcript's DeleteWord is called, and the method returns at once without
                ' flagging a macro.
                sWord = ""
                mTranscript.DeleteWord()
                Exit Sub
            ElseIf Strings.Left(sWord.ToUpper, 12) = "*DELETEWORD*" Then
                sWord = ""
                ' The word is blanked and the editor's own DeleteWord runs. fIsMacro stays
                ' unchanged, so the caller sees an empty non-macro word.
                DeleteWord()
            ElseIf Strings.Left(sWord.ToUpper, 7) = "*MUSIC*" Then
                sWord = ""
                MusicalNote()
            ElseIf Strings.Left(sWord.ToUpper, 9) = "*NOTHING*" Then
                'handled immediately
            ElseIf Strings.Left(sWord.ToUpper, 7) = "*PHONE*" Then
                'handled immediately
            ElseIf Strings.Left(sWord.ToUpper, 7) = "*ROMAN*" Then
                ' For example, "*ROMAN*14" parses to 14, which is converted to Roman numerals. A
                ' zero, negative or unparsable remainder is returned as plain text, and "*ROMAN*"
                ' alone gives an empty word.
                Dim numText = sWord.Replace("*ROMAN*", "")
                Dim number = 0
                Integer.TryParse(numText, number)
                If number > 0 Then
                    sWord = Utils.convertToRomanNumerals(number)
                    MacroType = JobEditor.MacroType.Roman
                Else
                    sWord = numText
                End If
            ElseIf Strings.Left(sWord.ToUpper, 11) = "*SENDEDITS*" Then
                'handled immediately
            ElseIf Strings.Left(sWord.ToUpper, 12) = "*SENDSCRIPT*" Then
                'handled immediately
            ElseIf Strings.Left(sWord.ToUpper, 5) = "*SSN*" Then
                ' For example, "*SSN*12345678" becomes 12345678, which the nine-digit pattern pads
                ' and formats as "012-34-5678". A non-numeric remainder is returned unchanged.
                sWord = sWord.Replace("*SSN*", "")
                If IsNumeric(sWord) Then
                    'If the SSN is a number it is read in as an integer rather than
                    'a string so we better format it as a string because formatting
                    'in integer will drop any zeroes placed at the beggining
                    Dim ssn As Integer = -1
                    Integer.TryParse(sWord, ssn)
                    sWord = ssn.ToString("000-00-0000")
                End If
            ElseIf Strings.Left(sWord.ToUpper, 12) = "*STITCHNEXT*" Then
                ' The marker is removed, and the remainder goes to TextUtils.Stitch along with the
                ' caps option.
                sWord = sWord.Replace("*STITCHNEXT*", "")
                fIsMacro = True
                MacroType = JobEditor.MacroType.Stitch
                TextUtils.Stitch(sWord, gOptions.StitchCapsWord)
            ElseIf Strings.Left(sWord.ToUpper, 12) = "*STITCHWORD*" Then
                sWord = ""
                StitchWord()
            ElseIf Strings.Left(sWord.ToUpper, 9) = "*TIMENOW*" Then
                ' Hours use the 24-hour form, followed by the culture's AM/PM designator.
                sWord = Format(Now, "HH:mm:ss tt")
                fIsMacro = True
            ElseIf sWord.ToUpper = gProduct(eProduct.Captioning) OrElse sWord.ToUpper = gProduct(eProduct.CourtReporting) Then
                fIsMacro = True
                fIsMarkerOrSpeaker = True
                MacroType = JobEditor.MacroType.NewJob
                'get current location in text
                If fCheckAddPunct Then AddPunctAndSetLast(sPreviousWord, sNewPunct, iSelStart, MacroPunctType.None)
                ' iTime is in milliseconds and is shown in the Garrozo clock form between two
                ' line breaks.
                sWord = vbNewLine & "New Job Begins: " & Garrozo.MillisecondsToGarrozoClock(iTime) & vbNewLine
            Else
                Dim bf As BriefForm
                ' Rich text briefs return only a file path in sFile and the preceding-newline
                ' flag. Inserting the file is left to the caller.
                bf = mRTFBriefForms.Find(sWord)
                If bf IsNot Nothing Then
                    With bf
                        If .BriefType = BriefForm.BriefFormType.BriefPlainText Then
                            sWord = .LongFormText
                        Else
                            sFile = .LongFormRTFPath
                            PreNL = .PreceedingNewline
                        End If
                    End With
                    fIsMacro = True
                    MacroType = JobEditor.MacroType.AutoNote
                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex,"JobEditor","CheckReplaceText")
        End Try
    End Sub


    ''' <summary>
    ''' Adds an automatic punctuation, synthesising and adding to the UtteranceStream for stream
    ''' </summary>
    ''' <param name="sPreviousWord">Scratch variable: returns the next punctuation which should be added to the beginning of the next new word</param>
    ''' <param name="sNewPunct">Scratch variable: will return the new punctuation to be added</param>
    ''' <param name="iSelStart">Current insertion point</param>
    ''' <param name="punct">Previous type of added punctuation</param>
    ''' <remarks>Use mLastMacroPunct declar21ed in Initialization section to keep track of previous punctuation added.  Punctuation is always appended with one space</remarks>
    Protected Overridable Sub AddPunctAndSetLast(ByRef sPreviousWord As String, ByRef sNewPunct As String, ByRef iSelStart As Integer, Punct As MacroPunctType)
        Try
            With txtWords
                ' Nothing is inserted until a previous marker has recorded a type, so the first
                ' marker in a session adds no punctuation.
                If mLastMacroPunct <> MacroPunctType.None Then

                    Dim sPrev As String = GetPreviousText(iSelStart)
                    'Don't put punctuation on the line before new paragraph
                    If Not Strings.Right(sPrev, 2) = vbNewLine Then
                        ' RTrim lets trailing spaces be ignored. "done. " ends in "." and gets
                        ' nothing, while "yes  " ends in "s" and gets punctuation.
                        If Not TextUtils.IsPunctuation(Strings.Right(RTrim(sPrev), 1), True, mfIsCaptioning) Then

                            ' If the text doesn't end with any punctuation, add the last known auto punctuation...

                            Dim sInsert As String
                            If mLastMacroPunct <> MacroPunctType.Question Then
                                sInsert = "."
                            Else
                                sInsert = "?"
                            End If


                            'don't print spaces before punct
                            RemoveSpaces(sPreviousWord, iSelStart)
                            ' The position is captured after trimming, so the stream edit lands
                            ' where the punctuation was placed in the text.
                            Dim iStartPos = iSelStart

                            Dim clr As Color = Color.Black
                            If mfUseStream Then
                                clr = mDisplaySet.ColorKeyboard
                            End If
                            InsertText(sInsert, iSelStart, False, False, True, clr, True, False, "", 0, JobEditor.MacroType.None, "", True, 0, False, False, mfIsCaptioning, True, False)

                            ' A non-Nothing sPreviousWord means the caller is still building the
                            ' next word, so the mark is handed back through sNewPunct. Otherwise
                            ' it is written straight into the stream as keyboard input.
                            If Not sPreviousWord Is Nothing Then
                                'Save previous punct - add at beginning of next word, or onto window if end of transcript or TITLE
                                sNewPunct = sInsert
                            Else 'add punct to string
                                ' Insert the punctuation into the stream ...
                                If mfUseStream AndAlso Not mStream.Modify(sInsert, "", False, 0, iStartPos, state_t.ST_KEYBOARD, True, False) Then
                                    ' After a failed Modify, stream use is switched off for both
                                    ' the editor and the job, so later edits and Recolor stop
                                    ' touching the stream.
                                    gLogger.WriteForJob(mJob, "ERROR: AddPunctAndSetLast Modify failed at " & iStartPos.ToString & " for text: " & sInsert & ".", True)
                                    ' If it fails, turn stream usage off...
                                    mfUseStream = False
                                    mJob.UseStream = False
                                End If
                            End If

                            ' When punctuation precedes the first streamed word, the stream start
                            ' is moved to the insertion point.
                            If mfStreamFirstWord Then
                                If gfLogState Then gLogger.Write(String.Format("AddPunctAndSetLast setting stream start to: {0}", iSelStart))
                                miStreamStart = iSelStart
                            End If
                        End If
                    End If
                End If

                ' Both updates run even when no punctuation was inserted, so the next word is
                ' capitalised and the new marker type is remembered.
                mfCapitalizeNext = True
                mLastMacroPunct = Punct
            End With
        Catch ex As Exception
            gLogger.WriteException(ex,"JobEditor", "AddPunctAndSetLast")
            mStatus.ErrorMsg("There was a problem adding punctuation.")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the number written after a macro name, 0 for a word-form speaker with no match, or
    ''' -1 when anything throws. Callers treat any result below 1 as undefined.
    ''' </summary>
    Private Function GetIndex(sWord As String, iStartPosition As Integer, iEndCharacters As Integer) As Integer
        Try
            'detemine the number being requested after a macro
            Dim updatedSearchWord As String = ""
            ' Only "*SPEAKER" followed directly by something other than "*" takes this path. For
            ' "*SPEAKER12*x", m is 11, the tail "*x" has 2 characters, and Substring(8, 2) gives
            ' "12". iEndCharacters is ignored here.
            If sWord.IndexOf("*SPEAKER") = 0 AndAlso sWord.IndexOf("*SPEAKER*") <> 0 Then
                Dim m, i As Integer
                m = sWord.IndexOf("*", 1)
                updatedSearchWord = sWord.Substring(m)
                Dim wordToSearch As String = sWord.Substring(iStartPosition, (sWord.Length - iStartPosition) - updatedSearchWord.Length)
                If (numlist.Contains(wordToSearch)) Then
                    Return CInt(wordToSearch)
                ElseIf RNumList.Contains(wordToSearch) Then
                    i = RNumList.IndexOf(wordToSearch)
                    Return i + 1
                Else
                    Return 0
                End If
            Else
                ' The slice keeps everything from iStartPosition except the last iEndCharacters
                ' characters. Under Option Strict Off it is converted implicitly to Integer, so
                ' non-numeric or empty text throws and reaches the Catch.
                Return sWord.Substring(iStartPosition, (sWord.Length - iStartPosition) - iEndCharacters)
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditior", "GetIndex")
            gLogger.Write("EXCEPTION DATA-Word: '" & sWord & "', StartPosition:" & iStartPosition.ToString & ", EndCharacters:" & iEndCharacters.ToString)
            ' The failing word and offsets are logged, then -1 is returned.
            Return (-1)
        End Try
    End Function

    ''' <summary>
    ''' Removes any trailing spaces before a character by feeding back spaces into the stream
    ''' </summary>
    ''' <param name="sPreviousWord">Scratch variable for next word</param>
    ''' <param name="iStartPos">Current insertion point - new insertion point returned</param>
    ''' <remarks>Called to ensure punctuation gets inserted tight against previous word</remarks>
    Protected Sub RemoveSpaces(ByRef sPreviousWord As String, ByRef iStartPos As Integer)
        Dim iPos As Integer = iStartPos
        Dim i As Integer
        Dim iSpaces As Integer
        Dim t As Transcript = mTranscript

        ' A negative position or an empty transcript means there is nothing to scan.
        If iPos < 0 Then Exit Sub
        If t.TextLength = 0 Then Exit Sub

        'go backwards from the current location until a non space is encountered
        t.SelectionLength = 0
        ' The scan moves left one character at a time and stops at the first character that is not
        ' a plain space, so tabs and line breaks end the scan. With "yes  " and iStartPos at 5,
        ' positions 4 and 3 count as spaces and position 2 stops the scan.
        Do
            iPos -= 1
            If iPos < 0 Then Exit Do

            t.SelectionStart = iPos
            t.SelectionLength = 1

            If t.SelectedText <> " " Then Exit Do

            iSpaces += 1
        Loop

        'if we didn't find any spaces, then exit the subroutine:
        If iSpaces = 0 Then
            Exit Sub
        End If

        ' iPos points at the character before the spaces, or at -1 when only spaces were found, so
        ' adding one gives the first space.
        iPos += 1

        'we've found some spaces, so now remove them...
        t.SelectionStart = iPos
        t.SelectionLength = iSpaces
        t.SelectedText = ""

        t = Nothing

        ' Send delete information to stream
        If sPreviousWord Is Nothing Then
            If mfUseStream Then
                mStream.TokenTrimRight(iPos, iSpaces)
            End If
            ' Send delete information to feed
            miTextLengthNewArrayStart -= iSpaces
            If (mFeed IsNot Nothing) AndAlso (mFeed.Connected) Then
                TrimMainFeed(iSpaces)
            End If
            If mFeedAdditional IsNot Nothing AndAlso mFeedAdditional.Connected Then
                mFeedAdditional.TrimEnd(iSpaces)
            End If
            If mfPassThrough Then  'send spaces deleted to screen
                SendBackspaces(iSpaces)
            End If
        Else
            sPreviousWord = sPreviousWord.TrimEnd(" "c)
        End If
        ' The caller's insertion point moves back by the number of spaces removed, for example
        ' from 5 to 3.
        iStartPos -= iSpaces
    End Sub

    ''' <summary>
    ''' RemoveSpaces calls this only when the main feed is connected. It is Overridable, so a
    ''' derived editor can replace how the main feed is trimmed.
    ''' </summary>
    Protected Overridable Sub TrimMainFeed(iLength As Integer)
        mFeed.TrimEnd(iLength)
    End Sub

    Private Sub SendBackspaces(iCount As Integer)
        Try
            Dim iChar As Integer

            ' SendKeys sends one backspace per count to the active window. An exception is logged,
            ' and any remaining backspaces are not sent.
            For iChar = 0 To iCount - 1
                SendKeys.Send("{BS}")
            Next
        Catch ex As Exception
            gLogger.WriteException(ex,"JobEditor", "SendBackspaces")
        End Try
    End Sub

    Protected Sub Recolor()
        ' Colours come entirely from the stream, so nothing changes when stream use is off.
        If mfUseStream Then
            'color text according to stream
            Dim range As range_t
            Dim aGreyRanges As Array
            Dim aYellowRanges As Array
            Dim aPinkRanges As Array
            Dim iIndex As Integer
            Dim iUpper As Integer

            ' The wait cursor and BeginUpdate sit outside the Try, so EndUpdate and the cursor
            ' reset run even after a logged error.
            Me.Cursor = Cursors.WaitCursor
            mTranscript.BeginUpdate()

            Try
                'color all in the default color
                mTranscript.SaveSelection(-1)
                mTranscript.SelectText(0, mTranscript.TextLength)
                mTranscript.SelectionForeColor = mDisplaySet.ColorKeyboard
                mTranscript.RestoreSelection(-1)

                ' The stream fills three arrays of ranges, each with a start and a length. They
                ' are painted grey, pink, then yellow over the base colour, so where ranges
                ' overlap the later colour wins. An array left as Nothing is skipped.
                mStream.Recolor(aPinkRanges, aGreyRanges, aYellowRanges)

                If Not aGreyRanges Is Nothing Then
                    iUpper = aGreyRanges.GetUpperBound(0)
                    For iIndex = 0 To iUpper
                        range = DirectCast(aGreyRanges(iIndex), range_t)
                        mTranscript.TextColorChange(True, mDisplaySet.ColorCorrection, range.lStart, range.lLength)
                    Next
                End If

                If Not aPinkRanges Is Nothing Then
                    iUpper = aPinkRanges.GetUpperBound(0)
                    For iIndex = 0 To iUpper
                        range = DirectCast(aPinkRanges(iIndex), range_t)
                        mTranscript.TextColorChange(True, mDisplaySet.ColorDictation, range.lStart, range.lLength)
                    Next
                End If

                If Not aYellowRanges Is Nothing Then
                    iUpper = aYellowRanges.GetUpperBound(0)
                    For iIndex = 0 To iUpper
                        range = DirectCast(aYellowRanges(iIndex), range_t)
                        mTranscript.TextColorChange(True, mDisplaySet.ColorApplied, range.lStart, range.lLength)
                    Next
                End If

            Catch ex As Exception
                gLogger.WriteException(ex,"JobEditor","Recolor")
                mStatus.ErrorMsg("There was a problem coloring text.")
            End Try

            mTranscript.EndUpdate()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Runs the finalize dialog, then checks every job speaker against the speaker database,
    ''' matching by name alone or by name and creation date. It lists speakers that are missing or
    ''' have no address, letting the user stop. Finally it inserts the chosen cover file at the
    ''' start and the certificate at the end.
    ''' </summary>
    Private Sub DoFinalize()
        Try
            'Do the finalize here
            Dim sNotFound As String = ""
            Dim sNoAddress As String = ""
            Dim fFound As Boolean

            Dim fin As New Finalize(mJob.File)
            ' All speaker checks and insertions happen only when the dialog returns OK.
            If fin.ShowDialog(Me) = DialogResult.OK Then
                ' Pending speaker database changes are sorted and saved before lookups start.
                If gSpeakerInfo.Dirty Then
                    gSpeakerInfo.Sort()
                    gSpeakerInfo.Save()
                End If
                gSpeakerInfo.MatchComplete = True

                ' The job holds a fixed 250 speaker slots. Empty names are skipped.
                For i As Integer = 0 To 249
                    'if we are able to match based on speaker creation dates, use that and skip the dialog
                    fFound = True
                    If mJob.Speakers(i).Length > 0 Then
                        ' Without a stored creation date, the lookup is by name alone. When there
                        ' are duplicates, the user's choice supplies a creation date that is saved
                        ' into the job, so a later finalize matches by date.
                        If mJob.SpeakerCreationDates(i).Length = 0 Then

                            If gSpeakerInfo.Find(mJob.Speakers(i), "") = False Then
                                fFound = False
                            ElseIf gSpeakerInfo.DuplicateCount > 0 Then
                                'Duplicate speakers, select from duplicate dialog and save to job
                                If gSpeakerInfo.ChooseFromDuplicates(mJob.Speakers(i), i + 1, Me) = True Then
                                    mJob.SpeakerCreationDates(i) = gSpeakerInfo.Speaker.Created
                                Else
                                    'this is a fail case. Don't save job
                                    gLogger.Write("Replacement process broke")
                                    ' Cancelling the duplicate choice returns at once, with no
                                    ' cover or certificate inserted and IsFinalized left unset.
                                    Return
                                End If
                            End If
                        Else
                            ' With a stored creation date, the name and date are matched together.
                            fFound = gSpeakerInfo.Find(mJob.Speakers(i), mJob.SpeakerCreationDates(i))
                        End If

                        If fFound = False Then
                            sNotFound = sNotFound & mJob.Speakers(i) & vbNewLine
                        Else
                            'make sure the address is filled in
                            If gSpeakerInfo.Speaker Is Nothing OrElse gSpeakerInfo.Speaker.Address Is Nothing OrElse _
                                gSpeakerInfo.Speaker.Address.Length = 0 Then

                                sNoAddress = sNoAddress & mJob.Speakers(i) & vbNewLine
                            End If
                        End If
                    End If
                Next

                If sNotFound.Length > 0 Then
                    ' Cancelling either warning exits the method before IsFinalized is set.
                    If MsgBox("The following speakers were not found in the Speaker Information Database:" & vbNewLine & vbNewLine & sNotFound & vbNewLine & vbNewLine & "Do you want to continue finalizing?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Not All Speakers Have Information") = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If

                If sNoAddress.Length > 0 Then
                    If MsgBox("The following speakers had addresses that were not filled out:" & vbNewLine & vbNewLine & sNoAddress & vbNewLine & vbNewLine & "Do you want to continue finalizing?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Not All Speakers Have Addresses") = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If

                mfSomethingChanged = True
                Cursor.Hide()
                mStatus.AttentionMsg("Finalizing, please wait...")
                mTranscript.BeginUpdate()
                ' The inner Try ensures EndUpdate and Cursor.Show still run when an insertion
                ' fails.
                Try

                    If mJob.UseJobStyleFile Then
                        gLogger.Write("Finalize: Using Job Style File:" & mJob.JobStyleFile & ", Style File: " & mJob.StyleFile)
                    Else
                        gLogger.Write("Style file is: " & mJob.StyleFile)
                    End If

                    ' A job without a rich text file name is given a unique new .rtf name in the
                    ' text folder.
                    If mJob.RichTextFile.Length = 0 Then
                        mJob.RichTextFile = Utils.UniqueNewFileName(gProduct.PathText, "rtf", Nothing, "", "", "")
                    End If

                    ' Both files must exist or neither is inserted. The certificate position is
                    ' read after the cover has been inserted, so it lands after the whole
                    ' transcript.
                    If IO.File.Exists(fin.Cert) AndAlso IO.File.Exists(fin.Cover) Then
                        Dim rt As String = Nothing
                        InsertRichTextFile(fin.Cover, 0, 0, False, False, rt, "Cover")
                        InsertRichTextFile(fin.Cert, mTranscript.TextLength, 0, False, False, rt, "Cert")
                        mStatus.GoodMsg("Finalized.", "Msg")
                        mJob.IsFinalized = True
                    Else
                        mStatus.WarningMsg("Could not finalize.  Please check the Cover and Cert files to make sure they exist, and then try again.")
                    End If

                Catch ex As Exception
                    gLogger.WriteException(ex,"JobEditor","DoFinalize2")
                End Try
                mTranscript.EndUpdate()
                Cursor.Show()
            End If
            fin = Nothing

        Catch ex As Exception
            gLogger.WriteException(ex,"JobEditor","DoFinalize")
        End Try
    End Sub

End Class
