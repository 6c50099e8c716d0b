''' <summary>
''' Edits the FormatSectionImages object given to the constructor in place: Load copies its values
''' into the controls, and OK copies them back.
''' </summary>
Public Class FSImagesEditor
    Inherits System.Windows.Forms.Form

    Private mfs As FormatSectionImages
    Private mStatus As StatusWrapper

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal fs As FormatSectionImages)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mfs = fs
        ' Wraps the designer's status bar, so InitializeComponent must run first or Status would
        ' still be Nothing.
        mStatus = New StatusWrapper(Status)

    End Sub

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Setting chkNumberTillEnd.Checked here raises CheckedChanged only if the value changes. So a
    ''' section with NumberTillEnd True disables the last-page controls, while False leaves them in
    ''' their enabled designer state.
    ''' </summary>
    Private Sub FSImagesEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With Me.mfs
                Me.txtName.Text = .Name
                Me.txtFirstPage.Text = .FirstPage.ToString
                Me.txtLastPage.Text = .LastPage.ToString
                Me.chkLastPageFromEnd.Checked = .CountLastPageFromEnd
                Me.chkNumberTillEnd.Checked = .NumberTillEnd
                Me.txtTop.Text = .Top.ToString
                Me.txtLeft.Text = .Left.ToString
                Me.txtImagePath.Text = .ImagePath
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "FSImagesEditor", "Load")
        End Try
    End Sub

    ''' <summary>
    ''' The position is read first, so text that is no number leaves the section unchanged.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim newTop As Double = Convert.ToDouble(Me.txtTop.Text)
            Dim newLeft As Double = Convert.ToDouble(Me.txtLeft.Text)
            With Me.mfs
                .Name = Me.txtName.Text
                .FirstPage = Utils.SafeCInt(Me.txtFirstPage.Text, False)
                .LastPage = Utils.SafeCInt(Me.txtLastPage.Text, False)
                .CountLastPageFromEnd = Me.chkLastPageFromEnd.Checked
                .NumberTillEnd = Me.chkNumberTillEnd.Checked
                .Top = newTop
                .Left = newLeft
                .ImagePath = Me.txtImagePath.Text
            End With
            ' This is how a caller using ShowDialog learns the section was updated; Cancel leaves
            ' it untouched.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "FSImagesEditor", "btnOK")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "FSImagesEditor", "btnCancel")
        End Try
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Returns the same instance passed to the constructor, so it holds the edits once OK succeeds.
    ''' </summary>
    Public ReadOnly Property FormatSectionImages() As FormatSectionImages
        Get
            Return Me.mfs
        End Get
    End Property

    Private Sub chkNumberTillEnd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNumberTillEnd.CheckedChanged
        Try
            ' When the section runs to the end of the document, a last page and its counting
            ' direction have no meaning, so both controls are disabled together.
            Me.txtLastPage.Enabled = Not Me.chkNumberTillEnd.Checked
            Me.chkLastPageFromEnd.Enabled = Me.txtLastPage.Enabled
        Catch ex As Exception
            gLogger.WriteException(ex, "FSImagesEditor", "CheckedChanged")
        End Try
    End Sub

#End Region

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim path As String = Nothing
            ' The text box changes only when BrowseForImage returns True; otherwise the previous
            ' path stays.
            If Utils.BrowseForImage(Me, "C:\", path) Then
                Me.txtImagePath.Text = path
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "FSImagesEditor", "btnBrowse_Click")
        End Try
    End Sub
End Class
