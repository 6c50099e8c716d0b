Public Class Section
    Implements IComparable


    ''' <summary>
    ''' miCount is the number of filled slots. Until Sort trims the array, mKeys may be longer than
    ''' miCount, so miCount, not Length, marks the next free slot.
    ''' </summary>
    Private miCount As Integer = 0
    Private msName As String = Nothing
    Private mKeys() As NameValuePair = Nothing


    Public ReadOnly Property Name() As String
        Get
            Return msName
        End Get
    End Property


    ''' <summary>
    ''' With fPreAllocate set, 30001 slots are reserved, so bulk Add calls do not resize the array.
    ''' Otherwise the array is created on the first Add.
    ''' </summary>
    Public Sub New(ByVal sName As String, ByVal fPreAllocate As Boolean)
        msName = sName
        If fPreAllocate Then
            ReDim mKeys(30000)
        End If
    End Sub


    Public Sub Add(ByVal sKey As String, ByVal sValue As String)
        If mKeys Is Nothing Then
            ReDim mKeys(0)
        ElseIf miCount = mKeys.GetLength(0) Then
            ' Once capacity is reached, the array grows by exactly one slot. For example, with
            ' miCount = 3 the new upper bound is 3 and the length is 4, so each Add past capacity
            ' copies the whole array.
            ReDim Preserve mKeys(miCount)
        End If
        mKeys(miCount) = New NameValuePair(sKey, sValue)
        miCount += 1
    End Sub


    ''' <summary>
    ''' Must run after a series of Add calls and before any lookup or GetText. It trims the unfilled
    ''' slots and orders the pairs, which is what FindKey's binary search needs. A section with no
    ''' pairs is reset to Nothing.
    ''' </summary>
    Public Sub Sort()
        If Not mKeys Is Nothing Then
            If miCount = 0 Then
                mKeys = Nothing
                Return
            ElseIf Not mKeys.Length = miCount Then
                ReDim Preserve mKeys(miCount - 1)
            End If
            Array.Sort(mKeys)
        End If
    End Sub


    ''' <summary>
    ''' Accepts either a Section or a bare name string, so a sorted array of sections can be
    ''' binary-searched by name alone. Any other type throws ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is Section Then
            Return msName.CompareTo(CType(obj, Section).Name)
        ElseIf TypeOf obj Is String Then
            Return msName.CompareTo(CType(obj, String))
        Else
            Throw (New ArgumentException("object is not a section or a string"))
        End If
    End Function


    Private Function FindKey(ByVal sKey As String) As NameValuePair
        If mKeys Is Nothing Then
            Return Nothing
        End If
        ' Passes the bare key string to BinarySearch, which compares it against each element. A
        ' negative result means the key is absent.
        Dim iIndex As Integer = Array.BinarySearch(mKeys, sKey)
        If iIndex < 0 Then
            Return Nothing
        Else
            Return mKeys(iIndex)
        End If
    End Function


    Public Function GetValue(ByVal sKey As String, ByRef fFound As Boolean) As String
        Dim nvp As NameValuePair = FindKey(sKey)
        If nvp Is Nothing Then
            fFound = False
            Return Nothing
        Else
            fFound = True
            Return nvp.Value
        End If
    End Function


    ''' <summary>
    ''' A new key is appended and then the whole array is sorted again, so each insert pays for a
    ''' full sort. An existing key is updated in place, and the order is unaffected.
    ''' </summary>
    Public Sub SetValue(ByVal sKey As String, ByVal sValue As String)
        Dim nvp As NameValuePair = FindKey(sKey)
        If nvp Is Nothing Then
            Add(sKey, sValue)
            Sort()
        Else
            nvp.Value = sValue
        End If
    End Sub


    ''' <summary>
    ''' Writes a "[name]" header followed by one key=value line per pair, each ending in CRLF. It
    ''' walks the array to its upper bound, so it relies on Sort having removed the unfilled slots.
    ''' </summary>
    Public Function GetText() As String
        Dim s As String = "[" & msName & "]" & vbCrLf
        Dim i As Integer
        If Not mKeys Is Nothing Then
            For i = 0 To mKeys.GetUpperBound(0)
                s = s & mKeys(i).Key & "=" & mKeys(i).Value & vbCrLf
            Next
        End If
        Return s
    End Function


End Class
