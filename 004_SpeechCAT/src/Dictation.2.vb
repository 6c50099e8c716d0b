Option Strict Off
Option Explicit On 

Imports Infragistics.Win.UltraWinToolbars
Imports System.Threading.Thread
Imports System.IO
Imports SpeechCAT.ModCodes
Imports SpeechCAT.GeneralModule
Imports SpeechCAT.Main
Imports SpeechCAT.TranscriptClasses
Imports SpchGateLib

Partial Public Class Dictation
	Inherits JobEditor

  ' start of stuff used by mfUseDictationCursor

  ''' <summary>
  ''' Routes each toolbar key to its handler. Any exception is logged under "ToolClick" rather than
  ''' raised to the toolbar.
  ''' </summary>
  Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
    Try

      ' When the initialization check fails, nothing runs. The SRE Mic button is also unchecked so
      ' it does not show as on.
      If Not InitializationCheck(e.Tool.Key) Then
        If e.Tool.Key = "SRE Mic" Then
          DirectCast(e.Tool, StateButtonTool).Checked = False
        End If
        Exit Sub
      End If

      ' Only the key's final character is taken as the position: "Position 3" gives 3. A two-digit
      ' suffix would be read as its last digit.
      If Microsoft.VisualBasic.Left(e.Tool.Key, 9) = "Position " Then
        Dim sPosition As String
        sPosition = Microsoft.VisualBasic.Right(e.Tool.Key, 1)
        SetCaptionPosition(Utils.SafeCInt(sPosition, False))


      Else
        Select Case e.Tool.Key


          Case "Jump To SRE Time"
            JumpToSRETime()

          Case "Dictation Mode"

            DictationMode()

          Case "Next Position"
            SetNextCaptionPosition()

          Case "Clear Caption Screen"
            BlankCaptionScreen()

          Case "Dictate To Active Window"
            mfPassThrough = CType(e.Tool, StateButtonTool).Checked
            gLogger.Write("Dictate To Active Window: " & mfPassThrough.ToString)

          Case "Use Conflicts"
            ' Conflicts are never shown while captioning or in CART.
            If mfIsCaptioning OrElse mfIsCART Then
              mfShowConflicts = False
            Else
              mfShowConflicts = CType(e.Tool, StateButtonTool).Checked
            End If

          Case "Jump To End"
            ' The old cursor is cleared before its start moves, then redrawn at the end of the
            ' text. Otherwise the previous mark would remain.
            If mfUseDictationCursor Then
              ClearDictationCursor()
              miDictationStart = txtWords.Text.Length
              DrawDictationCursor()
            End If

          Case "Music Mode"
            MusicMode(CType(e.Tool, StateButtonTool).Checked)

          Case "Formatting Options"
            FormattingOptions()

          Case "Edit Position List"
            EditPositionList()

          Case "Show SpeechGATE Text"
            ShowSGText()

          Case "View Choices"
            ViewChoices()

          Case "Fake Dictation"
            miFakeLineNumber = 0
            ' The fake-dictation timer runs exactly while the button is checked. The AWL variant
            ' is switched off.
            timerFakeDictation.Enabled = CType(e.Tool, StateButtonTool).Checked
            mfFakeDictationAWL = False

          Case "Fake Dictation AWL"
            FakeDictationAWL()

          Case "Turn On Mic(s)"
            ToggleSREMic(True) 'this will check the state of the SRE Mic

          Case "Session Check"
            SessionCheck()

          Case "SRE Mic"
            ' Swallows a single click and resets the flag.
            If mfIgnoreSREMicClickEvent Then
              mfIgnoreSREMicClickEvent = False
              Exit Sub
            End If
            Dim oTool As StateButtonTool
            oTool = CType(e.Tool, StateButtonTool)
            mfWasChecked = oTool.Checked

            ' A nested handler logs mic failures under its own tag and leaves the rest of the
            ' click handling unaffected.
            Try
              ToggleSREMic(mfWasChecked)
            Catch ex As Exception
              gLogger.WriteException(ex, "Dictation", "TimerSRE Mic Click")
            End Try

          Case "Play"
            PlayVoiceTrack()

          Case "Correct"
            ApplyCorrections(False)

          Case "Utterance Summary"
            ApplyCorrections(True)

          Case "Correction Mode"
            mfTypingCorrection = CType(e.Tool, StateButtonTool).Checked
            ' Correction Mode and a live SRE Mic are kept exclusive. mfIgnoreReset is set before
            ' the button is unchecked in code.
            If mfTypingCorrection AndAlso mfSREMicOn Then
              mStatus.WarningMsg("Please turn off the SRE Mic before using Correction Mode.")
              mfIgnoreReset = True
              CType(e.Tool, StateButtonTool).Checked = False
            Else
              TypingCorrectionCheck()
            End If

          Case "SpeechGATE Options"
            Main.SpeechGateOptions(Me.Handle())

          Case "SpeechGATE"
            mfDictatedWords = True
            Main.ShowWithHelp(True, SpchGateLib.eTopicCommand.TopicCommand_AccuracyMenu, Nothing, Nothing)

          Case "Save Speech Files"
            ' DefaultButton2 makes "No" the default, so pressing Enter does not save.
            If MsgBox("Are you sure you want to save your speech files?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Save Speech Files?") = MsgBoxResult.Yes Then
              BackgroundSaveSpeechFiles()
            End If

          Case "Analysis"
            Analysis()

          Case "Toggle Correction"
            ToggleCorrection()

          Case "Pause / Resume"
            PauseResume()

          Case "Select Utterance"
            ' Helps to select all parts of an utterance (entered speech segments for one SR command) for utterance analysis/correction.
            HighlightUtterance(True, False, False, False, True)

          Case "Move To Previous Utterance"
            MoveToNextUtterance(False)

          Case "Select To End Of Utterance"
            SelectToEndOfUtterance()

          Case "Perform Single Correction"
            PerformSingleCorrection()

          Case "Audio Setup Wizard"
            AudioSetupWizard()


          Case "Dictation Options"
            DictationOptions()

          Case "Set Results Box Position"
            SetResultsBoxPosition()

          Case "Vocabulary Editor"
            VocabularyEditor()

          Case "General Training"
            GeneralTraining()

          Case "Vocabulary Builder"
            VocabularyBuilder()

          Case "Insert SRE Ignored Punctuation / Text"
            InsertIgnoredText()

          Case "Change User"
            ChangeUser()

          Case "Change Topic"
            ChangeTopic()

          Case "Train Words"
            TrainWords()

          Case "Add Vocabulary Text File To Vocabulary"
            AddVocabularyTextFileToVocabulary()

          Case "Kill SRE"
            KillSRE()

          Case "Send Display Set"
            SendDisplaySet()

          Case "Add Words From Documents"
            AddWordsFromDocuments()

          Case "Add Words From List"
            AddWordsFromList()

          Case "Backup User"
            BackupUser()

          Case "Restore User"
            RestoreUser()

          Case "Accuracy Center"
            Accuracy()

          Case "Recognition History"
            RecognitionHistory()

          Case "SRE Time at Cursor"
            SRETimeAtCursor()

          Case "Manage Dictation Sources"
            ManageDictationSources()

        End Select

      End If

    Catch ex As Exception
      gLogger.WriteException(ex, "Dictation", "ToolClick")
    End Try

  End Sub


  ''' <summary>
  ''' Issues Pause on channel 0 and acts only if the gate returns noErr. Dragon gets a warning
  ''' because it cannot resume. Other engines are sent Resume immediately.
  ''' </summary>
  Private Sub PauseResume()
    Try
      If miChannel <> 0 Then
        Exit Sub
      End If

      With mSpchGate
        If .Play(0, ePlayCommand.PlayCommand_Pause, 0, 0) = SpchGateLib.asrc.asrc_SUCCESS Then
          If .EngineType = eEngineType.EngineType_DragonNaturallySpeaking Then
            mStatus.WarningMsg("You are on the Voice Track.  Resume does not work with Dragon Naturally Speaking.")
          Else
            .Play(0, ePlayCommand.PlayCommand_Resume, 0, 0)
          End If
        End If
      End With
    Catch ex As Exception
      gLogger.WriteException(ex, "Dictation", "PauseResume")
    End Try
  End Sub

  ''' <summary>
  ''' Attaches the gate to the audio first, stopping with a message on any failure. It then converts
  ''' the transcript selection to engine times through mStream and plays that span.
  ''' </summary>
  Public Overrides Sub PlayVoiceTrack()
	  Try
		  ' Outside channel 0, playback is allowed only while correcting by typing.
		  If miChannel <> 0 AndAlso Not mfTypingCorrection Then
			  Exit Sub
		  End If

		  Dim asrc As SpchGateLib.asrc = mSpchGate.Play(0, ePlayCommand.PlayCommand_Attach, 0, 0)

		  If asrc <> SpchGateLib.asrc.asrc_SUCCESS Then
			  ' Tells apart a job whose recorded voice file path is missing on disk from a job
			  ' with no voice file at all.
			  If asrc = SpchGateLib.asrc.asrc_CouldNotAttachToAudioDevice Then
				  If mJob.VoiceDataFile.Length > 0 AndAlso Not IO.File.Exists(mJob.VoiceDataFile) Then
					  mStatus.WarningMsg("This Job has a Voice Data File, but it is not present.  If the job was imported, it may have been imported without Voice Data.  This job has no SRE playback.")
				  Else
					  mStatus.WarningMsg("This Job has no Voice Data associated with it.  This job has no SRE playback.")
				  End If
			  ElseIf asrc = SpchGateLib.asrc.asrc_ERROR Then
				  mStatus.WarningMsg("There was an error playing the Voice Track.")
			  Else
				  ' Any other non-zero attach code is reported as playback stopped, not as an
				  ' error.
				  mStatus.GoodMsg("Voice Track Playback stopped.", "Msg")
			  End If
			  Exit Sub
		  End If

		  mStatus.Reset()
		  With mTranscript
			  Dim iStart As Integer
			  Dim iStop As Integer

			  ' With only a caret, play starts at the caret word's time and iStop stays 0. If
			  ' mfUseStream is off, iStart stays 0 and the warning is shown.
			  If .SelectionLength = 0 Then
				  If mfUseStream Then
					  iStart = mStream.PositionToTime(.SelectionStart)
				  End If
				  If iStart > 0 Then
					  asrc = mSpchGate.Play(0, ePlayCommand.PlayCommand_Play, iStart, 0)
				  Else
					  mStatus.WarningMsg("Please select some text to play or put the caret on a word that has speech audio.")
					  Exit Sub
				  End If
			  Else
				  If mfUseStream Then
					  ' SelectionToTimeRange fills iStart and iStop by reference. A start of 0
					  ' means no timed audio was found in the selection.
					  mStream.SelectionToTimeRange(.SelectionStart, .SelectionLength, iStart, iStop)
				  End If
				  If iStart = 0 Then
					  mStatus.WarningMsg("There was nothing in that selection to play.")
					  Exit Sub
				  End If
				  asrc = mSpchGate.Play(0, ePlayCommand.PlayCommand_Play, iStart, iStop)
			  End If
			  ' asrc_NotNeeded is accepted like success. Only other codes are logged and reported.
			  If asrc <> SpchGateLib.asrc.asrc_SUCCESS AndAlso asrc <> SpchGateLib.asrc.asrc_NotNeeded Then
				  gLogger.Write("Error playing voice track: " & asrc.ToString & ".")
				  mStatus.ErrorMsg("There was a problem playing the voice track")
			  End If
		  End With
	  Catch ex As Exception
		  gLogger.WriteException(ex, "Dictation", "PlayVoiceTrack")
	  End Try
  End Sub



  ''' <summary>
  ''' Uppercases the character right after each "|" or "[" in a conflict string. Example: "a|b"
  ''' finds "|" at position 2, so position 3 becomes "a|" + "B" = "a|B". The first character is left
  ''' alone unless a marker comes before it.
  ''' </summary>
  Private Sub CapitalizeConflicts(ByRef sWord As String)
    Try 'for Conflicts
      Dim sLetter As String
      Dim fConflict As Boolean
      Dim sTmp As String

      'this code examines every 'character' of the 'text'- could be more than one 'letter' if any conflicts
      'it separates the new word into several 'segments'
      'and capitalizes the first character of each segment.
      With sWord 'new word
        Dim iCnt As Integer
        ' Rebuilding the string keeps its length, so the loop bound and index stay valid while
        ' sWord changes.
        For iCnt = 1 To sWord.Length
          sLetter = Mid(sWord, iCnt, 1)
          ' Consecutive markers such as "|[" keep the flag set, so the next non-marker character
          ' is capitalized.
          If sLetter = "|" OrElse sLetter = "[" Then
            fConflict = True
          Else
            If fConflict Then
              sTmp = ""
              If iCnt > 1 Then
                sTmp += Microsoft.VisualBasic.Left(sWord, (iCnt - 1))
              End If
              sTmp += sLetter.ToUpper 'capitalize me!
              If iCnt < sWord.Length Then
                sTmp += Mid(sWord, (iCnt + 1))
              End If
              sWord = sTmp
            End If
            fConflict = False
          End If
        Next
      End With
    Catch ex As Exception
      gLogger.WriteException(ex, "Dictation", "CapitalizeConflicts")
    End Try
  End Sub


  ''' <summary>
  ''' Runs one recognized word through replacement, capitalization, upper-casing, stitching and
  ''' quote handling. It then inserts the word at iSelStart and applies speaker/question/answer
  ''' margins. The ByRef flags and previous-word state are shared with the caller across words.
  ''' </summary>
  Private Sub NewWord(ByRef sWord As String, _
   ByRef fIsMacro As Boolean, _
   ByRef fIsMarkerOrSpeaker As Boolean, _
   ByRef sPreviousWord As String, _
   ByRef sNewPunct As String, ByRef iSelStart As Integer, _
   ByVal fIsConflicts As Boolean, _
   ByVal fIsPeriod As Boolean, ByVal iTime As Integer, _
   ByVal attributes As WordAttibutes)

	  Dim fCapitalizedWord As Boolean
	  Dim eMacro As MacroType = MacroType.None
    Dim sHideText As String = Nothing
    Dim iLine As Integer
    Dim sMacroText As String = Nothing
    Dim sReplaceText As String = Nothing
    Dim fPreNL As Boolean = False
    Dim fQuote As Boolean
    Dim fCloseQuote As Boolean = False
    Dim iCharsInNewWord As Integer


    Try
      'it will be immediatelly shown in the Text Display & corrected
      If gfLogState Then
        gLogger.Write("NewWord Starts: " & sWord)
      End If
      ' Times 0 to 2 are only logged as suspicious. The word is still processed.
      If iTime = 0 OrElse iTime = 1 OrElse iTime = 2 Then
        gLogger.Write("Exception Error Bad Word Time, Check Dragon, bad install or bad user? Time: " & iTime.ToString)
      End If

      With txtWords


        ' CheckReplaceText may rewrite sWord and fills the macro, hidden-text, replacement and
        ' pre-newline outputs that the later steps use.
        CheckReplaceText(sWord, sHideText, fIsMacro, fIsMarkerOrSpeaker, eMacro, iLine, sMacroText, sNewPunct, _
         sPreviousWord, iSelStart, Not mfSuppressPunctuation, iTime, sReplaceText, fIsPeriod, attributes, _
         fPreNL)
        If Not attributes Is Nothing AndAlso attributes.SuppressPunctuation Then
          mfSuppressPunctuation = True
        ElseIf fIsMacro Then
          mfSuppressPunctuation = False
          If gfLogState Then
            gLogger.Write("attributes is nothing")
          End If
        End If

        ' A word that replacement emptied inserts nothing. The macro and marker flags are reset so
        ' they do not carry over to the caller.
        If sWord.Length = 0 Then
          fIsMarkerOrSpeaker = False
          fIsMacro = False
          eMacro = MacroType.None
          Exit Sub
        End If

        If mfIsCaptioning AndAlso mfAddPunctuation AndAlso Microsoft.VisualBasic.Left(sWord, 1) = "[" Then
          AddPunctAndSetLast(sPreviousWord, sNewPunct, iSelStart, MacroPunctType.Answer)
        End If

        'set sWord to have CAPS at front- this can only happen once!
        If mfCapitalizeNext Then
          ' A pending capital is applied only to conflict text, or to a word starting with a
          ' letter or digit that is untranslated or plain (no macro, marker or hidden text).
          ' Otherwise it waits for a later word.
          If fIsConflicts OrElse (WordStartsWithAlphaNumeric(sWord) AndAlso (eMacro = MacroType.Untrans OrElse (Not fIsMacro AndAlso Not fIsMarkerOrSpeaker AndAlso sHideText Is Nothing))) Then
            mfCapitalizeNext = False
            If fIsConflicts Then
              CapitalizeConflicts(sWord)
            ElseIf sWord.Length > 1 Then
              ' "hello" becomes "Hello". A one-character word is uppercased whole.
              sWord = Microsoft.VisualBasic.Left(sWord, 1).ToUpper & Microsoft.VisualBasic.Mid(sWord, 2)
            Else
              sWord = sWord.ToUpper
            End If
          End If
        End If
        If Not attributes Is Nothing Then
          ' The OR keeps a capital already pending while letting the attributes request one for
          ' the next word.
          mfCapitalizeNext = mfCapitalizeNext OrElse attributes.CapitalizeNext
        End If
        If mfAllCapsNext Then
          mfAllCapsNext = False
          sWord = sWord.ToUpper
        End If

        ' SetMarkerForcesUpperCase runs first so the flag reflects this word's macro. Forced caps
        ' then apply only to plain words and speaker labels.
        SetMarkerForcesUpperCase(eMacro)


        If mfMarkerForcesUpperCase Then
          If eMacro = JobEditor.MacroType.None OrElse eMacro = JobEditor.MacroType.Speaker OrElse eMacro = JobEditor.MacroType.Speaker2 Then
            sWord = sWord.ToUpper
          End If
        End If

        If mfStitchNext Then
          mfStitchNext = False 'undo this flag automatically here
          Stitch(sWord, gOptions.StitchCapsWord)
        End If


        ' CheckTrimPreviousSpace may adjust spacing at iSelStart and report quote status. Either
        ' quote flag turns the word into a single double-quote character.
        CheckTrimPreviousSpace(sPreviousWord, sWord, iSelStart, fQuote, fCloseQuote, fIsPeriod)

        If fCloseQuote OrElse fQuote Then
          sWord = """"
        End If

        ' While the stream's first word is pending, the stream start is recorded at the insertion
        ' point.
        If mfStreamFirstWord Then
          If gfLogState Then
            gLogger.Write(String.Format("New Word setting stream start to: {0}", iSelStart))
          End If
          miStreamStart = iSelStart
        End If

        ' The color, hidden text, time and macro type go with the word so it can be played back
        ' and corrected later.
        fCapitalizedWord = InsertText(sWord, iSelStart, False, False, True, mDisplaySet.ColorDictation, _
        fIsPeriod, fIsMarkerOrSpeaker, sHideText, iTime, _
        eMacro, sReplaceText, True, iCharsInNewWord, fQuote, _
        fIsConflicts, mfIsCaptioning, False, fPreNL)

        ' The dictation cursor follows iSelStart as it stands after InsertText.
        miDictationStart = iSelStart

        ' Margins are set for a speaker or Q/A macro and applied again to the following word.
        ' After that the pending type is cleared.
        If eMacro = MacroType.Answer OrElse eMacro = MacroType.Question OrElse eMacro = MacroType.Speaker OrElse eMacro = MacroType.Speaker2 Then
          SetMargins(eMacro)
          mLastMacroType = eMacro
        ElseIf mLastMacroType <> MacroType.None Then
          SetMargins(mLastMacroType)
          mLastMacroType = MacroType.None
        End If

        ' The insert result only sets a pending capital. It never clears one requested above.
        If Not mfCapitalizeNext Then
          mfCapitalizeNext = fCapitalizedWord 'means that a word was inserted, so it has been capitalized
        End If
        If gfLogState Then
          gLogger.Write("NewWord Ends")
        End If
      End With
    Catch ex As Exception
      gLogger.WriteException(ex, "Dictation", "NewWord")
    End Try
  End Sub

End Class
