Option Strict On

''' <summary>
''' Pairs a spoken phrase with its replacement text and optional exception strings. The
''' constructor splits both sides into words and parses trailing formatting markers once, and
''' every member after that is read-only.
''' </summary>
Public Class Phrase
    Implements IComparable


    Private msPhrase As String

    ''' <summary>
    ''' Words of the phrase from splitting on single spaces, so two adjacent spaces yield an
    ''' empty word.
    ''' </summary>
    Private msWords() As String

    Private msReplacement As String

    Private msReplacementWords() As String
    ''' <summary>
    ''' Parallel to msReplacementWords: entry i is True when replacement word i is a standalone
    ''' period token, and both arrays are built to the same length.
    ''' </summary>
    Private mfIsPeriod() As Boolean

    Private msUnless() As String
    Private mfIsRichTextFile As Boolean
    Private mfHasWildcards As Boolean

    Private mAttributes As WordAttibutes
    Public ReadOnly Property HasWildcards() As Boolean
        Get
            Return mfHasWildcards
        End Get
    End Property
    Public ReadOnly Property IsRichTextFile() As Boolean
        Get
            Return mfIsRichTextFile
        End Get
    End Property
    Public ReadOnly Property Attributes() As WordAttibutes
        Get
            Return mAttributes
        End Get

    End Property

    ''' <summary>
    ''' Strips one trailing marker before the replacement is split. A final "*" counted once by
    ''' Utils.CountCharacter sets CapitalizeNext and SuppressPunctuation, and otherwise a final
    ''' "+" sets CapitalizeNext only. So "Hello*" becomes "Hello" with both flags, and "Hi+*"
    ''' becomes "Hi+" because the GoTo skips the "+" test. Any exception, such as one from a
    ''' Nothing replacement, is logged and leaves the object partly built.
    ''' </summary>
    Public Sub New(ByVal sPhrase As String, ByVal sReplacement As String, ByVal sUnless() As String)
        Try
            msPhrase = sPhrase
            msWords = Split(msPhrase, " ")

            msReplacement = sReplacement
            msUnless = sUnless
            mAttributes = New WordAttibutes
            mAttributes.SuppressPunctuation = False
            If msReplacement.EndsWith("*") Then
                If Utils.CountCharacter(msReplacement, "*", 0) = 1 Then
                    mAttributes.CapitalizeNext = True
                    mAttributes.SuppressPunctuation = True
                    msReplacement = msReplacement.Substring(0, msReplacement.Length - 1)
                    GoTo SkipAttributes1
                End If
            End If
            If msReplacement.EndsWith("+") Then
                mAttributes.CapitalizeNext = True
                msReplacement = msReplacement.Substring(0, msReplacement.Length - 1)
            End If
SkipAttributes1:
            ' Tested after the markers are stripped and before BuildPeriodData, which reads
            ' this flag to keep an include-file reference as one unsplit word.
            mfIsRichTextFile = msReplacement.StartsWith("ASINCLUDEFILE:", StringComparison.CurrentCultureIgnoreCase)
            BuildPeriodData()
            CheckForWildcards()
        Catch ex As Exception
            gLogger.WriteException(ex, "Phrase", "New")
        End Try
    End Sub
    ''' <summary>
    ''' Nothing else in the class sets mfHasWildcards, so HasWildcards reports False for every
    ''' phrase.
    ''' </summary>
    Private Sub CheckForWildcards()
        Try
            mfHasWildcards = False
        Catch ex As Exception
            gLogger.WriteException(ex, "Phrase", "CheckForWildcards")
        End Try
    End Sub
    ''' <summary>
    ''' Only a period followed by two spaces counts as a sentence end. Without one, the text is
    ''' split on single spaces and every flag is left False by ReDim. With one, a character scan
    ''' makes the period its own token, so "Done.  Next step" gives "Done", ".", "Next", "step"
    ''' with flags False, True, False, False.
    ''' </summary>
    Private Sub BuildPeriodData()
        Try

            If mfIsRichTextFile Then
                ReDim msReplacementWords(0)
                msReplacementWords(0) = msReplacement
                ReDim mfIsPeriod(0)
                mfIsPeriod(0) = False
                Exit Sub
            End If
            If InStr(msReplacement, ".  ") < 1 Then

                msReplacementWords = Split(msReplacement, " ")

                ReDim mfIsPeriod(msReplacementWords.GetUpperBound(0))
                Exit Sub
            End If
            Dim lintChar As Integer
            Dim lastrTemp As String = ""
            Dim lchrChar As String
            For lintChar = 1 To msReplacement.Length

                lchrChar = Mid(msReplacement, lintChar, 1)

                If lchrChar = "." Then
                    If Mid(msReplacement, lintChar + 1, 2) = "  " Then
                        AddToReplacementWords(lastrTemp, False)
                        lastrTemp = ""
                        AddToReplacementWords(".", True)
                        ' Together with the loop's own step, this moves past the period and
                        ' both spaces. Near the end Mid returns a shorter string, so the
                        ' two-space test fails rather than throwing.
                        lintChar = lintChar + 2

                    Else
                        lastrTemp = lastrTemp + lchrChar
                    End If

                ElseIf lchrChar = " " Then
                    AddToReplacementWords(lastrTemp, False)
                    lastrTemp = ""
                Else
                    lastrTemp = lastrTemp + lchrChar
                End If

            Next
            ' Flushes the last word, which has no trailing space to trigger it.
            AddToReplacementWords(lastrTemp, False)

        Catch ex As Exception
            gLogger.WriteException(ex, "Phrase", "BuildPeriodData")
        End Try

    End Sub
    ''' <summary>
    ''' Grows both arrays by one together so they keep the same length. Empty text is ignored,
    ''' so runs of spaces in the scan add no empty words. New arrays start only when
    ''' msReplacementWords is Nothing, which is the case on the constructor's single call.
    ''' </summary>
    Private Sub AddToReplacementWords(ByVal sText As String, ByVal fIsPeriod As Boolean)
        Try
            If sText Is Nothing OrElse sText.Length = 0 Then Exit Sub

            If msReplacementWords Is Nothing Then
                ReDim msReplacementWords(0)
                ReDim mfIsPeriod(0)
            Else
                ReDim Preserve msReplacementWords(msReplacementWords.GetLength(0))

                ReDim Preserve mfIsPeriod(mfIsPeriod.GetLength(0))

            End If
            msReplacementWords(msReplacementWords.GetUpperBound(0)) = sText

            mfIsPeriod(mfIsPeriod.GetUpperBound(0)) = fIsPeriod
        Catch ex As Exception
            gLogger.WriteException(ex, "Phrase", "AddToReplacmentWords")
        End Try
    End Sub

    Public ReadOnly Property PhraseText() As String
        Get
            Return msPhrase
        End Get
    End Property
    Public ReadOnly Property Replacement() As String
        Get
            Return msReplacement
        End Get
    End Property
    Public ReadOnly Property WordCount() As Integer
        Get
            If msWords Is Nothing Then Return 0
            Return msWords.GetLength(0)
        End Get
    End Property
    ''' <summary>
    ''' Out-of-range indexes give an empty string instead of an exception, and ReplacementWord,
    ''' ReplacementIsPeriod and Unless follow the same rule.
    ''' </summary>
    Default Public ReadOnly Property Word(ByVal iIndex As Integer) As String
        Get
            If msWords Is Nothing OrElse iIndex < 0 OrElse iIndex > msWords.GetUpperBound(0) Then

                Return ""
            End If

            Return msWords(iIndex)
        End Get
    End Property
    Public ReadOnly Property ReplacementWordCount() As Integer
        Get
            If msReplacementWords Is Nothing Then Return 0
            Return msReplacementWords.GetLength(0)
        End Get
    End Property

    Public ReadOnly Property ReplacementWord(ByVal iIndex As Integer) As String
        Get
            If msReplacementWords Is Nothing OrElse iIndex < 0 OrElse iIndex > msReplacementWords.GetUpperBound(0) Then
                Return ""

            End If

            Return msReplacementWords(iIndex)
        End Get
    End Property
    Public ReadOnly Property ReplacementIsPeriod(ByVal iIndex As Integer) As Boolean
        Get
            If mfIsPeriod Is Nothing OrElse iIndex < 0 OrElse iIndex > mfIsPeriod.GetUpperBound(0) Then
                Return False

            End If
            Return mfIsPeriod(iIndex)
        End Get
    End Property
    ''' <summary>
    ''' msUnless is the array the constructor was given, not a copy, so later changes by the
    ''' caller show through here.
    ''' </summary>
    Public ReadOnly Property Unless(ByVal iIndex As Integer) As String
        Get
            If msUnless Is Nothing OrElse msUnless.GetUpperBound(0) < iIndex OrElse iIndex < 0 Then
                Return ""

            End If

            Return msUnless(iIndex)
        End Get
    End Property
    Public ReadOnly Property UnlessCount() As Integer
        Get
            If msUnless Is Nothing Then Return 0
            Return msUnless.GetLength(0)
        End Get
    End Property
    ''' <summary>
    ''' Orders by phrase text alone using culture-sensitive String.CompareTo, and also accepts a
    ''' raw String so a phrase can be compared directly with text. Anything else, including
    ''' Nothing, is logged and raises ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf (obj) Is Phrase Then
            Return msPhrase.CompareTo(CType(obj, Phrase).msPhrase)
        ElseIf TypeOf (obj) Is String Then
            Return msPhrase.CompareTo(CType(obj, String))
        Else
            gLogger.WriteException(New ArgumentException("object is not a phrase or a string"), "Phrase", "CompareTo")
            Throw New ArgumentException("object is not a phrase or a string")

        End If
    End Function
    ''' <summary>
    ''' Joins phrase, replacement and each exception with "|". The replacement is the stripped
    ''' form, so phrase "new line" with replacement "x+" and exceptions {"a"} prints "new
    ''' line|x|a".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim lastrT As String
        lastrT = msPhrase & "|" & Replacement
        If msUnless IsNot Nothing AndAlso msUnless.Count > 0 Then
            For Each lstr As String In msUnless
                lastrT = lastrT & "|" & lstr
            Next
        End If
        Return lastrT
    End Function


End Class
