Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' Holds a fixed set of controls in the inherited CollectionBase list, in the order they are
''' passed, so index 0 is the first argument. The subclasses only add a typed indexer.
''' </summary>
Public Class ControlArrayBase
    Inherits CollectionBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        Try
            ' A call with no arguments gives an empty array whose UBound is -1, so the loop
            ' does not run and the collection stays empty.
            For i As Integer = LBound(oControls) To UBound(oControls)
                Me.List.Add(oControls(i))
            Next
        Catch ex As Exception
            ' An exception is logged rather than rethrown, so the object is still created,
            ' holding whatever controls were added before the failure.
            gLogger.WriteException(ex, "ControlArrayBase", "New")
        End Try
    End Sub

End Class

Public Class ControlArrayTextBox
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        ' The ParamArray is passed on as a single array, so the base sees the same elements
        ' rather than one nested array.
        MyBase.New(oControls)
    End Sub

    ''' <summary>
    ''' The stored object is converted to UltraTextEditor on access. An item of another type
    ''' throws InvalidCastException, and an index outside 0 to Count - 1 throws
    ''' ArgumentOutOfRangeException from the list.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As UltraTextEditor
        Get
            Return List(Index)
        End Get
    End Property

End Class

Public Class ControlArrayPanel
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    ''' <summary>
    ''' Gives the same typed access as the other arrays, here for Windows Forms Panel controls.
    ''' Nothing checks the types when the array is built, so a wrong control only fails when it
    ''' is read.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As System.Windows.Forms.Panel
        Get
            Return List(Index)
        End Get
    End Property
End Class

Public Class ControlArrayCombo
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As System.Windows.Forms.ComboBox
        Get
            Return List(Index)
        End Get
    End Property

End Class

Public Class ControlArrayTrackBar
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As System.Windows.Forms.TrackBar
        Get
            Return List(Index)
        End Get
    End Property

End Class

Public Class ControlArrayButton
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    ''' <summary>
    ''' Typed for UltraButton, so callers can index into a group of buttons without casting each
    ''' item.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As UltraButton
        Get
            Return List(Index)
        End Get
    End Property

End Class

Public Class ControlArrayLabel
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As System.Windows.Forms.Label
        Get
            Return List(Index)
        End Get
    End Property

End Class

Public Class ControlArrayUltraLabel
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As UltraLabel
        Get
            Return List(Index)
        End Get
    End Property

End Class

Public Class ControlArrayLinkLabel
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As System.Windows.Forms.LinkLabel
        Get
            Return List(Index)
        End Get
    End Property

End Class

Public Class ControlArrayCheck
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As UltraCheckEditor
        Get
            Return List(Index)
        End Get
    End Property

End Class

Public Class ControlArrayMedia
    Inherits ControlArrayBase

    Public Sub New(ByVal ParamArray oControls() As Object)
        MyBase.New(oControls)
    End Sub

    ''' <summary>
    ''' The Windows Media Player ActiveX wrapper is typed here like any other control. The
    ''' collection does not dispose the controls it lists.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As AxWMPLib.AxWindowsMediaPlayer
        Get
            Return List(Index)
        End Get
    End Property

End Class
