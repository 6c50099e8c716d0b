Imports System.Windows.Forms
Imports System.Resources

Public Class Transparency

#Region "FormEvents"

    ''' <summary>
    ''' Raised with the slider's current value, which stays between 0 and 95 because the designer
    ''' sets Maximum to 95 and leaves Minimum at 0.
    ''' </summary>
    Public Event TransparencyChanged(ByVal percent As Integer)

    ''' <summary>
    ''' Runs for user drags and also when hw is assigned a different value, so code that sets hw
    ''' also notifies subscribers; a subscriber's exception is logged here and not passed back up.
    ''' </summary>
    Private Sub tbTransparency_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTransparency.ValueChanged
        Try
            RaiseEvent TransparencyChanged(tbTransparency.Value)
        Catch ex As Exception
            gLogger.WriteException(ex, "Transparency", "ValueChanged")
        End Try
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Reads and writes the slider position directly; a value outside 0 to 95 is rejected by the
    ''' TrackBar with an ArgumentOutOfRangeException.
    ''' </summary>
    Public Property hw() As Integer
        Get
            Return tbTransparency.Value
        End Get
        Set(ByVal Value As Integer)
            tbTransparency.Value = Value
        End Set
    End Property

#End Region

End Class

#Region "UserDrawPanel"
Public Class UserDrawPanel
    Inherits Panel
    Public Sub New()
        MyBase.New()
        ' UserPaint and AllPaintingInWmPaint together make the panel do all its drawing in
        ' WM_PAINT and skip the separate background erase, which is what lets the double buffer
        ' below take effect.
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True) ' Eliminates flicker during resize ops
    End Sub
End Class
#End Region 'UserDrawPanel
