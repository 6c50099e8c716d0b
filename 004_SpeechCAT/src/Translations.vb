Option Explicit On


''' <summary>
''' Holds the word and phrase replacement rules and applies them to recognized speech. Load fills
''' both rule sets. Find and Translation answer lookups for single words. ApplyRules writes
''' replacements already attached to words. ReplacePhrases flattens an utterance into text, rewrites
''' phrase matches and hands back a rebuilt word array.
''' </summary>
Public Class Translations

    ''' <summary>
    ''' Word rules. Add and Load keep this array sorted so that the binary search in Find and Add
    ''' stays valid. It is Nothing until the first rule is added.
    ''' </summary>
    Private mTranslations() As Translation
    ''' <summary>
    ''' Result of the last Find: the index of the match, or a negative Array.BinarySearch result
    ''' when there is no match. It is reset to -1 by Load. The Translation property reads it.
    ''' </summary>
    Private miIndex As Integer = -1
    Private mRomans As New Romans
    ''' <summary>
    ''' Settings store for the per-folder "Load Folder" flags read and written by LoadFolder, in the
    ''' "General" section of translations.ini.
    ''' </summary>
    Private mini As New Ini(gProduct.PathHardCodedData & "translations.ini", "General", "")


    ''' <summary>
    ''' Phrase rules, tried in array order by ReplacePhrases. At the end of each phrase file load
    ''' they are reordered longest Source first, so a longer phrase is tried before a shorter phrase
    ''' it contains.
    ''' </summary>
    Private mPhrases() As Phrase

    ''' <summary>
    ''' Flat text of the utterance being processed, rebuilt by CreateUtteranceData and again after
    ''' every ReplacePhrase. ReplacePhrases searches this text.
    ''' </summary>
    Private msUtteranceText As String
    ''' <summary>
    ''' One entry per utterance word. Position is the 0-based offset of the word's text in
    ''' msUtteranceText, which ReplacePhrase uses to map a text match back to a word.
    ''' </summary>
    Private mUtteranceWords() As OrderedWord

    'These globals are used to describe the utterance text when it is being built for phrase replacements
    Private mfHaveLeadingQuotes As Boolean
    ''' <summary>
    ''' When set, the next separator is skipped, so the word after an opening quote or bracket is
    ''' joined to it.
    ''' </summary>
    Private mfNoTrailingSpace As Boolean
    ''' <summary>
    ''' True when the last word ended a sentence, which makes the next separator two spaces instead
    ''' of one.
    ''' </summary>
    Private mfIsPeriod As Boolean
    '--------------------------------------------------------------------------------
    Private Sub ResetUtteranceText()
        ' Clears the text and quote/space state before a rebuild. mfIsPeriod is left alone because
        ' AdjustUtteranceTextPreviousSpace sets it for every word before
        ' AddUtteranceTextWhitespace reads it.
        Try
            Me.msUtteranceText = ""
            Me.mfHaveLeadingQuotes = False
            Me.mfNoTrailingSpace = False
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "ResetUtteranceText")
        End Try
        
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub AdjustUtteranceTextPreviousSpace(ByVal sWord As String, ByVal fIsPeriod As Boolean)
        ' Called before a word is appended. It fixes the separator already written after the
        ' previous word, based on the new word's first character, and records whether the new word
        ' ends a sentence.
        Dim sTest As String
        Dim sLast As String

        Try
            sTest = Left(sWord, 1)
            Select Case sTest
                ' Closing punctuation removes one trailing space, so "yes " followed by "," gives
                ' "yes,". Only one space goes, so after a sentence end's two spaces one space
                ' remains.
                Case ",", ":", ";", ".", ")", "]", "}", "?", "!"
                    If Right(Me.msUtteranceText, 1) = " " Then
                        Me.msUtteranceText = Left(Me.msUtteranceText, Me.msUtteranceText.Length - 1)
                    End If

                Case """"
                    ' Quotes alternate between opening and closing. The first one suppresses the
                    ' space after it. The next one removes the space before it, so the words ",
                    ' hi, " give "hi" wrapped in quotes with no inner spaces.
                    If Not Me.mfHaveLeadingQuotes Then
                        Me.mfNoTrailingSpace = True
                        Me.mfHaveLeadingQuotes = True
                    Else
                        Me.mfHaveLeadingQuotes = False
                        If (Right(Me.msUtteranceText, 1) = " ") Then
                            Me.msUtteranceText = Left(Me.msUtteranceText, Me.msUtteranceText.Length - 1)
                        End If
                    End If

                ' An opening bracket suppresses the following space, so "(" then "a" gives "(a".
                Case "(", "{", "["
                    Me.mfNoTrailingSpace = True

                Case Else
            End Select

            sLast = Right(sWord, 1)
            ' A word ends a sentence when the recognizer flagged a period or the word ends in "?"
            ' or "!". A trailing "." without the flag does not count.
            Me.mfIsPeriod = (fIsPeriod) OrElse (sLast = "?") OrElse (sLast = "!")
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "AdjustUtteranceTextPreviousSpace")
        End Try
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub AddUtteranceTextWhitespace(ByVal fIsLastWord As Boolean)
        ' Called after a word is appended. The last word of the utterance gets no separator. A
        ' pending suppression consumes itself instead of a space. Otherwise one space is added, or
        ' two after a sentence end, so "Done." flagged as a period followed by "Next" gives "Done.
        ' Next".
        Try
            If Not fIsLastWord Then
                If Me.mfNoTrailingSpace Then
                    Me.mfNoTrailingSpace = False
                ElseIf Not Me.mfIsPeriod Then
                    Me.msUtteranceText &= " "
                Else
                    Me.msUtteranceText &= "  "
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "AddUtteranceTextWhitespace")
        End Try
    End Sub

    '--------------------------------------------------------------------------------
    Public Function Find(ByVal sWord As String) As Boolean
        ' Binary search over the sorted word rules. The match stays in miIndex for the Translation
        ' property. Before any rule is loaded it returns False and leaves miIndex unchanged.
        Try
            If mTranslations Is Nothing Then
                gLogger.Write("mTranslations is nothing")
                Return False
            End If
            ' Array.BinarySearch hands sWord to each Translation's comparison. A miss gives a
            ' negative value, which Find reports as False.
            miIndex = Array.BinarySearch(Me.mTranslations, sWord)
            Find = (miIndex >= 0)
        Catch ex As Exception
            gLogger.WriteException(ex, "Transaltions", "Find")
        End Try
        
    End Function

    '--------------------------------------------------------------------------------
    Public ReadOnly Property Translation() As Translation
        Get
            ' Returns the rule found by the last Find, or Nothing when that Find missed, when no
            ' Find has run since Load, or when the index is out of range.
            Try
                If (Me.mTranslations Is Nothing) OrElse (Me.miIndex < 0) Then Return Nothing
                If Me.miIndex <= Me.mTranslations.GetUpperBound(0) Then
                    Translation = Me.mTranslations(Me.miIndex)
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "Translations", "Translation")
                Translation = Nothing
            End Try
            
        End Get
    End Property

    '--------------------------------------------------------------------------------
    Public Sub Load(ByVal job As SpeechCAT.Job, ByVal view As Options.View)
        Try

            ' A reload starts from empty rule sets. Add ignores any rule whose Source is already
            ' present, so the load order below sets precedence: job, case, style, view, default,
            ' then user-defined folders, with the first loaded rule winning.
            Me.miIndex = -1
            Me.mPhrases = Nothing

            Me.mTranslations = Nothing
            If job IsNot Nothing Then
                ' The third argument to GenerateFileName is False for these word rule files and
                ' True for the phrase rule files loaded below.
                Me.LoadWordReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Job, job.File, False, Nothing))
                Me.LoadWordReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ASCase, job.CaseFile, False, Nothing))
                Me.LoadWordReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Style, job.JobStyleFile, False, Nothing))
            End If

            If view = Options.View.Captioning Then
                Me.LoadWordReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCaptioning, Nothing, False, Nothing))
            ElseIf view = Options.View.CART Then
                Me.LoadWordReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCART, Nothing, False, Nothing))
            ElseIf view = Options.View.CourtReporting Then
                Me.LoadWordReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCourt, Nothing, False, Nothing))
            End If

            ' The main default rules are loaded only when the option says they are enabled, and
            ' they rank below every job and view rule.
            If gOptions.DefaultRulesLoaded Then
                Me.LoadWordReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Main, Nothing, False, Nothing))
            End If

            ' Word replacements are now loaded into an Array
            ' Sort is essential for later Binary search that is performed to apply word replacements
            If Me.mTranslations IsNot Nothing Then Array.Sort(Me.mTranslations)

            'Now Phrases
            If job IsNot Nothing Then
                Me.LoadPhraseReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Job, job.File, True, Nothing))
                Me.LoadPhraseReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ASCase, job.CaseFile, True, Nothing))
                Me.LoadPhraseReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Style, job.JobStyleFile, True, Nothing))
            End If

            If view = Options.View.Captioning Then
                Me.LoadPhraseReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCaptioning, Nothing, True, Nothing))
            ElseIf view = Options.View.CART Then
                Me.LoadPhraseReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCART, Nothing, True, Nothing))
            ElseIf view = Options.View.CourtReporting Then
                Me.LoadPhraseReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCourt, Nothing, True, Nothing))

            End If

            If gOptions.DefaultRulesLoaded Then
                Me.LoadPhraseReplacements(RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Main, Nothing, True, Nothing))
            End If

            ' User-defined folders load last, so their rules lose to any rule with the same Source
            ' that is already loaded. Their word rules still end up sorted, because Add re-sorts
            ' after each insertion.
            LoadUserDefinedFolders()


            'The PhraseReplacements are another global array. There is no need to sort or do a binary search on this
            'array because, although there will be many words to search thru, there will only be a hand full of phrases to search for.
            'Therefore a more lengthy straight search can be tolerated.
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "Load")
        End Try
        
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub LoadPhraseReplacements(ByVal sFilePhraseReplacements As String)
        ' Each CRLF-separated line is split on "|". Field 0 and field 1 are the phrase pair, and
        ' any further fields are search terms passed to Phrase. A missing file is only logged.
        Try
            If System.IO.File.Exists(sFilePhraseReplacements) Then
                Dim vData() As String = Split(Utils.TextFileToString(sFilePhraseReplacements), vbCrLf)
                For i As Integer = 0 To vData.GetUpperBound(0)
                    Dim vLine() As String = Split(vData(i), "|")
                    ' Lines with fewer than two fields, or with an empty first or second field,
                    ' are skipped.
                    If (vLine IsNot Nothing) AndAlso (vLine.GetUpperBound(0) >= 1) AndAlso (vLine(0).Length <> 0) AndAlso (vLine(1).Length <> 0) Then
                        ' A one-character first field is skipped unless TextUtils.IsAlphaNumeric
                        ' accepts it, so a lone punctuation mark cannot become a phrase rule.
                        If (vLine(0).Length = 1) AndAlso (Not TextUtils.IsAlphaNumeric(vLine(0))) Then
                            Continue For
                        End If

                        'This code is to accomodate a | appearing in a replacement phrase.
                        'For example, a replacement phrase may look like this:
                        ' DRSI|DRC Si|DRC  Si|  DRC Si|DRC SI
                        'The fields after the second one are the search terms of the phrase.

                        Dim vSearch() As String = Nothing

                        ' Copies fields 2 and up into vSearch. For example, "A|B|C|D" gives
                        ' vSearch = {"C", "D"}. With only two fields vSearch stays Nothing.
                        If vLine.GetUpperBound(0) > 1 Then
                            ReDim vSearch(vLine.GetUpperBound(0) - 2)
                            For j As Integer = 0 To vSearch.GetUpperBound(0)
                                vSearch(j) = vLine(j + 2)
                            Next
                        End If

                        ' A literal "{New Line}" in the second field becomes a CR LF pair.
                        vLine(1) = vLine(1).Replace("{New Line}", ChrW(13) & ChrW(10))



                        'Now we auto complete the variations of the source phrase(Replace)
                        'This process requires Search terms when writing a phrase replacement txt file

                        'This is the original assumption here that the Search=Replace when there is no hand made search term
                        'in the phrase replacement txt file such as below:
                        'DRSI|DRC Si
                        'In this suituation vSearch will be filled with the variations of the Words in Replace without any 
                        'Search terms in the txt file.

                        If vLine(1).ToLower.StartsWith(vLine(0).ToLower) Then
                            ' With no search fields and a second field that extends the first,
                            ' three case variants of the second field become the search terms. For
                            ' example, "ab|ab cd" gives {"ab cd", "AB CD", "Ab Cd"}, and
                            ' ProperCase capitalizes every word.
                            If vSearch Is Nothing Then
                                If vLine(0).Length <> vLine(1).Length Then
                                    'We have a leading substitutue.
                                    ReDim vSearch(2)
                                    vSearch(0) = vLine(1).ToLower
                                    vSearch(1) = vLine(1).ToUpper
                                    vSearch(2) = StrConv(vLine(1), VbStrConv.ProperCase)
                                End If
                            Else
                                If vLine(0).Length <> vLine(1).Length Then
                                    'We have a leading substitutue.
                                    Dim bAddPhrase As Boolean = True

                                    ' If any given search term already starts with the first field
                                    ' (case-sensitive), the case variants are not added.
                                    For index As Integer = 0 To vSearch.Count - 1
                                        If vSearch(index).StartsWith(vLine(0)) Then
                                            bAddPhrase = False
                                            Exit For
                                        End If
                                    Next

                                    If bAddPhrase Then
                                        ' ReDim Preserve to upper bound NumSearchS + 2 adds three
                                        ' slots. With two existing terms, the bound becomes 4 and
                                        ' slots 2, 3 and 4 take the lower, upper and proper case
                                        ' forms.
                                        Dim NumSearchS As Integer = vSearch.Count
                                        Const NumAdditonals As Integer = 2
                                        ReDim Preserve vSearch(NumSearchS + NumAdditonals)

                                        vSearch(NumSearchS) = vLine(1).ToLower
                                        vSearch(NumSearchS + 1) = vLine(1).ToUpper
                                        vSearch(NumSearchS + 2) = StrConv(vLine(1), VbStrConv.ProperCase)
                                    End If
                                End If
                            End If
                        End If


                        ' Add drops this phrase if a phrase with the same Source was loaded
                        ' earlier.
                        Dim p As New Phrase(vLine(0), vLine(1), vSearch)
                        Me.Add(p)
                    End If
                Next

                ' Add re-sorts mPhrases with the Phrase comparison before each insertion, so the
                ' length order is restored here after each file. Order By is stable, so sources of
                ' equal length keep their sorted order.
                If (Me.mPhrases IsNot Nothing) AndAlso (Me.mPhrases.Count > 0) Then
                    'We sort by the largest string replacement. 
                    Me.mPhrases = (From Phrase In Me.mPhrases Order By Phrase.PhraseText.Length Descending Select Phrase).ToArray
                End If
            Else
                gLogger.Write("The Phrase replacement file: " & sFilePhraseReplacements & " is missing")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "LoadPhraseReplacements")
        End Try
        
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub LoadWordReplacements(ByVal sFileWordReplacements As String)
        ' Adds every valid pair in the file along with its case variants. Afterwards, and also
        ' when the file is missing, it adds the " . " and " ." spacing rules. Repeated loads of
        ' these two rules are dropped as duplicates by Add.
        Try
            'Loads the word replacement pairs of the file.
            'The replacements of " . " with ". " are added even when the file is missing.
            If System.IO.File.Exists(sFileWordReplacements) Then
                Dim vData() As String = Split(Utils.TextFileToString(sFileWordReplacements), vbCrLf)
                For i As Integer = 0 To vData.GetUpperBound(0)
                    Dim vLine() As String = Split(vData(i), "|")

                    'Each Replacement pair from the Default Word Replacement rules are added to the rules
                    If (vLine IsNot Nothing) AndAlso (vLine.GetUpperBound(0) >= 1) AndAlso (vLine(0).Length <> 0) AndAlso (vLine(1).Length <> 0) Then
                        Dim t As New Translation(vLine(0), vLine(1))
                        Me.Add(t)
                        CreateCapitalizedTranslation(t)
                    End If
                Next
                'correct spacing when word after ends in period,followed by .
                Dim t1 As New Translation(" . ", ". ")
                Me.Add(t1)
                Dim t2 As New Translation(" .", ".")
                Me.Add(t2)

            Else
                'if replacement file is missing add the above default replacements
                'Note all the default replacements are not in here 
                Dim t1 As New Translation(" . ", ". ")
                Me.Add(t1)
                Dim t2 As New Translation(" .", ".")
                Me.Add(t2)
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "LoadWordReplacements")
        End Try
    End Sub

    ''' <summary>
    ''' Will add other dictionary entries for a given word pair found 
    ''' in WordReplacement file. An all uppercase pair gets a lowercase and an initcap version,
    ''' an all lowercase pair gets an uppercase and an initcap version,
    ''' any other pair gets a lowercase and an uppercase version.
    ''' </summary>
    ''' <param name="t">is meant to be whatever Translation is found by WordReplacement rule</param>
    Private Sub CreateCapitalizedTranslation(ByVal t As Translation)
        Try
            ' Load never passes an empty Source or Destination, so index 0 exists. "USA|U.S.A."
            ' adds "usa|u.s.a." and "Usa|U.s.a.". "dr|doctor" adds "DR|DOCTOR" and "Dr|Doctor". A
            ' variant whose Source equals one already present is dropped by Add.
            If allUpper(t.Source) Then
                Dim tlower As New Translation(t.Source.ToLower, t.Destination.ToLower)
                Dim sourceChars = t.Source.ToLower.ToCharArray
                sourceChars(0) = Char.ToUpper(sourceChars(0))
                Dim destinationChars = t.Destination.ToLower.ToCharArray
                destinationChars(0) = Char.ToUpper(destinationChars(0))
                Dim tInit As New Translation(New String(sourceChars), New String(destinationChars))
                Me.Add(tlower)
                Me.Add(tInit)
            ElseIf allLower(t.Source) Then
                Dim tUpper As New Translation(t.Source.ToUpper, t.Destination.ToUpper)
                Dim sourceChars = t.Source.ToCharArray
                sourceChars(0) = Char.ToUpper(sourceChars(0))
                Dim destinationChars = t.Destination.ToCharArray
                destinationChars(0) = Char.ToUpper(destinationChars(0))
                Dim tInit As New Translation(New String(sourceChars), New String(destinationChars))
                Me.Add(tUpper)
                Me.Add(tInit)
            Else
                ' A mixed-case Source such as "McD" adds only the all-lowercase and all-uppercase
                ' forms.
                Dim tlower As New Translation(t.Source.ToLower, t.Destination.ToLower)
                Dim tUpper As New Translation(t.Source.ToUpper, t.Destination.ToUpper)
                Me.Add(tlower)
                Me.Add(tUpper)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "CreateCapitalizedTranslation")
        End Try
    End Sub

    ''' <summary>
    ''' Non-letters are ignored, so the result is True when no lowercase letter appears, including
    ''' for strings with no letters at all. Such strings therefore take the uppercase branch of
    ''' CreateCapitalizedTranslation.
    ''' </summary>
    Private Function allUpper(ByVal input As String) As Boolean
        For Each c As Char In input
            If Char.IsLetter(c) AndAlso Not Char.IsUpper(c) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' The mirror of allUpper: True when no uppercase letter appears, which includes strings with
    ''' no letters.
    ''' </summary>
    Private Function allLower(ByVal input As String) As Boolean
        For Each c As Char In input
            If Char.IsLetter(c) AndAlso Char.IsUpper(c) Then
                Return False
            End If
        Next
        Return True
    End Function

    '--------------------------------------------------------------------------------
    Private Sub Add(ByVal Phrase As Phrase)
        ' Appends a phrase unless one with the same Source already exists. The array grows by one
        ' slot per call, and its order is left to the caller.
        Try
            If mPhrases IsNot Nothing Then
                ' The sort is needed because mPhrases may be in length order from a previous file,
                ' and Array.BinarySearch requires the array to be sorted by the same comparison it
                ' uses.
                Array.Sort(Me.mPhrases)
                If Array.BinarySearch(Me.mPhrases, Phrase) >= 0 Then Exit Sub
                'Do a String Search here because binary search is done Case Sensitive and strings of
                'different cases are wanted here for a better fit.

                For i As Integer = 0 To Me.mPhrases.Length - 1
                    If Me.mPhrases(i).PhraseText.Equals(Phrase.PhraseText) Then
                        Exit Sub
                    End If
                Next

            End If

            If Me.mPhrases Is Nothing Then
                ReDim Me.mPhrases(0)
            Else
                ' ReDim Preserve with the old Length as the new upper bound adds exactly one slot.
                ' Three phrases become four, and the new phrase goes in index 3.
                ReDim Preserve Me.mPhrases(Me.mPhrases.Length)
            End If
            Me.mPhrases(Me.mPhrases.GetUpperBound(0)) = Phrase
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "Add (Phrase)")
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a word rule unless its Source is already present, then re-sorts, so mTranslations is
    ''' always sorted when Find or the next Add searches it.
    ''' </summary>
    Private Sub Add(ByVal Translation As Translation)
        Try
            If mTranslations IsNot Nothing Then
                ' The binary search relies on the sort done at the end of every previous Add.
                If Array.BinarySearch(Me.mTranslations, Translation) >= 0 Then Exit Sub
                'Do a String Search here because binary search is done Case Sensitive and strings of
                'different cases are wanted here for a better fit.
                For i As Integer = 0 To Me.mTranslations.Length - 1
                    ' This full scan rejects any earlier rule with an equal Source even when the
                    ' binary search missed it, which keeps the first loaded rule for that Source.
                    If Me.mTranslations(i).Source = Translation.Source Then
                        Exit Sub
                    End If
                Next

            End If
            If Me.mTranslations Is Nothing Then
                ReDim Me.mTranslations(0)
            Else
                ReDim Preserve Me.mTranslations(Me.mTranslations.Length)
            End If
            Me.mTranslations(Me.mTranslations.GetUpperBound(0)) = Translation

            Array.Sort(Me.mTranslations)
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "Add")
        End Try
    End Sub

    '--------------------------------------------------------------------------------
    Public Sub ApplyRules(ByRef Words() As Word2)
        ' Overwrites each word's Text with the Destination of the Translation attached to it.
        ' Words with no Translation keep their text. Logging happens only when gfLogState is set.
        Try
            Dim str As String
            For i As Integer = 0 To Words.GetUpperBound(0)
                If Words(i).Translation IsNot Nothing Then
                    If gfLogState Then
                        str = "Replacement Will be made with: " & Words(i).Translation.Destination
                        If Words(i).Text IsNot Nothing Then str &= "Original Text: " & Words(i).Text
                        gLogger.Write(str)
                    End If
                    'Apply Replacement
                    Words(i).Text = Words(i).Translation.Destination
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "ApplyRules")
        End Try
    End Sub

    '--------------------------------------------------------------------------------
    Public Function ReplacePhrases(ByRef utterance As System.Array, ByRef attributes() As WordAttibutes, ByVal fUseTranslations As Boolean) As Boolean
        ' Flattens the utterance into msUtteranceText. Each phrase in mPhrases order is searched
        ' case-insensitively and each acceptable match is rewritten through ReplacePhrase. If
        ' anything changed, utterance and attributes are rebuilt from mUtteranceWords and True is
        ' returned. Otherwise the caller keeps its array and gets fresh attributes.
        Try

            Dim vUtterance As SpchGateLib.text_t()
            Dim fChanged As Boolean


            ' Sizes attributes to the utterance so CreateUtteranceData can fill each slot. This is
            ' the result the caller sees when no phrase is applied.
            ReDim attributes(utterance.GetUpperBound(0))
            Me.CreateUtteranceData(utterance, attributes)
            If (Not fUseTranslations) OrElse (Me.mPhrases Is Nothing) OrElse (Me.msUtteranceText Is Nothing) OrElse (Me.msUtteranceText.Length = 0) Then
                If gfLogState Then
                    If Not fUseTranslations Then gLogger.Write("This Job does not use translations")
                    If Me.mPhrases Is Nothing Then gLogger.Write("mPhrases is nothing")
                    If Me.msUtteranceText Is Nothing Then gLogger.Write("msUtteranceText is nothing")
                    If Me.msUtteranceText.Length = 0 Then gLogger.Write("msUtteranceText Length is 0")
                End If
                Return False
            End If

            ' Keeps the text as it was before any replacement, for the sanity-limit log message.
            Dim sHistory As String = Me.msUtteranceText



            '-----------------------
            '     LETS BLAST IT
            '-----------------------

            Dim lIndex As Integer
            Dim lPositionOfLastReplacement As Integer
            Dim iSanityCount As Integer
            Dim lStart As Integer
            For i As Integer = 0 To Me.mPhrases.GetUpperBound(0)
                ' A far negative start means the overlap test below cannot trigger before this
                ' phrase's first replacement.
                lPositionOfLastReplacement = -99999
                iSanityCount = 0
                ' InStr positions are 1-based, so the search for each phrase starts at character
                ' 1.
                lStart = 1

' GoTo letsGo restarts the search for the same phrase from the updated lStart, keeping
' iSanityCount and lPositionOfLastReplacement.
letsGo:
                Do While True
                    ' An empty Source is skipped. Continue For moves to the next phrase without
                    ' reaching the sanity-limit log below.
                    If (Me.mPhrases(i).PhraseText Is Nothing) OrElse (Me.mPhrases(i).PhraseText.Length = 0) Then
                        Continue For
                    End If
                    'Find Lowest Occurrence to replace first
                    lIndex = InStr(lStart, Me.msUtteranceText, Me.mPhrases(i).PhraseText, CompareMethod.Text)

                    ' No more occurrences: move on to the next phrase.
                    If lIndex < 1 Then
                        Continue For
                    Else
                        'Found
                        'Prevent overlapping replacement
                        Dim nextChar As String = Mid(Me.msUtteranceText, lIndex + Me.mPhrases(i).PhraseText.Length, 1)

                        ' A match ending in a letter that is followed by a letter lies inside a
                        ' longer word. For example, "cat" in "cats" is skipped and the search
                        ' resumes one character later. At the end of the text, Mid returns "" and
                        ' the match is accepted.
                        If TextUtils.BadIsAlphaNoWhiteSpace(Right(Me.mPhrases(i).PhraseText, 1)) AndAlso TextUtils.BadIsAlphaNoWhiteSpace(nextChar) Then
                            'Right char is alpha and the next char of the utterance is alpha too, ignore it cause its 
                            'part of another word.
                            lPositionOfLastReplacement = -99999
                            'Set this so we don't find it again
                            lStart = lIndex + 1
                            'And Try again...
                            GoTo letsGo
                        End If
                        'If the adjoining char to the string is a letter then skip this one
                        If lIndex > 1 Then
                            ' The same check at the start of the match, so "cat" inside "bobcat"
                            ' is skipped.
                            Dim firstChar As String = Left(Me.mPhrases(i).PhraseText, 1)
                            Dim previousChar As String = Mid(Me.msUtteranceText, lIndex - 1, 1)
                            If TextUtils.BadIsAlphaNoWhiteSpace(firstChar) AndAlso TextUtils.BadIsAlphaNoWhiteSpace(previousChar) Then
                                lPositionOfLastReplacement = -99999
                                'if this char is alpha and the adjoining char is also alpha, its not a word
                                'We do not add the replacement
                                'Set this so we don't find it again
                                lStart = lIndex + 1
                                'And Try again...
                                GoTo letsGo
                            End If
                        End If

                        ' A hit that starts inside the replacement text put in at the last
                        ' replacement ends work on this phrase entirely, rather than only skipping
                        ' this occurrence.
                        If lIndex = lPositionOfLastReplacement OrElse (lIndex > lPositionOfLastReplacement AndAlso lIndex < lPositionOfLastReplacement + Me.mPhrases(i).Replacement.Length) Then
                            Continue For
                        End If

                        Dim lOtherIndex As Integer

                        ' AndAlso binds tighter than OrElse, so the test below is (Unless starts
                        ' inside the match) OrElse (match starts inside Unless). For example,
                        ' Source "york" at 10 with Unless "new york" at 6 gives 10 >= 6 and 10 <
                        ' 14, so the occurrence is skipped. Only the first occurrence of each
                        ' Unless at or after lStart is checked.
                        If Me.mPhrases(i).UnlessCount > 0 Then
                            For j As Integer = 0 To Me.mPhrases(i).UnlessCount - 1
                                lOtherIndex = InStr(lStart, Me.msUtteranceText, Me.mPhrases(i).Unless(j), CompareMethod.Text)
                                If lOtherIndex > 0 Then
                                    'location of the offending phrase is not in the current phrase
                                    If (lOtherIndex >= lIndex) AndAlso (lOtherIndex < (lIndex + Me.mPhrases(i).PhraseText.Length)) OrElse (lIndex >= lOtherIndex) AndAlso (lIndex < lOtherIndex + Me.mPhrases(i).Unless(j).Length) Then
                                        lStart = lIndex + 1
                                        GoTo letsGo
                                    End If
                                End If
                            Next

                        End If

                        lPositionOfLastReplacement = lIndex

                        ' ReplacePhrase takes a 0-based offset, hence lIndex - 1. It rebuilds
                        ' msUtteranceText and mUtteranceWords, so later InStr calls search the
                        ' rewritten text. It changes nothing unless the offset is the start of a
                        ' word.
                        Me.ReplacePhrase(lIndex - 1, Me.mPhrases(i))
                        ' Resuming after the replacement text keeps a replacement that contains
                        ' its own Source from being matched again.
                        lStart = lIndex + Me.mPhrases(i).Replacement.Length 'set this up to find next one
                        fChanged = True
                        iSanityCount += 1
                        ' At most 50 replacements per phrase per utterance. Leaving the loop this
                        ' way is the only path to the error log below, since every other exit uses
                        ' Continue For.
                        If iSanityCount = 50 Then Exit Do

                    End If

                Loop

                Dim sMessage As String = "ERROR: Sanity Count reached for Phase " & i.ToString & ", Utterance: '" & sHistory & "', Phrase: '" & Me.mPhrases(i).PhraseText & "'"
                gLogger.Write(sMessage)
            Next

            If fChanged Then
                ' Rebuilds the speech engine's word array from the rewritten words. CShort(True)
                ' is -1 in Visual Basic, so a set period flag comes back as -1.
                ReDim vUtterance(Me.mUtteranceWords.GetUpperBound(0))
                ReDim attributes(Me.mUtteranceWords.GetUpperBound(0))
                For i As Integer = 0 To vUtterance.GetUpperBound(0)
                    vUtterance(i) = New SpchGateLib.text_t
                    vUtterance(i).lTime = Me.mUtteranceWords(i).Time
                    vUtterance(i).sWord = Me.mUtteranceWords(i).Text
                    vUtterance(i).fPeriod = CShort(Me.mUtteranceWords(i).IsPeriod)

                    attributes(i) = New WordAttibutes
                    ' The new WordAttibutes is replaced by the word's own Attributes. This class
                    ' assigns Attributes only to words inserted by ReplacePhrase.
                    attributes(i) = Me.mUtteranceWords(i).Attributes
                Next
                ' Because utterance is ByRef, the caller receives the new array, whose length can
                ' differ from the original.
                utterance = vUtterance
                Return True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "ReplacePhrases")
        End Try

        Return False

    End Function

    '--------------------------------------------------------------------------------
    Private Sub CreateUtteranceData(ByVal utterance As System.Array, ByRef attributes() As WordAttibutes)
        ' Builds msUtteranceText and mUtteranceWords with each word's start offset. Words "hello",
        ' ",", "world" give "hello" at 0, "," at 5 after the space is removed, "world" at 7, and
        ' the text "hello, world".
        Try

            ' Sizes the word list to the utterance. Every slot is then overwritten with a new
            ' OrderedWord.
            ReDim Preserve Me.mUtteranceWords(utterance.GetUpperBound(0))
            Me.ResetUtteranceText()

            Dim text As SpchGateLib.text_t
            Dim lPosition As Integer
            For i As Integer = 0 To utterance.GetUpperBound(0)
                attributes(i) = New WordAttibutes
                ' Every element must be a text_t. Otherwise CType throws, and the rest of the
                ' build is abandoned and logged.
                text = CType(utterance(i), SpchGateLib.text_t)

                Me.AdjustUtteranceTextPreviousSpace(text.sWord, CBool(text.fPeriod))
                lPosition = Me.msUtteranceText.Length

                Me.msUtteranceText &= text.sWord

                Me.mUtteranceWords(i) = New OrderedWord
                With Me.mUtteranceWords(i)
                    .Text = text.sWord
                    .Time = text.lTime
                    .Position = lPosition
                    .IsPeriod = CBool(text.fPeriod)
                End With
                ' The last word gets no trailing separator.
                Me.AddUtteranceTextWhitespace(CBool(utterance.GetUpperBound(0) = i))

            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "CreateUtteranceData")
        End Try
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub ReplacePhrase(ByVal iStart As Integer, ByVal phrase As Phrase)
        ' Finds the word starting at iStart and matches the phrase's words against the following
        ' utterance words case-insensitively. It then swaps the matched span for the phrase's
        ' replacement words and rebuilds the text and every word Position. Without a word starting
        ' at iStart, nothing changes.
        Try
            Dim lStartingWordIndex As Integer = -1
            Dim lStartingWordTime As Integer
            Dim lReplacementStopIndex As Integer = -1
            Dim lPhraseWordIndex As Integer = 0
            Dim str As String = ""
            For i As Integer = 0 To Me.mUtteranceWords.GetUpperBound(0)
                If Me.mUtteranceWords(i).Position = iStart Then
                    lStartingWordIndex = i
                    Exit For
                End If
            Next
            If lStartingWordIndex = -1 Then Exit Sub
            lStartingWordTime = Me.mUtteranceWords(lStartingWordIndex).Time

            ' lReplacementStopIndex ends up as the first utterance word not consumed by the match.
            ' lPhraseWordIndex counts the phrase words matched.
            For i As Integer = lStartingWordIndex To Me.mUtteranceWords.GetUpperBound(0)
                If lPhraseWordIndex < phrase.WordCount Then
                    'see utterance word is not phrase word
                    If String.Compare(Me.mUtteranceWords(i).Text, phrase(lPhraseWordIndex), True) <> 0 Then
                        Dim phraseWordLength As Integer = phrase(lPhraseWordIndex).Length
                        Dim uttWordLength As Integer = Me.mUtteranceWords(i).Text.Length
                        Dim numLetters As Integer = phraseWordLength - uttWordLength
                        ' A phrase word split across two utterance words still matches. For
                        ' example, phrase word "dogs" against "dog" then "s": the next word equals
                        ' the remaining letters, so i is advanced past it.
                        If String.Compare(Left(phrase(lPhraseWordIndex), uttWordLength), Me.mUtteranceWords(i).Text, True) = 0 Then
                            'utt word matches start of phrase word
                            If numLetters > 0 AndAlso i + 1 <= Me.mUtteranceWords.GetUpperBound(0) AndAlso String.Compare(Right(phrase(lPhraseWordIndex), numLetters), Me.mUtteranceWords(i + 1).Text, True) = 0 Then
                                'is token split across dif words? bump the index by 1
                                i += 1
                            Else
                                'we have found the end of phase to be replaced from utterance
                                lReplacementStopIndex = i
                                Exit For
                            End If
                        Else
                            lReplacementStopIndex = i
                            'first orig word does not even match. end it here

                            Exit For
                        End If
                    End If
                    lPhraseWordIndex += 1
                Else
                    lReplacementStopIndex = i
                    'we have found the end of phase to be replaced from utterance

                    Exit For
                End If

            Next

            ' -1 means the words ran out before a stop was found, so every word from the start to
            ' the end of the utterance is replaced.
            If lReplacementStopIndex = -1 Then
                lReplacementStopIndex = Me.mUtteranceWords.GetUpperBound(0)
                'If ending phrase is partial word of utterance then handle it here
                'Example utterance is "Jim, Bob's dogs sure run fast" and phrase is "'s dog sure"
                'the phrase ends with utterance word partially. In this case when the replacement has 
                'fixed words (as the 's in the example above) the non matching part of the last utterance word 
                'e.g. "s" is saved and appended to the replacement phrase
            ElseIf lPhraseWordIndex < phrase.WordCount AndAlso String.Compare(Left(Me.mUtteranceWords(lReplacementStopIndex).Text, phrase(lPhraseWordIndex).Length), phrase(lPhraseWordIndex), True) = 0 AndAlso TextUtils.IsAlpha(Mid(Me.mUtteranceWords(lReplacementStopIndex).Text, phrase(lPhraseWordIndex).Length + 1, 1)) = False Then
                ' The stop word begins with the next phrase word and continues with a non-letter.
                ' For example, phrase word "run" against "run," gives str = ",". That word is
                ' consumed and its remainder is kept for the last replacement word.
                str = Mid(Me.mUtteranceWords(lReplacementStopIndex).Text, phrase(lPhraseWordIndex).Length + 1)
            Else
                'these are last words of utterance that are replaced by new utterance words.
                'Some phrases have unequal membership of old Source and 
                'replacement phrases. e.g. Source: kitten's cozy hat, replacement phrase: cat's hat.
                'All members of the old Source words must be replaced by one or more member of the replacement
                'phraase. Since utterance boundaries are an artificity of audio input, the phrase replacements rules
                'assume that a phase does not span the beginning or end of utterance.
                'therefore we setback the last replacement word by one and assume a one to one replacement of the last
                'word in utterance to ensure uniformity of replacement everywhere in the phraes replacement rules.
                'Pls note that partial word replacement at beginnning and end of utterance
                'are handled separately as above.
                lReplacementStopIndex -= 1
            End If
            'for it to compile, assume we replace the number of words replaced with number of word in replacment
            'this does not take into account possible errors in rules
            Dim MyWordArray(Me.mUtteranceWords.GetUpperBound(0) - (lReplacementStopIndex - lStartingWordIndex + 1) + phrase.ReplacementWordCount) As OrderedWord

            ' The new array holds the old count, minus the replaced span, plus the replacement
            ' words. Six words with indices 2 to 3 replaced by three words give upper bound 5 - 2
            ' + 3 = 6. The text is rebuilt from scratch because every position after the
            ' replacement shifts.
            Me.ResetUtteranceText()

            'Keep the same words up to the start of the phrase to be replaced
            For i As Integer = 0 To lStartingWordIndex - 1
                Me.AdjustUtteranceTextPreviousSpace(Me.mUtteranceWords(i).Text, Me.mUtteranceWords(i).IsPeriod)
                MyWordArray(i) = New OrderedWord
                MyWordArray(i).Text = Me.mUtteranceWords(i).Text
                MyWordArray(i).Time = Me.mUtteranceWords(i).Time
                MyWordArray(i).IsPeriod = Me.mUtteranceWords(i).IsPeriod
                MyWordArray(i).Position = Me.msUtteranceText.Length
                Me.msUtteranceText &= MyWordArray(i).Text
                ' A word before the phrase counts as the last of the utterance only when the
                ' replacement has no words and nothing follows the replaced span.
                Me.AddUtteranceTextWhitespace(i = lStartingWordIndex - 1 AndAlso phrase.ReplacementWordCount = 0 AndAlso lReplacementStopIndex + 1 > Me.mUtteranceWords.GetUpperBound(0))
            Next
            Dim leadingWordIndex As Integer = -1
            ' Replacement words take the start time of the first replaced word and the phrase's
            ' Attributes, so timing stays anchored where the phrase began.
            For i As Integer = 0 To phrase.ReplacementWordCount - 1
                Me.AdjustUtteranceTextPreviousSpace(phrase.ReplacementWord(i), phrase.ReplacementIsPeriod(i))

                MyWordArray(lStartingWordIndex + i) = New OrderedWord
                With MyWordArray(lStartingWordIndex + i)
                    .Text = phrase.ReplacementWord(i)
                    .Time = lStartingWordTime
                    .IsPeriod = phrase.ReplacementIsPeriod(i)
                    .Position = Me.msUtteranceText.Length
                    .Attributes = phrase.Attributes
                End With
                Dim isRich As Boolean = phrase.IsRichTextFile
                leadingWordIndex = lStartingWordIndex + i
                Me.msUtteranceText &= phrase.ReplacementWord(i)
                ' For rich-text phrases, or when a remainder is pending, the last replacement word
                ' is never treated as the end of the utterance, so a separator follows it.
                Me.AddUtteranceTextWhitespace(Not isRich AndAlso str.Length = 0 AndAlso i = phrase.ReplacementWordCount - 1 AndAlso lReplacementStopIndex + 1 > Me.mUtteranceWords.GetUpperBound(0))
            Next

            ' The kept remainder, such as "," from "run,", is joined onto the last replacement
            ' word with the usual spacing adjustment.
            If (leadingWordIndex >= 0) AndAlso (str.Length > 0) AndAlso (MyWordArray IsNot Nothing) Then
                'because AdjustUtteranceTextPreviousSpace assumes a whole phrase
                'needs to be outside parenthesis, contractions with missing apostrophy will be handled differently.
                Me.AdjustUtteranceTextPreviousSpace(str, False)
                MyWordArray(leadingWordIndex).Text &= str
                Me.AddUtteranceTextWhitespace(lReplacementStopIndex + 1 > Me.mUtteranceWords.GetUpperBound(0))
            End If


            ' lPhraseWordIndex is reused as the write index for the words after the replaced span.
            lPhraseWordIndex = lStartingWordIndex + phrase.ReplacementWordCount
            ' Words after the span keep their text, time and period flag, and get new positions in
            ' the rebuilt text.
            For i As Integer = lReplacementStopIndex + 1 To Me.mUtteranceWords.GetUpperBound(0)

                Me.AdjustUtteranceTextPreviousSpace(Me.mUtteranceWords(i).Text, Me.mUtteranceWords(i).IsPeriod)

                MyWordArray(lPhraseWordIndex) = New OrderedWord
                With MyWordArray(lPhraseWordIndex)
                    .Text = Me.mUtteranceWords(i).Text
                    .Time = Me.mUtteranceWords(i).Time
                    .IsPeriod = Me.mUtteranceWords(i).IsPeriod
                    .Position = Me.msUtteranceText.Length
                End With

                lPhraseWordIndex += 1
                Me.msUtteranceText &= Me.mUtteranceWords(i).Text
                Me.AddUtteranceTextWhitespace(i = Me.mUtteranceWords.GetUpperBound(0))
            Next

            ' From here on, ReplacePhrases searches the rebuilt text and maps offsets through
            ' these new positions.
            Me.mUtteranceWords = MyWordArray


        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "ReplacePhrase")
        End Try

    End Sub
#Region "Folder Functions"
    ''' <summary>
    ''' Nothing or "" is returned unchanged. Otherwise only the first character is uppercased, with
    ''' Char.ToUpper using the current culture, so "dr. smith" gives "Dr. smith".
    ''' </summary>
    Public Function UppercaseFirstLetter(ByVal s As String) As String
        Try
            ' Check for empty string. 
            If String.IsNullOrEmpty(s) Then
                Return s
            End If
            ' Return char and concat substring.
            Dim v As Char() = s.ToCharArray()
            v(0) = [Char].ToUpper(v(0))
            Return New String(v)
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "UppercaseFirstLetter")
            Return s
        End Try
    End Function

    'This looks for the User Defined Folders
    Public Function UserDefinedFolders() As String()
        ' Returns full paths of the subfolders of the Rules folder, sorted. This method has no
        ' Try, so an error from Directory.GetDirectories reaches the caller.
        Dim folders() As String = System.IO.Directory.GetDirectories(gProduct.PathHardCodedData & "Rules\")
        If (folders IsNot Nothing) Then
            Array.Sort(folders)
        End If

        Return folders
    End Function


    Private Sub LoadUserDefinedFolders()
        ' Loads the phrase file and then the word file of every user-defined folder whose flag is
        ' set. Because folders are sorted and the first rule loaded wins, an alphabetically
        ' earlier folder takes precedence for a repeated Source.
        Try
            Dim paths() As String = UserDefinedFolders()
            If (paths Is Nothing) Then
                'This machine has no User Defined Folders for Realtime Rules
            Else
                For i As Integer = 0 To paths.GetUpperBound(0)
                    ' Only the folder name, not the full path, forms the settings key.
                    If Me.LoadFolder(System.IO.Path.GetFileName(paths(i))) Then
                        LoadPhraseReplacements(paths(i) & "\phrasereplacements.txt")
                        LoadWordReplacements(paths(i) & "\wordreplacements.txt")
                    End If
                Next
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Translations", "LoadUserDefinedFolders")
        End Try

    End Sub

    ''' <summary>
    ''' Default indexed property, so translations("Name") reads or sets the flag stored under the
    ''' key "Load Folder Name". The read passes False as the fallback.
    ''' </summary>
    Default Public Property LoadFolder(ByVal sFolder As String) As Boolean
        Get
            mini.Key = "Load Folder " & sFolder
            Dim f As Boolean
            mini.GetValue(f, False)
            LoadFolder = f
        End Get
        Set(ByVal value As Boolean)
            mini.Key = "Load Folder " & sFolder
            mini.SetValue(value)
        End Set
    End Property
#End Region

    Public Function translationList() As List(Of Translation)
        ' ToList returns a new list holding the same Translation references. Load always adds the
        ' two spacing rules, so the array is normally not Nothing afterwards.
        Return Me.mTranslations.ToList
    End Function

    Public Function phraseList() As List(Of Phrase)
        ' ToList returns a new list holding the same Phrase references. While mPhrases is Nothing,
        ' as after a Load that found no phrase rule, the list is empty.
        Return If(Me.mPhrases, New Phrase() {}).ToList
    End Function

End Class
