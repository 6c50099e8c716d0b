''' <summary>
''' Pairs compare by name, so a sorted array of pairs can be binary-searched with either another
''' pair or a plain key string.
''' </summary>
Public Class NameValuePair
    Implements IComparable
    Private msName As String = Nothing
    Private msValue As String = Nothing

    Public ReadOnly Property Key() As String
        Get
            Return msName
        End Get
    End Property

    Public Property Value() As String
        Get
            Return msValue
        End Get
        Set(ByVal Value As String)
            msValue = Value
        End Set
    End Property

    Public Sub New(ByVal sKey As String, ByVal sValue As String)
        msName = sKey
        msValue = sValue
    End Sub

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is NameValuePair Then
            ' Uses String.CompareTo, which is case-sensitive and culture-aware; a Nothing name
            ' throws.
            Return msName.CompareTo(CType(obj, NameValuePair).Key)
        ElseIf TypeOf obj Is String Then
            Return msName.CompareTo(CStr(obj))
        Else
            ' Any other argument, including Nothing, throws ArgumentException.
            Throw New ArgumentException("object is not a name value pair or a string")
        End If
    End Function

End Class
