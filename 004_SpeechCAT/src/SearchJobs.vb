''' <summary>
''' Searches every job of the current and/or history job folders, beyond the number the job list
''' loads, for a text in the title, note, case or client. Search closes the dialog with res "S"
''' and the jobs found in mJobs, newest first; Cancel closes it with res "C". When nothing is
''' found the dialog stays open and says so.
''' </summary>
Public Class SearchJobs

    ''' <summary>
    ''' "S" once a search found jobs, "C" otherwise; the job manager reads it after ShowDialog.
    ''' </summary>
    Public res As String = "C"
    ''' <summary>
    ''' The jobs the last search found.
    ''' </summary>
    Public mJobs As New List(Of Job)

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            lblResult.Text = ""
            If Search() Then
                res = "S"
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                lblResult.Text = "No jobs were found."
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SearchJobs", "btnSearch_Click")
            lblResult.Text = "There was a problem searching the jobs."
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills mJobs with the jobs of the checked folders whose chosen field holds the search text,
    ''' letter case ignored, and tells whether any was found. An empty search text finds nothing.
    ''' </summary>
    Private Function Search() As Boolean
        mJobs.Clear()
        Dim sText As String = txtSearch.Text.Trim.ToLower
        If sText.Length = 0 Then Return False
        Dim sField As String = CStr(optField.Value)
        Dim asFolders As New List(Of String)
        If chkCurrent.Checked Then asFolders.Add(gProduct.PathJob)
        If chkHistory.Checked Then asFolders.Add(gProduct.PathHistory)
        For Each sFolder As String In asFolders
            Dim asFiles() As String = Nothing
            ' A limit of 0 lists every job of the folder.
            If Sharp.FileUtils.GetFileList(sFolder, "job", asFiles, 0) Then
                For Each sFile As String In asFiles
                    Dim oJob As New Job(sFile)
                    If Matches(oJob, sField, sText) Then mJobs.Add(oJob)
                Next
            End If
        Next
        Return mJobs.Count > 0
    End Function

    ''' <summary>
    ''' sText is lower case; "All" (or no choice) looks in all four fields.
    ''' </summary>
    Private Shared Function Matches(ByVal oJob As Job, ByVal sField As String, ByVal sText As String) As Boolean
        Select Case sField
            Case "Title" : Return Holds(oJob.Title, sText)
            Case "Note" : Return Holds(oJob.Note, sText)
            Case "Case" : Return Holds(oJob.CaseTitle, sText)
            Case "Client" : Return Holds(oJob.Client, sText)
            Case Else
                Return Holds(oJob.Title, sText) OrElse Holds(oJob.Note, sText) OrElse _
                    Holds(oJob.CaseTitle, sText) OrElse Holds(oJob.Client, sText)
        End Select
    End Function

    Private Shared Function Holds(ByVal sValue As String, ByVal sText As String) As Boolean
        Return sValue IsNot Nothing AndAlso sValue.ToLower.Contains(sText)
    End Function

End Class
