''' <summary>
''' Edits a FormatSectionBorders in place: Load copies its values into the controls, and only the OK
''' handler writes them back.
''' </summary>
Public Class FSBordersEditor

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The section passed here is what Load reads and OK updates, so it must be set before the form
    ''' is shown.
    ''' </summary>
    Public Sub New(ByVal fs As FormatSectionBorders)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mfs = fs
        mStatus = New StatusWrapper(Status)

    End Sub

#End Region

#Region " Private Declarations "

    Private mStatus As StatusWrapper
    Private mfs As FormatSectionBorders

#End Region

#Region " Form Level Methods "

    Private Sub FSBordersEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            With mfs
                txtName.Text = .Name
                txtFirstPage.Text = .FirstPage.ToString()
                txtLastPage.Text = .LastPage.ToString()
                chkCountLastFromEnd.Checked = .CountLastPageFromEnd
                chkNumberTillEnd.Checked = .NumberTillEnd

                ' The combo index is the BorderStyle value cast to Integer, so the enum order must
                ' match the item order None, Single Line, Double Line; a style of 1 selects
                ' "Single Line".
                cboTop.SelectedIndex = CInt(.StyleTop)
                cboBottom.SelectedIndex = CInt(.StyleBottom)
                cboLeft.SelectedIndex = CInt(.StyleLeft)
                cboRight.SelectedIndex = CInt(.StyleRight)

                txtTop.Text = .Top.ToString()
                txtLeft.Text = .Left.ToString()
                txtHeight.Text = .Height.ToString()
                txtWidth.Text = .Width.ToString()

            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "FSTextBlocksEditor", "Load")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing is written back here, so the section keeps its values.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            Dim newHeight As Double = CDbl(txtHeight.Text)
            Dim newWidth As Double = CDbl(txtWidth.Text)
            With mfs
                .Name = txtName.Text
                .FirstPage = SafeCInt(txtFirstPage.Text, False)
                .LastPage = SafeCInt(txtLastPage.Text, False)
                .CountLastPageFromEnd = chkCountLastFromEnd.Checked
                .NumberTillEnd = chkNumberTillEnd.Checked
                ' This is the reverse of the cast in Load: the selected item's position becomes
                ' the BorderStyle value.
                .StyleTop = CType(cboTop.SelectedIndex, FormatSection.BorderStyle)
                .StyleBottom = CType(cboBottom.SelectedIndex, FormatSection.BorderStyle)
                .StyleLeft = CType(cboLeft.SelectedIndex, FormatSection.BorderStyle)
                .StyleRight = CType(cboRight.SelectedIndex, FormatSection.BorderStyle)

                .Top = SafeCDouble(txtTop.Text, False)
                .Left = SafeCDouble(txtLeft.Text, False)
                .Height = newHeight
                .Width = newWidth
            End With
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "FSBordersEditor", "btnOK_Click")
        End Try
    End Sub

#End Region

#Region " Public properites and methods "

    ''' <summary>
    ''' Returns the same object given to the constructor, which holds the edits once OK succeeds.
    ''' </summary>
    Public ReadOnly Property FormatSectionBorders() As FormatSectionBorders
        Get
            Return mfs
        End Get
    End Property

#End Region

    Private Sub chkNumberTillEnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNumberTillEnd.CheckedChanged
        Try
            ' Setting Checked in Load runs this handler when the value changes, so the starting
            ' enabled state follows the loaded section; disabled fields are still written on OK.
            txtLastPage.Enabled = Not chkNumberTillEnd.Checked
            chkCountLastFromEnd.Enabled = txtLastPage.Enabled
        Catch ex As Exception
            gLogger.WriteException(ex, "FSBordersEditor", "CheckedChanged")
        End Try
    End Sub

End Class
