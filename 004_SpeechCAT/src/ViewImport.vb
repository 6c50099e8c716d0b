Imports System.ComponentModel
''' <summary>
''' Previews a list of job files one at a time and returns Yes once the user steps past the last
''' one. The constructor stores the paths and wraps the rich text box and status bar. Load creates
''' the size saver and shows the first job. Each Yes click advances the shared index and either
''' redraws through ViewFile or closes, while No and Cancel close through the results set on their
''' buttons.
''' </summary>
Public Class ViewImport

#Region "Member Variables"
    Private mMsRTF As MsRTF
    Private mStatus As StatusWrapper
    Private msJobFiles() As String
    Private miIndex As Integer
    Private mSizeSaver As FormSizeSaver
#End Region

#Region "Constructor"
    Public Sub New(ByVal sJobFiles() As String)
        MyBase.New()
        InitializeComponent()
        mMsRTF = New MsRTF(txtWords)
        mStatus = New StatusWrapper(Status)
        msJobFiles = sJobFiles
        miIndex = 0
        ' An upper bound above zero means two or more files, so the caption becomes plural.
        If msJobFiles.GetUpperBound(0) > 0 Then
            Me.Text = "Do You Want To Import These Jobs?"
        End If
    End Sub
#End Region

    Private Sub ViewFile()
        ' On the last job the button confirms the set; earlier it reads Next, so with three files
        ' indexes 0 and 1 show Next and index 2 shows Yes.
        If miIndex = msJobFiles.GetUpperBound(0) Then
            btnYes.Text = "Yes"
            mStatus.GoodMsg("Do you want to proceed with the import for this job set?", "Msg")
        Else
            btnYes.Text = "Next"
            mStatus.GoodMsg("Select 'Next' to view the next job in this set, 'No' to skip this Job Set, or 'Cancel' to stop importing.", "Msg")
        End If
        Dim Job As Job = New Job(msJobFiles(miIndex))
        Dim DisplaySet As DisplaySet = New DisplaySet(UseTempPath(Job.DisplaySetFile))
        lblTitle.Text = Job.Title
        lblDate.Text = Job.Created
        ' Counts from one, so index 1 of three files shows "Job 2 Of 3".
        Status.Panels.Item("Job").Text = "Job " + (miIndex + 1).ToString + " Of " + msJobFiles.Length.ToString
        ' A named but missing file is an error, an empty name means no dictation, and only an
        ' existing file is loaded and styled.
        If Job.RichTextFile.Length > 0 AndAlso System.IO.File.Exists(UseTempPath(Job.RichTextFile)) = False Then
            lblNoRTF.Visible = False
            mStatus.ErrorMsg("Rich Text File not found: " + UseTempPath(Job.RichTextFile))
            mMsRTF.ClearAll()
        ElseIf Job.RichTextFile.Length = 0 Then
            lblNoRTF.Visible = True
            mMsRTF.ClearAll()
        Else
            lblNoRTF.Visible = False
            mMsRTF.LoadFile(UseTempPath(Job.RichTextFile))
            DisplaySet.SetSizeAndFontFromDisplaySet(DisplaySet, mMsRTF)
            DisplaySet.SetColorsFromDisplaySet(DisplaySet, mMsRTF, False)
        End If
    End Sub

    Private Sub ViewImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mSizeSaver = New FormSizeSaver(Me, Nothing, 1)
            ViewFile()
        Catch ex As Exception
            gLogger.WriteException(ex, "ViewImport", "Load")
            mStatus.ErrorMsg("There was a problem loading the window.")
        End Try
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        Try
            miIndex += 1
            ' btnYes has no DialogResult of its own, so it is set here when the index passes the
            ' last file.
            If miIndex >= msJobFiles.Length Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Yes
                Me.Close()
            Else
                ViewFile()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ViewImport", "Yes")
            mStatus.ErrorMsg("There was a problem processing that command.")
        End Try
    End Sub

    Private Sub ViewImport_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            mSizeSaver.Save()
        Catch ex As Exception
            gLogger.WriteException(ex, "ViewImport", "Closing")
            mStatus.ErrorMsg("There was a problem closing the window.")
        End Try
    End Sub

End Class
