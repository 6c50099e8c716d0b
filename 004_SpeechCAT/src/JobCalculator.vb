Imports TXTextControl

Public Class JobCalculator

    ''' <summary>
    ''' Jobs supplied by the caller; startProcess writes each Pages value back into these same
    ''' objects.
    ''' </summary>
    Private jList As List(Of Job)

    Public Sub New(ByVal mjobs As List(Of Job))
        Me.InitializeComponent()
        jList = mjobs
        ' One bar step per job, so the bar is full once every job has been visited.
        ProgressBar1.Maximum = jList.Count
    End Sub

    Private Sub startProcess()
        Try
            ' One Transcript, tied to txtWords, is reused for every job at 57 lines per page.
            Dim ltrans As New Transcript(txtWords, Nothing)
            ltrans.LinesPerPage = 57
            For Each j As Job In jList
                ' A job without a file gets 0 pages instead of a load attempt.
                If j.RichTextFile = "" Then
                    j.RichTextFile = "" : j.Pages = 0
                Else
                    ltrans.LoadFile(j.RichTextFile)
                    j.Pages = ltrans.TotalPages
                    ltrans.mtxt.Clear()
                End If
                ProgressBar1.Increment(1)
            Next
        Catch ex As Exception
            ' Any failure ends the whole loop, so later jobs keep their old Pages.
            gLogger.WriteException(ex, "JobCalculator", "startProcess")
        End Try


    End Sub


    Private Sub Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start.Click
        Start.Enabled = False
        startProcess()
        Me.Close()
    End Sub

   
End Class
