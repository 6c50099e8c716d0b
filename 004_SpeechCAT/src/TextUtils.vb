''' <summary>
''' String tests for word-list text. Most check single characters with InStr against a character
''' list, where InStr gives a 1-based position or 0 when the character is not found.
''' </summary>
Module TextUtils

    'return a boolean indicating whether the given text is one of the accepted punctuation signs.  
    'if minus parameter is specified then even though a hyhen is not punctuation it will be considered
    'as punctuation. similarly it assumes that a bracket (left or both) will not be punctuation but can
    'be used  by specifying the bracket parameter.  NOTE: do not use 'if not x then' to check for punctuation..
    'because it can't process dots .. in an ellipsis
    '------------------------------------------------------------------------------------------------------------------------------------------------------------

    Function IsPunctuation(ByVal sText As String, Optional ByVal fMinusIsPunctuation As Boolean = True, Optional ByVal fBracketIsPunctuation As Boolean = False) As Boolean

        ' The hyphen counts by default. With the defaults "-" returns True, but with
        ' fMinusIsPunctuation False it returns False.
        Dim sPunctChars As String = CStr(IIf(fMinusIsPunctuation, "-.?,!:;", ".?,!:;"))
        Dim x As Integer

        ' One matching character is enough, so "Dr." and "..." both return True, and an empty
        ' string returns False.
        For x = 0 To sText.Length - 1
            If fBracketIsPunctuation Then
                If sText.Substring(x, 1) = "]" OrElse sText.Substring(x, 1) = "[" Then  'utt notetype has whole ellipsises in brackets .. so treat [ ] as punctuation on its own
                    Return True         'if there is a square bracket the whole word is considered punctuation
                End If
            End If
            If InStr(sPunctChars, sText.Substring(x, 1)) > 0 Then
                Return True     'if there is a punct char the whole word is considered punctuation
            End If
        Next
        sText = Nothing         'change to nothing cuase always gets a warning about mod x not used
        Return False
    End Function


    'Return a boolean indicating whether the word is made up of the chars 0-9 and a-z and A-Z
    '-------------------------------------------------------------------------------------------------------------------
    Function IsAlphaNumeric(ByVal sWord As String) As Boolean

        ' Nothing and empty strings return False here, while IsWhiteSpace returns True for an
        ' empty string.
        If sWord Is Nothing OrElse sWord.Length = 0 Then Return False
        For x As Integer = 0 To sWord.Length - 1                    'for each letter
            ' The test ignores case through ToUpper and passes only ASCII letters and digits, so
            ' "a1" gives True and "A-1" gives False.
            If InStr("1234567890ABCDEFGHIJKLMNOPQRSTUVWXYZ", sWord.Substring(x, 1).ToUpper) <= 0 Then Return False
        Next
        Return True
    End Function


    'Return a boolean indicating whether the word starts with a digit
    '-------------------------------------------------------------------------------------------------------------------
    Function WordStartsWithNumeric(ByVal sWord As String) As Boolean

        ' An empty word gives True, because InStr reports an empty search string as found at
        ' position 1; the same holds for the two functions below.
        Return InStr("1234567890", Left(sWord, 1).ToUpper) > 0
    End Function

    'Return a boolean indicating whether the word starts with an alpha numeric char -- base 36
    '-------------------------------------------------------------------------------------------------------------------
    Function WordStartsWithAlphaNumeric(ByVal sWord As String) As Boolean

        Return InStr("1234567890ABCDEFGHIJKLMNOPQRSTUVWXYZ", Left(sWord, 1).ToUpper) > 0
    End Function


    'returns a boolean indicating whether the word ends in a numeric digit
    '-------------------------------------------------------------------------------------------------------------------

    Function WordEndsWithDigit(ByVal sWord As String) As Boolean
        ' Only digits are listed, so no case conversion is needed.
        Return InStr("1234567890", Right(sWord, 1)) > 0
    End Function


    'determine whether the text is made up of upper case chars
    '--------------------------------------------------------------------------------------------------------------------------------------------------------------------------

    Function IsUpperCase(ByVal sText As String) As Boolean
        ' Text with no letters equals its upper-case form, so "123" and "" both return True.
        Return sText.ToUpper = sText
    End Function


    'return a boolean value indicating whether the given text contains only wordbreak type space, tab or crlf characters
    '----------------------------------------------------------------------------------------------------------------------------------------------------------

    Function IsWhiteSpace(ByVal sText As String) As Boolean
        Dim x As Integer

        For x = 0 To sText.Length - 1
            ' vbCrLf sits inside the list, so a lone CR or a lone LF passes as well. An empty
            ' string returns True because the loop never runs.
            If InStr(" " & vbTab & vbCrLf, sText.Substring(x, 1)) = 0 Then Return False
        Next
        sText = Nothing
        Return True
    End Function

    'return a boolean value indicating whether the given text contains  wordbreak type space, tab or crlf characters
    '----------------------------------------------------------------------------------------------------------------------------------------------------------

    Function ContainsWhiteSpace(ByVal sText As String) As Boolean
        ' Here vbCrLf is searched as the two-character pair, so a lone LF does not count, unlike
        ' in IsWhiteSpace.
        Return InStr(sText, " ") > 0 OrElse InStr(sText, vbTab) > 0 OrElse InStr(sText, vbCrLf) > 0
    End Function


    ''' <summary>
    ''' Decides whether a word that ends in a dot is an accepted abbreviation rather than the end of
    ''' a sentence. Without a trailing dot the result is False. The two flags matter only for "No.".
    ''' </summary>
    Function IsAbreviation(ByVal sText As String, ByVal fIsIBM As Boolean, ByVal fIsCaptioning As Boolean) As Boolean
        '-----------------------------------------------------------------------------------------------------------------------------------------------------
        Try
            If Right(sText, 1) = "." Then   'if the last char is a dot then abreviation if all are capitalized
                If sText.Length = 2 Then
                    ' For example "A." is two characters long and is accepted.
                    Return True         'only 1 letter before dot-- section 7.5.5
                End If
                'return true if the 3 letters befor the dot are one of the accepted abrevs..
                '---------------------------------------------------------------------------

                Dim sPreceedingChar As String = ""

                ' This picks the character just before the two-letter stem. "Dr." is too short and
                ' leaves it empty, " Dr." yields a space, and "xDr." yields "x", which fails the
                ' boundary test below.
                If sText.Length >= 4 Then sPreceedingChar = sText.Substring(sText.Length - 4, 1)
                If sPreceedingChar.Length = 0 OrElse InStr("-( ", sPreceedingChar) <> 0 Then     'if the next word or the char 4 from the end is  a word break then
                    If sText.Length >= 3 Then
                        ' These are the two characters before the dot, so "mr." becomes "MR".
                        Select Case sText.Substring(sText.Length - 3, 2).ToUpper       'is one of accepted abrevs, then must be RIGHT char (Dr.)
                            Case "DR", "MR", "MS", "FT", "MT", "ID", "JR", "SR", "ST"
                                Return True
                        End Select

                        ' "No." is accepted only when both fIsIBM and fIsCaptioning are True.
                        If fIsIBM AndAlso fIsCaptioning AndAlso sText.Substring(sText.Length - 3, 2).ToUpper = "NO" Then   'if ibm caption entry then accept NO. at end of sentence (grandfathered in)
                            Return True
                        End If
                    End If
                End If

                ' The second check looks at three characters before the dot, with the boundary
                ' five from the end. For "Mrs." the boundary is empty and the stem is "MRS", and
                ' for "a.m." the stem is "A.M".
                If sText.Length >= 5 Then sPreceedingChar = sText.Substring(sText.Length - 5, 1) Else sPreceedingChar = ""
                If sPreceedingChar.Length = 0 OrElse InStr("-( ", sPreceedingChar) <> 0 Then     'if the next word or the char 5 from the end is  a word break then
                    If sText.Length >= 4 Then
                        'trying for yet longer abrevs with more chars and a DOT in the middle or end (ie D.C.)
                        Select Case sText.Substring(sText.Length - 4, 3).ToUpper   'is one of accepted abrevs, then must be RIGHT char (Dr.)
                            Case "DRS", "MRS", "ETC", "INC", "U.S", "P.M", "A.M", "D.C", "P.S", "L.A"
                                Return True
                        End Select
                    End If
                End If

            End If
        Catch ex As Exception
            ' Any exception is logged and falls through to False.
            Main.gLogger.WriteException(ex, "TextUtils", "IsAbreviation")
        End Try
        Return False            'if there is a dot at the end that is not preceded by an accepted abreviation, then its not an abrev.

    End Function


    Function BadIsAlphaNoWhiteSpace(ByVal sText As String) As Boolean
        Try
            sText = sText.ToLower
            ' This is a string comparison of the whole lowered text, not a single character, so
            ' "ab" and "yyyy" also fall between "a" and "z" and return True.
            If "a" <= sText AndAlso sText <= "z" Then Return True
            ' Otherwise the lowered text goes to IsNumber.
            Return IsNumber(sText)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "TextUtils", "BadIsAlphaNoWhiteSpace")
        End Try
        Return False
    End Function


    'returns a boolean based on whether one given character is  a digit ..
    '-----------------------------------------------------------------------------------------------------

    Function IsNumber(ByVal sText As String) As Boolean
        'yes thsi could be done with 1 statement, but this does the job and lets me step through
        'code one line at a time.....
        Try
            ' Also a whole-string range comparison, so "5" returns True and so does "42", which
            ' sorts between "0" and "9".
            If "0" <= sText AndAlso sText <= "9" Then Return True
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "TextUtils", "IsNumber")
        End Try
        Return False
    End Function

    Function IsAlpha(ByVal sText As String) As Boolean
        For x As Integer = 0 To sText.Length - 1
            If "a" > sText.Substring(x, 1).ToLower OrElse "z" < sText.Substring(x, 1).ToLower Then       'if not a character but is white space
                ' When a non-letter is found, only that one character is tested for white space.
                ' So text of letters and white space passes: "a b" gives True, "ab1" gives False,
                ' and "" gives True.
                If Not IsWhiteSpace(sText.Substring(x, 1)) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    'stitch the letters in the word together, ie from C D U make C-D-U
    '--------------------------------------------------------------------------------------------------------------------------

    Sub Stitch(ByRef sWord As String, ByVal fCapitalize As Boolean)

        Try     'we commit a word break in word list after each character, so word list goes C, <wordbreak>, D, <wordbreak>, U   converting it here to 
                'C-D-U is very simple task...
            Dim x As Integer = 1
            ' x starts at 1 and steps by 2 because each hyphen lengthens the word by one. For
            ' "CDU", x=1 gives "C-DU", x=3 gives "C-D-U", and at x=5 the loop stops. A one-letter
            ' word is left unchanged.
            Do While x < sWord.Length
                sWord = Left(sWord, x) & "-" & Mid(sWord, x + 1)
                x += 2
            Loop
            ' Upper case is applied after the hyphens are added.
            If fCapitalize Then sWord = sWord.ToUpper
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Utils", "Stitch")
        End Try
    End Sub
End Module
