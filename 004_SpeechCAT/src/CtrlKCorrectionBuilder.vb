Imports System.IO
Imports UtteranceStreamLib

''' <summary>
''' Builds all its output in the constructor. It reads the word records, adds spacing where asked,
''' writes the joined text to a temporary text file, then groups the words into utterances and saves
''' them as a stream file. Callers read FileRTF and FileStream afterwards.
''' </summary>
Public Class CtrlKCorrectionBuilder

  ''' <summary>
  ''' Path of the temporary text file that holds every word's text joined in order, assigned in the
  ''' constructor.
  ''' </summary>
  Dim msFileRTF As String
  ''' <summary>
  ''' Path of the temporary file that mStream is saved to once all utterances are appended.
  ''' </summary>
  Dim msFileStream As String

  Private mStream As New UtteranceStreamLib.UtteranceStream

  ''' <summary>
  ''' Holds one entry per record read, plus a synthetic paragraph-break entry after every 300
  ''' records, in file order.
  ''' </summary>
  Private mWords() As Word
  Dim msPreviousWord As String = "" ' The word preceding the one currently being worked with (ie. it's preceding punctuation)

  Public ReadOnly Property FileRTF() As String
    Get
      Return msFileRTF
    End Get
  End Property

  Public ReadOnly Property FileStream() As String
    Get
      Return msFileStream
    End Get
  End Property

  ''' <summary>
  ''' Grows mWords by one slot and keeps the existing entries, so a length of 3 becomes 4. The new
  ''' default Word sits at the upper bound, where callers fill it in.
  ''' </summary>
  Private Sub AddWord()
    Try
      If mWords Is Nothing Then
        ReDim mWords(0)
      Else
        ReDim Preserve mWords(mWords.GetLength(0))
      End If
      mWords(mWords.GetUpperBound(0)) = New Word
    Catch ex As Exception
      gLogger.WriteException(ex, "CtrlKCorrectionBuilder", "AddWord")
    End Try
  End Sub

  ''' <summary>
  ''' After the header line, each record takes five lines in order: text, tag, timestamp, correction
  ''' flag and utterance ID. A file cut off mid-record leaves the missing lines to SafeCInt.
  ''' </summary>
  Public Sub New(ByVal sAWLFile As String, ByVal fIsIBM As Boolean, ByVal fIsDragon As Boolean)
    Dim i As Integer
    Dim j As Integer
    Dim iUtteranceID As Integer

    Try
      msFileRTF = UniqueNewFileName(gProduct.PathTemp, "txt", Nothing, "", "", "")
      msFileStream = UniqueNewFileName(gProduct.PathTemp, "stream", Nothing, "", "", "")

      Dim r As New StreamReader(sAWLFile, System.Text.ENCODING.Default, False)
      r.ReadLine()

      mWords = Nothing ' remove previous array, all gone from scratch pad
      While r.EndOfStream = False ' Load rtf file and store words for later editting
        AddWord()
        With mWords(mWords.GetUpperBound(0))
          .sText = r.ReadLine
          If .sText = AWLFaker.NewParagraph Then
            .sText = vbCrLf & vbCrLf
          ElseIf .sText = AWLFaker.NewLine Then
            .sText = vbCrLf
          End If
          ' Escape tokens are replaced in either case, so "<s>" and "<S>" both become a single
          ' space.
          .sText = .sText.Replace("<nl>", vbCrLf).Replace("<s>", " ").Replace("<t>", vbTab).Replace("<NL>", vbCrLf).Replace("<S>", " ").Replace("<T>", vbTab)
          .iViaVoiceTag = SafeCInt(r.ReadLine, False)
          .iTimestamp = SafeCInt(r.ReadLine, False)
          .fIsCorrection = SafeCInt(r.ReadLine, False)
          .iUtteranceID = SafeCInt(r.ReadLine, False)
          .fIgnore = False
          iUtteranceID = .iUtteranceID
          j = j + 1

          ' After every 300th real word, for example at j = 300 and 600, a break entry is added.
          ' It carries the same utterance ID, so it joins that word's utterance group. Its fIgnore
          ' flag makes AddUtterance give it an entry of its own.
          If (j Mod 300) = 0 Then
            AddWord()
            With mWords(mWords.GetUpperBound(0))
              .sText = vbCrLf & vbCrLf
              .iTimestamp = 0
              .fIsCorrection = False
              .iUtteranceID = iUtteranceID
              .fIgnore = True
            End With
          End If
        End With
      End While
      r.Close()
      If mWords Is Nothing Then ReDim mWords(-1)
      ' Every word gets trailing spacing. When a word is a lone punctuation mark, the previous
      ' word's trailing space is removed. For example, "end" and "." become "end" and ".  ", which
      ' join into "end.  ".
      If fIsIBM Then
        For i = 0 To mWords.GetUpperBound(0) ' Check for iWhiteSpace, add the requires spaces and remove end of last word.
          Dim fTrimPreviousWord As Boolean
          AddWhiteSpace(mWords(i).sText, fTrimPreviousWord)
          If fTrimPreviousWord AndAlso (i > 0) Then mWords(i - 1).sText = mWords(i - 1).sText.TrimEnd(CType(" ", Char))
        Next i
      ElseIf fIsDragon Then
        ' A word IsWhiteSpace accepts whose ID differs from the running ID takes the running ID,
        ' so it joins the utterance before it. Any other word sets the running ID. For IDs 5, 5, 6
        ' (whitespace), 6 (text), the third becomes 5 and the fourth starts group 6.
        iUtteranceID = 0
        For i = 0 To mWords.GetUpperBound(0) ' When correcting whiteSpace in utterance, the last word gets the same ID. TimeStmp = 0
          If mWords(i).iUtteranceID <> iUtteranceID AndAlso
           IsWhiteSpace(mWords(i).sText) Then
            mWords(i).iUtteranceID = iUtteranceID
          Else
            iUtteranceID = mWords(i).iUtteranceID
          End If
        Next i
      End If

      ' The text file is the plain concatenation of every entry, the synthetic breaks included, so
      ' its character positions match the text fed to the stream.
      Using w As New StreamWriter(msFileRTF, False, System.Text.ENCODING.Default)
        For i = 0 To mWords.GetUpperBound(0)
          w.Write(mWords(i).sText)
        Next i
        w.Close()
      End Using

      'Save Pad - no RTF file, the .cack file does not exist, could be new job from worklist
      If Not mWords Is Nothing Then GenerateStreamData() ' This function requires that mWords exist

      mStream.Save(msFileStream)
    Catch ex As Exception
      gLogger.WriteException(ex, "CtrlKCorrectionBuilder", "New")
    End Try
  End Sub

  ''' <summary>
  ''' Each AddUtterance call moves index to the start of the next ID group and adds that group's
  ''' length to iStartPosition. The loop stops once index reaches the word count.
  ''' </summary>
  Private Sub GenerateStreamData()
    Dim index As Integer, iStartPosition As Integer
    Try
      Do While (index < mWords.GetLength(0))
        AddUtterance(index, iStartPosition)
      Loop
    Catch ex As Exception
      gLogger.WriteException(ex, "CtrlKCorrectionBuilder", "GenerateStreamData")
    End Try
  End Sub

  ''' <summary>
  ''' Turns one run of consecutive words with the same utterance ID into stream_text_t entries. Each
  ''' non-whitespace word opens a new entry, and the whitespace words after it are added to that
  ''' same entry. A break entry gets an entry of its own.
  ''' </summary>
  Private Sub AddUtterance(ByRef iUtteranceStart As Integer, ByRef iStartPosition As Integer)
    Dim iUtteranceEnd As Integer
    Dim i As Integer
    Dim myUtterance() As stream_text_t
    Dim fFlagStart As Boolean
    Dim iIndex As Integer
    Dim uttLen As Integer = Nothing

    Try
      iUtteranceEnd = GetNextUtteranceStart(iUtteranceStart)
      i = iUtteranceStart

      ' Leaves room for three more entries than the group has words. A group of 4 words gets 7
      ' slots, which are trimmed later.
      ReDim myUtterance(iUtteranceEnd - iUtteranceStart + 2)

      myUtterance(iIndex) = New stream_text_t
      myUtterance(iIndex).sDictated = ""
      myUtterance(iIndex).sTranslated = ""

      ' Loop from the start to the end of utterance, putting all '<nl><nl>' into it's own utterance
      While i < iUtteranceEnd
        ' dragon: the chunk start includes whitespace at the tail og the previous chunk
        ' aka first word
        If fFlagStart AndAlso Not IsWhiteSpace(mWords(i).sText) Then
          ' A non-whitespace word has already set fFlagStart in this group, so this next one
          ' starts a fresh entry. That is why each word ends up with its own entry and its own
          ' start time.
          iIndex = iIndex + 1
          If iIndex < myUtterance.GetLength(0) Then
            myUtterance(iIndex) = New stream_text_t
            myUtterance(iIndex).sDictated = ""
            myUtterance(iIndex).sTranslated = ""
          End If
          fFlagStart = False
        End If

        ' If the current entry already holds text, a new one is opened first. The break is then
        ' stored alone, and another empty entry is opened for the words that follow.
        If mWords(i).fIgnore Then ' Add new utterance for Utterance dilimiter
          If iIndex >= 0 AndAlso myUtterance(iIndex).sTranslated.Length > 0 Then 'Utterance already exists
            iIndex = iIndex + 1
            If iIndex < myUtterance.GetLength(0) Then
              myUtterance(iIndex) = New stream_text_t
              myUtterance(iIndex).sDictated = ""
              myUtterance(iIndex).sTranslated = ""
            End If
          End If
          myUtterance(iIndex).sTranslated &= mWords(i).sText
          myUtterance(iIndex).fIgnore = -1
          fFlagStart = False
          iIndex = iIndex + 1
          If iIndex < myUtterance.GetLength(0) Then
            myUtterance(iIndex) = New stream_text_t
            myUtterance(iIndex).sDictated = ""
            myUtterance(iIndex).sTranslated = ""
          End If
        Else 'Add to current utterance
          myUtterance(iIndex).sTranslated &= mWords(i).sText
        End If

        ' Length includes white space
        uttLen += mWords(i).sText.Replace(vbCrLf, vbCr).Length 'Translated     

        If Not IsWhiteSpace(mWords(i).sText) AndAlso
        Not fFlagStart Then ' For Dragon; setting first word in utt
  
          ' A word is found, now can set the start time of the utterance
          fFlagStart = True
          ' The entry's time comes from its first non-whitespace word. Leading whitespace carried
          ' over from the previous group does not set it.
          myUtterance(iIndex).lTime = mWords(i).iTimestamp ' First word in utt will contain the utt start time
    
        End If

        ' Move onto next word
        i = i + 1
      End While

      ' Keeps entries 0 to iIndex. The last one may still be the empty entry opened after a break.
      ReDim Preserve myUtterance(iIndex)

      ' myUtterance = dragon (dragon stream +whitespace), ibm/viavoice (word+white here)
  
      If Not mStream.AppendFromDictation(0, iStartPosition, False, myUtterance, myUtterance.GetLength(0)) Then
        ' A failed append is only logged, and the position and index still advance.
        gLogger.Write("Error, Append From Dictation, when opening job in Scratch Pad.")
      End If

      ' Length includes white space
      iStartPosition += uttLen

      ' Moves the caller's index to the first word of the next group. iStartPosition has already
      ' grown by this group's text length, with each CrLf counted as one character, so "Hi" plus
      ' CrLf adds 3.
      iUtteranceStart = iUtteranceEnd ' Reset to account for change in position due to adding the '<nl><nl>' utterances
    Catch ex As Exception
      gLogger.WriteException(ex, "CtrlKCorrectionBuilder", "AddUtterance")
    End Try
  End Sub

  ''' <summary>
  ''' Scans forward while the ID matches the start word's ID. It returns the first index with
  ''' another ID, or the word count at the end. With IDs 3, 3, 4 and a start of 0, it returns 2.
  ''' </summary>
  Private Function GetNextUtteranceStart(ByVal iUtteranceStart As Integer) As Integer
    Dim iID As Integer

    Try
      If (mWords.GetUpperBound(0) < iUtteranceStart) Then Exit Function

      iID = mWords(iUtteranceStart).iUtteranceID
      Do While mWords(iUtteranceStart).iUtteranceID = iID
        iUtteranceStart = iUtteranceStart + 1
        If (iUtteranceStart > mWords.GetUpperBound(0)) Then ' Qualified 7.12.04
          Return iUtteranceStart
        End If
      Loop
      Return iUtteranceStart
    Catch ex As Exception
      gLogger.WriteException(ex, "CtrlKCorrectionBuilder", "GetNextUtteranceStart")
    End Try
  End Function

  ''' <summary>
  ''' White space is not in the text stream, added it later to the word on word basis, 
  ''' not read by the parsers, MSRT or audio.
  ''' </summary>
  Private Sub AddWhiteSpace(ByRef sWord As String, ByRef fTrimPreviousWord As Boolean)
    ' A period gets one space when IsAbreviation accepts the previous spaced word joined to this
    ' one, and two spaces otherwise. A question mark gets two, a colon gets two only under
    ' ColonActsLikePeriod, and everything else gets one. A word that is a single punctuation mark
    ' also sets the trim flag.
    Dim sToAdd As String
    Dim sLastChar As String

    Try
      fTrimPreviousWord = False
      sToAdd = ""
      sLastChar = Right(sWord, 1)
      Select Case sLastChar
        Case "."
          If IsAbreviation(msPreviousWord & sWord, True, True) Then
            sToAdd = " "
          Else
            sToAdd = "  "
          End If
          If sWord.Length = 1 Then fTrimPreviousWord = True
        Case ",", ";"
          sToAdd = " "
          If sWord.Length = 1 Then fTrimPreviousWord = True
        Case "?"
          sToAdd = "  "
          If sWord.Length = 1 Then fTrimPreviousWord = True
        Case ":"
          If gOptions.ColonActsLikePeriod Then
            sToAdd = "  "
          Else
            sToAdd = " "
          End If
          If sWord.Length = 1 Then fTrimPreviousWord = True
        Case Else
          sToAdd = " "
      End Select
      If sToAdd.Length > 0 Then sWord = sWord & sToAdd

      ' Stores the spaced word so that the next call's abbreviation check can see the text before
      ' it.
      msPreviousWord = sWord
    Catch ex As Exception
      gLogger.WriteException(ex, "CtrlKCorrectionBuilder", "AddWhiteSpace")
    End Try
  End Sub

  Private Structure Word
    Dim sText As String
    Dim iViaVoiceTag As Integer
    Dim iTimestamp As Integer
    Dim fIsCorrection As Boolean
    Dim iUtteranceID As Integer ' Lets us know where utterances begin, Dragon (;) use iDicTime can also be used
    ''' <summary>
    ''' True only for the synthetic 300-word paragraph breaks. AddUtterance keeps these in separate
    ''' entries marked -1.
    ''' </summary>
    Dim fIgnore As Boolean
  End Structure
End Class
