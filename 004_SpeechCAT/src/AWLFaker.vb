Option Strict Off
Option Explicit On

''' <summary>
''' Splits text into tokens and writes them to a word-list file after a header line, each as a text
''' line followed by a zero tag line, a timestamp line, a zero correction line and a zero ID line,
''' as AWL.Load reads them.
''' </summary>
Public Class AWLFaker

    Private msFileName As String

    Private msTokens() As String

    ''' <summary>
    ''' Written on its own line in place of a line-break token, and turned back into a break by
    ''' AWL.Load.
    ''' </summary>
    Public Shared ReadOnly Property NewLine() As String
        Get
            Return "^AS-Special-Character-New-Line^"
        End Get
    End Property

    Public Shared ReadOnly Property NewParagraph() As String
        Get
            Return "^AS-Special-Character-New-Paragraph^"
        End Get
    End Property

    Public Property FileName() As String
        Get
            Return msFileName

        End Get
        Set(ByVal Value As String)
            msFileName = Value

        End Set

    End Property

    Public WriteOnly Property Text() As String
        Set(ByVal Value As String)
            Parse(Value)

        End Set
    End Property

    ' Splits the text into words, spaces and line breaks
    Private Sub Parse(ByVal sText As String)

        ' Mid is 1-based, so i runs from 1 to the length. For example, "Hi there" & vbCrLf & "you"
        ' gives "Hi", " ", "there", vbCrLf and "you", with every space as its own token.
        Dim iLen As Long
        Dim i As Long
        Dim j As Long

        msTokens = Nothing

        iLen = Len(sText)

        ' Examine each "word"
        i = 1

        Do While i <= iLen
            ' NB: Any changes here need to be made at TranscriptCopy.vb and RealtimeFeedCommandWindowsFaker.vb
            ' Words seperated by any of the following, and none of the preceding:
            '   space - single word
            '   \r\n - single word

            If Mid(sText, i, 1) = " " Then
                ' Word is a space. Insert. Nothing to see here. Move on
                AddArrayElement(msTokens, " ")

            ElseIf Mid(sText, i, 2) = vbCrLf Then

                AddArrayElement(msTokens, vbCrLf)

                ' Advance over line feed
                i += 1

            Else
                ' Word is not a space. Look for next space or vbCrLf
                j = i + 1
                ' A word ends before the next space or CR LF pair, so a lone CR or LF stays inside
                ' the word. Mid past the end returns an empty string, so the non-short-circuit And
                ' does not fail at the last character.
                Do While j <= Len(sText) And Mid(sText, j, 1) <> " " And Mid(sText, j, 2) <> vbCrLf
                    j += 1
                Loop

                AddArrayElement(msTokens, Mid(sText, i, j - i))

                ' Next cycle of testing for space has to be after latest space
                i = j - 1

            End If

            ' Together with i = j - 1, this moves i to j, the delimiter that ended the word.
            i += 1

        Loop

    End Sub

    ''' <summary>
    ''' Overwrites the file. If Text was never set, msTokens is Nothing, so GetUpperBound throws,
    ''' the error is logged and False is returned.
    ''' </summary>
    Public Function Create() As Boolean
        Dim k As Long
        Dim iTime As Long

        Dim sw As System.IO.StreamWriter = Nothing
        Try
            sw = New System.IO.StreamWriter(msFileName, False)
            sw.WriteLine("AWL") ' header, which the readers skip

            For k = 0 To msTokens.GetUpperBound(0)
                Select Case msTokens(k)
                Case vbCrLf & vbCrLf
                    sw.WriteLine(NewParagraph)

                Case vbCrLf
                    sw.WriteLine(NewLine)

                Case Else
                    sw.WriteLine(msTokens(k))

                End Select

                ' awl data
                sw.WriteLine("0") ' icode
                ' Timestamps rise by 500 per token starting at 500, so three tokens get 500, 1000
                ' and 1500.
                iTime = iTime + 500
                sw.WriteLine(iTime.ToString)
                sw.WriteLine("0") ' correction

                sw.WriteLine("0") ' UtteranceId

            Next k

            sw.Close()

            Return True


        Catch ex As Exception
            gLogger.WriteException(ex, "AWL", "Create")
            If Not sw Is Nothing Then sw.Close()

            Return False

        End Try

    End Function

End Class
