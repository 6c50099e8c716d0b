''' <summary>
''' Plain holder for one recognized word with its timing, position and period flag. Nothing is
''' validated, so Text and Attributes stay Nothing and Time and Position stay 0 until a caller
''' sets them.
''' </summary>
Public Class OrderedWord

    Private msText As String

    Private miTime As Integer
    Private miPosition As Integer
    Private mfIsPeriod As Boolean
    ''' <summary>
    ''' Formatting flags for the word. No instance is created here, so a caller must assign one
    ''' before reading its members through Attributes.
    ''' </summary>
    Private mAttributes As WordAttibutes

    Public Property Attributes() As WordAttibutes
        Get
            Return mAttributes
        End Get
        Set(ByVal Value As WordAttibutes)
            mAttributes = Value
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

    Public Property Time() As Integer
        Get
            Return miTime
        End Get
        Set(ByVal Value As Integer)
            miTime = Value
        End Set
    End Property
    Public Property Position() As Integer
        Get
            Return miPosition
        End Get
        Set(ByVal Value As Integer)
            miPosition = Value
        End Set
    End Property
    Public Property IsPeriod() As Boolean
        Get
            Return mfIsPeriod
        End Get
        Set(ByVal Value As Boolean)
            mfIsPeriod = Value
        End Set
    End Property

End Class
