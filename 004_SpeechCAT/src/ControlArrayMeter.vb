Public Class ControlArrayMeter
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    ''' <summary>
    ''' The indexer casts the stored entry to Meter.MeterCtrl, and it throws InvalidCastException if
    ''' the constructor was given any other object.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Meter.MeterCtrl
        Get
            Return CType(List(Index), Meter.MeterCtrl)
        End Get
    End Property

End Class
