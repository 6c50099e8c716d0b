Option Strict Off
Option Explicit On

''' <summary>
''' Reads a word-list file into an array of utterances, each holding consecutive words that share an
''' utterance ID.
''' </summary>
Public Class AWL


    ' Read words from file
    Public Sub New(ByVal sFileName As String)
        Load(sFileName)
    End Sub


    ''' <summary>
    ''' After one header line, each word takes five lines: text, tag, timestamp, correction flag
    ''' (nonzero means True) and utterance ID, the numbers converted with SafeCInt. Any exception is
    ''' logged and ends loading, keeping the utterances read so far.
    ''' </summary>
    Private Sub Load(ByVal sFileName As String)
        Try

            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(sFileName)

            Dim tWord As AWL.Word

            Dim iPreviousUtteranceID As Integer

            Dim bNewUtterance As Boolean


            ' read in the header, we don't care about it
            Dim sLine As String = sr.ReadLine()

            ' Clears earlier results so each load starts from an empty list.
            mUtterances = Nothing

            ' clear the word structure
            tWord = New AWL.Word()

            ' tWord is reused for every word. Because Word is a structure, AddWord stores a copy,
            ' so overwriting its fields on the next pass does not change stored words.
            While Not sr.EndOfStream
                ' add a word to the list, and check for audo markup
                ' is a newparagraph or a newline

                ' read the text line
                tWord.sText = sr.ReadLine()
                ' The marker lines written by AWLFaker become a paragraph break (two line breaks)
                ' or a single line break.
                If tWord.sText = AWLFaker.NewParagraph Then
                    tWord.sText = vbCrLf & vbCrLf

                ElseIf tWord.sText = AWLFaker.NewLine Then
                    tWord.sText = vbCrLf

                End If

                ' replace any note spaces with actual spaces
                tWord.sText = tWord.sText.Replace("<nl>", vbCrLf).Replace("<s>", " ").Replace("<t>", vbTab)
                ' Only all-lowercase or all-uppercase tags are replaced, so a mixed-case tag such
                ' as <Nl> stays as text.
                tWord.sText = tWord.sText.Replace("<NL>", vbCrLf).Replace("<S>", " ").Replace("<T>", vbTab)

                ' read the tag line
                tWord.iViaVoiceTag = SafeCInt(sr.ReadLine())

                ' read the time line
                tWord.iTimestamp = SafeCInt(sr.ReadLine())

                ' read the correction line
                tWord.fIsCorrection = (SafeCInt(sr.ReadLine()) <> 0)

                ' read the utterance id line
                tWord.iUtteranceID = SafeCInt(sr.ReadLine())

                ' We need to create a new one if this word has a new utterance ID
                If mUtterances Is Nothing OrElse iPreviousUtteranceID <> tWord.iUtteranceID Then
                    ' A new utterance starts for the first word and whenever the ID differs from
                    ' the previous word's. For example, IDs 1, 1, 2, 1 give three utterances of 2,
                    ' 1 and 1 words, since a repeated ID that is not consecutive does not rejoin
                    ' its earlier group.
                    bNewUtterance = True
                End If

                ' Set the id for comparison next time
                iPreviousUtteranceID = tWord.iUtteranceID

                If bNewUtterance Then
                    CreateUtterance()
                    bNewUtterance = False
                End If

                AddWord(tWord)

            End While

            sr.Close()


        Catch ex As Exception
            gLogger.WriteException(ex, "AWL", "Load")

        End Try

    End Sub

    ''' <summary>
    ''' Appends one default Utterance whose Words is Nothing. ReDim Preserve to the current length
    ''' grows the array by one, so a length of 3 becomes indices 0 to 3.
    ''' </summary>
    Private Sub CreateUtterance()

        Dim tEmpty As Utterance

        Try
            If mUtterances Is Nothing Then
                ReDim mUtterances(0)

            Else
                ReDim Preserve mUtterances(mUtterances.GetLength(0))

            End If

            mUtterances(mUtterances.GetUpperBound(0)) = tEmpty


        Catch ex As Exception
            gLogger.WriteException(ex, "AWL", "CreateUtterance")

        End Try

    End Sub

    ''' <summary>
    ''' Appends only to the last utterance, growing its Words by one, and does nothing if no
    ''' utterance exists yet.
    ''' </summary>
    Private Sub AddWord(ByVal word As Word)

        Try
            If mUtterances Is Nothing Then Exit Sub

            If mUtterances(mUtterances.GetUpperBound(0)).Words Is Nothing Then
                ReDim mUtterances(mUtterances.GetUpperBound(0)).Words(0)

            Else
                ReDim Preserve mUtterances(mUtterances.GetUpperBound(0)).Words(mUtterances(mUtterances.GetUpperBound(0)).Words.GetLength(0))

            End If

            mUtterances(mUtterances.GetUpperBound(0)).Words(mUtterances(mUtterances.GetUpperBound(0)).Words.GetUpperBound(0)) = word


        Catch ex As Exception
            gLogger.WriteException(ex, "AWL", "AddWord")

        End Try

    End Sub

    ' For each utterance
    Public Structure Utterance

        Public Words() As Word

    End Structure

    ' For each word
    Public Structure Word
        Dim sText As String
        Dim iViaVoiceTag As Integer
        Dim iTimestamp As Integer
        Dim fIsCorrection As Boolean
        Dim iUtteranceID As Integer

    End Structure

    ''' <summary>
    ''' Stays Nothing until a file with at least one word line is loaded.
    ''' </summary>
    Private mUtterances() As Utterance


    ''' <summary>
    ''' Returns the internal array itself, so callers can change the stored utterances through it.
    ''' </summary>
    Public Property Utterances() As Utterance()
        Get
            Return mUtterances

        End Get

        Set(ByVal Value As Utterance())
            mUtterances = Value

        End Set

    End Property

End Class
