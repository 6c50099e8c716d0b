Public Class About

    Private Sub About_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If (e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter) Then
            e.Handled = True
            Me.Close()
        End If
    End Sub
    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every step shares one handler, so an exception at any point leaves that label and all
        ' later ones unset, with lblVersion keeping its designer text "0.0.0 Build 0", and logs
        ' the error.
        Try
            Me.Text = "About " & gRegistration.ProductName
            lblVersion.Text = gRegistration.ProductName & " " & Utils.ProductVersion(True)
            Dim query As Management.SelectQuery = New Management.SelectQuery("Win32_bios")
            Dim search As Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher(query)
            Dim info As Management.ManagementObject
            Dim SerialNumber As String = ""
            ' Each BIOS instance appends "SN: " plus its serial with no separator, so two
            ' instances give "SN: ASN: B" and none leaves the label empty.
            For Each info In search.Get()
                SerialNumber &= ("SN: " & info("serialnumber").ToString)
            Next
            SerialLabel.Text = SerialNumber
            MACLabel.Text = "MAC Address: " & Utils.GetMacAddress()
            ProductCodeLabel.Text = "Product Code: " & getProductCode()
        Catch ex As Exception
            gLogger.WriteException(ex, "About", "Load")
        End Try
    End Sub

    Private Function getProductCode() As String
        Try
            ' A failure is logged here and "ERROR" is returned, so the product code line still
            ' shows and Load carries on.
            Return Utils.GetProductCodeUtil()
        Catch ex As Exception
            gLogger.WriteException(ex, "About", "getProductCode")
            Return "ERROR"
        End Try
    End Function
End Class
