''' <summary>
''' Edits the encoder output settings held in the Style object, which must be assigned before the
''' form loads. Load copies Style into the controls, and EnableDisable greys out all three feed
''' groups unless the check box is ticked. OK writes every control back to Style and closes the
''' form, while Cancel leaves Style untouched. Errors in each handler are logged and swallowed.
''' </summary>
Public Class EncodersConnectionDetails

    Private _Style As Style

    Public Property Style() As Style
        Get
            Return _Style
        End Get
        Set(ByVal val As Style)
            _Style = val
        End Set
    End Property

    Private Sub EnableDisable()
        Try
            If chkMultipleEncoderOutput.Checked = True Then
                'Enable Feeds
                grpEncoder1.Enabled = True
                grpEncoder2.Enabled = True
                grpEncoder3.Enabled = True
            Else
                'Disable Feeds
                grpEncoder1.Enabled = False
                grpEncoder2.Enabled = False
                grpEncoder3.Enabled = False
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "EncodersConnectionDetails", "EnableDisable")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the feed groups in step with the check box whenever the user ticks or clears it.
    ''' </summary>
    Private Sub chkMultipleEncoderOutput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultipleEncoderOutput.CheckedChanged
        EnableDisable()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            Style.MultipleEncoderOutput = chkMultipleEncoderOutput.Checked

            Style.Encoder1IPAddress = txtEncoder1IPAddress.Text
            Style.Encoder1Port = txtEncoder1Port.Text

            Style.Encoder2IPAddress = txtEncoder2IPAddress.Text
            Style.Encoder2Port = txtEncoder2Port.Text
            Style.Encoder2UserName = txtUserName2.Text
            Style.Encoder2Password = txtPassword2.Text

            Style.Encoder3ComPort = cboEncoder3COMPort.Text

            ' Runs only if every assignment above succeeded; after an exception the dialog stays
            ' open.
            Close()

        Catch ex As Exception
            gLogger.WriteException(ex, "EncodersConnectionDetails", "btnOK_Click")
        End Try
    End Sub

    Private Sub EncodersConnectionDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Assigning the value already held raises no CheckedChanged event, so the call below
            ' is still needed to set the groups.
            chkMultipleEncoderOutput.Checked = Style.MultipleEncoderOutput

            EnableDisable()

            txtEncoder1IPAddress.Text = Style.Encoder1IPAddress
            txtEncoder1Port.Text = Style.Encoder1Port

            txtUserName2.Text = Style.Encoder2UserName
            txtPassword2.Text = Style.Encoder2Password
            txtEncoder2IPAddress.Text = Style.Encoder2IPAddress
            txtEncoder2Port.Text = Style.Encoder2Port

            ' The list is drop-down only, so this selects the matching item.
            cboEncoder3COMPort.Text = Style.Encoder3ComPort
        Catch ex As Exception
            gLogger.WriteException(ex, "EncodersConnectionDetails", "Load")
        End Try
    End Sub

    Private Sub lblClearComPort_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblClearComPort.LinkClicked
        Try
            ' Clearing the selection leaves Text empty, and OK then stores an empty COM port.
            cboEncoder3COMPort.SelectedItem = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "EncodersConnectionDetails", "lblClearComPort_LinkClicked")
        End Try
    End Sub

End Class
