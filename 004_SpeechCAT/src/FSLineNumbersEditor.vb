''' <summary>
''' Edits one line-numbering print section through the form. The constructor stores the section,
''' Load copies its values into the controls, and OK writes the control values back onto the stored
''' section before returning an OK result. Cancel writes nothing. Callers read the result through
''' FormatSectionLineNumbers. Checking Use Till End Of Document disables the last-page inputs.
''' </summary>
Public Class FSLineNumbersEditor
    Private mfs As FormatSectionLineNumbering
    Private mStatus As StatusWrapper

    Public Sub New(ByVal fs As FormatSectionLineNumbering)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        mfs = fs
        mStatus = New StatusWrapper(Me.Status)
    End Sub

    Private Sub FSLineNumbersEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With mfs
                txtTimeStampOffset.Text = .TimeStampOffset.ToString
                txtName.Text = .Name
                txtFirstPage.Text = .FirstPage.ToString
                txtLastPage.Text = .LastPage.ToString
                chkLastPageFromEnd.Checked = .CountLastPageFromEnd
                chkNumberTillEnd.Checked = .NumberTillEnd
                txtLeft.Text = .Left.ToString
                chkDoubleSpaceLineNumbers.Checked = .DoubleSpaceLineNumbers

                ' If the stored content matches none of the three cases, the form opens with no
                ' radio button checked.
                Select Case .LineNumberContent
                    Case PrintSet.LineNumberContent.LineNumbers
                        rdoLineNumbers.Checked = True
                    Case PrintSet.LineNumberContent.TimeStamps
                        rdoTimeStamps.Checked = True
                    Case PrintSet.LineNumberContent.Both
                        rdoBoth.Checked = True
                End Select

            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "FSLineNumbersEditor", "Load")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Fields are assigned one at a time. If an assignment throws, the fields before it
            ' keep their new values, DialogResult is never set, and the dialog stays open.
            With mfs
                .TimeStampOffset = SafeCInt(txtTimeStampOffset.Text, False)
                .Name = txtName.Text
                .FirstPage = SafeCInt(txtFirstPage.Text, False)
                .LastPage = SafeCInt(txtLastPage.Text, False)
                .CountLastPageFromEnd = chkLastPageFromEnd.Checked
                .NumberTillEnd = chkNumberTillEnd.Checked
                .Left = SafeCDouble(txtLeft.Text, False)
                .DoubleSpaceLineNumbers = chkDoubleSpaceLineNumbers.Checked

                ' If no radio button is checked, LineNumberContent keeps its earlier value.
                If rdoLineNumbers.Checked Then
                    .LineNumberContent = PrintSet.LineNumberContent.LineNumbers
                ElseIf rdoTimeStamps.Checked Then
                    .LineNumberContent = PrintSet.LineNumberContent.TimeStamps
                ElseIf rdoBoth.Checked Then
                    .LineNumberContent = PrintSet.LineNumberContent.Both
                End If

            End With
            ' This line runs only after every field is written. On a modal dialog, setting
            ' DialogResult also closes the form.
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            gLogger.WriteException(ex, "FSLineNumbersEditor", "btnOK")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Callers read the edited section here after the dialog returns.
    ''' </summary>
    Public ReadOnly Property FormatSectionLineNumbers() As FormatSectionLineNumbering
        Get
            Return mfs
        End Get
    End Property

    ''' <summary>
    ''' Load also raises this handler when it checks the box, so a loaded section with NumberTillEnd
    ''' set opens with the last-page inputs disabled.
    ''' </summary>
    Private Sub chkNumberTillEnd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNumberTillEnd.CheckedChanged
        Try
            txtLastPage.Enabled = Not chkNumberTillEnd.Checked
            ' The from-end option applies only to an explicit last page, so it follows that box's
            ' enabled state.
            chkLastPageFromEnd.Enabled = txtLastPage.Enabled
        Catch ex As Exception
            gLogger.WriteException(ex, "FSLineNumbersEditor", "CheckedChanged")
        End Try
    End Sub

End Class
