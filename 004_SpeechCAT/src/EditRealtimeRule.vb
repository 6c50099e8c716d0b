''' <summary>
''' Turns the add-rule dialog into an edit dialog. The base is built with no data, and the toolbar,
''' destination picker and return checkbox are hidden. The add button is relabelled Save.
''' </summary>
Public Class EditRealtimeRule
    Inherits AddRealtimeRules

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New(Nothing, Options.View.All, Nothing, False, Nothing, False)
        Text = "Edit Realtime Rule"

        UltraToolbarsManager.Toolbars(0).Visible = False
        cboDestination.Visible = False
        lblDestination.Visible = False
        btnAddRule.Text = "Save"
        chkReturn.Visible = False
    End Sub

    ''' <summary>
    ''' Saves nothing itself. It only closes the dialog with OK, so any stored rule changes must
    ''' come from whoever opened the dialog.
    ''' </summary>
    Protected Overrides Sub btnAddRule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "EditRealtimeRule", "btnAddRule_Click")
        End Try
    End Sub

#End Region

End Class
