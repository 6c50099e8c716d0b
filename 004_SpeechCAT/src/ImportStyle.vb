Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports Sharp

''' <summary>
''' Style import form with the same layout as the job forms. It lists zips whose names start with
''' "STYLES", and Go imports the selected sets with no include options or collision handling.
''' </summary>
Public Class ImportStyle

    ''' <summary>
    ''' Holds one StyleSet per matching zip, and is Nothing when none matched.
    ''' </summary>
    Protected mStyleSet() As StyleSet  ' List of job sets found.
    Protected mStyleSets As StyleSets

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Text = "Import Styles"
    End Sub

    ' WndProc routine to process windows messages
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim iPercentComplete As Integer
        Dim iOperationID As Integer

        Select Case m.Msg

            Case Zip.WM_ADD_PROGRESS
                ' Zipping progress.
                If m.LParam.ToInt32 <> 0 Then iPercentComplete = 100 * m.WParam.ToInt32 / m.LParam.ToInt32
                Status.Panels("ProgressMajor").ProgressBarInfo.Value = iPercentComplete

            Case Zip.WM_ZIP_DONE
                iOperationID = m.WParam.ToInt32
        End Select

        ' Send to base class too!
        MyBase.WndProc(m)
    End Sub

    Private Sub grd_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        Dim dBand As UltraGridBand

        dBand = e.Layout.Bands(0)

        ' Name and Created get a fixed 200-pixel width, since this form has no resize handler.
        dBand.Columns("ContainedFileCount").Hidden = True
        dBand.Columns("Name").Width = 200
        dBand.Columns("Created").Width = 200
    End Sub

    'Find zipped jobs in the exchange folder.
    Protected Overrides Sub Gather()
        Dim i As Integer
        Dim sZip() As String = Nothing

        ' Cleared before the folder check, so a missing folder shows an empty grid.
        mStyleSet = Nothing  ' No exchange jobs.
        grd.DataSource = Nothing

        ' Safety measure in case user deletes files from the drive in question
        Try
            If Not IO.Directory.Exists(txtSource.Text) Then
                grd.DataSource = Nothing
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure while checking the folder is logged and clears the grid.
            gLogger.WriteException(ex, "ImportStyle", "GatherInnerException")
            grd.DataSource = Nothing
            Exit Sub
        End Try

        Cursor = Cursors.WaitCursor ' Busy cursor.

        Try
            ' First, create the list of jobs.
            If FileUtils.GetFileList(txtSource.Text, "zip", sZip, 0) Then
                For i = 0 To UBound(sZip)
                    ' Compares the first six characters of the uppercased file name, so
                    ' "Styles_1.zip" and "STYLES_1.zip" both match.
                    If Strings.Left(IO.Path.GetFileName(sZip(i)).ToUpper, "STYLES".Length) = "STYLES" Then
                        ' Create new space in array for import job to be set.
                        If mStyleSet Is Nothing Then
                            ' The array length serves as the counter here. The first match creates
                            ' one slot, and each later match adds one past GetUpperBound(0).
                            ReDim Preserve mStyleSet(0)
                        Else
                            ReDim Preserve mStyleSet(mStyleSet.GetUpperBound(0) + 1)
                        End If
                        mStyleSet(mStyleSet.GetUpperBound(0)) = New StyleSet(sZip(i), Me.Handle.ToInt32, Status)
                    End If
                Next i
                ' If nothing matched, mStyleSet is Nothing and the grid is cleared. Errors below
                ' are only logged, with no status message.
                grd.DataSource = mStyleSet
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ImportStyle", "Gather")
        End Try

        Cursor = Cursors.Default  ' Not busy cursor.
    End Sub

    'Determine which jobs are selected, create an appropriate object.
    Private Function SetSelected() As Boolean
        With grd
            ' Were any items selected?
            If .Selected.Rows.Count Then
                ' A new collection is built on every call, so only the rows selected now are
                ' imported.
                mStyleSets = New StyleSets(Me.Status)
                For i As Integer = 0 To .Selected.Rows.Count - 1
                    mStyleSets.Add(CType(.Selected.Rows(i).ListObject, StyleSet))
                Next i
                Return True
            Else
                Return False
            End If
        End With
    End Function

    ' Import selected styles.
    Protected Overrides Sub Go()
        Dim bDone As Boolean ' True if the import and display is successful.

        ' Can I continue?

        If Not SetSelected() Then
            ' Unlike the job forms, the no-selection notice goes to the status bar rather than a
            ' message box.
            mStatus.ErrorMsg("Please select at least one set of styles to import.")
            Exit Sub
        End If

        If bDone Then
            MsgBox("There was a problem importing these styles.  The problem was logged.", MsgBoxStyle.Information, "Problem Logged")
            Exit Sub
        End If

        ' Import the styles.
        bDone = mStyleSets.Import()

        ' A True result from Import counts as success. False is reported as a cancel, and no
        ' progress panel is shown during the import.
        If bDone Then
            mStatus.AttentionMsg("Style import complete.")
            MsgBox("Import was successful.", MsgBoxStyle.Information, "Import Successful")
        Else
            mStatus.AttentionMsg("Import canceled.")
            MsgBox("Import was canceled.", MsgBoxStyle.Information, "Import Canceled")
        End If
    End Sub

    Private Sub ImportStyle_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Cursor = Cursors.WaitCursor

        Try
            ' Wrapped in Try so a failure here is logged and the form still closes.
            gMemory.Free()
        Catch ex As Exception
            gLogger.WriteException(ex, "ImportStyle", "FormClosing")
        End Try

        Me.Cursor = Cursors.Default
    End Sub

End Class
