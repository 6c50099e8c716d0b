''' <summary>
''' Plain holder for a name, an enabled flag and a count. Nothing here validates the three
''' values or links them to one another.
''' </summary>
Public Class ReplacementFieldName
    ' ************************************************************************************************
    ' *                                                                                              *
    ' *   aliases & enable/disable & counts list                                                     *
    ' *                                                                                              *
    ' ************************************************************************************************
    Private msName As String
    ''' <summary>
    ''' Enabled takes whatever the constructor receives and has no default of its own.
    ''' </summary>
    Private mfEnabled As Boolean
    Private miCount As Integer

    ''' <summary>
    ''' Stores the three arguments as given. The properties below read and write the same fields
    ''' with no checks and no change notification.
    ''' </summary>
    Public Sub New(ByVal sName As String, ByVal fEnabled As Boolean, ByVal iCount As Integer)
        msName = sName
        mfEnabled = fEnabled
        miCount = iCount
    End Sub
    Public Property Name() As String
        Get
            Return (msName)
        End Get
        Set(ByVal sName As String)
            msName = sName
        End Set
    End Property
    Public Property Enabled() As Boolean
        Get
            Return (mfEnabled)
        End Get
        Set(ByVal Value As Boolean)
            mfEnabled = Value
        End Set
    End Property
    ''' <summary>
    ''' Count is only a stored number, and nothing in this class keeps it in step with any list.
    ''' </summary>
    Public Property Count() As Integer
        Get
            Return (miCount)
        End Get
        Set(ByVal iCount As Integer)
            miCount = iCount
        End Set
    End Property
End Class
