''' <summary>
''' Holds one key-to-command assignment. The key is fixed when the object is created, while the
''' command and its text can be replaced later through their setters.
''' </summary>
Public Class KeyAssignment
    Private msKey As String
    Private msCommand As String
    Private msText As String

    Public Sub New(ByVal sKey As String, ByVal sCommand As String, ByVal sText As String)
        MyBase.New()
        msKey = sKey
        msCommand = sCommand
        msText = sText
    End Sub

    ''' <summary>
    ''' Read-only, so an assignment always stays bound to the key it was built with; to remap a key,
    ''' change Command or Text instead.
    ''' </summary>
    Public ReadOnly Property Key() As String
        Get
            Return msKey
        End Get
    End Property

    Public Property Command() As String
        Get
            Return msCommand
        End Get
        Set(ByVal Value As String)
            msCommand = Value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return msText
        End Get
        Set(ByVal Value As String)
            msText = Value
        End Set
    End Property

End Class
