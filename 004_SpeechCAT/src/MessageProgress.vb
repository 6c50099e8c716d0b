''' <summary>
''' Adds a progress bar to the inherited wait notice, driven through ProgressValue and
''' ProgressMaximum.
''' </summary>
Public Class MessageProgress
    Public Property ProgressValue() As Integer
        Get
            Return Progress.Value
        End Get

        Set(ByVal Value As Integer)
            ' ProgressBar rejects a Value outside Minimum..Maximum with
            ' ArgumentOutOfRangeException, so set ProgressMaximum before advancing ProgressValue.
            Progress.Value = Value
        End Set
    End Property

    Public Property ProgressMaximum() As Integer
        Get
            Return Progress.Maximum
        End Get

        Set(ByVal Value As Integer)
            Progress.Maximum = Value
        End Set
    End Property
End Class
