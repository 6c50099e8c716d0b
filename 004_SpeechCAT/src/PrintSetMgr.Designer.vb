Partial Class PrintSetMgr

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">
    ''' Standard InitializeComponent parameter.
    ''' </param>
    ''' <remarks>
    ''' Standard Dispose routine that just calls the base class DISPOSE.
    ''' </remarks>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Standard initialise components.
    ''' </summary>
    ''' <remarks>
    ''' Standard InitializeComponent that just sets the name for the control itself.
    ''' </remarks>
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.Text = "PrintSetMgr"
    End Sub

End Class
