''' <summary>
''' Holds controls in argument order, so index i returns the i-th constructor argument. Subclasses
''' add a typed default Item on top.
''' </summary>
Public Class ControlArrayBase
    Inherits CollectionBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New()

        Dim i As Integer

        ' A ParamArray starts at 0. With no arguments UBound is -1, so the list stays empty.
        For i = LBound(oControls) To UBound(oControls)
            List.Add(oControls(i))
        Next i
    End Sub
End Class

Public Class ControlArrayCheck
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        ' The Object() array is passed straight through as the base ParamArray, not wrapped as a
        ' single element.
        MyBase.new(oControls)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Get
            ' CType throws if the stored item is not an UltraCheckEditor. An index outside the
            ' list throws from List.
            Return CType(List(Index), Infragistics.Win.UltraWinEditors.UltraCheckEditor)
        End Get
    End Property
End Class


Public Class ControlArrayTrackBar
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.new(oControls)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As TrackBar
        Get
            ' Same cast rule as ControlArrayCheck, applied to TrackBar.
            Return CType(List(Index), TrackBar)
        End Get
    End Property

End Class

Public Class ControlArrayMedia
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.new(oControls)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As AxWMPLib.AxWindowsMediaPlayer
        Get
            ' Casts to the media player ActiveX wrapper. Any other object stored at Index throws
            ' here.
            Return CType(List(Index), AxWMPLib.AxWindowsMediaPlayer)
        End Get
    End Property
End Class
