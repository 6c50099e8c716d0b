' The capitalisation test that the job editor's word swaps use (JobEditor.7.vb imports
' DorvoLio.TranscriptEditor for it), so that a swapped word keeps the case the user gave the
' original.
Namespace Global.DorvoLio.TranscriptEditor

    ''' <summary>How the letters of a piece of text are capitalised.</summary>
    Public Enum Capitalization
        Lower
        Initial
        Upper
        Mixed
    End Enum

    Public Module TextCapitalization

        ''' <summary>
        ''' Lower when no letter is upper case; Upper when every letter is and there are two or
        ''' more; Initial when exactly the first letter of each word is; Mixed otherwise. For
        ''' example "there" is Lower, "There" and "New York" Initial, "THERE" Upper, "THere" Mixed.
        ''' </summary>
        Public Function GetCapitalization(ByVal sText As String) As Capitalization
            Dim iLetters, iUpper As Integer
            Dim fOnlyWordStartsUpper As Boolean = True
            Dim fAllWordStartsUpper As Boolean = True
            Dim fWordStart As Boolean = True
            For Each c As Char In If(sText, "")
                If Char.IsLetter(c) Then
                    iLetters += 1
                    If Char.IsUpper(c) Then
                        iUpper += 1
                        If Not fWordStart Then fOnlyWordStartsUpper = False
                    ElseIf fWordStart Then
                        fAllWordStartsUpper = False
                    End If
                    fWordStart = False
                Else
                    fWordStart = Not (c = "'"c)
                End If
            Next
            If iUpper = 0 Then Return Capitalization.Lower
            If iUpper = iLetters AndAlso iLetters > 1 Then Return Capitalization.Upper
            If fOnlyWordStartsUpper AndAlso fAllWordStartsUpper Then Return Capitalization.Initial
            Return Capitalization.Mixed
        End Function

    End Module

End Namespace
