Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic


''' <summary>
''' Export screen built on the job archive form: it gathers each selected job's files into one zip
''' in the temp folder, then copies it to the destination folder or burns it. Go starts the work,
''' the Zip object reports through window messages that WndProc routes, and the done message calls
''' AfterZip to finish the copy or burn.
''' </summary>
Public Class ExportExportJob
    Inherits ExportArchiveJob

#Region "Declarations"
    ''' <summary>
    ''' WithEvents lets mZip_Progress receive the Progress event while the zip is built.
    ''' </summary>
    Private WithEvents mZip As Zip

#End Region

#Region "Constructors"
    Public Sub New(ByVal fFromCourtroom As Boolean)
        MyBase.New(fFromCourtroom)

        ' The zip object is given this form's window handle, and its add, save and done codes are
        ' the messages WndProc handles below.
        mZip = New Zip(CInt(Me.Handle))

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Text = "Export Jobs"

        ' The Archive button is hidden, and the Copy button becomes Export and shifts right by
        ' half its width with Cancel placed just after it, e.g. Left 100 and Width 80 puts Export
        ' at 140 and Cancel at 220.
        btnArchive.Visible = False
        lblName.Text = "Export Name:"
        With btnCopy
            .Text = "Export"
            .Left = .Left + (.Width / 2)
            btnCancel.Left = .Left + .Width
        End With

        mfExporting = True
        mfUseAllFiles = True

        With UltraToolbarsManager.Toolbars(0).Tools
            ' MyBase.New has already hidden and checked Include Audio, so here its state is
            ' restored from the saved export option and it is shown again.
            CType(.Item("Include Audio"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = Main.gOptions.ExportJobsIncludeAudio
            'The purpose of this block is to enable Include Audio in the exports toolbar
            .Item("Include Audio").InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.True
        End With

    End Sub
#End Region


#Region "Methods"
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            ' Add and save progress go straight to mZip; on the done message a WParam of 1 is
            ' passed as True, which AfterZip treats as an error. MyBase.WndProc still runs for
            ' every message.
            Case Zip.WM_ADD_PROGRESS
                mZip.ProcessAddEvent(m)
            Case Zip.WM_SAVE_PROGRESS
                mZip.ProcessSaveEvent(m)
            Case Zip.WM_ZIP_DONE
                AfterZip((1 = m.WParam.ToInt32))
        End Select
        MyBase.WndProc(m)
    End Sub

#Region " Event Handlers "

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        ' Clicks while the form is hidden do nothing, so no file lists are rebuilt before the form
        ' is shown.
        If Not Me.Visible Then Return

        Select Case e.Tool.Key
            ' Any include toggle rebuilds every job's file list with the new choices, then redraws
            ' the grid and recomputes the selected size under a wait cursor.
            Case "Include Voice Data", "Include Audio", "Include Mirror", "Include Video"
                Me.Cursor = Cursors.WaitCursor
                PopulateFileLists()
                grd.Refresh()
                GetSelectedSize()
                Me.Cursor = Cursors.Default
        End Select
    End Sub


#End Region

#Region " Overrides "
    ''' <summary>
    ''' Reads the four include toggles for each grid row and rebuilds that job's file list; an
    ''' exception is logged and skips all remaining rows.
    ''' </summary>
    Private Sub PopulateFileLists()
        Try
            Dim iRow As Integer
            With grd.Rows
                gLogger.Write("Populating Jobs (" & .Count.ToString & ")")
                For iRow = 0 To .Count - 1
                    ' Arguments go as True, then audio, voice data, video and mirror, in that
                    ' order.
                    CType(.Item(iRow).ListObject, Job).PopulateFileLists(True, CType(UltraToolbarsManager.Tools("Include Audio"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked, CType(UltraToolbarsManager.Tools("Include Voice Data"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked, _
                    CType(UltraToolbarsManager.Tools("Include Video"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked, CType(UltraToolbarsManager.Tools("Include Mirror"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
                    If gfLogState Then gLogger.Write("Populated: " & iRow.ToString)
                Next

                gLogger.Write("Export done populating jobs.")
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "ExportExportJob", "PopulateFileLists")
        End Try
    End Sub
    ''' <summary>
    ''' Starts an export: buttons are disabled, the temp folder cleared and the zip target set in
    ''' PathTemp, then files are queued and Build runs. Completion arrives later through WndProc in
    ''' AfterZip; only an immediate Build failure is handled here, by turning Cancel into Close.
    ''' </summary>
    Public Overrides Sub Go(ByVal fUsingBurner As Boolean)
        mfUsingBurner = fUsingBurner
        mfCancel = False

        btnCopy.Enabled = False
        btnArchive.Enabled = False
        btnCancel.Enabled = False

        ClearTempDir(Main.gOptions.UseSlowMethod)

        With mZip
            .Clear()
            .File = Main.gProduct.PathTemp + SpeechCAT.JobSet.Prefix(SpeechCAT.JobSet.SetType.Export) & "." & txtName.Text & ".zip"
        End With
        mBurner.Reset()
        With Status.Panels("Progress")
            .Visible = True
            ' The bar first counts kilobytes against the selected size, and CopyFiles raises the
            ' maximum if actual sizes exceed it.
            .ProgressBarInfo.Maximum = CInt(mlSelectedSize)
            .ProgressBarInfo.Label = "Compress Files"
            ' The CopyFiles override here never reads its destination root, so the empty string
            ' passed has no effect there.
            CopySelectedFiles("")
            .ProgressBarInfo.Label = "Zip Files"
            .ProgressBarInfo.Value = 0
            ' Reset to a 0 to 100 scale because mZip_Progress reports percentages.
            .ProgressBarInfo.Maximum = 100 'Percent
            If Not mZip.Build(False) Then
                mStatus.ErrorMsg("Compression Failed!")
                btnCancel.Text = "Close"
                btnCancel.Enabled = True
            End If
        End With
    End Sub

    ' The zip is done
    Private Sub AfterZip(ByVal fError As Boolean)
        ' After a failure only Close is enabled again, since Go left Export and Archive disabled.
        If fError Then
            mStatus.ErrorMsg("Compression Failed!")
            btnCancel.Text = "Close"
            btnCancel.Enabled = True
        Else
            With Status.Panels("Progress")
                .ProgressBarInfo.Value = 0
                ' For a burn, a DVD-capable drive is set to CD or DVD from the combo box (True
                ' when it reads "CD"), and Cancel stays enabled while the zip is burned under the
                ' same file name.
                If mfUsingBurner Then
                    If mBurner.SupportsDVD() Then
                        mBurner.SetCDDVD(cboCDDVD.Text = "CD")
                    End If
                    With btnCancel
                        .Text = "Cancel"
                        .Enabled = True
                    End With
                    .ProgressBarInfo.Label = "Burning"
                    mBurner.Add(mZip.File, SpeechCAT.JobSet.Prefix(SpeechCAT.JobSet.SetType.Export) & "." & txtName.Text & ".zip")
                    If Not mBurner.Burn Then
                        If mBurner.IsFileToBig Then
                            mStatus.ErrorMsg("The resulting file would be too large.  For this export, please select a maximum of 2,000,000 to 3,500,000 KB.  The available size varies depending compressing the files.  Select fewer files and try again.")
                        Else
                            mStatus.ErrorMsg("There was a problem with that burn.")
                        End If
                    End If
                Else
                    ' Without a burner the zip is copied to the destination, Export is re-enabled
                    ' and the user may open the destination folder.
                    .ProgressBarInfo.Label = "Copying"
                    Utils.SafeCopyFile(mZip.File, GetDestinationFile, False)
                    .Visible = False
                    With btnCancel
                        .Text = "Close"
                        .Enabled = True
                    End With
                    btnCopy.Enabled = True
                    mStatus.AttentionMsg("Operation complete.")
                    Cursor = Cursors.Default
                    If MsgBox("Export complete, do you want to view exported folders?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Process.Start(txtDestination.Text)
                    End If
                End If
            End With
        End If
    End Sub

    ' Copy files for the zipping
    Public Overrides Sub CopyFiles(ByVal oJob As Job, ByVal sDestinationRoot As String)
        ' Adds every file of one job to the zip and advances the progress bar. With a custom data
        ' drive, style, tag and job style text files are rewritten in place first, replacing that
        ' drive's path with DataPathRoot everywhere, ignoring case; case, display set and job
        ' files are left untouched.
        Try
            Dim iFile As Integer
            Dim sTextFile As String
            With oJob
                For iFile = 0 To .FileCount - 1
                    sTextFile = .Files(iFile)
                    If UseCustomDataDrive Then
                        Select Case .FileTypes(iFile)
                            Case Job.SCATFileType.CaseFile, Job.SCATFileType.DisplaySet, Job.SCATFileType.Job
                                'Do nothing

                            Case Job.SCATFileType.JobStyleFile, Job.SCATFileType.Style, Job.SCATFileType.Tag
                                Try
                                    Utils.StringToTextFile(Replace(Utils.TextFileToString(sTextFile), CustomDataDrive & ":\PROGRAMDATA\AudioScribe\", DataPathRoot, 1, -1, CompareMethod.Text), sTextFile)
                                Catch ex As Exception
                                    gLogger.WriteException(ex, "ExportExportJob", "CopyFiles")
                                End Try

                        End Select
                    End If

                    mZip.AddFile(sTextFile)

                    Try
                        Dim iByteDataSize As Long
                        ' Bytes become KB by dividing by 1024 and storing in a Long, so 1536 bytes
                        ' rounds to 2 KB. If Value 990 plus 20 would pass Maximum 1000, Maximum
                        ' grows to 1020 first. A failure here is only logged and the loop
                        ' continues.
                        iByteDataSize = oJob.FileSizes(iFile) / 1024   'get the size in KB not bytes
                        With Status.Panels("Progress").ProgressBarInfo
                            If .Maximum < .Value + iByteDataSize Then
                                .Maximum += iByteDataSize
                            End If
                            .Value += iByteDataSize
                        End With
                        Status.Refresh()
                    Catch ex As Exception
                        gLogger.WriteException(ex, "ExportExportJob", "CopyFiles")
                    End Try
                Next iFile

                ' Four word list files are derived from the job's file name and added only when
                ' they exist.
                Dim asWordListTypes() As String = {Utils.ListsFileName("wordswaps", oJob.File), _
                    Utils.ListsFileName("voceditor", oJob.File), _
                    Utils.ListsFileName("briefforms", oJob.File), _
                    Utils.ListsFileName("realtimerules", oJob.File)}

                For Each sFilename As String In asWordListTypes
                    If System.IO.File.Exists(sFilename) Then
                        mZip.AddFile(sFilename)
                    End If
                Next
            End With

        Catch ex As Exception
            ' An exception here stops the rest of this job's files but not the remaining jobs.
            gLogger.WriteException(ex, "ExportExportJob", "CopyFiles")
        End Try
    End Sub

    Private Sub mZip_Progress(ByVal sItemName As String, ByVal iPercent As Integer) Handles mZip.Progress
        mStatus.GoodMsg("Compressing File: " & sItemName, "Msg")
        ' The value is a percentage, matching the 100 maximum set in Go.
        Status.Panels("Progress").ProgressBarInfo.Value = iPercent
    End Sub

    Private Function GetDestinationFile() As String
        ' The destination text is concatenated as is, so it needs a trailing separator, e.g.
        ' "D:\Out\" and name "Set-3" give D:\Out\ followed by the export prefix and ".Set-3.zip".
        Return txtDestination.Text & SpeechCAT.JobSet.Prefix(SpeechCAT.JobSet.SetType.Export) & "." & txtName.Text & ".zip"

    End Function

    Protected Overrides Sub GenerateSetName()
        Dim sPrefix As String
        Dim iIndex As Integer
        sPrefix = ""
        ' While a zip of that name already exists at the destination, the index is increased and
        ' the name rebuilt as sPrefix, a hyphen and the index, e.g. index 4 becomes "-5".
        txtName.Text = Main.gOptions.GetNextSetName(sPrefix, iIndex)
        While System.IO.File.Exists(GetDestinationFile())
            iIndex = iIndex + 1
            txtName.Text = sPrefix & "-" & iIndex.ToString
        End While
    End Sub

    Public Overrides Function DestinationNotFound() As Boolean
        Dim sName As String = txtName.Text
        ' Returns True when no zip of that name exists, or when the user accepts the generated
        ' replacement with OK. On Cancel it focuses the name box and exits with the default False.
        If System.IO.File.Exists(GetDestinationFile()) Then
            GenerateSetName()
            Dim sWarningMsg As String = "The Export Name: " & sName & " already exists!"
            mStatus.WarningMsg(sWarningMsg)
            If MsgBox(sWarningMsg & "  Select OK to continue using the new Export Name: " & txtName.Text & " or Cancel to change the Set Name to something else.", MsgBoxStyle.OkCancel, "The Set Name Has Been Changed!") = MsgBoxResult.Cancel Then
                txtName.Select()
                Exit Function
            End If
        End If
        Return True
    End Function

#End Region
#End Region
End Class
