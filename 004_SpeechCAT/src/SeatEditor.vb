''' <summary>
''' Edits one Seat held in a private field, which callers can replace through the Seat property
''' before the form is shown. On load it fills the number list with 1 to 300 and copies every seat
''' value into the controls. Apply copies the values back into the same object, stores them as the
''' default seat and repaints the preview panel, whose Paint handler draws the seat. Colours picked
''' in the two colour panels stay on the panels until Apply.
''' </summary>
Public Class SeatEditor

    Private _seat As New Seat
    ''' <summary>
    ''' Set this before showing the form, because the controls are filled from it only at Load.
    ''' </summary>
    Public Property Seat() As Seat
        Get
            Return _seat
        End Get
        Set(ByVal value As Seat)
            _seat = value
        End Set
    End Property

    Private Sub SeatEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Fill the combo boxes
        Dim nCount As Integer
        For nCount = 1 To 300
            cboNumber.Items.Add(nCount.ToString)
        Next

        'Initialize the controls with the seat values
        With _seat
            cboSeatShape.SelectedIndex = IIf(.Shape = Seat.SeatShape.Square, 0, 1)
            ' The Type value is used as the index into Speaker, Untranslate, Shape Only, so the
            ' order of those items must match.
            cboSeatType.SelectedIndex = .Type
            ' Item i holds the text i+1, so Number 5 selects index 4.
            cboNumber.SelectedIndex = .Number - 1
            txtTop.Text = .Top.ToString
            txtLeft.Text = .Left.ToString
            txtHeight.Text = .Height.ToString
            txtWidth.Text = .Width.ToString
            txtDisplayTop.Text = .DisplayTop.ToString
            txtDisplayLeft.Text = .DisplayLeft.ToString
            pnlBackColor.BackColor = .BackColor
            pnlTextColor.BackColor = .TextColor
            txtLineThickness.Text = .LineThickness.ToString
            txtFontSize.Text = .FontSize.ToString
        End With
    End Sub

    Private Sub pnlDisplay_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlDisplay.Paint
        _seat.Paint(True, e.Graphics)
    End Sub

    Private Sub Apply()
        ' Writes straight into the edited object, so changes made by Apply remain even if the
        ' dialog is later cancelled.
        With _seat
            .Shape = IIf(cboSeatShape.SelectedIndex = 0, Seat.SeatShape.Square, Seat.SeatShape.Circle)
            .Type = cboSeatType.SelectedIndex
            .Number = cboNumber.SelectedIndex + 1
            .Top = Utils.SafeCInt(txtTop.Text, False)
            .Left = Utils.SafeCInt(txtLeft.Text, False)
            .Height = Utils.SafeCInt(txtHeight.Text, False)
            .Width = Utils.SafeCInt(txtWidth.Text, False)
            .DisplayLeft = Utils.SafeCInt(txtDisplayLeft.Text, False)
            .DisplayTop = Utils.SafeCInt(txtDisplayTop.Text, False)
            .BackColor = pnlBackColor.BackColor
            .TextColor = pnlTextColor.BackColor
            .LineThickness = Utils.SafeCInt(txtLineThickness.Text, False)
            .FontSize = Utils.SafeCInt(txtFontSize.Text, False)
            .SaveDefaultSeat()
            ' Invalidating makes pnlDisplay_Paint redraw the preview with the new values.
            pnlDisplay.Invalidate()
        End With
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Apply()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' btnOK also carries DialogResult OK, so the form closes after Apply returns.
        Apply()
    End Sub

    Private Sub pnlTextColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlTextColor.Click
        Dim dlg As New ColorDialog
        dlg.Color = pnlTextColor.BackColor
        ' Any result other than Cancel takes the colour, which reaches the seat only on Apply.
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
            pnlTextColor.BackColor = dlg.Color
        End If
    End Sub
    Private Sub pnlBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlBackColor.Click
        Dim dlg As New ColorDialog
        dlg.Color = pnlBackColor.BackColor
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
            pnlBackColor.BackColor = dlg.Color
        End If

    End Sub
End Class
