Option Strict On

Public Class AboutCM

    Private Sub AboutCM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Replaces the designer placeholder text. If the version lookup throws, the error goes
            ' to the shared logger and the form still opens showing the placeholder.
            lblVersion.Text = "Version: " & Utils.ProductVersion(True, False)

        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "AboutCM", "Load")
        End Try
    End Sub

    Private Sub picLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLink.Click
        ' picClick, picOver and picLinkSave are hidden picture boxes used only as image stores.
        ' The clicked image stays shown until the mouse leaves.
        picLink.Image = Me.picClick.Image
        Try
            System.Diagnostics.Process.Start("http://www.bririzo.example")
        Catch ex As Exception
            ' Any failure from Process.Start gets this connectivity message, whatever the real
            ' cause.
            MsgBox("You may not be connected to the internet.", MsgBoxStyle.Information, "You Must Be Connected To The Internet!")
        End Try
    End Sub

    Private Sub picLink_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLink.MouseEnter
        Cursor = Cursors.Hand
        picLink.Image = Me.picOver.Image

    End Sub

    Private Sub picLink_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLink.MouseLeave
        Cursor = Cursors.Default
        ' picLinkSave keeps the image that picLink started with, so leaving always restores it.
        picLink.Image = Me.picLinkSave.Image
    End Sub
End Class
