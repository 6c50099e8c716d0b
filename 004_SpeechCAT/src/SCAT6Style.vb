''' <summary>
''' A style entry that pairs a title with a file.
''' </summary>
Public Class SCAT6Style
    Private msTitle As String
    Private msFile As String

    ''' <summary>
    ''' With this constructor, Title and File stay Nothing until they are set.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal sTitle As String, ByVal sFile As String)
        msTitle = sTitle
        msFile = sFile
    End Sub

    Public Property Title() As String
        Get
            Title = msTitle
        End Get

        Set(ByVal Value As String)
            msTitle = Value
        End Set
    End Property

    Public Property File() As String
        Get
            File = msFile
        End Get

        Set(ByVal Value As String)
            msFile = Value
        End Set
    End Property
End Class
