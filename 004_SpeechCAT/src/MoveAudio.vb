Public Class MoveAudio
    ''' <summary>
    ''' Set by ErrorBox; when true the success message is not shown.
    ''' </summary>
    Private mfError As Boolean = False
    ''' <summary>
    ''' Guards against re-entry, because GotFocus can fire again after a message box or DoEvents
    ''' hands focus back.
    ''' </summary>
    Private mfMoving As Boolean = False
    ''' <summary>
    ''' Each element is handed to New Job; a Nothing array is skipped.
    ''' </summary>
    Private msCurrentFile As String()
    Private msHistoryFile As String()
    Private msCourtRoomFile As String()

#Region "Event Handlers"
    ''' <summary>
    ''' The move starts on focus rather than on load, so the form is already on screen while files
    ''' move.
    ''' </summary>
    Private Sub MoveAudio_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Try
            If Not mfMoving Then
                mfMoving = True

                ' One progress step per job across all three lists: 3 current, 2 history and no
                ' courtroom jobs give Maximum 5.
                Progress.Maximum = 0
                Progress.Visible = True
                If Not msCurrentFile Is Nothing Then
                    Progress.Maximum += msCurrentFile.GetLength(0)
                End If
                If Not msHistoryFile Is Nothing Then
                    Progress.Maximum += msHistoryFile.GetLength(0)
                End If
                If Not msCourtRoomFile Is Nothing Then
                    Progress.Maximum += msCourtRoomFile.GetLength(0)
                End If

                MoveJobFiles(msCurrentFile)
                MoveJobFiles(msHistoryFile)
                MoveJobFiles(msCourtRoomFile)

                ' MoveJobFiles catches its own errors, so a failure in one list still lets the
                ' later lists run.
                If Not mfError Then
                    MsgBox("The audio was moved successfully.", MsgBoxStyle.Information, "Success")
                End If

                Close()
            End If
        Catch exp As Exception
            ' Reached only by errors outside MoveJobFiles, such as the progress setup or the
            ' message box.
            gLogger.WriteException(exp, "MoveAudio", "GotFocus")

            ErrorBox()
            Close()
        End Try
    End Sub
#End Region

#Region "Private Functions"
    Private Sub ErrorBox()
        ' Called once for each failing list, so the user can see several of these boxes.
        MsgBox("There was a problem moving the audio.", MsgBoxStyle.Exclamation, "Problem Moving Audio")
        mfError = True
    End Sub

    Private Sub MoveJobFiles(ByVal sFile As String())
        Dim sFileName As String
        Dim oJob As Job
        Dim i As Integer
        Dim j As Integer

        Try
            If Not sFile Is Nothing Then
                For i = 0 To sFile.GetUpperBound(0)
                    oJob = New Job(sFile(i))
                    ' Archived jobs are left alone but still count as one progress step.
                    If Not oJob.ArchivedAudio AndAlso Not oJob.ArchivedJob Then
                        For j = 0 To oJob.WaveFileCount - 1
                            lblFileName.Text = IO.Path.GetFileName(oJob.WaveFile(j))
                            lblFileName.Visible = True
                            ' Repaints the file name before the blocking move.
                            Application.DoEvents()

                            If IO.File.Exists(oJob.WaveFile(j)) Then
                                ' The folder path is joined by plain concatenation, so it must end
                                ' with a separator.
                                sFileName = gProduct.PathAudio & IO.Path.GetFileName(oJob.WaveFile(j))
                                ' Any failure here, such as an existing destination, ends the rest
                                ' of this list.
                                IO.File.Move(oJob.WaveFile(j), sFileName)
                                oJob.WaveFile(j) = sFileName
                            End If
                        Next j
                        For j = 0 To oJob.AcquiredFileCount - 1
                            lblFileName.Text = IO.Path.GetFileName(oJob.AcquiredFile(j))
                            lblFileName.Visible = True
                            Application.DoEvents()

                            If IO.File.Exists(oJob.AcquiredFile(j)) Then
                                sFileName = gProduct.PathAcquire & IO.Path.GetFileName(oJob.AcquiredFile(j))
                                IO.File.Move(oJob.AcquiredFile(j), sFileName)
                                oJob.AcquiredFile(j) = sFileName
                            End If
                        Next j
                    End If

                    ' Advanced for every job, moved or skipped, to stay in step with Maximum.
                    Progress.Value += 1
                    Application.DoEvents()
                Next i
            End If
        Catch exp As Exception
            gLogger.WriteException(exp, "MoveAudio", "MoveAudio")

            ErrorBox()
        Finally
            ' Hides the file name whether the list finished or failed.
            lblFileName.Visible = False
        End Try
    End Sub

#End Region
End Class
