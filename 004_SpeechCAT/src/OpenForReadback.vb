''' <summary>
''' Lists the .job files of the folder chosen by the selected tab, leaving out one given file, and
''' opens the selected job for readback.
''' </summary>
Public Class OpenForReadback
#Region " construction / destruction"
    ''' <summary>
    ''' sFileToSkip must not be Nothing, because ToUpper is called on it; it is compared
    ''' case-insensitively against every listed file name in Gather.
    ''' </summary>
    Public Sub New(ByVal sFileToSkip As String)
        MyBase.New()

        InitializeComponent()

        ' The status bar and grid wrappers must exist before Load, which sizes the columns, and
        ' Closing, which persists them.
        mStatus = New StatusWrapper(Status)
        mWidths = New ColumnWidths(grd)

        UltraToolbarsManager.Tools("New").SharedProps.Visible = False

        msFileToSkip = sFileToSkip.ToUpper

        ' Gather is only run from SelectedTabChanged, so the grid's contents follow whichever tab
        ' ends up selected.
        If UltraTabStripControl.SelectedTab IsNot Nothing Then
            UltraTabStripControl.SelectedTab = UltraTabStripControl.Tabs("Current")
        End If
    End Sub
#End Region

#Region " private data "
    ''' <summary>
    ''' Bound straight to the grid; Nothing when the file listing fails, so the grid then shows no
    ''' rows.
    ''' </summary>
    Private mJobs() As DisplayedJob
    Protected mStatus As StatusWrapper
    Protected mWidths As ColumnWidths
    ''' <summary>
    ''' Reset with the first kept job and fed each later one, so it has seen the whole list before
    ''' the grid's InitializeLayout uses it.
    ''' </summary>
    Private mJobFieldDisplayInfo As New JobFieldDisplayInfo
    ''' <summary>
    ''' Held upper-case so Gather only has to upper-case the listed names.
    ''' </summary>
    Private msFileToSkip As String
#End Region

#Region " form event "
    Private Sub OpenForReadback_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mWidths.Size()
    End Sub

    Private Sub OpenForReadback_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Widths are saved on every close, and FirstLoad is cleared so a later Size call on this
        ' wrapper is not treated as a first load.
        With mWidths
            .Persist()
            .FirstLoad = False
        End With
    End Sub
#End Region

#Region " gather "
    Protected Sub Gather()
        Dim li As Integer
        Dim lJobs() As String = Nothing
        Dim sPath As String = Nothing
        Dim liLimit As Integer

        Try
            If UltraTabStripControl.SelectedTab IsNot Nothing Then
                ' An unknown tab key leaves sPath as Nothing; with no tab selected, the
                ' current-job folder is used.
                Select Case UltraTabStripControl.SelectedTab.Key
                    Case "Current"
                        sPath = gProduct.PathJob
                    Case "History"
                        sPath = gProduct.PathHistory
                    Case "Courtroom List"
                        sPath = gProduct.PathCourtroom
                End Select
            Else
                sPath = gProduct.PathJob
            End If

            ' 0 is passed when LoadAllJobs is set; otherwise JobAmountLimit caps the listing.
            liLimit = 0
            If Not gOptions.LoadAllJobs Then
                liLimit = gOptions.JobAmountLimit
            End If

            If Sharp.FileUtils.GetFileList(sPath, "job", lJobs, liLimit) Then
                ' The array is sized for every listed file; li counts only the kept jobs, so slots
                ' after li stay empty.
                ReDim mJobs(lJobs.GetUpperBound(0))
                For i As Integer = 0 To lJobs.GetUpperBound(0)
                    If lJobs(i).ToUpper() <> msFileToSkip Then
                        mJobs(li) = New DisplayedJob(lJobs(i), False)
                        If li = 0 Then
                            mJobFieldDisplayInfo.Reset(mJobs(li))
                        Else
                            mJobFieldDisplayInfo.NextJob(mJobs(li))
                        End If
                        li += 1
                    End If
                Next
                ' Drops the trailing empty slot left when one file was skipped. For example, 5
                ' files with one skipped give an upper bound of 4 and li = 4, so the array shrinks
                ' to 0..3. With nothing skipped li = 5, so the array keeps all five. A single file
                ' that is skipped gives an empty array.
                If li = mJobs.GetUpperBound(0) Then
                    ReDim Preserve mJobs(li - 1)
                End If
            Else
                mJobs = Nothing
            End If

            ' Setting the data source makes the grid raise InitializeLayout, which styles the rows
            ' for the current tab.
            grd.DataSource = mJobs
        Catch ex As Exception
            ' On failure the exception is logged and the grid keeps whatever it was bound to
            ' before.
            gLogger.WriteException(ex, "OpenForReadback", "Gather")
        End Try
    End Sub

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        Try
            ' Each tab gets its own row colours and its own three flags for the column layout.
            ' History passes True, False, True. Current and Courtroom pass False, True, True. No
            ' selected tab passes False, False, True.
            With e.Layout.Bands(0)
                If UltraTabStripControl.SelectedTab IsNot Nothing Then
                    Select Case UltraTabStripControl.SelectedTab.Key
                        Case "Current"
                            .Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
                            .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
                            mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0) _
                                , False _
                                , True _
                                , True _
                                )
                        Case "History"
                            .Override.RowAppearance.BackColor = gAppAppearance.ColorHistory1
                            .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorHistory2
                            mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0) _
                                , True _
                                , False _
                                , True _
                                )
                        Case "Courtroom List"
                            .Override.RowAppearance.BackColor = gAppAppearance.ColorCourtroom1
                            .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorCourtroom2
                            mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0) _
                                , False _
                                , True _
                                , True _
                                )
                    End Select
                Else
                    .Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
                    .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
                    mJobFieldDisplayInfo.InitializeLayout(e.Layout.Bands(0) _
                        , False _
                        , False _
                        , True _
                        )
                End If

                ' Any earlier sort is cleared first, so DisplayDate descending becomes the only
                ' sort.
                .SortedColumns.Clear()
                .Columns("DisplayDate").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "OpenForReadback", "grd_InitializeLayout")
        End Try
    End Sub
#End Region

#Region " open "
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        ' Only the Open tool is acted on; all other tool keys are ignored.
        If e.Tool.Key = "Open" Then
            Open()
        End If
    End Sub

    Private Sub Open()
        Try
            Dim sValue As String = Nothing
            ' Reads the File cell of the selected row; when no row is selected, a warning is shown
            ' and nothing opens.
            If Not Utils.GetSelectedValue(grd, "File", sValue, 0) Then
                mStatus.WarningMsg("Please select a job to read back.")
                Exit Sub
            End If
            Dim loJob As New Job(sValue)
            ' The GarrozoLite edition presents the job and can offer the media controller; other
            ' editions open a ReadbackJob dialog instead.
            If gProduct.GarrozoLite Then
                ' The media-controller choice starts from the default option. It is forced off for
                ' archived jobs or audio, and the prompt dialog can still change it. Cancelling
                ' the prompt aborts the open.
                Dim lb As Boolean = gOptions.DefaultOpenMediaController
                ' A True result from the archive check ends the open before any prompt.
                If PresentArchiveCheck(loJob, Me, mStatus) Then Exit Sub

                If loJob.ArchivedJob OrElse loJob.ArchivedAudio Then
                    lb = False
                End If

                If gOptions.ShowOpenMediaController Then
                    Dim loDlg As New PromptOpenMediaController
                    loDlg.OpenMediaController = lb
                    If loDlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                    lb = loDlg.OpenMediaController
                    loDlg = Nothing
                End If

                Dim loJob2 As Job
                loJob2 = New Job(sValue)
                loJob2.Status = Product.StatusPresented
                If Not gProduct.MediaController Then
                    mStatus.GoodMsg("Presented.", "Msg")
                End If
                Cursor = Cursors.Default
                If gProduct.GarrozoLite Then
                    ' When no present file is recorded but a tag file exists, a present file is
                    ' built from the tag file and then opened with its associated program.
                    If loJob2.PresentFile.Length = 0 AndAlso IO.File.Exists(loJob2.TagFile) Then
                        loJob2.PresentFile = CreatePresentFromTag(loJob2.TagFile)
                    End If
                    If IO.File.Exists(loJob2.PresentFile) Then
                        Try
                            Diagnostics.Process.Start(loJob2.PresentFile)
                        Catch ex As Exception
                            gLogger.WriteException(ex, "Present, DTLite", "Could Not Start: " & loJob2.PresentFile)
                        End Try
                    End If
                End If
                ' The controller is skipped with a message when the job has neither acquired nor
                ' wave files.
                If lb Then
                    If loJob2.AcquiredFileCount = 0 AndAlso loJob2.WaveFileCount = 0 Then
                        mStatus.WarningMsg("This job has no audio.")
                        MsgBox("This job has no audio.", MsgBoxStyle.Information, "This Job Has No Audio")
                    Else
                        ' This form is hidden while the modal controller runs. It is made visible
                        ' again even if the controller throws, because that exception is caught
                        ' and logged inside.
                        Visible = False
                        Try
                            With New OnlyMediaController(sValue, False)
                                .TopMost = True
                                .ShowDialog(Me)
                            End With
                        Catch ex As Exception
                            gLogger.WriteException(ex, "JobMgr", "Present2")
                        End Try
                        Visible = True
                    End If
                End If
            Else
                ' The wait cursor covers only the construction of the ReadbackJob, not the time
                ' the dialog is open.
                Cursor = Cursors.WaitCursor
                Dim lo As New ReadbackJob(sValue)
                Cursor = Cursors.Default
                lo.ShowDialog(Me)
                lo.Dispose()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "OpenForReadback", "Open")
        End Try
    End Sub
#End Region

#Region " ultra tab "
    ''' <summary>
    ''' Every tab switch reloads the list from that tab's folder.
    ''' </summary>
    Private Sub UltraTabStripControl_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabStripControl.SelectedTabChanged
        Gather()
    End Sub
#End Region
End Class
