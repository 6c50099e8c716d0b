Imports System.IO
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Lists files that no record owns: Load fills mFiles from FileManagement and binds it to the grid,
''' the toolbar selects rows or opens a file, and btnDelete removes the selected rows' files and
''' then unbinds the grid.
''' </summary>
Public Class DeleteOrphanedFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Populate call must run before the matching Count and indexer are read, as Load does for
    ''' audio and then voice data.
    ''' </summary>
    Dim mFileManagement As New FileManagement

    Protected mStatus As StatusWrapper
    ''' <summary>
    ''' Bound to the grid, one File per row; it stays Nothing when neither search finds a
    ''' file.
    ''' </summary>
    Private mFiles() As File

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mStatus = New StatusWrapper(Status)

    End Sub 'New

    Private Sub DeleteOrphanedFiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Integer

            'Search for orphaned audio files.
            mFileManagement.PopulateOrphanedAudio()
            ' With 3 audio files, ReDim gives indexes 0 to 2, each filled below; with 0 the array
            ' stays Nothing.
            Dim iAudioCount As Integer = mFileManagement.OrphanedAudioFileCount
            If iAudioCount > 0 Then
                ReDim mFiles(iAudioCount - 1)
                For i = 0 To mFiles.GetUpperBound(0)
                    mFiles(i) = New File(mFileManagement.OrphanedAudioFile(i))
                Next
            End If

            'Search for orphaned voice data files.
            mFileManagement.PopulateOrphanedVoiceData()
            Dim iVoiceDataCount As Integer = mFileManagement.OrphanedVoiceDataFileCount
            ' Voice data files are appended one at a time, skipping AWL files because btnDelete
            ' removes each AWL together with its DRA, VPS or MSS partner.
            For i = 0 To iVoiceDataCount - 1
                'Ignore AWL files.
                If Path.GetExtension(mFileManagement.OrphanedVoiceDataFile(i)).ToUpper() <> ".AWL" Then
                    If mFiles Is Nothing Then
                        ReDim mFiles(0)
                    Else
                        ' Grows the array by one: length 3 (upper bound 2) becomes upper bound 3,
                        ' the slot the next line fills.
                        ReDim Preserve mFiles(mFiles.GetLength(0))
                    End If
                    mFiles(mFiles.GetUpperBound(0)) = New File(mFileManagement.OrphanedVoiceDataFile(i))
                End If
            Next

            ' An exception earlier in Load is logged and reported in the status bar, so this binding
            ' is skipped and the grid opens empty.
            grd.DataSource = mFiles
            grd.DataBind()
            SetNullable(grd)
        Catch ex As Exception
            gLogger.WriteException(ex, "DeleteOrphanedFiles", "Load")
            mStatus.ErrorMsg("There was a problem searching for orphaned files.")
        End Try

    End Sub

    ''' <summary>
    ''' Runs when data binds; the column keys used here and in ResizeGrid are File's
    ''' property names, so renaming a property breaks these lookups.
    ''' </summary>
    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout

        Dim band As UltraGridBand = e.Layout.Bands(0)
        'Set the backgound colours
        band.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
        band.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2

        'Set the headers and all column widths
        band.Columns("File").Hidden = True
        band.Columns("NameOnly").Hidden = True
        band.Columns("NameWithExtension").Header.VisiblePosition = 1
        ' This width is replaced by ResizeGrid at the end of this handler once a data source is
        ' set.
        band.Columns("NameWithExtension").Width = 200
        band.Columns("NameWithExtension").Header.Caption = "Name"


        'Resize - to get total width to make header sizes even
        ResizeGrid()

    End Sub

    Private Sub grd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Resize
        ResizeGrid()
    End Sub

    Private Sub ResizeGrid()
        ' Resize can fire before Load binds data, when the band has none of the named columns to
        ' look up.
        If grd.DataSource Is Nothing Then Return

        ' Shares the grid width among the four visible columns, less 8 pixels each: 906 / 4 - 8 =
        ' 218.5, which CInt rounds to the even 218.
        Dim iWidth As Integer = CInt(grd.Width / 4 - 8)

        Dim Band As UltraGridBand = grd.DisplayLayout.Bands(0)

        Band.Columns("NameWithExtension").Width = iWidth
        Band.Columns("Created").Width = iWidth
        Band.Columns("Modified").Width = iWidth
        Band.Columns("Size").Width = iWidth

    End Sub


    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) _
Handles UltraToolbarsManager.ToolClick
        Try

            mStatus.Reset()
            ' Keys match the ButtonTool keys set in the designer; any other key does nothing.
            Dim tool As String = e.Tool.Key
            Select Case tool
                Case "Select All"
                    SelectAll()
                Case "Unselect All"
                    UnSelectAll()
                Case "Play Wave File"
                    PlayWaveFile()
            End Select

        Catch ex As Exception
            gLogger.WriteException(ex, "DeleteOrphanedFiles", "ToolClick")
        End Try
    End Sub

    Private Sub SelectAll()
        Dim j As Integer

        Cursor = Cursors.WaitCursor
        For j = 0 To grd.Rows.Count - 1
            grd.Rows(j).Selected = True
        Next
        Cursor = Cursors.Default
    End Sub

    Private Sub UnSelectAll()
        Dim j As Integer

        Cursor = Cursors.WaitCursor
        For j = 0 To grd.Rows.Count - 1
            grd.Rows(j).Selected = False
        Next
        Cursor = Cursors.Default
    End Sub

    Private Sub PlayWaveFile()
        Try

            Dim sFile As String = Nothing
            Dim sExtension As String = Nothing
            ' When a row is selected, sFile receives the full path from the hidden File column.
            If (GetSelectedValue(grd, "File", sFile, 0)) Then
                sExtension = Path.GetExtension(sFile).ToUpper
                Select Case sExtension
                    ' Voice data extensions get a warning; any other file is opened by
                    ' Process.Start with whatever application the shell associates with its
                    ' extension.
                    Case ".VPS", ".DRA", ".MSS"
                        mStatus.WarningMsg("The selected file is a Voice Data File.")
                    Case Else
                        mStatus.Reset()
                        System.Diagnostics.Process.Start(sFile)
                End Select
            Else
                mStatus.WarningMsg("Please select the file to play.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "DeleteOrphanedFiles", "PlayWaveFile")
        End Try
    End Sub

    ''' <summary>
    ''' Delete selected files, safely
    ''' </summary>
    ''' <param name="sender">Object that fired the event</param>
    ''' <param name="e">.NET supplied event args</param>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim sFile As String = Nothing
        Dim sExtension As String = Nothing

        mStatus.Reset()
        ' An empty selection warns and returns before the wait cursor is set, so no reset is
        ' needed.
        If (grd.Selected.Rows.Count = 0) Then
            mStatus.WarningMsg("Please select the file(s) to delete.")
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        Try
            Dim i As Integer
            For i = 0 To grd.Selected.Rows.Count - 1
                ' ListObject is the bound File; File is resolved late-bound at run time,
                ' so a wrong member name fails only when this runs.
                sFile = grd.Selected.Rows(i).ListObject.File
                sExtension = Path.GetExtension(sFile).ToUpper

                'also delete the associated AWL file
                If sExtension = ".DRA" OrElse sExtension = ".VPS" OrElse sExtension = ".MSS" Then
                    ' Replaces the last three characters: C:\data\voice.DRA becomes
                    ' C:\data\voice.AWL, keeping the folder and dot.
                    SafeDelete(Strings.Left(sFile, sFile.Length - 3) & "AWL")
                End If

                'delete the file
                SafeDelete(sFile)
            Next

            mStatus.AttentionMsg("The files have been moved to the recycle bin.")
            ' The whole list is unbound, not just the deleted rows; reopening the form runs the
            ' search again.
            grd.DataSource = Nothing
            grd.DataBind()
            SetNullable(grd)

        Catch ex As Exception
            ' An exception stops the loop, leaving files deleted before it gone and later ones
            ' untouched.
            gLogger.WriteException(ex, "DeleteOrphanedFiles", "Delete")
            mStatus.ErrorMsg("There was a problem deleting the files.")
        End Try

        ' Sits outside the Try so the cursor is restored after both success and failure.
        Cursor = Cursors.Default

    End Sub

End Class
