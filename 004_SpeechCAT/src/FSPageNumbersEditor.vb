Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Edits one FormatSectionPageNumbering in place: the constructor keeps the caller's object, Load
''' copies its fields into the controls, and OK writes them back and sets DialogResult to OK. The
''' caller sees the changes through its own reference or through FormatSectionPageNumbers. Errors in
''' Load or OK are logged and swallowed.
''' </summary>
Public Class FSPageNumbersEditor

#Region "Constructors"
    Sub New(ByVal fs As FormatSectionPageNumbering)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mfs = fs
        ' Wraps the designer's status bar, so InitializeComponent must run first.
        mStatus = New StatusWrapper(Status)
    End Sub
#End Region

#Region "Private member variables"
    Dim mStatus As StatusWrapper
    Dim mfs As FormatSectionPageNumbering
#End Region

#Region "Form events"
    Private Sub FSPageNumbersEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            With mfs

                txtName.Text = .Name
                txtFirstPage.Text = .FirstPage.ToString
                txtLastPage.Text = .LastPage.ToString
                chkLastPageFromEnd.Checked = .CountLastPageFromEnd
                chkNumberTillEnd.Checked = .NumberTillEnd
                txtLeft.Text = .Left.ToString
                txtTop.Text = .Top.ToString
                ' The enum value is used directly as the combo index, so the item order (Regular,
                ' Lowercase Romans, Uppercase Romans) must match the NumberType order; OK casts
                ' the index back the same way.
                cboNumbers.SelectedIndex = .Numbers
                txtPageNumberFormat.Text = .PageNumberFormat
                txtStartNumber.Text = .StartNumber
                txtFontSize.Text = .FontSize
                cboFont.Value = .FontName

            End With

            ' "Msg" is the key of the status panel set up in the designer.
            mStatus.GoodMsg("Optionally, you may use {Page} and {Total} in the Format field.", "Msg")

        Catch ex As System.Exception
            gLogger.WriteException(ex, "FSPageNumbersEditor", "Load")
        End Try

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            ' CInt and Convert.ToInt32 throw on text such as "abc", so these are read first: the
            ' exception is caught and logged before any field changes, DialogResult is not set,
            ' and the dialog stays open with the section unchanged.
            Dim newStartNumber As Integer = CInt(txtStartNumber.Text)
            Dim newFontSize As Integer = Convert.ToInt32(txtFontSize.Text)
            With mfs
                .Name = txtName.Text
                .FirstPage = Utils.SafeCInt(txtFirstPage.Text, False)
                .LastPage = Utils.SafeCInt(txtLastPage.Text, False)
                .CountLastPageFromEnd = chkLastPageFromEnd.Checked
                .NumberTillEnd = chkNumberTillEnd.Checked
                .Left = Utils.SafeCDouble(txtLeft.Text, False)
                .Top = Utils.SafeCDouble(txtTop.Text, False)
                .Numbers = CType(cboNumbers.SelectedIndex, FormatSectionPageNumbering.NumberType)
                .PageNumberFormat = txtPageNumberFormat.Text
                .StartNumber = newStartNumber
                .FontName = CStr(cboFont.Value)
                .FontSize = newFontSize
            End With

            ' When the form is shown modally, setting DialogResult also closes it.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As System.Exception
            gLogger.WriteException(ex, "FSPageNumbersEditor", "btnOK")
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Public properties"
    Public ReadOnly Property FormatSectionPageNumbers() As FormatSectionPageNumbering
        Get
            Return mfs
        End Get
    End Property
#End Region

    Private Sub chkNumberTillEnd_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkNumberTillEnd.CheckedChanged

        Try
            ' Checking "till end" disables both last-page controls. Load's assignment to Checked
            ' raises this handler, so the initial enabled state follows the section.
            txtLastPage.Enabled = Not chkNumberTillEnd.Checked
            chkLastPageFromEnd.Enabled = txtLastPage.Enabled
        Catch ex As Exception
            gLogger.WriteException(ex, "FSPageNumbersEditor", "CheckedChanged")
        End Try

    End Sub

    Private Sub cboNumbers_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboNumbers.ValueChanged

    End Sub
End Class
