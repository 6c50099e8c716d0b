Public Class ControlArrayVLC
    Inherits ControlArrayBase

    Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    ''' <summary>
    ''' A default property, so arr(i) returns the element at i cast to AxVLCPlugin2; CType throws
    ''' InvalidCastException for any other type.
    ''' </summary>
    Default Public ReadOnly Property VlcArray(ByVal Index As Integer) As AxAXVLC.AxVLCPlugin2
        Get
            Return (CType(List(Index), AxAXVLC.AxVLCPlugin2))
        End Get

    End Property


End Class
