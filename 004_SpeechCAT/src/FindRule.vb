''' <summary>
''' Find dialog that raises FindText with the text, match-case flag and direction when Find Next is
''' clicked. It also keeps a history of search terms, most recent first. The history is read from
''' gOptions.QCFindChoice on load and written back when the form closes. The combo box is bound
''' directly to the history array.
''' </summary>
Public Class FindRule
    ''' <summary>
    ''' Twenty slots, indices 0 to 19, with index 0 the most recent term.
    ''' </summary>
    Dim msChoices(19) As String
    Event FindText(ByVal sText As String, ByVal fMatchCase As Boolean, ByVal fSearchUp As Boolean)

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        Try
            ' The search is raised before the history changes, and Up is chosen only when the
            ' option value equals "Up".
            RaiseEvent FindText(cboFind.Text, chkMatchCase.Checked, (optDirection.Value = "Up"))
            AddChoice(cboFind.Text)
        Catch ex As Exception
            gLogger.WriteException(ex, "btnFindNext", "btnFindNext_Click")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub FindSimple_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PopulateChoices()
        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "FindSimple_Load")
        End Try
    End Sub

    Private Sub PopulateChoices()
        Try
            Dim i As Integer
            For i = 0 To msChoices.GetUpperBound(0)
                msChoices(i) = gOptions.QCFindChoice(i)
            Next
            cboFind.DataSource = msChoices
        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "PopulateChoices")
        End Try
    End Sub

    Private Sub cboFind_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFind.GotFocus
        Try
            cboFind.SelectAll()
        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "cboFind_GotFocus")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every close, including Cancel, so the history is always written back.
    ''' </summary>
    Private Sub FindSimple_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SaveChoices()
    End Sub

    Private Sub SaveChoices()
        Try
            Dim i As Integer
            For i = 0 To msChoices.GetUpperBound(0)
                gOptions.QCFindChoice(i) = msChoices(i)
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "SaveChoices")
        End Try
    End Sub

    Private Sub AddChoice(ByVal sChoice As String)
        Try
            ' Searching the current top term again leaves the order unchanged.
            If msChoices(0) = sChoice Then Exit Sub

            Dim i As Integer
            ' Defaults to the last index, so a term not found lower in the list pushes the oldest
            ' entry out.
            Dim iFound As Integer = msChoices.GetUpperBound(0)
            For i = 1 To msChoices.GetUpperBound(0)
                If msChoices(i) = sChoice Then
                    iFound = i
                    Exit For
                End If
            Next

            ' For a term found at index 3, entries 0 to 2 move to 1 to 3, overwriting the old
            ' copy, and the term then goes to 0. For a new term, entries 0 to 18 move down and
            ' entry 19 is lost.
            For i = iFound - 1 To 0 Step -1
                msChoices(i + 1) = msChoices(i)
            Next

            msChoices(0) = sChoice

            ' Refresh the list
            cboFind.DataSource = Nothing
            ' The same array is already bound, so clearing the source first makes this assignment
            ' a change and the list reloads the reordered entries.
            cboFind.DataSource = msChoices
        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "AddChoice")
        End Try
    End Sub

    ''' <summary>
    ''' These properties read the controls live, so a caller can query the last search after
    ''' handling FindText.
    ''' </summary>
    ReadOnly Property LastFindText() As String
        Get
            Return cboFind.Text
        End Get
    End Property

    ReadOnly Property SearchUp() As Boolean
        Get
            Return (optDirection.Value = "Up")
        End Get
    End Property

    ReadONly Property MatchCase() As Boolean
        Get
            Return chkMatchCase.Checked
        End Get
    End Property
End Class
