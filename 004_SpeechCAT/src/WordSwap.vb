''' <summary>
''' Holds one list of interchangeable words, kept sorted, and stores it in the application settings
''' file as one colon-joined value under the key "Swap" plus the list's index, in the section given
''' to the constructor. One constructor takes the words directly and the other reads and sorts them
''' from the file. Find locates a word by binary search and moves to the entry after it, wrapping
''' past the end, so Word then returns the alternative for that word. Persist sorts and writes the
''' list back and records the index used.
''' </summary>
Public Class WordSwap
    Implements IComparable

    ''' <summary>
    ''' Points at the application settings file; Persist writes to the section chosen in the
    ''' constructor.
    ''' </summary>
    Dim mIni As Ini
    Dim msWords() As String   ' the list of words
    Dim miPosition As Integer
    Dim miCurrentWord As Integer
    Dim miManagerIndex As Integer

    Public Sub New(ByVal iIndex As Integer, ByVal sWords() As String, ByVal sSection As String)
        mIni = New Ini(gProduct.FileApplicationINI, "", "")
        miManagerIndex = iIndex
        msWords = sWords
        mIni.Section = sSection

    End Sub

    ''' <summary>
    ''' Reads a stored value such as "b:a" under key "Swap" plus iIndex, splits it on colons and
    ''' sorts it to {"a","b"} so Find can search it.
    ''' </summary>
    Public Sub New(ByVal iIndex As Integer, ByVal sSection As String)
        mIni = New Ini(gProduct.FileApplicationINI, "", "")
        Dim s As String = Nothing
        miManagerIndex = iIndex
        With mIni
            .Section = sSection
            .Key = "Swap" & miManagerIndex
            .GetValue(s, "", False)
        End With
        msWords = s.Split(":"c)
        Array.Sort(msWords)
    End Sub

    ''' <summary>
    ''' Sorts before writing, so the stored value is always ordered; iIndex becomes the new key
    ''' number, for example 3 gives key "Swap3".
    ''' </summary>
    Public Sub Persist(ByVal iIndex As Integer)
        miManagerIndex = iIndex
        With mIni
            .Key = "Swap" & iIndex.ToString
            Array.Sort(msWords)
            .SetValue(Join(msWords, ":"), False)
        End With
    End Sub

    ''' <summary>
    ''' Needs msWords in Array.Sort order. With {"a","b","c"}, Find("c") matches index 2 and
    ''' MoveNext wraps to 0, so Word gives "a". On a miss the negative BinarySearch result stays in
    ''' miCurrentWord and the function returns False.
    ''' </summary>
    Public Function Find(ByVal sWord As String) As Boolean
        miCurrentWord = Array.BinarySearch(msWords, sWord)
        If miCurrentWord >= 0 Then
            MoveNext()
            Return True
        End If
    End Function

    Private Sub MoveNext()
        '* move to the adjacent word
        '* loop round if at the end of the list

        ' IF no words loaded then get out
        If msWords Is Nothing Then
            Return
        End If

        ' ELSE move to the next word
        ' AND loop round if at the end of the list
        miCurrentWord = miCurrentWord + 1
        If miCurrentWord > msWords.GetUpperBound(0) Then
            miCurrentWord = 0
        End If

    End Sub

    Public ReadOnly Property Word() As String
        Get
            ' A negative index left by a failed Find makes this return Nothing.
            If miCurrentWord < 0 OrElse miCurrentWord > msWords.GetUpperBound(0) Then
                Return Nothing
            Else
                Return msWords(miCurrentWord)
            End If
        End Get
    End Property

    Public ReadOnly Property Words() As String
        Get
            Return Join(msWords, ", ")
        End Get
    End Property

    Public ReadOnly Property WordsExport() As String
        Get
            Return Join(msWords, ":")
        End Get
    End Property

    ''' <summary>
    ''' Reads outside the bounds return Nothing, and writes outside them are ignored.
    ''' </summary>
    Default Public Property Item(ByVal iIndex As Integer) As String
        Get
            If iIndex <= msWords.GetUpperBound(0) AndAlso iIndex >= 0 Then
                Return msWords(iIndex)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As String)
            If iIndex <= msWords.GetUpperBound(0) AndAlso iIndex >= 0 Then
                msWords(iIndex) = Value
            End If
        End Set
    End Property

#Region " IComparable Implementation "
    ''' <summary>
    ''' Lists compare by their comma-joined text; a string compares against the first word only.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is WordSwap Then
            Return Words.CompareTo(CType(obj, WordSwap).Words)
        ElseIf TypeOf obj Is String Then
            Return msWords(0).CompareTo(CStr(obj))
        Else
            Throw New ArgumentException("object is not a word swap or a string")
        End If
    End Function
#End Region

    ''' <summary>
    ''' Returns and stores the array itself, so changes made through it change this list.
    ''' </summary>
    Public Property WordsArray() As String()
        Get
            Return msWords
        End Get
        Set(ByVal Value As String())
            msWords = Value
        End Set
    End Property

    ReadOnly Property ManagerIndex() As Integer
        Get
            Return miManagerIndex
        End Get
    End Property

    Public Property CurrentWord() As Integer
        Get
            Return miCurrentWord
        End Get
        Set(ByVal Value As Integer)
            miCurrentWord = Value
        End Set
    End Property
End Class
