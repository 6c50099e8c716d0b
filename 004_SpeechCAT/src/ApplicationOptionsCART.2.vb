Partial Public Class ApplicationOptionsCART
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the dialog's controls first, then attaches the status wrapper.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This must come after InitializeComponent, because the designer-generated code creates
        ' the Status control there. Moving this line above that call would hand the wrapper an
        ' unset field.
        mStatus = New StatusWrapper(Me.Status)
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing argument is True only for an explicit Dispose call. On the finalizer path
        ' it is False, and managed objects must not be touched, so the component container is
        ' released only in the True case.
        If disposing Then
            ' The components container is Nothing when the designer added no non-control
            ' components, hence the guard.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs on both paths, so the base form always releases its window handle and its
        ' child controls.
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer

#End Region

End Class
