''' <summary>
''' The lists of interchangeable words kept in one section of the application INI: "Word Swap"
''' for word swaps and "Conflicts" for conflicts. The section holds "Count", and each WordSwap
''' keeps its own list under "Swap" plus its index. The lists are sorted by their words, and each
''' keeps its ManagerIndex while loaded, so the grid of WordSwapMgr can name a list by it for Edit
''' and Delete. Find makes a list current; Word, Words, WordsArray and WordsAsConflicts then read
''' that list.
''' </summary>
Public Class WordSwaps

    Private mIni As Ini
    Private msSection As String
    Private mSwaps() As WordSwap = New WordSwap() {}
    ''' <summary>
    ''' Position in mSwaps of the list that Find or FindIndex last made current, or -1.
    ''' </summary>
    Private miCurrent As Integer = -1

    Public Sub New(ByVal sSection As String)
        Try
            msSection = sSection
            If gProduct Is Nothing Then Exit Sub

            Dim iCount As Integer
            mIni = New Ini(gProduct.FileApplicationINI, sSection, "Count")
            mIni.GetValue(iCount, 0)
            ' An index with no words stored, as a missing key reads, is skipped.
            Dim oSwaps As New List(Of WordSwap)
            For i As Integer = 0 To iCount - 1
                Dim oSwap As New WordSwap(i, sSection)
                If oSwap.WordsExport.Length > 0 Then oSwaps.Add(oSwap)
            Next i
            mSwaps = oSwaps.ToArray
            Array.Sort(mSwaps)
        Catch ex As Exception
            gLogger.WriteException(ex, "WordSwaps", "New")
        End Try
    End Sub

    ''' <summary>
    ''' The lists in sorted order; the grid row of a list is its position here.
    ''' </summary>
    Public ReadOnly Property DataSource() As WordSwap()
        Get
            Return mSwaps
        End Get
    End Property

    ''' <summary>
    ''' Position of the list that the last Find matched.
    ''' </summary>
    Public ReadOnly Property Row() As Integer
        Get
            Return miCurrent
        End Get
    End Property

    ''' <summary>
    ''' The word that follows the found word in its list, wrapping round to the first.
    ''' </summary>
    Public ReadOnly Property Word() As String
        Get
            If miCurrent < 0 Then Return Nothing
            Return mSwaps(miCurrent).Word
        End Get
    End Property

    ''' <summary>
    ''' The current list joined with ", ".
    ''' </summary>
    Public ReadOnly Property Words() As String
        Get
            If miCurrent < 0 Then Return ""
            Return mSwaps(miCurrent).Words
        End Get
    End Property

    Public Property WordsArray() As String()
        Get
            If miCurrent < 0 Then Return Nothing
            Return mSwaps(miCurrent).WordsArray
        End Get
        Set(ByVal Value As String())
            If miCurrent >= 0 Then mSwaps(miCurrent).WordsArray = Value
        End Set
    End Property

    ''' <summary>
    ''' Looks for sWord in every list. With fCaseSensitive the word must match exactly; otherwise
    ''' "Their" finds "their". A match makes its list current and its following word the Word.
    ''' </summary>
    Public Function Find(ByVal sWord As String, ByVal fCaseSensitive As Boolean) As Boolean
        If String.IsNullOrEmpty(sWord) Then Return False
        For i As Integer = 0 To mSwaps.GetUpperBound(0)
            If fCaseSensitive Then
                If mSwaps(i).Find(sWord) Then
                    miCurrent = i
                    Return True
                End If
            Else
                Dim asWords() As String = mSwaps(i).WordsArray
                For j As Integer = 0 To asWords.GetUpperBound(0)
                    If String.Compare(asWords(j), sWord, True) = 0 Then
                        mSwaps(i).CurrentWord = (j + 1) Mod asWords.Length
                        miCurrent = i
                        Return True
                    End If
                Next j
            End If
        Next i
        Return False
    End Function

    ''' <summary>
    ''' Makes current the list with this ManagerIndex.
    ''' </summary>
    Public Function FindIndex(ByVal iManagerIndex As Integer) As Boolean
        For i As Integer = 0 To mSwaps.GetUpperBound(0)
            If mSwaps(i).ManagerIndex = iManagerIndex Then
                miCurrent = i
                Return True
            End If
        Next i
        Return False
    End Function

    ''' <summary>
    ''' The conflict text for a word that Find matched: the word itself first, then the others of
    ''' its list, as in "[there|their|they're]". The first choice is the one Remove Conflicts keeps.
    ''' </summary>
    Public Function WordsAsConflicts(ByVal sWord As String) As String
        If miCurrent < 0 Then Return sWord
        Dim sConflicts As String = "[" & sWord
        For Each sOther As String In mSwaps(miCurrent).WordsArray
            If String.Compare(sOther, sWord, True) <> 0 Then sConflicts &= "|" & sOther
        Next
        Return sConflicts & "]"
    End Function

    ''' <summary>
    ''' Adds a list of words; it is written with the others on Persist.
    ''' </summary>
    Public Sub Add(ByVal sWords() As String)
        Try
            If sWords Is Nothing OrElse sWords.Length = 0 Then Exit Sub
            Dim iIndex As Integer = 0
            For Each oSwap As WordSwap In mSwaps
                If oSwap.ManagerIndex >= iIndex Then iIndex = oSwap.ManagerIndex + 1
            Next
            Array.Sort(sWords)
            ReDim Preserve mSwaps(mSwaps.Length)
            mSwaps(mSwaps.GetUpperBound(0)) = New WordSwap(iIndex, sWords, msSection)
            Array.Sort(mSwaps)
            miCurrent = -1
        Catch ex As Exception
            gLogger.WriteException(ex, "WordSwaps", "Add")
        End Try
    End Sub

    ''' <summary>
    ''' Removes the list with this ManagerIndex; the indexes of the others stay as they are until
    ''' Persist, so several lists can be deleted one after another.
    ''' </summary>
    Public Sub Delete(ByVal iManagerIndex As Integer)
        Try
            Dim oSwaps As New List(Of WordSwap)(mSwaps)
            oSwaps.RemoveAll(Function(oSwap) oSwap.ManagerIndex = iManagerIndex)
            mSwaps = oSwaps.ToArray
            miCurrent = -1
        Catch ex As Exception
            gLogger.WriteException(ex, "WordSwaps", "Delete")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the count and every list under its position, which becomes its ManagerIndex.
    ''' </summary>
    Public Sub Persist()
        Try
            If mIni Is Nothing Then Exit Sub
            mIni.Key = "Count"
            mIni.SetValue(mSwaps.Length)
            For i As Integer = 0 To mSwaps.GetUpperBound(0)
                mSwaps(i).Persist(i)
            Next i
        Catch ex As Exception
            gLogger.WriteException(ex, "WordSwaps", "Persist")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the lists of a section to a text file, one list a line with its words joined by
    ''' colons, as Import reads them.
    ''' </summary>
    Public Shared Sub Export(ByVal sFile As String, ByVal sSection As String)
        Try
            Dim oSwaps As New WordSwaps(sSection)
            Dim sText As String = ""
            For Each oSwap As WordSwap In oSwaps.DataSource
                sText &= oSwap.WordsExport & vbCrLf
            Next
            StringToTextFile(sText, sFile)
        Catch ex As Exception
            gLogger.WriteException(ex, "WordSwaps", "Export")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the lists of a section with those of a text file written by Export. Lines with
    ''' fewer than two words are skipped.
    ''' </summary>
    Public Shared Sub Import(ByVal sFile As String, ByVal sSection As String)
        Try
            Dim oSwaps As New WordSwaps(sSection)
            oSwaps.mSwaps = New WordSwap() {}
            For Each sLine As String In TextFileToString(sFile).Split(New Char() {Chr(13), Chr(10)}, StringSplitOptions.RemoveEmptyEntries)
                Dim oWords As New List(Of String)
                For Each sWord As String In sLine.Split(":"c)
                    If sWord.Trim.Length > 0 Then oWords.Add(sWord.Trim)
                Next
                If oWords.Count > 1 Then oSwaps.Add(oWords.ToArray)
            Next
            oSwaps.Persist()
        Catch ex As Exception
            gLogger.WriteException(ex, "WordSwaps", "Import")
        End Try
    End Sub

End Class
