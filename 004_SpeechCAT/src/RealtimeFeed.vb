''' <summary>
''' Subclasses supply Connect, Disconnect and ErrorMsg. The base class only holds the connection
''' state and a Style loaded from the constructor's file.
''' </summary>
Public MustInherit Class RealtimeFeed
    Protected mfConnected As Boolean
    Protected mStyle As Style
    Protected msCommandChar As String = Chr(7).ToString

    Public MustOverride Function Connect() As Boolean
    Public MustOverride Sub Disconnect()
    Public MustOverride Function ErrorMsg() As String

    Public Sub New(ByVal sStyleFile As String)
        mStyle = New Style(sStyleFile)
    End Sub

    ''' <summary>
    ''' A plain wrapper over mfConnected. The base class never changes it on connect or disconnect,
    ''' so subclasses or callers must set it.
    ''' </summary>
    Public Property Connected() As Boolean
        Get
            Return mfConnected
        End Get
        Set(ByVal Value As Boolean)
            mfConnected = Value
        End Set
    End Property

End Class
