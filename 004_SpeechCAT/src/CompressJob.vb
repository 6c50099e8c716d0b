Imports System.ComponentModel
Imports System.Threading

Public Class CompressJob
    ''' <summary>
    ''' The job whose wave tracks are converted. Its indexer gives each track's file path, and it is
    ''' rewritten to the new MP3 paths only when the worker finishes without cancel or error.
    ''' </summary>
    Private mJob As Job
    Private mStatus As StatusWrapper
    Private mEncoder As Object
    Private mfResult As Boolean
    ''' <summary>
    ''' Filled in btnCompress_Click. msInputFile, msOutputFile and msDescription are parallel arrays
    ''' indexed like the job's tracks, and they are read by the worker thread and by the progress
    ''' handler.
    ''' </summary>
    Private msInputFile() As String
    Private msOutputFile() As String
    Private msDescription() As String
    ''' <summary>
    ''' Created with the form, but its handlers are attached in CompressJob_Load, which runs before
    ''' the Compress button can be clicked.
    ''' </summary>
    Private mBw As New System.ComponentModel.BackgroundWorker

    Public Sub New(ByVal sFile As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mJob = New Job(sFile)
        mStatus = New StatusWrapper(Status)
    End Sub

    Private Sub btnCompress_Click(sender As System.Object, e As System.EventArgs) Handles btnCompress.Click
        Try
            Dim asFiles() As String
            Dim lsExt As String

            If mJob.WaveFileCount = 0 Then
                mStatus.ErrorMsg("There are no recorded wave files to compress.")
                Return
            End If

            ' check to make sure all the files in the job are wave files
            Dim lfMp3 = True
            ' A single non-wave track rejects the whole job, so nothing is converted or deleted
            ' for a mixed job.
            For i = 0 To mJob.WaveFileCount - 1
                If Not File.IsWavFile(mJob(i)) Then
                    lfMp3 = False
                    Exit For
                End If
            Next
            If Not lfMp3 Then
                mStatus.ErrorMsg("A sound file was found that is not a wave.  This utility is intended to compress jobs with wave files only.")
                Return
            End If

            ' convert the wave files if this is a legit job for compression
            ReDim msInputFile(mJob.WaveFileCount - 1)
            ReDim msOutputFile(mJob.WaveFileCount - 1)
            ReDim msDescription(mJob.WaveFileCount - 1)
            ' A zero-length array that collects the upper-cased names already chosen in this
            ' batch. It is passed to UniqueNewFileName so each pick can see the earlier ones.
            ReDim asFiles(-1)
            For i = 0 To mJob.WaveFileCount - 1
                msInputFile(i) = mJob(i)
                msOutputFile(i) = UniqueNewFileName(gProduct.PathAudio, "mp3", asFiles, "", "", "")
                msDescription(i) = mJob.TrackName(i)
                AddArrayElement(asFiles, UCase(msOutputFile(i)))
            Next

            ' show the progress bar
            Status.Panels("Progress").Visible = True
            Status.Panels("File").Visible = True
            ' Compress stays disabled until the worker completes, and the Close button becomes the
            ' cancel button, which btnClose_Click recognises by its text.
            btnCompress.Enabled = False
            btnClose.Text = "Cancel"
            ' Returns at once. The conversion runs on a thread-pool thread, and the progress and
            ' completion events come back to the form's thread.
            mBw.RunWorkerAsync()

        Catch ex As Exception
            mStatus.ErrorMsg("There was a problem compressing the wave files.")
            gLogger.WriteException(ex, "CompressJob", "btnCompress_Click")
        End Try
    End Sub

    Private Function CreateMP3(ByVal i As Integer) As Boolean
        Dim lProcessInfo As New System.Diagnostics.ProcessStartInfo
        Dim lCmd As System.Diagnostics.Process
        Dim lsInFile = If(msInputFile(i), "")
        Dim lsOutFile = If(msOutputFile(i), "")
        Dim lsArg As String

        ' LAME options are -h for higher quality, the standard preset, no console output, and -m s
        ' for stereo. Both paths are quoted so spaces in them survive.
        lsArg = "-h --preset standard --quiet -m s " & """" & lsInFile & """" & " " & """" & lsOutFile & """"
        lProcessInfo.Arguments = lsArg
        ' PathBinary is concatenated without a separator, so it must already end with one.
        lProcessInfo.FileName = gProduct.PathBinary & "lame.exe"
        lProcessInfo.WindowStyle = ProcessWindowStyle.Hidden
        lCmd = New System.Diagnostics.Process
        lCmd.StartInfo = lProcessInfo
        Try
            lCmd.Start()
            ' Blocks the worker thread until the encoder exits, so tracks are encoded one at a time,
            ' in order.
            lCmd.WaitForExit()
            Return lCmd.ExitCode = 0 AndAlso IO.File.Exists(lsOutFile)
        Finally
            lCmd.Dispose()
        End Try
    End Function

    Private Sub bw_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        For i = 0 To msOutputFile.Length - 1
            ' Reported before each file, so with four files the bar shows 0, 25, 50 and 75 while
            ' each one is encoded, then 100 after the loop.
            Dim percentComplete As Double = 100.0 * i / msOutputFile.Length

            mBw.ReportProgress(CInt(percentComplete), i)

            ' Check for cancellation
            If worker.CancellationPending Then
                e.Cancel = True
                Exit For
            End If

            ' Create the mp3
            If Not CreateMP3(i) Then
                Throw New Exception("The wave file could not be compressed: " & IO.Path.GetFileName(msInputFile(i)))
            End If
        Next i

        ' It took 100%
        mBw.ReportProgress(100)

        ' Pause so the bar doesn't just flash.
        Thread.Sleep(500)
    End Sub

    Private Sub bw_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Status.Panels("Progress").Visible = False
        Status.Panels("File").Visible = False
        Status.Panels("Msg").Text = ""
        btnClose.Text = "Close"

        ' On cancel or error, the wave files and job paths are left unchanged and Compress is
        ' enabled again for a retry.
        If e.Cancelled Then
            btnCompress.Enabled = True
            mStatus.WarningMsg("Process was cancelled.")

        ElseIf e.Error IsNot Nothing Then
            btnCompress.Enabled = True
            mStatus.ErrorMsg(e.Error.Message)
        Else
            ' Delete wav files and replace with the mp3 files
            For i = 0 To mJob.WaveFileCount - 1
                SafeDelete(mJob(i))
                mJob(i) = msOutputFile(i)
            Next

            ' Write job setup (tracknames, etc)
            mJob.HasCompressedFiles = True

            ' Done
            mStatus.AttentionMsg("This job is compressed.")
        End If
    End Sub

    Private Sub bw_ProgressChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs)
        Status.Panels("Progress").ProgressBarInfo.Value = e.ProgressPercentage
        If e.UserState Is Nothing Then Return
        Status.Panels("File").Text = IO.Path.GetFileName(msOutputFile(CInt(e.UserState)))
        Status.Panels("Msg").Text = msDescription(CInt(e.UserState))
    End Sub

    Private Sub CompressJob_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Text = Text & ": " & mJob.Title & " - " & mJob.Created
        mBw.WorkerReportsProgress = True
        mBw.WorkerSupportsCancellation = True

        ' setup the compression as a background worker
        AddHandler mBw.DoWork, AddressOf Me.bw_DoWork
        AddHandler mBw.ProgressChanged, AddressOf Me.bw_ProgressChanged
        AddHandler mBw.RunWorkerCompleted, AddressOf Me.bw_RunWorkerCompleted
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        If btnClose.Text = "Close" Then
            Me.Close()
            Return
        End If
        ' Only requests cancellation. The worker stops at its next check and the completion
        ' handler restores the form, while a second click now closes it.
        mBw.CancelAsync()
        btnClose.Text = "Close"
    End Sub
End Class
