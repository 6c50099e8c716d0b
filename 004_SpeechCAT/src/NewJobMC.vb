Public Class NewJobMC

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One job backs the dialog; every button works on it and File exposes its path.
    ''' </summary>
    Private mJob As New Job(False)

    Public ReadOnly Property File() As String
        Get
            Return mJob.File
        End Get
    End Property

    ''' <summary>
    ''' The button's DialogResult is OK, so the form closes after Apply copies the text.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Apply()
    End Sub

    Private Sub Apply()
        ' apply changes.
        mJob.Title = txtTitle.Text
        mJob.Note = txtNote.Text

    End Sub

    ''' <summary>
    ''' Cancel closes the dialog, and the job's file is deleted.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' delete temporary job file.

        SafeDelete(mJob.File)
    End Sub

    Private Sub btnAcquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcquire.Click
        ' start acquisition.
        Apply()
        ' Apply runs first so the job has the current title and note during acquisition.
        AcquireFiles(Me, mJob)
    End Sub

    ''' <summary>
    ''' This button's DialogResult is Yes, so the dialog closes with Yes, not OK, once Apply has
    ''' run.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' open media controller that holds empty convenience files.
        Apply()
    End Sub 'btnOpen_Click

End Class
