Imports System.IO

''' <summary>
''' Packs the print sets the user selects into one zip archive and then saves it to a folder or
''' burns it to disc.
''' </summary>
Public Class ExportPrintSet

    Public Sub New()
        MyBase.New()

        ' WndProc handles Zip's progress and done messages, so the form's window handle is given
        ' to the Zip object.
        mZip = New Zip(Handle.ToInt32)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        'If the batch archive button is visible, it must be made invisible for both print sets and styles exports
        btnArchive.Visible = False

        'print set specific changes are made:
        lblName.Text = "Export Name:"
        With btnCopy
            .Text = "Export"
            ' Shifts Export right by half its width and puts Cancel right after it, e.g. Left 100
            ' and Width 80 give Export at 140 and Cancel at 220.
            .Left = CInt(.Left + .Width / 2)
            btnCancel.Left = .Left + .Width
        End With
        Me.Text = "Export Print Sets"
        msSizeFieldName = "TotalSize"
        With UltraToolbarsManager.Tools
            .Remove(.Item("Include Voice Data"))
            .Remove(.Item("Include Audio"))
        End With

    End Sub

    Private mPrintSets() As SpeechCAT.PrintSet
    Private WithEvents mZip As Zip

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case Zip.WM_ADD_PROGRESS
                mZip.ProcessAddEvent(m)
            Case Zip.WM_SAVE_PROGRESS
                mZip.ProcessSaveEvent(m)
            Case Zip.WM_ZIP_DONE
                ' WParam 1 means the archive failed. MyBase.WndProc still runs for every message.
                AfterZip(1 = m.WParam.ToInt32)
        End Select
        MyBase.WndProc(m)
    End Sub

    Protected Overrides Sub GenerateSetName()
        Dim iMinNameLen As Integer
        Dim sBase As String = Nothing

        ' While an archive with the proposed name exists at the destination, the name becomes
        ' sBase, a dash and iMinNameLen plus one, e.g. "PS-3" and then "PS-4".
        txtName.Text = gOptions.GetNextSetName(sBase, iMinNameLen)
        While IO.File.Exists(GetDestinationFile())
            iMinNameLen += 1
            txtName.Text = sBase & "-" & iMinNameLen.ToString
        End While
    End Sub
    Private Function GetDestinationBaseName() As String
        ' For example, name "Weekly" gives "PRINTSETS.Weekly.zip".
        Return "PRINTSETS." & txtName.Text & ".zip"
    End Function
    Private Function GetDestinationFile() As String
        ' Plain concatenation, so txtDestination must end in a backslash; btnCopy_Click adds one.
        Return txtDestination.Text & GetDestinationBaseName()
    End Function

    Protected Overrides Sub Gather()
        PrintSet.Gather(mPrintSets)
        grd.DataSource = mPrintSets
    End Sub
    Protected Overrides Sub BurnComplete()

    End Sub

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)
            .Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
            .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
        End With
        ' Colors rows in alternation before PrintSet applies its own column layout.
        PrintSet.SetLayout(e, True)
    End Sub
    Private Sub mZip_Progress(ByVal sItemName As String, ByVal iPercent As Integer) Handles mZip.Progress
        mStatus.GoodMsg("Compressing File: " & sItemName, "Msg")
        ' The bar maximum is 100 by now, so iPercent fills it directly.
        Status.Panels("Progress").ProgressBarInfo.Value = iPercent
    End Sub

    ''' <summary>
    ''' Checks the input, then starts the archive build. If Build fails the error is shown here;
    ''' otherwise the work continues in AfterZip when WM_ZIP_DONE arrives.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        mfCancel = False

        If Not Strings.Right(txtDestination.Text, 1) = "\" Then
            txtDestination.Text &= "\"
        End If

        If grd.Selected.Rows.Count = 0 Then
            mStatus.ErrorMsg("You should select at least one print set.")
            Exit Sub
        End If

        If Not SetNameCheck(txtName.Text, mStatus) Then Exit Sub
        If Not UtilitiesWithDependencies.GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, True, cboCDDVD, True, False) Then Exit Sub

        mfUsingBurner = mBurner.SelectDrive(txtDestination.Text)
        ' More than three characters means more than a drive root such as "E:\".
        If mfUsingBurner AndAlso txtDestination.Text.Length > 3 Then
            txtDestination.Select()
            mStatus.ErrorMsg("When burning a disc, the destination can not include a folder name.")
            Exit Sub
        End If

        If IO.File.Exists(GetDestinationFile) Then 'check if a print set archive with same name already exists
            txtName.Select()
            mStatus.ErrorMsg("Exported print sets already exist using that Export Name and Destination.")
            Exit Sub
        End If
        btnCopy.Enabled = False
        btnCancel.Enabled = False

        ClearTempDir(gOptions.UseSlowMethod)
        With mZip
            .Clear()
            If mfUsingBurner Then
                ' When burning, the archive is built in the temp folder and handed to the burner
                ' in AfterZip.
                .File = gProduct.PathTemp & GetDestinationBaseName()
            Else
                .File = GetDestinationFile()
            End If
        End With

        Dim sPathNFile As String
        Dim iFileSize As Integer
        With Status.Panels("Progress")
            .Visible = True
            With .ProgressBarInfo
                ' The bar first counts the sizes of the files added. If one would overrun the
                ' maximum, the maximum grows by that size, e.g. max 1000, value 900, file 200
                ' gives max 1200 and value 1100.
                .Maximum = CInt(mlSelectedSize * 1024)
                .Label = "Compress Files"
                For i As Integer = 0 To grd.Selected.Rows.Count - 1
                    sPathNFile = CType(grd.Selected.Rows(i).Cells("File").Value, String)
                    iFileSize = CType(grd.Selected.Rows(i).Cells("Size").Value, Integer)
                    mZip.AddFile(sPathNFile)
                    If .Maximum < .Value + iFileSize Then .Maximum += iFileSize
                    .Value += iFileSize
                Next
                ' Resets the bar for the compression phase, which reports percentages through
                ' mZip_Progress.
                .Label = "Zip Files"
                .Value = 0
                .Maximum = 100
            End With
        End With
        Dim fError As Boolean 'If there was an error in adding the files to the zip object
        If Not mZip.Build(fError) Then
            mStatus.ErrorMsg("Compression Failed!")
            btnCancel.Text = "Close"
            btnCancel.Enabled = True
            Exit Sub
        End If
    End Sub
    Private Sub AfterZip(ByVal fError As Boolean)
        If fError Then
            mStatus.ErrorMsg("Compression Failed!")
            btnCancel.Text = "Close"
            btnCancel.Enabled = True
            Exit Sub
        End If
        With Status.Panels("Progress")
            .ProgressBarInfo.Value = 0
            If mfUsingBurner Then
                If mBurner.SupportsDVD Then
                    ' True selects CD, from the combo text.
                    mBurner.SetCDDVD((cboCDDVD.Text = "CD"))
                End If
                ' While burning, only Cancel is enabled; Export stays disabled.
                btnCancel.Text = "Cancel"
                btnCancel.Enabled = True
                .ProgressBarInfo.Label = "Burning"
                mBurner.Reset()
                ' Adds the temp archive to the disc under its plain base name.
                mBurner.Add(mZip.File, GetDestinationBaseName())
                mBurner.Burn()
            Else
                .Visible = False
                btnCancel.Text = "Close"
                btnCancel.Enabled = True
                btnCopy.Enabled = True

                ' Let them know we are done
                mStatus.AttentionMsg("Operation complete.")
            End If
        End With
    End Sub
    Private Sub CopySelectedFiles()
    End Sub
End Class
