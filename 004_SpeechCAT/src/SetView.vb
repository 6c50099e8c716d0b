''' <summary>
''' Chooses the program view that the options keep as ViewNumber: All, Court Reporting, CART or
''' Captioning, numbered as Options.View numbers them. The job manager applies the view itself once
''' the dialog closes.
''' </summary>
Public Class SetView

    Private Sub SetView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A stored number that names no view checks no item, and OK then keeps it unchanged.
            optView.Value = gOptions.ViewNumber
        Catch ex As Exception
            gLogger.WriteException(ex, "SetView", "SetView_Load")
        End Try
    End Sub

    ''' <summary>
    ''' btnOK's DialogResult is OK, so the dialog closes after this runs; Cancel leaves gOptions
    ''' untouched.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If optView.Value IsNot Nothing Then gOptions.ViewNumber = CInt(optView.Value)
        Catch ex As Exception
            gLogger.WriteException(ex, "SetView", "btnOK_Click")
        End Try
    End Sub

End Class
