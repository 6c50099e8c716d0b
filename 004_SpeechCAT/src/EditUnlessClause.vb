''' <summary>
''' Modal dialog for editing an unless clause; both buttons close it through their DialogResult, so
''' callers read UnlessClause back only when the result is OK.
''' </summary>
Public Class EditUnlessClause
    Private mStatus As StatusWrapper
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mStatus = New StatusWrapper(Status)
    End Sub

    ''' <summary>
    ''' Reads and writes the multiline text box directly, so the value is exactly what the user
    ''' typed, including any | separators.
    ''' </summary>
    Public Property UnlessClause() As String
        Get
            Return txtUnless.Text
        End Get
        Set(ByVal Value As String)
            txtUnless.Text = Value
        End Set
    End Property

    Private Sub EditUnlessClause_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the separator hint in the designer's single spring-sized status panel, keyed
        ' "Msg".
        mStatus.GoodMsg("Multiple Unless cases should be separated with the | key.", "Msg")

    End Sub
End Class
