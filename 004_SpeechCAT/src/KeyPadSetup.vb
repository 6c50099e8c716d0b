Partial Public Class KeyPadSetup

	Public Event Reset()
	Private mStatus As StatusWrapper

	''' <summary>
	''' cboType_ValueChanged compares against "Standard Keyboard" by exact text, and
	''' gOptions.KeypadType must hold one of these strings exactly for the combo to show it.
	''' </summary>
	Private msTypes() As String = {"Port 22-Key", "Genovation Model 633", "Unitech K22 RS232", "Genovation Model 623", "Standard Keyboard"}

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		mStatus = New StatusWrapper(Status)
	End Sub

	Private Sub KeyPadSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			' Sorted in place before binding, so the list appears in alphabetical order.
			System.Array.Sort(msTypes)

			cboCommPort.DataSource = ComPortOld.CommPorts
			' KeypadCommPort is 1-based while rows are 0-based, so a stored port 3 selects
			' Rows(2); Apply reverses this with Index + 1.
			If gOptions.KeypadCommPort >= 1 AndAlso gOptions.KeypadCommPort <= cboCommPort.Rows.Count Then
				cboCommPort.SelectedRow = cboCommPort.Rows(gOptions.KeypadCommPort - 1)
			End If

			cboType.DataSource = msTypes
			cboType.Text = gOptions.KeypadType
		Catch ex As Exception
			gLogger.WriteException(ex, "KeyPadSetup", "Load")
		End Try
	End Sub

	Private Sub cbo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCommPort.InitializeLayout
		With e.Layout.Bands(0)
			.ColHeadersVisible = False
			' Sizes the port column from cboType's width; both combos are 268 wide, giving 263.
			.Columns(0).Width = cboType.Width - 5
		End With
	End Sub

	Private Sub Apply()
		With gOptions
			.KeypadType = cboType.Text
			If cboCommPort.SelectedRow IsNot Nothing Then
				.KeypadCommPort = cboCommPort.SelectedRow.Index + 1
			End If
		End With
		' Raised only after both options are stored, so handlers read the new values.
		RaiseEvent Reset()
	End Sub

	Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
		Apply()
	End Sub

	Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
		Apply()
		Me.Hide()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Hide()
	End Sub

	Private Sub cboType_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboType.ValueChanged
		' Skipped while the form is not yet visible, so setting Text during Load leaves the port
		' combo's enabled state unchanged.
		If Me.Visible Then
			cboCommPort.Enabled = (cboType.Text <> "Standard Keyboard")
		End If
	End Sub
End Class
