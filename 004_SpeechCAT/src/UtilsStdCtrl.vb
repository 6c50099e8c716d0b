Option Explicit On 
Imports System.IO
Module UtilsStdCtrl


    ''' <summary>
    ''' Adds a headerless table style showing only a narrow Count column and a wider Text column.
    ''' </summary>
    Friend Sub InitializeDataGridForCountedText(ByVal grd As System.Windows.Forms.DataGrid)
        Try
            Dim ts As New System.Windows.Forms.DataGridTableStyle()
            ' The style applies only when the bound source is a CountedText array, because the
            ' mapping name must equal the array type name; any other source gets default columns.
            ts.MappingName = "CountedText[]"
            Dim cs As New System.Windows.Forms.DataGridTextBoxColumn()
            cs.MappingName = "Count"
            cs.Width = 30
            ts.GridColumnStyles.Add(cs)
            Dim cs2 As New System.Windows.Forms.DataGridTextBoxColumn()
            cs2.MappingName = "Text"
            cs2.Width = 150
            ts.GridColumnStyles.Add(cs2)
            With grd
                .TableStyles.Add(ts)
                .RowHeadersVisible = False
                .ColumnHeadersVisible = False
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "UtilsMSCtrl", "InitializeDataGridForCountedText")
        End Try

    End Sub 'InitializeDataGridForCountedText
    ''' <summary>
    ''' Returns True at the first visible button; with no buttons or all of them hidden, the result
    ''' keeps its default False.
    ''' </summary>
    Friend Function HasVisibleButtons(ByVal ToolBar As System.Windows.Forms.ToolBar) As Boolean
        Dim btn As System.Windows.Forms.ToolBarButton
        For Each btn In ToolBar.Buttons
            If btn.Visible = True Then
                HasVisibleButtons = True
                Exit For
            End If
        Next btn
    End Function 'HasVisibleButtons
    ''' <summary>
    ''' Opens the colour dialog seeded with the panel's current back colour; cancelling leaves the
    ''' panel unchanged.
    ''' </summary>
    Friend Sub PromptForColor(ByVal pnl As System.Windows.Forms.Panel)
        Try
            'Using the ColorDialog() which already exist in VB.NET
            Dim dColor As New ColorDialog()
            dColor.Color = pnl.BackColor
            If dColor.ShowDialog = DialogResult.OK Then
                pnl.BackColor = dColor.Color
            End If
            dColor = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "UtilsMSCtrl", "PromptForColor")
        End Try

    End Sub 'PromptForColor
    Friend Sub CopyToCombo(ByVal cbo As System.Windows.Forms.ComboBox, ByVal sArray() As String)
        Try
            With cbo.Items
                .Clear()
                ' The items are cleared before this check, so passing Nothing empties the combo
                ' rather than keeping the old list.
                If sArray Is Nothing Then Return
                Dim i As Integer
                For i = 0 To sArray.GetUpperBound(0)
                    .Add(sArray(i))
                Next
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "UtilsMSCtrl", "CopyToCombo")
        End Try

    End Sub 'CopyToCombo

    Friend Sub PopulateDriveCombo(ByVal cbo As System.Windows.Forms.ComboBox, ByVal sDrive As String)
        'populate the drives combo and set the drive to the drive the recordings 
        'folder is on
        'if the recordings folder is not on a drive already in the combo, then
        'check the drives for more than 5 gigabytes.  Select the first that 
        'qualifies.  If none qualify, then select drive C.
        Try
            Dim DrivesArray() As String
            Dim bDriveSelected As Boolean
            Dim i As Integer
            DrivesArray = Directory.GetLogicalDrives
            If DrivesArray Is Nothing Then Return
            For i = 0 To DrivesArray.GetUpperBound(0)
                ' Reduces each root, such as "c:\", to its upper-case letter "C", so the items
                ' compare directly with the letter taken from sDrive below.
                DrivesArray(i) = Left(DrivesArray(i).ToUpper(), 1)
            Next
            CopyToCombo(cbo, DrivesArray)
            ' Only the first character counts, so "d:\Recordings" becomes "D" and selects the "D"
            ' item if present.
            sDrive = Left(sDrive.ToUpper(), 1)
            For i = 0 To cbo.Items.Count - 1
                If sDrive = cbo.Items(i) Then
                    cbo.SelectedIndex = i
                    bDriveSelected = True
                    Exit For
                End If
            Next
            If Not bDriveSelected Then
                For i = 0 To cbo.Items.Count - 1
                    ' Drive A is skipped. The first other drive whose GetDiskTotalBytes result
                    ' exceeds 5,000,000,000 is chosen, counted in decimal bytes.
                    If cbo.Items(i) <> "A" AndAlso GetDiskTotalBytes(cbo.Items(i)) > 5000000000L Then
                        cbo.SelectedIndex = i
                        bDriveSelected = True
                        Exit For
                    End If
                Next
            End If
            If Not bDriveSelected Then
                For i = 0 To cbo.Items.Count - 1
                    If cbo.Items(i) = "C" Then
                        cbo.SelectedIndex = i
                        bDriveSelected = True
                        Exit For
                    End If
                Next
            End If

            If Not bDriveSelected Then
                ' Last fallback when neither a drive large enough nor C is found: the second item
                ' when there are two or more, otherwise the first.
                If cbo.Items.Count > 1 Then
                    cbo.SelectedIndex = 1
                Else
                    cbo.SelectedIndex = 0
                End If
            End If

        Catch ex As Exception
            ' On failure the combo may be left filled with no selection; the error is only logged.
            gLogger.WriteException(ex, "UtilsMSCtrl", "PopulateDriveCombo")
        End Try
    End Sub 'PopulateDriveCombo

End Module
