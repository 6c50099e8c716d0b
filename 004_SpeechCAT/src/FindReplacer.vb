''' <summary>
''' Holds the find and replace options and a history of recent search phrases, and searches the
''' Transcript given through TextEditor. Replacement goes through the ReplaceTextInEdit delegate set
''' by ReplaceTextInEditAddress. TextEditor must be set before FindNext is called.
''' </summary>
Public Class FindReplacer

  ''' <summary>
  ''' Size of msChoices and the number of history keys, Choice0 through Choice149, that New reads
  ''' and Save writes.
  ''' </summary>
  Const mkiChoicesCount As Integer = 150

  ''' <summary>
  ''' All options and history entries are read from and written to the "Find Replace" section of the
  ''' application settings file.
  ''' </summary>
  Private mIni As New Ini(gProduct.FileApplicationINI, "Find Replace", "")

  Private msFindText As String = ""
  Private msReplaceText As String = ""
  Private mTranscript As Transcript
  ''' <summary>
  ''' Stays Nothing until ReplaceTextInEditAddress is set. While it is Nothing, LocalReplace edits
  ''' nothing but still counts a replacement.
  ''' </summary>
  Private mrtinedit As ReplaceTextInEdit

  ''' <summary>
  ''' Raised by AllowCancel when Cancel has been set during a replace-all loop.
  ''' </summary>
  Public Event CancelReplaceAll()

  Private mfCancel As Boolean
  Private mfMatchCase As Boolean
  Private mfMatchWholeWord As Boolean
  Private mfSearchUp As Boolean
  Private mfMatchBold As Boolean
  Private mfMatchItalics As Boolean
  Private mfMatchUnderline As Boolean
  Private mfReplaceUnderlined As Boolean
  Private mfReplaceItalicized As Boolean
  Private mfReplaceBolded As Boolean

  Private miFirstReplacementStart As Integer = -1
  ''' <summary>
  ''' Recent search phrases, newest at index 0. Empty strings mark free slots.
  ''' </summary>
  Private msChoices(mkiChoicesCount - 1) As String

  ''' <summary>
  ''' Sets miFirstReplacementStart back to -1 and clears miReplacements, ready for a new replace
  ''' all.
  ''' </summary>
  Public Sub ResetReplaceAllValues()
    miFirstReplacementStart = -1
    miReplacements = Nothing
  End Sub

  ''' <summary>
  ''' Each option defaults to False, and each history slot and the last find text default to an
  ''' empty string. A missing settings file therefore leaves every option off and the history empty.
  ''' </summary>
  Public Sub New()
    ' Set values from ini file
    With mIni
      .Key = "MatchCase" : .GetValue(mfMatchCase, False)
      .Key = "MatchWholeWord" : .GetValue(mfMatchWholeWord, False)
      .Key = "SearchUp" : .GetValue(mfSearchUp, False)
      .Key = "MatchBold" : .GetValue(mfMatchBold, False)
      .Key = "MatchItalics" : .GetValue(mfMatchItalics, False)
      .Key = "MatchUnderline" : .GetValue(mfMatchUnderline, False)
      .Key = "ReplaceUnderlined" : .GetValue(mfReplaceUnderlined, False)
      .Key = "ReplaceItalicized" : .GetValue(mfReplaceItalicized, False)
      .Key = "ReplaceBolded" : .GetValue(mfReplaceBolded, False)
      For i As Integer = 0 To mkiChoicesCount - 1
        .Key = "Choice" & i.ToString : .GetValue(msChoices(i), "", False)
      Next i
      .Key = "FindText" : .GetValue(msFindText, "", False)
    End With
  End Sub

  ''' <summary>
  ''' LocalReplace adds one for each replacement. Callers reset it through ReplaceCount.
  ''' </summary>
  Private miReplaceCount As Integer
  Public Property ReplaceCount() As Integer
    Get
      Return miReplaceCount
    End Get
    Set(ByVal value As Integer)
      miReplaceCount = value
    End Set
  End Property

  Public WriteOnly Property ReplaceTextInEditAddress() As ReplaceTextInEdit
    Set(ByVal value As ReplaceTextInEdit)
      mrtinedit = value
    End Set
  End Property

  ''' <summary>
  ''' The getter returns the array itself, so changes to its elements change the history. New, Save
  ''' and AddLastChoice index up to mkiChoicesCount - 1, so an array set here needs at least that
  ''' many elements.
  ''' </summary>
  Public Property Choices() As String()
    Get
      Return msChoices
    End Get
    Set(ByVal Value As String())
      msChoices = Value
    End Set
  End Property

  Public Property TextEditor() As Transcript
    Get
      Return mTranscript
    End Get
    Set(ByVal value As Transcript)
      mTranscript = value
    End Set
  End Property

  Public Property FindText() As String
    Get
      Return msFindText
    End Get
    Set(ByVal value As String)
      msFindText = value
    End Set
  End Property

  Public Property ReplaceText() As String
    Get
      Return msReplaceText
    End Get
    Set(ByVal value As String)
      msReplaceText = value
    End Set
  End Property

  Public Property MatchCase() As Boolean
    Get
      Return mfMatchCase
    End Get
    Set(ByVal value As Boolean)
      mfMatchCase = value
    End Set
  End Property

  Public Property MatchWholeWord() As Boolean
    Get
      Return mfMatchWholeWord
    End Get
    Set(ByVal value As Boolean)
      mfMatchWholeWord = value
    End Set
  End Property

  Public Property SearchUp() As Boolean
    Get
      Return mfSearchUp
    End Get
    Set(ByVal value As Boolean)
      mfSearchUp = value
    End Set
  End Property

  Public Property MatchBold() As Boolean
    Get
      Return mfMatchBold
    End Get
    Set(ByVal value As Boolean)
      mfMatchBold = value
    End Set
  End Property

  Public Property MatchItalics() As Boolean
    Get
      Return mfMatchItalics
    End Get
    Set(ByVal value As Boolean)
      mfMatchItalics = value
    End Set
  End Property

  Public Property MatchUnderline() As Boolean
    Get
      Return mfMatchUnderline
    End Get
    Set(ByVal value As Boolean)
      mfMatchUnderline = value
    End Set
  End Property

  Public Property ReplaceUnderlined() As Boolean
    Get
      Return mfReplaceUnderlined
    End Get
    Set(ByVal value As Boolean)
      mfReplaceUnderlined = value
    End Set
  End Property

  Public Property ReplaceItalicized() As Boolean
    Get
      Return mfReplaceItalicized
    End Get
    Set(ByVal value As Boolean)
      mfReplaceItalicized = value
    End Set
  End Property

  Public Property ReplaceBolded() As Boolean
    Get
      Return mfReplaceBolded
    End Get
    Set(ByVal value As Boolean)
      mfReplaceBolded = value
    End Set
  End Property

  ''' <summary>
  ''' Writes back under the same keys New reads. The history and find text persist only when this is
  ''' called.
  ''' </summary>
  Public Sub Save()
    With mIni
      .Key = "MatchCase" : .SetValue(mfMatchCase)
      .Key = "MatchWholeWord" : .SetValue(mfMatchWholeWord)
      .Key = "SearchUp" : .SetValue(SearchUp)
      .Key = "MatchBold" : .SetValue(MatchBold)
      .Key = "MatchItalics" : .SetValue(MatchItalics)
      .Key = "MatchUnderline" : .SetValue(MatchUnderline)
      .Key = "ReplaceUnderlined" : .SetValue(mfReplaceUnderlined)
      .Key = "ReplaceItalicized" : .SetValue(mfReplaceItalicized)
      .Key = "ReplaceBolded" : .SetValue(mfReplaceBolded)
      For i As Integer = 0 To mkiChoicesCount - 1
        .Key = "Choice" & i.ToString : .SetValue(msChoices(i), False)
      Next
      .Key = "FindText" : .SetValue(msFindText, False)
    End With
  End Sub

  ''' <summary>
  ''' Passes the current selection start and length to the delegate, with the find and replace text
  ''' and the Replace format flags. FindTextEx has left that selection on the match. Returns False
  ''' only when an exception was logged.
  ''' </summary>
  Private Function LocalReplace() As Boolean

    Try

      ' Check for null ReplaceTextInEdit
      If mrtinedit IsNot Nothing Then
        mrtinedit(msFindText, msReplaceText, mTranscript.SelectionStart, mTranscript.SelectionLength, mfReplaceBolded, mfReplaceItalicized, mfReplaceUnderlined)
      End If

      miReplaceCount += 1
      Return True
    Catch ex As Exception

      gLogger.WriteException(ex, "FindReplacer", "LocalReplace")
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Every enabled Match option must hold for the selection's font, and whole words are checked
  ''' through IsWholeWord. A failed test drops out of the With block and returns the Boolean
  ''' default, False. For example, with MatchBold on and plain text selected, FindNext rejects the
  ''' match and moves on.
  ''' </summary>
  Private Function CheckAttributes() As Boolean
    With mTranscript
      If Not mfMatchBold OrElse .SelectionFont.Bold Then
        If Not mfMatchItalics OrElse .SelectionFont.Italic Then
          If Not mfMatchUnderline OrElse .SelectionFont.Underline Then
            If Not mfMatchWholeWord OrElse .IsWholeWord(msFindText) Then
              Return True
            End If
          End If
        End If
      End If
    End With
  End Function

  Public Property Cancel() As Boolean
    Get
      Return mfCancel
    End Get
    Set(ByVal Value As Boolean)
      mfCancel = Value
    End Set
  End Property

  ''' <summary>
  ''' Pumps the message queue nine times so a click on a cancel control can set Cancel during a long
  ''' replace all. It raises CancelReplaceAll and returns True while Cancel is set. The flag is not
  ''' cleared here, so it must be reset before the next run.
  ''' </summary>
  Private Function AllowCancel() As Boolean

    For i As Integer = 0 To 8
      Application.DoEvents()
    Next i

    If mfCancel = True Then
      RaiseEvent CancelReplaceAll()
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' With MatchCase off, both strings are upper-cased first, so "Word" and "WORD" match. After a
  ''' logged exception the function returns the default, False.
  ''' </summary>
  Public Function MatchText(ByVal s1 As String, ByVal s2 As String) As Boolean
    'Returns True if the two specified strings match, depending on the
    '   matchCase member variable.
    Try
      'The strings don't match if either is null - they should both have some value
      If s1 Is Nothing OrElse s2 Is Nothing Then
        Return False
      End If

      'If the match case property is false, we are doing a case insensitive search. If
      '   so, convert both strings to all upper case before comparing them.
      If mfMatchCase = False Then
        Return s1.ToUpper() = s2.ToUpper()
      End If

      'Compare the two strings to check for a match
      Return s1 = s2
    Catch ex As Exception
      gLogger.WriteException(ex, "FindReplacer", "MatchText")
    End Try
  End Function

  ''' <summary>
  ''' ResetReplaceAllValues clears this array.
  ''' </summary>
  Private miReplacements() As Integer

  ''' <summary>
  ''' Records the find text in the history, then searches from the current selection with the editor
  ''' locked until a match passes CheckAttributes. With fReplace the match is replaced. With
  ''' fReplaceAll the selection also moves past the new text, and the loop checks for cancel before
  ''' each search. Returns True only when a match was accepted.
  ''' </summary>
  Public Function FindNext(ByVal fReplace As Boolean, ByVal fReplaceAll As Boolean) As Boolean

    Try
      Dim fFound As Boolean
      Dim fFoundInDesiredAttributes As Boolean
      Dim fReturn As Boolean

      ' Runs before the search, so even a phrase that is never found goes to the top of the
      ' history.
      ManageChoices()
      PopulateChoices()

      With mTranscript

        'Locks the interface
        .BeginUpdate()
        Try

          ' Repeats until a match with the wanted formatting is found, FindTextEx finds nothing,
          ' or Cancel is set.
          Do
            If fReplaceAll Then
              If AllowCancel() Then
                Exit Do
              End If
            End If
            ' CheckAttributes reads SelectionFont and LocalReplace reads SelectionStart and
            ' SelectionLength. Both rely on this call leaving the match selected.
            fFound = .FindTextEx(msFindText, Not mfSearchUp, mfMatchCase)

            If fFound Then
              fFoundInDesiredAttributes = CheckAttributes()
              If fFoundInDesiredAttributes Then
                If fReplace Then
                  LocalReplace()
                  If fReplaceAll Then
                    ' Measures the replacement as the editor counts it, with each CRLF as one
                    ' character. For example, "a" & vbCrLf & "b" has 4 characters but moves the
                    ' start by 3. The shift stops the next search from matching inside new text,
                    ' as when replacing "a" with "aa".
                    Dim l As Integer = msReplaceText.Replace(vbCrLf, Chr(13)).Length
                    If mfSearchUp Then
                      .SelectionStart -= l
                    Else
                      .SelectionStart += l
                    End If
                  End If
                End If
                fReturn = True
                Exit Do
              End If
              ' The match failed the attribute check, so the start moves in the search direction
              ' and the same match is not found again.
              .MoveSelectionStart(Not mfSearchUp)
            End If
          Loop While fFound AndAlso (Not mfCancel)
        Catch ex As Exception

          gLogger.WriteException(ex, "FindReplacer", "FindNext")
        End Try

        'Unlocks the interface
        .EndUpdate()
      End With

      Return fReturn
    Catch ex As Exception
      gLogger.WriteException(ex, "FindReplacer", "FindNext")
    End Try

  End Function

  ''' <summary>
  ''' If the find text is not already newest, its first older copy is blanked so it is not listed
  ''' twice. AddLastChoice then puts it at the front.
  ''' </summary>
  Private Sub ManageChoices()
    Dim i As Integer

    If msFindText <> msChoices(0) Then
      For i = 1 To mkiChoicesCount - 1
        If msChoices(i) = msFindText Then
          msChoices(i) = ""
          Exit For
        End If
      Next i

      AddLastChoice()
    End If
  End Sub

  ''' <summary>
  ''' Finds the lowest empty slot, because the loop stops at the first empty index it sees. It shifts
  ''' entries down into that slot and then stores the find text at index 0. When the history is
  ''' full, iInsert is 150 and the oldest entry falls off. If ManageChoices blanked index 5, only
  ''' slots 1 to 5 shift and the later order is kept.
  ''' </summary>
  Private Sub AddLastChoice()
    Dim i As Integer
    Dim iInsert As Integer

    If msChoices(0).Length <> 0 Then
      iInsert = -1
      For i = 0 To mkiChoicesCount - 1
        If Len(msChoices(i)) = 0 Then
          iInsert = i
          Exit For
        End If
      Next i
      If iInsert = -1 Then
        iInsert = mkiChoicesCount
      End If

      For i = iInsert - 1 To 1 Step -1
        msChoices(i) = msChoices(i - 1)
      Next i
    End If

    msChoices(0) = msFindText
  End Sub

  Private Sub PopulateChoices()

  End Sub

  ''' <summary>
  ''' Returns the 1-based position of sNeedle in the whole editor text. InStr searches forward from
  ''' iStartPos, or InStrRev searches backward ending at iStartPos. The comparison is Binary or Text
  ''' according to MatchCase. It returns -1 for an empty needle or an out-of-range start, and 0 when
  ''' there is no match or after an error.
  ''' </summary>
  Private Function Find(ByVal sNeedle As String, ByVal iStartPos As Integer) As Integer
    Try
      'Is the passed in string empty or not - if so, then return -1 - a match isn't possible
      If sNeedle.Length = 0 Then
        Return -1 ' no match possible
      End If

      'Check for start position beyond the start or end of the haystack
      If mfSearchUp AndAlso iStartPos <= 1 Then
        Return -1 ' no match possible
      End If
      'Check for search down beyond end of text
      If Not mfSearchUp AndAlso iStartPos >= mTranscript.TextLength Then
        Return -1 ' no match possible
      End If

      'Lock the UI
      mTranscript.BeginUpdate()

      ' SelectAll is only a way to read the full text through SelectedText. SaveSelection and
      ' RestoreSelection put the caller's selection back afterwards.
      mTranscript.SaveSelection(-1)

      mTranscript.SelectAll()

      Try
        'Is the match case option checked
        If mfMatchCase = True Then
          'Yes, do case sensitive match
          If Not mfSearchUp Then
            Find = InStr(iStartPos, mTranscript.SelectedText, sNeedle,
                                                 CompareMethod.Binary)
          Else
            Find = InStrRev(mTranscript.SelectedText, sNeedle, iStartPos,
                                                 CompareMethod.Binary)
          End If
        Else
          'No, do case insensitive match
          If Not mfSearchUp Then
            Find = InStr(iStartPos, mTranscript.SelectedText, sNeedle,
                                                CompareMethod.Text)
          Else
            Find = InStrRev(mTranscript.SelectedText, sNeedle, iStartPos,
                                                CompareMethod.Text)
          End If
        End If

      Catch ex As Exception
        gLogger.WriteException(ex, "FindReplacer", "Find")
      End Try

      mTranscript.RestoreSelection(-1)

      'Unlocks the interface
      mTranscript.EndUpdate()
    Catch ex As Exception
      gLogger.WriteException(ex, "FindReplacer", "Find")
    End Try
  End Function

  ''' <summary>
  ''' Receives the matched text, the replacement, the selection start and length, and the format
  ''' flags for the new text.
  ''' </summary>
  Public Delegate Function ReplaceTextInEdit(ByVal sOldText As String, ByVal sNewText As String, ByVal iSelStart As Integer, ByVal iSelLength As Integer, ByVal fBold As Boolean, ByVal fItalics As Boolean, ByVal fUnderlined As Boolean) As Boolean
End Class
