' Registers the product with a remote activation service and, on success, stores encrypted
' registration values for the current user. The click handler binds the typed product key to this
' machine's MAC address and disk serial, encrypts the request, and decrypts the reply. A reply
' starting with PASS causes three registry values to be written, and every path then closes the
' form, which ends the application.
Imports SpeechCAT.net.zennero.activate
Imports Microsoft.Win32
Public Class SGAuth2
	Private ASkeys As RegistryKey

	Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click


		btnRegister.Enabled = False
		btnRegister.Text = "Please Wait..."
		Me.Refresh()

		Dim reg As New net.zennero.activate.ZENREMEXRegister

		Dim mac As String
		Dim serial As String
		Dim sFinalKey As String

		mac = Utils.GetMacAddress
		serial = Utils.GetHDSerial

		' Machine fingerprint in the form mac|serial, sent to the service and appended to the key
		' inside the encrypted request.
		sFinalKey = mac & "|" & serial

		Dim sStr As String = Me.txtProductKey.Text & sFinalKey

		Dim val As String = SpeechCAT.Security.Cryptography.EncryptString(sStr, "YOUR_ENCRYPTION_KEY", "YOUR_ENCRYPTION_SALT")



		Dim info As String = reg.AuthenticateKey(Me.txtProductKey.Text, sFinalKey, Environment.UserName, val)


		info = SpeechCAT.Security.Cryptography.DecryptString(info, "YOUR_ENCRYPTION_KEY", "YOUR_ENCRYPTION_SALT")

		If Mid(info, 1, 4) = "PASS" Then

			Try

				' The first two characters of the key must convert to an integer, or the
				' conversion throws and the Catch reports failure. This number names the main
				' value and prefixes the Reg value.
				Dim kb As Integer = Mid(Me.txtProductKey.Text, 1, 2)

				Dim infoS As String = SpeechCAT.Security.Cryptography.EncryptString(info, kb & mac & "YOUR_ENCRYPTION_KEY", "YOUR_ENCRYPTION_SALT")

				ASkeys = Registry.CurrentUser.OpenSubKey("SOFTWARE\AudioScribe", True)

				If IsNothing(ASkeys) Then
					ASkeys = Registry.CurrentUser.CreateSubKey("SOFTWARE\AudioScribe")
				End If

				ASkeys.SetValue(kb, infoS, RegistryValueKind.String)

				Dim key As String = SpeechCAT.Security.Cryptography.EncryptString(Me.txtProductKey.Text, mac & "YOUR_ENCRYPTION_KEY", "YOUR_ENCRYPTION_SALT")

				ASkeys.SetValue(kb & "Reg", key, RegistryValueKind.String)

				' Value X holds the MAC address encrypted with a key that starts with the disk
				' serial.
				sFinalKey = SpeechCAT.Security.Cryptography.EncryptString(mac, serial & "YOUR_ENCRYPTION_KEY", "YOUR_ENCRYPTION_SALT")

				ASkeys.SetValue("X", sFinalKey, RegistryValueKind.String)

				MsgBox("Registration Success!!  Exiting program to update Registration, Please Restart the Program to Continue.")
			Catch ex As Exception
				Call Main.gLogger.WriteException(ex, "SGAuth2", "btnRegister_Click")
				MsgBox("Registration failed, please make sure your Product Key is correct and valid.", MsgBoxStyle.Critical)
			End Try

		Else
			MsgBox("Registration failed, please make sure your Product Key is correct and valid.", MsgBoxStyle.Critical)

		End If

		Me.Close()

	End Sub

	''' <summary>
	''' End stops the whole application, so the Me.Close in the click handler exits the program on
	''' success and failure alike.
	''' </summary>
	Private Sub SGAuth2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		End
	End Sub

End Class
