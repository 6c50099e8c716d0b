''' <summary>
''' Pairs sort by key alone, using String.CompareTo with the current culture, so the value plays no
''' part in ordering.
''' </summary>
Public Class NameValuePair
    Implements IComparable
    '
    ' Structure to store a variable name and its value
    '
    Private msName As String
    Private msValue As String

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
        msName = Nothing
        msValue = Nothing
        msName = sKey
        msValue = sValue
    End Sub

    ''' <summary>
    ''' Accepts either another pair or a bare string, so a sorted list of pairs can be searched by
    ''' key alone; any other argument, including Nothing, throws ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is NameValuePair Then
            Return msName.CompareTo(CType(obj, NameValuePair).Key)
        End If
        If TypeOf obj Is String Then
            Return msName.CompareTo(CStr(obj))
        End If
        'raise error
        Throw New ArgumentException("object is not a name value pair or a string")
    End Function
End Class
