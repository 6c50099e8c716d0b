''' <summary>
''' Keeps the words of a text file upper-cased and sorted so that derived classes can look words up
''' by binary search.
''' </summary>
Public MustInherit Class WordListFile
    Private msWords() As String

    Public Sub New(ByVal sFile As String)
        Load(sFile)
    End Sub
    ''' <summary>
    ''' A null path or a missing file leaves msWords as Nothing, and Find then treats every word as
    ''' present.
    ''' </summary>
    Private Sub Load(ByVal sFile As String)
        Try
            If (sFile Is Nothing) OrElse (System.IO.File.Exists(sFile) = False) Then
                Exit Sub
            End If
            Dim sWords() As String = Split(Utils.TextFileToString(sFile), vbCrLf)
            If sWords Is Nothing Then Exit Sub
            ' The array is first sized to the line count and is shrunk to the non-blank words
            ' later; a file of only blank lines gives an empty array, so every lookup then fails.
            ReDim msWords(sWords.GetUpperBound(0))
            Dim sWord As String = ""
            Dim iWords As Integer = 0
            For i As Integer = 0 To sWords.GetUpperBound(0)
                sWord = sWords(i).Trim.ToUpper
                If sWord.Length > 0 Then
                    msWords(iWords) = sWord
                    iWords += 1
                End If
            Next
            If msWords Is Nothing Then Exit Sub
            ReDim Preserve msWords(iWords - 1)
            Array.Sort(msWords)
        Catch ex As Exception
            gLogger.WriteException(ex, "WordListFile", "Load")
        End Try
    End Sub
    ''' <summary>
    ''' Lookup ignores case, since stored words and sWord are both upper-cased. An exception is
    ''' logged and returns False.
    ''' </summary>
    Protected Function Find(ByVal sWord As String) As Boolean
        Try
            If msWords Is Nothing Then
                Return True
            End If
            sWord = sWord.ToUpper
            Return (Array.BinarySearch(msWords, sWord) >= 0)
        Catch ex As Exception
            gLogger.WriteException(ex, "WordListFile", "Find")
        End Try
    End Function
End Class
