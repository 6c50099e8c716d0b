Public Class ClientFile

    Inherits File

    ''' <summary>
    ''' Use is not set by the constructor, so a new instance starts as False until a caller assigns
    ''' it.
    ''' </summary>
    Private mfUse As Boolean
    Private msDescription As String
    Private mfChannelLeft As Boolean
    Private mfChannelRight As Boolean
    Private msFormat As String

    Public Sub New(ByVal sFile As String, ByVal sDescription As String, ByVal fChannelLeft As Boolean, ByVal fChannelRight As Boolean, ByVal sFormat As String)

        ' The file path is passed only to the base constructor, and this class keeps no copy of
        ' it.
        MyBase.New(sFile)
        msDescription = sDescription
        mfChannelLeft = fChannelLeft
        mfChannelRight = fChannelRight
        msFormat = sFormat

    End Sub

    ''' <summary>
    ''' The channel flags and Format are fixed at construction and have no setters, so only
    ''' Description and Use can change afterward.
    ''' </summary>
    Public ReadOnly Property ChannelLeft() As Boolean
        Get
            ChannelLeft = mfChannelLeft
        End Get
    End Property

    Public ReadOnly Property ChannelRight() As Boolean
        Get
            ChannelRight = mfChannelRight
        End Get
    End Property

    Public Property Description() As String
        Get
            Description = msDescription
        End Get
        Set(ByVal sDescription As String)
            msDescription = sDescription
        End Set
    End Property

    Public Property Use() As Boolean
        Get
            Use = mfUse
        End Get
        Set(ByVal fUse As Boolean)
            mfUse = fUse
        End Set
    End Property

    Public ReadOnly Property Format() As String
        Get
            Format = msFormat
        End Get
    End Property

End Class
