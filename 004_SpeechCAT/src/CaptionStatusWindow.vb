Public Class CaptionStatusWindow
    Dim mSizeSaver As FormSizeSaver
    Dim msViewer As String = ""
    Dim miBaudRate As Integer = -1
    Dim miBaudRateLastTry As Integer = -1

    Public Property Viewer() As String
        Get
            Return msViewer
        End Get
        Set(ByVal Value As String)
            msViewer = Value
            If msViewer = "" Then
                lblViewer.ForeColor = Color.Red
                lblViewer.Text = "Viewer Not Set."
            ElseIf msViewer = "Caption Encoder" Then
                lblViewer.ForeColor = Color.Green
                lblViewer.Text = "Caption Encoder, Using Line 21."
            ElseIf msViewer = "Captioning Feed" Then
                lblViewer.ForeColor = Color.Yellow
                lblViewer.Text = "Caption Feed, Not Using Line 21."
            Else
                lblViewer.ForeColor = Color.Red
                lblViewer.Text = msViewer & ", Not Using Line 21."
            End If
        End Set
    End Property

    Public Property BaudRate() As Integer
        Get
            Return miBaudRate
        End Get
        Set(ByVal Value As Integer)
            ' Only the field is stored; lblStatus does not change until Connected is set again, so
            ' set BaudRate before setting Connected to True.
            miBaudRate = Value
        End Set
    End Property

    Public Sub SetMultipleEncoderConnection()
        Try
            lblConnectionType.ForeColor = System.Drawing.Color.Black
            lblPhoneNumber.Text = "N / A"
            lblConnectionType.Text = "Multiple Encoder(s)"
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionStatusWindow", "SetMultipleEncoderConnection")
        End Try
    End Sub

    Public Sub SetSerialConnection(iComPort As Integer, iBaud As Integer, sParity As String, iDataBit As Integer, iStopBit As Integer, iHandshaking As Integer)
        Try
            ' Remembers the baud rate that was requested, so that Connected can later compare it
            ' with the rate in BaudRate and flag a mismatch.
            miBaudRateLastTry = iBaud
            lblConnectionType.ForeColor = System.Drawing.Color.Black

            ' Direct serial and modem are told apart only by the phone label. "None." is the text
            ' PhoneNumber writes for an empty number, so PhoneNumber must be set before this call.
            ' After an internet, file or multiple-encoder setup the label reads "N / A", and this
            ' branch then reports Modem.
            If lblPhoneNumber.Text = "None." Then
                lblConnectionType.Text = "Direct Serial"
            Else
                lblConnectionType.Text = "Modem"
            End If

            ' For example, port 3, baud 9600, parity "None", 8 data bits and 1 stop bit give
            ' "Direct Serial, Com Port: 3, Baud: 9600, Parity: None, Data Bit: 8, Stop Bit: 1".
            lblConnectionType.Text &= ", Com Port: " & iComPort.ToString & _
                ", Baud: " & iBaud.ToString & _
                ", Parity: " & sParity & _
                ", Data Bit: " & iDataBit.ToString & _
                ", Stop Bit: " & iStopBit.ToString
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionStatusWindow", "SetSerialConnection")
        End Try
    End Sub

    Public Sub SetInternetConnection(sReceiversIP As String, sReceiversPort As String)
        Try
            lblConnectionType.ForeColor = System.Drawing.Color.Black
            lblConnectionType.Text = "Internet, Receiver's IP: " & sReceiversIP & ", Receiver's Port: " & sReceiversPort
            lblPhoneNumber.Text = "N / A"
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionStatusWindow", "SetInternetConnection")
        End Try
    End Sub

    Public Sub SetFileConnection(sFile As String)
        Try
            lblConnectionType.ForeColor = System.Drawing.Color.Black
            lblConnectionType.Text = "File: " & sFile
            lblPhoneNumber.Text = "N / A"
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionStatusWindow", "SetFileConnection")
    End Try
    End Sub

    Public Sub SetWrongConnection()
        Try
      lblConnectionType.ForeColor = System.Drawing.Color.Red
      lblConnectionType.Text = "Your Connection Type Is Incorrect."
    Catch ex As Exception
      gLogger.WriteException(ex, "CaptionStatusWindow", "SetFileConnection")
    End Try
    End Sub

  WriteOnly Property CaptioningOutput() As Boolean
    Set(ByVal Value As Boolean)
      ' The output-off picture is shown when output is False and hidden when it is True.
      Me.picOutputOff.Visible = Not Value
    End Set
  End Property

  WriteOnly Property PhoneNumber() As String
    Set(ByVal Value As String)
      ' An empty or Nothing value shows "None.", the same text that SetSerialConnection tests to
      ' choose Direct Serial.
      If Value <> "" Then
        lblPhoneNumber.Text = Value
      Else
        lblPhoneNumber.Text = "None."
      End If
    End Set
  End Property

  WriteOnly Property Description() As String
    Set(ByVal Value As String)
      If Value <> "" Then
        lblDescription.Text = Value
      Else
        lblDescription.Text = "None."
      End If
    End Set
  End Property

  ''' <summary>
  ''' Extra text that is appended after "Connected: " only when no baud rate is known. Setting
  ''' Connected to False clears it.
  ''' </summary>
  Property Details As String = String.Empty

  WriteOnly Property Connected() As Boolean
        Set(ByVal Value As Boolean)
            Try
                If Value = True Then
                    ' A known baud rate takes priority over Details. For example, with BaudRate
                    ' 9600 and a last try of 9600 the status is green "Connected (Baud Rate:
                    ' 9600)."; with BaudRate 4800 it is yellow "Connected (Unexpected Baud Rate:
                    ' 4800)."
                    If miBaudRate > -1 Then
                        If miBaudRate = miBaudRateLastTry Then
                            lblStatus.ForeColor = Color.Green
                            lblStatus.Text = "Connected (Baud Rate: " & miBaudRate.ToString & ")."
                        Else
                            lblStatus.ForeColor = Color.Yellow
                            lblStatus.Text = "Connected (Unexpected Baud Rate: " & miBaudRate.ToString & ")."
                        End If
                    Else
                        lblStatus.ForeColor = Color.Green
                        'When details are set, they are appended to the status text.
                        If String.IsNullOrWhiteSpace(Details) Then
                            lblStatus.Text = "Connected."
                        Else
                            lblStatus.Text = "Connected: " & Details
                        End If
                    End If
                Else
                    'The details must be cleared.
                    Details = String.Empty
                    ' The rate is reset so that the next connection does not show a stale baud
                    ' rate unless BaudRate is set again. miBaudRateLastTry is kept.
                    miBaudRate = -1
                    lblStatus.ForeColor = Color.Red
                    lblStatus.Text = "Not Connected."
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "CaptionStatusWindow", "Connected")
            End Try
        End Set
    End Property

    Public Sub ShowDirectConnection()
        Try
            lblStatus.ForeColor = Color.DarkGoldenrod
            lblStatus.Text = "Direct Connection."
            ' Uses the same reset as a disconnect, so a later Connected True without a new
            ' BaudRate shows the generic text.
            miBaudRate = -1
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionStatusWindow", "ShowDirectConnection")
        End Try
    End Sub

    Private Sub CaptionStatusWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' If Load failed, mSizeSaver is Nothing and this call throws. The exception is caught
            ' here and logged.
            mSizeSaver.Save()
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionStatusWindow", "FormClosing")
        End Try
    End Sub

    Private Sub CaptionStatusWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mSizeSaver = New FormSizeSaver(Me, Nothing, 1)
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionStatusWindow", "Load")
        End Try
    End Sub
End Class
