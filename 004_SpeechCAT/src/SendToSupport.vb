Imports Infragistics.Win
''' <summary>
''' Collects the files of one job into a timestamped archive in the temp folder, shows progress in
''' the status bar, and opens that folder when the archive is finished.
''' </summary>
Public Class SendToSupport

    ''' <summary>
    ''' Zip gets the form's window handle so it can post its progress and completion messages to
    ''' this form, where WndProc picks them up.
    ''' </summary>
    Private WithEvents mZip As New Zip(Me.Handle())
    Private mJob As Job
    Private mStatus As StatusWrapper

    'Required for Windows Form Designer support
    Public Sub New(ByVal sFile As String)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mJob = New Job(sFile)
        lblTitle.Text = mJob.Title & ", " & mJob.Created.ToString()
        mStatus = New StatusWrapper(Status)
        mStatus.GoodMsg("Press send to zip and ftp this job to support (requires interent connection).", "Msg")
        ' The archive name has a timestamp to the second, so sends at least one second apart get
        ' different names in the same temp folder.
        mZip.File = gProduct.PathTemp() & "ForSupport-" & Format(Now(), "yyyy-MM-dd-HHmmss")
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Only Zip's own message codes are handled here; every message, those included, still goes
        ' on to the base WndProc.
        Select Case m.Msg
        Case Zip.WM_ADD_PROGRESS
            mZip.ProcessAddEvent(m)
        Case Zip.WM_SAVE_PROGRESS
            mZip.ProcessSaveEvent(m)
        Case Zip.WM_ZIP_DONE
            AfterZip()
        End Select
        MyBase.WndProc(m)
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            btnCancel.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            mStatus.GoodMsg("Compressing file...", "Msg")
            Status.Panels("Progress").Visible = True
            ' The temp folder is cleared before adding files, and the new archive is written into
            ' that same folder.
            Main.ClearTempDir(False)
            ' Clearing the list stops files from an earlier press being added again.
            mZip.Clear()
            With mJob
                mZip.AddFile(.File())
                mZip.AddFile(.TagFile())
                mZip.AddFile(.CaseFile())
                mZip.AddFile(.StyleFile())
                mZip.AddFile(.RichTextFile())
                mZip.AddFile(.StreamFile())
                mZip.AddFile(.ASWordListFile())
                mZip.AddFile(.VoiceDataFile())
                mZip.AddFile(.PresentFile())
                Dim i As Integer
                ' A job with no recordings or acquired files skips these loops.
                For i = 0 To .WaveFileCount - 1
                    mZip.AddFile(.WaveFile(i))
                Next
                For i = 0 To .AcquiredFileCount - 1
                    mZip.AddFile(.AcquiredFile(i))
                Next
            End With

            Dim bCancel As Boolean
            ' Only a False result from Build is handled here; on success the wait cursor stays
            ' until Zip reports it is done.
            If Not mZip.Build(bCancel) Then
                mStatus.ErrorMsg("Compression failed.")
                Me.Cursor = Cursors.Default
                btnCancel.Enabled = True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SendToSupport", "Send")
            mStatus.ErrorMsg("There was a problem creating or sending the data.")
            Me.Cursor = Cursors.Default
            btnCancel.Enabled = True
        End Try
    End Sub

    Private Sub AfterZip()
        Me.Cursor = Cursors.Default
        btnCancel.Enabled = True
        ' Opens the temp folder in the shell so the user can find the archive.
        Process.Start(gProduct.PathTemp)
    End Sub

    Private Sub mZip_Progress(ByVal sItemName As String, ByVal iPercent As Integer) Handles mZip.Progress
        mStatus.GoodMsg("Compressing File: " & sItemName, "Msg")
        ' Zip supplies the percent, which goes straight into the progress bar.
        Status.Panels("Progress").ProgressBarInfo.Value = iPercent
    End Sub

End Class
