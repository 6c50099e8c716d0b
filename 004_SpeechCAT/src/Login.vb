Public Class Login

    ''' <summary>
    ''' Configuration names copied from SoundSetupPersist and bound to cboRoom; stays Nothing unless
    ''' Load runs with UseConfigurationList on.
    ''' </summary>
    Private msConfigurations() As String = Nothing

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = gRegistration.ProductName & " Login"
            Me.txtJudge.Text = gOptions.Judge
            Me.txtUser.Text = gOptions.User
            Me.txtRoom.Text = gOptions.Room
            Me.txtDivision.Text = gOptions.Division
            'Load configuration list box and hide room text box
            If gOptions.UseConfigurationList Then
                ' cboRoom sits at the same location as txtRoom, so one is hidden and the other
                ' brought to the front to show a single room field.
                Me.txtRoom.Visible = False
                Me.cboRoom.Visible = True
                Me.cboRoom.BringToFront()
                Dim oSoundSetup As New SoundSetupPersist

                ' With a count of zero this makes an empty array, the loop is skipped and no item
                ' gets selected.
                ReDim msConfigurations(oSoundSetup.ConfigurationCount - 1)

                For ii As Integer = 0 To oSoundSetup.ConfigurationCount - 1
                    msConfigurations(ii) = oSoundSetup(ii)
                Next

                oSoundSetup = Nothing
                Me.cboRoom.DataSource = msConfigurations
                If cboRoom.Items.Count > 0 Then
                    Dim bFound As Boolean = False
                    For i As Integer = 0 To cboRoom.Items.Count - 1
                        ' Exact, case-sensitive match against the saved room; if none matches, the
                        ' item at index 0 is selected instead.
                        If cboRoom.Items(i).DisplayText = gOptions.Room Then
                            cboRoom.SelectedIndex = i
                            bFound = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then
                        cboRoom.SelectedIndex = 0
                    End If
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Login", "Login_Load")
        End Try
    End Sub

    ''' <summary>
    ''' btnOK's DialogResult is OK, so the dialog closes after this runs; Cancel leaves gOptions
    ''' untouched.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            gOptions.Judge = FilterBadCharacters(Me.txtJudge.Text)
            gOptions.User = FilterBadCharacters(Me.txtUser.Text)
            If gOptions.UseConfigurationList Then
                ' The combo uses DropDown style, so its Text can be a typed room that is not in
                ' the list.
                gOptions.Room = FilterBadCharacters(Me.cboRoom.Text)
            Else
                gOptions.Room = FilterBadCharacters(Me.txtRoom.Text)
            End If
            gOptions.Division = FilterBadCharacters(Me.txtDivision.Text)
        Catch ex As Exception
            gLogger.WriteException(ex, "Login", "btnOK_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Removes every slash, backslash and dot, so "4.B/2" becomes "4B2". On Nothing, Replace
    ''' throws, the error is logged and Nothing is returned.
    ''' </summary>
    Private Function FilterBadCharacters(ByVal sText As String) As String
        Try
            sText = sText.Replace("/", "").Replace("\", "").Replace(".", "")
        Catch ex As Exception
            gLogger.WriteException(ex, "Login", "FilterBadCharactes")
        End Try
        Return sText
    End Function
End Class
