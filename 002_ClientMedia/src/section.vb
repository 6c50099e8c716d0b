''' <summary>
''' Keeps the pairs in an array whose first miCount slots are used; lookups binary-search it, so
''' Sort must run after Add before FindKey, GetValue or GetText are relied on.
''' </summary>
Public Class Section
    Implements IComparable

    Private miCount As Integer = 0
    Private msName As String = Nothing
    Private mKeys() As NameValuePair = Nothing

    Public ReadOnly Property Name() As String
        Get
            Name = msName
        End Get
    End Property

    Public Sub New(ByVal sName As String, ByVal fPreAllocate As Boolean)
        msName = sName
        ' ReDim 30000 makes 30001 slots, which Add then fills without resizing.
        If fPreAllocate Then ReDim mKeys(30000)
    End Sub

    Public Sub Add(ByVal sKey As String, ByVal sValue As String)
        If mKeys Is Nothing Then
            ReDim mKeys(0)
        ElseIf miCount = mKeys.GetLength(0) Then
            ReDim Preserve mKeys(miCount)
        End If
        mKeys(miCount) = New NameValuePair(sKey, sValue)
        miCount += 1
    End Sub

    ''' <summary>
    ''' Trims the unused slots so Array.Sort and the binary search see only real pairs; with no
    ''' pairs it drops the array, and GetText then writes only the header.
    ''' </summary>
    Public Sub Sort()
        If mKeys Is Nothing Then Exit Sub
        If miCount = 0 Then
            mKeys = Nothing

        Else
            If mKeys.Length <> miCount Then
                ReDim Preserve mKeys(miCount - 1)
            End If

            Array.Sort(mKeys)
        End If
    End Sub

    ''' <summary>
    ''' Orders sections by name and also accepts a bare name string, so a list of sections can be
    ''' searched by name; any other type throws.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is Section Then
            CompareTo = msName.CompareTo(CType(obj, Section).Name)
        ElseIf TypeOf obj Is String Then
            CompareTo = msName.CompareTo(CStr(obj))
        Else
            Throw New ArgumentException("object is not a section or a string")
        End If
    End Function

    Private Function FindKey(ByVal sKey As String) As NameValuePair
        If Me.mKeys Is Nothing Then Exit Function

        Dim iIndex As Integer = Array.BinarySearch(CType(mKeys, Array), CObj(sKey))
        If iIndex < 0 Then
            'not found
            Exit Function
        End If
        FindKey = mKeys(iIndex)
    End Function

    ''' <summary>
    ''' A missing key returns Nothing with fFound False, so fFound tells an absent key apart from a
    ''' Nothing value.
    ''' </summary>
    Public Function GetValue(ByVal sKey As String, ByRef fFound As Boolean) As String
        Dim pair As NameValuePair
        pair = FindKey(sKey)
        If pair Is Nothing Then
            fFound = False
        Else
            fFound = True
            GetValue = pair.Value
        End If

    End Function

    ''' <summary>
    ''' An existing key is overwritten in place; a new key is added and the array re-sorted, so
    ''' SetValue never makes a duplicate, though Add can.
    ''' </summary>
    Public Sub SetValue(ByVal sKey As String, ByVal sValue As String)
        Dim pair As NameValuePair = FindKey(sKey)
        If pair Is Nothing Then
            Me.Add(sKey, sValue)
            Sort()
        Else
            pair.Value = sValue
        End If
    End Sub

    Public Function GetText() As String
        GetText = "[" & msName & "]" & vbCrLf
        If mKeys Is Nothing Then Exit Function

        Dim i As Integer
        For i = 0 To mKeys.GetUpperBound(0)
            GetText &= mKeys(i).Key & "=" & mKeys(i).Value & vbCrLf
        Next i

    End Function
End Class
