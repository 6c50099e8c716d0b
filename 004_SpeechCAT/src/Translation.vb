''' <summary>
''' Holds a source text and its replacement. Ordering compares only Source, so arrays of these can
''' be sorted and searched by Source.
''' </summary>
Public Class Translation
    Implements IComparable

    Private msSource As String
    Private msDestination As String

    Public Sub New(ByVal sSource As String, ByVal sDestination As String)
        msSource = sSource
        msDestination = sDestination
    End Sub

    Public Property Source() As String
        Get
            Return msSource
        End Get
        Set(ByVal Value As String)
            msSource = Value
        End Set
    End Property

    Public Property Destination() As String
        Get
            ' Callers never get Nothing from this property; an unset destination reads as an empty
            ' string.
            If msDestination Is Nothing Then
                Return ""
            Else
                Return msDestination
            End If
        End Get
        Set(ByVal Value As String)
            msDestination = Value
        End Set
    End Property

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim t As Translation
        If TypeOf obj Is Translation Then
            t = CType(obj, Translation)
            ' String.CompareTo compares by the current culture, so sorting and searching must run
            ' under the same culture to agree.
            Return msSource.CompareTo(t.Source)
        ElseIf TypeOf obj Is String Then
            ' Accepting a plain string lets a search use the source text itself as the key.
            Return msSource.CompareTo(CStr(obj))
        Else
            Main.gLogger.WriteException(New ArgumentException("object is not a translation or a string"), "Translation", "CompareTo")
            Throw New ArgumentException("object is not a translation or a string")
        End If
    End Function

    Public Function transstring() As String
        ' For source "abc" and destination "xyz" this gives "abc|xyz".
        Return msSource + "|" + msDestination
    End Function
End Class
