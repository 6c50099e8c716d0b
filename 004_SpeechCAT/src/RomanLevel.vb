''' <summary>
''' An immutable set of three strings supplied together. No property has a setter, so the values
''' are fixed once the object is constructed.
''' </summary>
Public Class RomanLevel
    ' ************************************************************************************************
    ' *        holds roman i, v and x levels                               *
    ' ************************************************************************************************
    Private mi As String
    Private mv As String
    Private mx As String

    ''' <summary>
    ''' Stores the arguments as given, with no check for Nothing or empty strings.
    ''' </summary>
    Public Sub New(ByVal i As String, ByVal v As String, ByVal x As String)

        mi = i
        mv = v
        mx = x

    End Sub

    ''' <summary>
    ''' Each property returns its stored string unchanged.
    ''' </summary>
    Public ReadOnly Property I() As String
        Get
            Return (mi)
        End Get
    End Property
    Public ReadOnly Property V() As String
        Get
            Return (mv)
        End Get
    End Property
    Public ReadOnly Property X() As String
        Get
            Return (mx)
        End Get
    End Property
End Class
