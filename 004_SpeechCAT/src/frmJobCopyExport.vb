Option Explicit On 
Option Strict On

Imports System.IO
Imports System.Management
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors

Public Class ExportRoughDraft

    Public Sub New(ByVal sFile As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mJob = New Job(sFile)
        ' The single element of mFile wraps the job's rich text file, and it is the only row
        ' that Gather later binds to the grid.
        mFile(0) = New File(mJob.RichTextFile)
        ' AllText does its text work through the text box on the hidden mfrmTemp form, so that
        ' form must exist before this line runs.
        mAllText = New AllText(mfrmTemp.txtAllText)
        btnArchive.Visible = False
        lblName.Text = "File Name:"
        btnCopy.Text = "Export"
        ' With the Archive button hidden, Copy is shifted right by half its width and Cancel
        ' is placed flush against it. For example, Left 100 and Width 80 give Copy 140 and
        ' Cancel 220.
        btnCopy.Left = CInt(btnCopy.Left + btnCopy.Width / 2)
        btnCancel.Left = btnCopy.Left + btnCopy.Width
        Text = ("Export Rough Draft For Job: " + mJob.Title + ", ") & mJob.DisplayDate
        ' GetSelectedSize reads the byte count of each selected row from the column named
        ' here.
        msSizeFieldName = "Size"

        'Remove the toolbar tools that do not apply to this export
        With UltraToolbarsManager.Tools
            .Remove(.Item("Include Voice Data"))
            .Remove(.Item("Include Audio"))
            .Remove(.Item("Select All"))
            .Remove(.Item("Unselect All"))

        End With

        'Set the destination
        txtDestination.Text = Main.gOptions.RoughDraftDestination
        ' Shows the media capacity for the saved destination at startup, passing a selected
        ' size of 0 because nothing has been sized yet.
        GetMediaSize(mlTotalSize, mlAvailableSize, 0, mBurner, mStatus, txtDestination.Text, False, cboCDDVD, False, False)
    End Sub

#Region " Data "
    Private mJob As Job
    Private mFile(0) As File
    Private mfrmTemp As New Temp()
    Private mAllText As AllText
    Private msRoughDraftFile As String
#End Region

#Region " Functions "
    ''' <summary>
    ''' Tries names built from sName and iNameCount until no file with that name exists in the
    ''' destination. If "name.txt" is taken and the count is 1, the loop tries "name-2.txt",
    ''' then "name-3.txt", and so on.
    ''' </summary>
    Protected Overrides Sub GenerateSetName()
        Dim iNameCount As Integer
        Dim sName As String

        sName = ""
        txtName.Text = Main.gOptions.GetNextSetName(sName, iNameCount) & ".txt"
        While IO.File.Exists(GetDestinationFile)
            iNameCount += 1
            txtName.Text = sName & "-" & iNameCount.ToString & ".txt"
        End While

    End Sub

    'Set 1 or name
    'Set 2 or name-1
    Private Function GetDestinationFile() As String
        ' AddTrailingSlash makes sure the folder and file name are joined with a separator.
        Return AddTrailingSlash(txtDestination.Text) & txtName.Text

    End Function
    Protected Overrides Sub Gather()

        '*** Set the datasource.
        Me.grd.DataSource = mFile
        Me.grd.DataBind()


        SetNullable(Me.grd)
    End Sub

    Protected Overrides Sub BurnComplete()

    End Sub
#End Region

#Region " Event Handlers "
    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)

            'make rows alternate between 2 colors
            .Override.RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
            .Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2

            'change column headings
            .Columns("Size").Header.Caption = "Size (Bytes)"

        End With
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        ' Clears any cancel flag left over from an earlier export before this one starts.
        mfCancel = False

        'check current media size.
        If Not GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, True, cboCDDVD, True, False) Then Exit Sub

        'Check for valid setname
        If Not SetNameCheck(txtName.Text, mStatus) Then Exit Sub

        Dim bUsingBurner As Boolean = mBurner.SelectDrive(txtDestination.Text)
        ' A drive root such as "E:\" is exactly three characters, so any longer destination
        ' names a folder, and a disc burn cannot use a folder.
        If bUsingBurner AndAlso txtDestination.Text.Length > 3 Then
            txtDestination.Select()
            mStatus.ErrorMsg("When burning a disc, the destination can not include a folder name.")
            Exit Sub
        End If

        If IO.File.Exists(GetDestinationFile) Then
            txtName.Select()
            mStatus.ErrorMsg("Exported Rough Draft(s) already exist using that File Name and Path.")
            Exit Sub
        End If

        ' Both buttons stay disabled while the file is built, and each branch below enables
        ' them again.
        btnCopy.Enabled = False
        btnCancel.Enabled = False

        'Clear the temp dir
        ClearTempDir(gOptions.UseSlowMethod)

        'Build the file
        BuildFile()

        If bUsingBurner Then
            'Set to DVD media if AudioScribeBurner supports DVD.
            If mBurner.SupportsDVD() Then
                ' SetCDDVD receives True when the combo box reads "CD" and False otherwise.
                mBurner.SetCDDVD(cboCDDVD.Text = "CD")
            End If

            'Show the progress bar.
            Status.Panels.Item("Progress").Visible = True
            With Status.Panels.Item("Progress").ProgressBarInfo
                .Value = 0
                btnCancel.Text = "Cancel"
                btnCancel.Enabled = True
                .Label = "Burning"
 
                'Start the burn.
                mBurner.Reset()
                ' The burner gets the built temp file, named on the disc by the text in the
                ' name box. The burn finishes asynchronously, so Cancel is relabelled and left
                ' enabled.
                mBurner.Add(msRoughDraftFile, txtName.Text)
                mBurner.Burn()

            End With

        Else
            ' A folder export is a plain synchronous copy, so the form can report completion
            ' at once.
            SafeCopyFile(msRoughDraftFile, GetDestinationFile, False)
            btnCancel.Text = "Close"
            btnCancel.Enabled = True
            btnCopy.Enabled = True
            mStatus.AttentionMsg("Operation complete.")
        End If
    End Sub

    Private Sub BuildFile()
        Dim sTemp As String

        ' The combined text is always built in the temp folder under the export name, and both
        ' the copy and the burn read it from there.
        msRoughDraftFile = gProduct.PathTemp & txtName.Text

        sTemp = gProduct.PathHomework & "Header.txt"
        If IO.File.Exists(sTemp) Then
            ' The header is copied to the target path first because LoadTextFile reads from
            ' that same path. The job's rich text is then appended after the header.
            SafeCopyFile(sTemp, msRoughDraftFile, False)

            mAllText.LoadTextFile(msRoughDraftFile)  'load in the header text
            mAllText.AppendFile(mJob.RichTextFile)
        Else
            ' Without a header, the job's rich text file itself becomes the starting content
            ' and is loaded as rich text rather than plain text.
            SafeCopyFile(mJob.RichTextFile, msRoughDraftFile, False)
            mAllText.LoadFile(msRoughDraftFile)
        End If

        'Append the footer text if it exists
        sTemp = gProduct.PathHomework & "Footer.txt"
        If IO.File.Exists(sTemp) Then mAllText.AppendTextFile(sTemp)

        'Save the combined text.
        mAllText.SaveTextFile(msRoughDraftFile)


    End Sub

    Protected Overrides Function GetSelectedSize() As Boolean
        Dim I As Integer

        Cursor = Cursors.WaitCursor

        Try
            ' The total is rebuilt from scratch on every call, so changing the selection never
            ' accumulates stale sizes.
            mlSelectedSize = 0
            For I = 0 To grd.Selected.Rows.Count - 1
                mlSelectedSize += CLng(grd.Selected.Rows(I).Cells(msSizeFieldName).Text)
            Next

            'Convert from bytes to kbytes
            mlSelectedSize = CLng(mlSelectedSize / 1024)

            mStatus.ColorlessMsg("Selected: " & FormatInteger(CInt(mlSelectedSize)) & " KB", "Selected")

            ' The result is the CheckForSpace verdict. If an exception occurs, the function
            ' keeps its default of False, and the cursor is still restored after the Try
            ' block.
            GetSelectedSize = CheckForSpace(mlAvailableSize, mlSelectedSize, mStatus)

        Catch ex As Exception
            gLogger.WriteException(ex, "ExportRoughDraft", "GetSelectedSize")
        End Try
        Cursor = Cursors.Default
    End Function
#End Region


End Class


Public Class ExportStyle

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        btnArchive.Visible = False
        lblName.Text = "Export Name:"
        btnCopy.Text = "Export"
        btnCopy.Left = CInt(btnCopy.Left + btnCopy.Width / 2)
        btnCancel.Left = btnCopy.Left + btnCopy.Width

        Text = "Export Styles"

        ' The style grid stores each row's size in the TotalSize column, which is reported in
        ' KB.
        msSizeFieldName = "TotalSize"

        'Remove the toolbar tools that do not apply to this export
        With UltraToolbarsManager.Tools
            .Remove(.Item("Include Voice Data"))
            .Remove(.Item("Include Audio"))
        End With
    End Sub

#Region " Data "
    Private mStyles() As Style
    ''' <summary>
    ''' The zip component is given this form's window handle, and its progress and completion
    ''' messages come back through WndProc. Reading Handle here forces the window to be created
    ''' during construction.
    ''' </summary>
    Private WithEvents mZip As New Zip(CInt(Handle))
#End Region

#Region " Functions "
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'The zip component reports its progress through window messages
        Select Case m.Msg
        Case Zip.WM_ADD_PROGRESS
            mZip.ProcessAddEvent(m)
        Case Zip.WM_SAVE_PROGRESS
            mZip.ProcessSaveEvent(m)
        Case Zip.WM_ZIP_DONE
            ' The completion message treats a WParam of 1 as the error flag passed to
            ' AfterZip, which then finishes or starts the burn.
            AfterZip(m.WParam.ToInt32 = 1)
        End Select


        'Always do this.
        MyBase.WndProc(m)
    End Sub

    Protected Overrides Sub GenerateSetName()
        Dim iNameCount As Integer
        Dim sName As String = Nothing

        ' Follows the same retry scheme as the rough-draft export, but the name has no
        ' extension because GetDestinationBaseName adds the prefix and ".zip".
        txtName.Text = Main.gOptions.GetNextSetName(sName, iNameCount)
        While IO.File.Exists(GetDestinationFile)
            iNameCount += 1
            txtName.Text = sName & "-" & iNameCount.ToString
        End While

    End Sub
    Private Function GetDestinationBaseName() As String
        Return "STYLES." & txtName.Text & ".zip"

    End Function

    Private Function GetDestinationFile() As String
        ' No separator is added here. btnCopy_Click adds the trailing backslash before calling
        ' this method, so the result is a valid path there.
        Return txtDestination.Text & GetDestinationBaseName()

    End Function

    Protected Overrides Sub Gather()

        ' Style.Gather fills mStyles, and the grid then shows one row per style.
        Style.Gather(mStyles)
        Me.grd.DataSource = mStyles

    End Sub

    Protected Overrides Sub BurnComplete()

    End Sub
#End Region

#Region " Event Handlers "
    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)

            'make rows alternate between 2 colors
            .Override.RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
            .Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2

            'change column headings
            With .Columns("TotalSize")
                .Header.Caption = "Size (KB)"
                ' This format shows up to two decimal places without forcing trailing zeros.
                .Format = "#####################################################################.##"
            End With

            Style.SetLayout(e, True)
        End With
    End Sub

    Private Sub mZip_Progress(ByVal sItemName As String, ByVal iPercent As Integer) Handles mZip.Progress
        mStatus.GoodMsg("Compressing File: " & sItemName, "Msg")
        ' Zip progress arrives as a percentage, which matches the 0 to 100 range set before
        ' Build.
        Status.Panels.Item("Progress").ProgressBarInfo.Value = iPercent
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        mfCancel = False
        Dim sFile As String
        Dim iSize As Integer

        ' The trailing backslash makes "E:" into "E:\", so the three-character root check
        ' below and the path concatenation both work.
        If Microsoft.VisualBasic.Right(txtDestination.Text, 1) <> "\" Then
            txtDestination.Text &= "\"
        End If

        If grd.Selected.Rows.Count = 0 Then
            'No Styles are selected.
            mStatus.ErrorMsg("You should select at least one style.")
            Exit Sub
        End If
        'check current media size.  If we cant fit the export n the media we dont export
        If Not SetNameCheck(txtName.Text, mStatus) Then Exit Sub

        ' The export only proceeds when GetMediaSize accepts the destination and size.
        ' Otherwise the handler ends without reaching the zip step.
        If GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, True, cboCDDVD, True, False) Then

            mfUsingBurner = mBurner.SelectDrive(txtDestination.Text)
            If mfUsingBurner AndAlso txtDestination.Text.Length > 3 Then
                txtDestination.Select()
                mStatus.ErrorMsg("When burning a disc, the destination can not include a folder name.")
                Exit Sub
            End If

            If IO.File.Exists(GetDestinationFile) Then
                txtName.Select()
                mStatus.ErrorMsg("Exported styles already exist using that Export Name and Destination.")
                Exit Sub
            End If


            '--Check if any attachments don't exist
            If AttachmentsNotFound() Then
                mStatus.ErrorMsg("Attachments did not exist.")
                Exit Sub
            End If

            'We can now disable the Copy and Cancel buttons.
            btnCopy.Enabled = False
            btnCancel.Enabled = False

            'Clear the temp dir
            ClearTempDir(gOptions.UseSlowMethod)

            'Init the zip system for our worst case which is we have to copy
            'files and add files to the zip.
            With mZip
                .Clear()
                If mfUsingBurner Then
                    ' When burning, the archive is first built in the temp folder and only
                    ' then handed to the burner. A folder export writes the archive directly
                    ' to its destination.
                    .File = gProduct.PathTemp & GetDestinationBaseName()
                Else
                    .File = GetDestinationFile()
                End If
            End With

            With Status.Panels.Item("Progress")
                .Visible = True
                With .ProgressBarInfo
                    ' The selected size is held in KB, so it is multiplied back by 1024 to
                    ' size the gathering phase of the bar.
                    .Maximum = CInt(mlSelectedSize * 1024)
                    .Label = "Compress Files"


                    For x As Integer = 0 To grd.Selected.Rows.Count - 1
                        sFile = CStr(grd.Selected.Rows(x).Cells("File").Value)
                        iSize = CInt(grd.Selected.Rows(x).Cells("TotalSize").Value)
                        mZip.AddFile(sFile)

                        ' A Style is loaded from each selected file to find its display set,
                        ' certificate, cover, layout and attachment files.
                        Dim oStyle As New Style(sFile)

                        ' Each missing related file is only logged and skipped, so one absent
                        ' file does not stop the export of the style.
                        If oStyle.DisplaySetFile <> "" Then
                            If (IO.File.Exists(oStyle.DisplaySetFile)) Then
                                mZip.AddFile(oStyle.DisplaySetFile)
                            Else
                                gLogger.Write(sFile & " Display Set File: " & oStyle.DisplaySetFile & " is missing")
                            End If
                        End If

                        If oStyle.Cert <> "" Then
                            If (IO.File.Exists(oStyle.Cert)) Then
                                mZip.AddFile(oStyle.Cert)
                            Else
                                gLogger.Write(sFile & " Cert file: " & oStyle.Cert & " is missing")

                            End If

                        End If


                        If oStyle.Cover <> "" Then
                            If (IO.File.Exists(oStyle.Cover)) Then
                                mZip.AddFile(oStyle.Cover)
                            Else
                                gLogger.Write(sFile & " Cover file: " & oStyle.Cover & " is missing")
                            End If

                        End If

                        If oStyle.Layout <> "" Then
                            If (IO.File.Exists(oStyle.Layout)) Then
                                mZip.AddFile(oStyle.Layout)
                            Else
                                gLogger.Write(sFile & " Layout File: " & oStyle.Layout & " is missing")
                            End If
                        End If

                        If oStyle.AttachmentCount <> 0 Then
                            For I As Integer = 0 To oStyle.AttachmentCount - 1 'Add attachments
                                If (IO.File.Exists(oStyle.Attachment(I))) Then
                                    mZip.AddFile(oStyle.Attachment(I))
                                Else
                                    gLogger.Write(sFile & " Attachment File: " & oStyle.Attachment(I) & " is missing")

                                End If
                            Next
                        End If

                        'Compensate for jobs that are bigger than they report.
                        If .Maximum < .Value + iSize Then .Maximum += iSize

                        .Value += iSize
                    Next


                    ' Once all files are queued, the bar is reset to a 0 to 100 range for the
                    ' percentage events from mZip_Progress.
                    .Label = "Zip Files"
                    .Value = 0
                    .Maximum = 100
                End With
            End With

            ' Build only starts the compression. Success is reported later through WM_ZIP_DONE
            ' and AfterZip, and a False result here means it could not start.
            If Not mZip.Build(False) Then
                mStatus.ErrorMsg("Compression Failed!")
                btnCancel.Text = "Close"
                btnCancel.Enabled = True
                Exit Sub
            End If
        End If


    End Sub

    Private Sub AfterZip(ByVal fError As Boolean)

        Dim it As UltraStatusPanel

        ' On failure, only Cancel is re-enabled as Close. The Copy button stays disabled.
        If fError Then
            mStatus.ErrorMsg("Compression Failed!")
            btnCancel.Text = "Close"
            btnCancel.Enabled = True
            Exit Sub
        End If
        it = Status.Panels.Item("Progress")
        it.ProgressBarInfo.Value = 0

        'Start the burn.
        If mfUsingBurner Then
            'Set to DVD media if AudioScribeBurner supports DVD.
            If mBurner.SupportsDVD() Then
                mBurner.SetCDDVD(cboCDDVD.Text = "CD")
            End If


            'Allow the burn to be cancelled.
            With btnCancel
                .Text = "Cancel"
                .Enabled = True
            End With

            With it.ProgressBarInfo
                .Label = "Burning"

                mBurner.Reset()
                ' The temp archive is placed at the disc root under the same STYLES name used
                ' for folder exports.
                mBurner.Add(mZip.File, GetDestinationBaseName())
                mBurner.Burn()
            End With
        Else
            ' A folder export is finished once the zip is done, so the progress panel is
            ' hidden and both buttons are enabled again.
            it.Visible = False
            With btnCancel
                .Text = "Close"
                .Enabled = True
            End With
            With btnCopy
                .Enabled = True
            End With

            mStatus.AttentionMsg("Operation complete.")
        End If

    End Sub

    Private Sub CopySelectedFiles()

    End Sub

    Private Function AttachmentsNotFound() As Boolean
        Dim sFile As String
        Dim oStyle As Style

        Try

            With Me.grd
                For I As Integer = 0 To .Selected.Rows.Count - 1 'each selected style
                    sFile = CStr(.Selected.Rows(I).Cells("File").Value)
                    oStyle = New Style(sFile)

                    ' Only the first missing attachment of each style is reported. Choosing OK
                    ' exits to the next style, and Cancel, the default button, stops the whole
                    ' export.
                    For x As Integer = 0 To oStyle.AttachmentCount - 1
                        If Not (IO.File.Exists(oStyle.Attachment(x))) Then 'the style has a missing attachment
                            Dim mbr As MsgBoxResult = MsgBox("The attachment: " & oStyle.Attachment(x) & ", does not exist.  Select OK to continue the export anyway, or select Cancel to stop.", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question, "An Attachment Was Not Found")
                            If (mbr = MsgBoxResult.Cancel) Then
                                Return True
                            End If
                            Exit For
                        End If

                    Next


                Next

            End With
            Return False
        Catch ex As Exception
            gLogger.WriteException(ex, "ExportStyle", "AttachmentsNotFound")
            ' If an exception occurs while checking, it is logged and the export continues as
            ' though every attachment were found.
            Return False
        End Try


    End Function
#End Region


End Class
