Option Explicit On

Imports SpeechCAT
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Sharp.FileUtils
Imports System.Text.RegularExpressions


Partial Public Class StyleEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the status line first so a warning left by an earlier action doesn't linger after
    ''' this Apply, whether or not it succeeds.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        mStatus.Reset()
        Apply()
    End Sub

    ''' <summary>
    ''' Clearing DialogResult when Apply returns False keeps the dialog open, so the user can
    ''' correct the reported field instead of losing the edits.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mStatus.Reset()
        If Not Apply() Then DialogResult = DialogResult.None
    End Sub

#Region "Apply"

    ''' <summary>
    ''' Copies every control's value into mStyle and returns True only when all six formatting
    ''' editors accept their changes. The editors are checked in a fixed order: Custom, Custom 2,
    ''' Custom 3, Speaker, Speaker 2, Q &amp; A. The first one that fails stops Apply with a warning
    ''' and False. Values copied before that point stay in mStyle. Any exception restores the
    ''' cursor, is logged and also returns False.
    ''' </summary>
    Private Function Apply() As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor

            ' New in v5.1.2 ForceAsciiEncoding.
            mStyle.ForceAsciiEncoding = chkForceASCIIEncoding.Checked

            ' HardDisconnect 
            mStyle.HardDisconnect = chkHardDisconnect.Checked

            ' Custom Text
            mStyle.CustomText = txtCustomText.Text
            ' The sample text is set before Apply(False) runs, so the Custom formatting is applied
            ' to the text just typed and not to earlier sample text.
            rtfCustom.SampleText = txtCustomText.Text
            If Not rtfCustom.Apply(False) Then
                mStatus.WarningMsg("Could not apply all the changes.  The number of inches to indent may be incorrect in the Custom formatting.")
                Me.Cursor = Cursors.Default
                Return False
            End If

            mStyle.CustomText2 = txtCustomText2.Text
            rtfCustom2.SampleText = txtCustomText2.Text
            If Not rtfCustom2.Apply(False) Then
                mStatus.WarningMsg("Could not apply all the changes.  The number of inches to indent may be incorrect in the Custom 2 formatting.")
                Me.Cursor = Cursors.Default
                Return False
            End If

            mStyle.CustomText3 = txtCustomText3.Text
            rtfCustom3.SampleText = txtCustomText3.Text
            If Not rtfCustom3.Apply(False) Then
                mStatus.WarningMsg("Could not apply all the changes.  The number of inches to indent may be incorrect in the Custom formatting.")
                Me.Cursor = Cursors.Default
                Return False
            End If


            'Apply the captioning formatting to the style object...
            If Not rtfSpeaker.Apply(False) Then
                mStatus.WarningMsg("Could not apply all the changes.  The number of inches to indent may be incorrect in the Speaker formatting.")
                Me.Cursor = Cursors.Default
                Return False
            End If

            If Not rtfSpeaker2.Apply(False) Then
                mStatus.WarningMsg("Could not apply all the changes.  The number of inches to indent may be incorrect in the Speaker 2 Configuration formatting.")
                Me.Cursor = Cursors.Default
                Return False
            End If

            If Not rtfQA.Apply(False) Then
                mStatus.WarningMsg("Could not apply all the changes.  The number of inches to indent may be incorrect in the Q & A formatting.")
                Me.Cursor = Cursors.Default
                Return False
            End If

            With mStyle
                .OpenMic = chkOpenMic.Checked
                .UseTimeStamps = chkUseTimeStamps.Checked

                'ReplacementField bug fix
                Dim i As Integer
                ' With no list the count is set to zero. Otherwise each entry is written at its
                ' array position and the count is upper bound + 1. For example, three fields at
                ' indexes 0 to 2 give a count of 3.
                If mReplacementField Is Nothing Then
                    .ReplacementFieldCount = 0
                Else
                    For i = 0 To mReplacementField.GetUpperBound(0)
                        .ReplacementField(i) = mReplacementField(i).Name
                        .UseReplacementField(i) = mReplacementField(i).Enabled
                    Next
                    .ReplacementFieldCount = mReplacementField.GetUpperBound(0) + 1
                End If
                .Title = txtTitle.Text
                .Cover = txtCover.Text
                .Layout = txtLayout.Text
                .Cert = txtCert.Text

                .LowerDotOrg = chkDotOrg.Checked

                ' Limits the interval: a value above 20 becomes 20, and 0 or less becomes 3. For
                ' example, "45" is stored as 20 and "0" as 3.
                .SendIntervalSeconds = Utils.SafeCDouble(txtSendIntervalSeconds.Text, False)
                If (.SendIntervalSeconds > 20) Then .SendIntervalSeconds = 20
                If (.SendIntervalSeconds <= 0) Then .SendIntervalSeconds = 3

                .UseFeedGovernor = chkUseFeedGovernor.Checked
                ' Zero or a negative entry falls back to 25 characters per send.
                .AverageCharsPerSend = Utils.SafeCInt(txtAverageCharctersPerSend.Text, False)
                If (.AverageCharsPerSend <= 0) Then .AverageCharsPerSend = 25

                .TimeStampsAreTimeOfDay = chkTimeStampsAreTimeOfDay.Checked
                .TimeStampsAre24Hour = chkTimeStampsAre24Hour.Checked

                .SpeakerConfigName1 = txtSpeakerConfigName1.Text
                .SpeakerConfigName2 = txtSpeakerConfigName2.Text
                .CaptioningAddsNewLineAfterSentence = chkCaptioningAddsNewLineAfterSentence.Checked
                .AddCommasToNumbers = chkAddCommasToNumbers.Checked
                .UseSpeaker2Configuration = chkUseSpeaker2Configuration.Checked
                .IncludeInsertStripsTrailingNewline = chkInsertIncludeStripNewline.Checked

                ' Set to False on every Apply, whatever its current value. The tilde checkbox is
                ' still saved on the next line.
                .UseDictationCursor = False ' Disable "tilda" routines.
                .TildaMovesDictationCursor = chkTildaMovesDictationCursor.Checked
                .BlockBadWords = chkBlockBadWords.Checked
                .MarkersAddPunctuation = chkMarkersAddPunctuation.Checked

                ' With no selection the display set file keeps its previous value. Because
                ' ValueMember is "File", Value returns the set's file, not its title.
                If Me.cboDisplaySet.SelectedIndex >= 0 Then .DisplaySetFile = CType(Me.cboDisplaySet.Value, String)

                ' The print set is handled differently: with no selection the file is cleared to
                ' an empty string.
                If Me.cboPrintSet.SelectedIndex >= 0 Then
                    .PrintSetFile = CType(Me.cboPrintSet.Value, String)
                Else
                    .PrintSetFile = ""
                End If

                .UsePresentFont = chkUsePresentFont.Checked
                .PresentFontName = cboFont.Text
                .PresentBold = chkBold.Checked
                .PresentUnderline = chkUnderline.Checked
                .PresentItalics = chkItalic.Checked
                .PresentAllCaps = chkAllCaps.Checked
                .PresentFontSize = Convert.ToInt32(udFontSize.Value)

                ' A custom spacing is read from the text box. Otherwise the spacing comes from the
                ' line-spacing combo through Utils.GetLineSpacing.
                If chkCustomLineSpacingSize.Checked Then
                    .PresentUseCustomLineSpacingSize = True
                    .PresentLineSpacing = Utils.SafeConvertInteger(txtCustomLineSpacingSize.Text)
                Else
                    .PresentUseCustomLineSpacingSize = False
                    .PresentLineSpacing = Utils.GetLineSpacing(Me.cboLineSpacing)
                End If
                .PresentCharacterSpacing = cboCharacterSpacing.Text

                .ListName(1) = txtList1.Text
                .ListName(2) = txtList2.Text
                .ListName(3) = txtList3.Text
                .ListName(4) = txtList4.Text
                .ListName(5) = txtList5.Text
                .ListName(6) = txtList6.Text
                .ListName(7) = txtList7.Text
                .ListName(8) = txtList8.Text
                .ListName(9) = txtList9.Text

                .CapAllWithExceptions = chkCapAllWithExceptions.Checked
                .WordProcessor = CType(optWordProcessor.Value, String)
                .OtherWordProcessor = txtOther.Text
            End With

            Me.Cursor = Cursors.Default

            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            gLogger.WriteException(ex, "Style Editor", "Apply")
            Return False
        End Try
    End Function

#End Region


#Region "Button Clicks"

    Private Sub grdReplacmentField_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdReplacementField.InitializeLayout
        InitializeLayout(sender, e)
    End Sub

    ' 17-Jun-04 - Replacement Field Bug
    Private Sub InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)

        ' Puts the Count column first, makes it narrow and centres it, so each row shows its
        ' 1-based position ahead of the name.
        With e.Layout.Bands(0)
            .Columns("Count").Width = 30
            .Columns("Count").Header.VisiblePosition = 0
            .Columns("Count").CellAppearance.TextHAlign = HAlign.Center
        End With
        ' Rows alternate between the application's two grid colours.
        With e.Layout.Bands(0).Override
            .RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
            .RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2
        End With
    End Sub

    Private Sub PromptNewIndex()
        ' Assigning the field before ShowDialog lets its NewText handler add each entered name
        ' while the prompt is open. Clearing it afterwards stops further handling.
        mfrmNewIndex = New PromptText("New Index", "Add New Index", "Add Another Index", False, "", "Add")
        mfrmNewIndex.ShowDialog(Me)
        mfrmNewIndex = Nothing
    End Sub

    Private Sub PromptNewReplacement()
        ' Each NewText raised by this prompt goes to mfrmNewReplacementField_NewText, which
        ' appends a field to mReplacementField.
        mfrmNewReplacementField = New PromptText("New Replacement Field", "Add New Replacement Field", "Add Another Replacement Field", False, "", "Add")
        mfrmNewReplacementField.ShowDialog(Me)
        mfrmNewReplacementField = Nothing
    End Sub


    Private Sub PromptEditReplacement()
        ' Only the first selected row is edited. Its current name is passed to the prompt, and
        ' NewText sends the result to EditDataSrc.
        If grdReplacementField.Selected.Rows.Count > 0 Then
            mfrmEditReplacementField = New PromptText(grdReplacementField.Selected.Rows(0).Cells("Name").Text, "Edit Field Replacement", "", True, "", "Edit")
            mfrmEditReplacementField.ShowDialog(Me)
            mfrmEditReplacementField = Nothing
        Else
            MsgBox("Before selecting the Edit button, please select the row of the Replacement Field to edit.  After selecting the appropriate row, press this button again.", MsgBoxStyle.Information, "Select The Replacement Field")
        End If
    End Sub

    'Announce which field has already been added before allowing user to add 3/15/04
    Private Sub EditDataSrc(ByVal sText As String, ByRef oReplacementField As ReplacementFieldName(), ByVal grd As UltraGrid)
        Dim iRow As Integer, fEnable As Boolean

        ' The grid row index is used directly as the array index, which depends on the grid rows
        ' being in array order.
        iRow = grd.Selected.Rows(0).Index
        fEnable = CType(grd.Selected.Rows(0).Cells("Enabled").Value, Boolean)

        ' The replaced entry keeps its Enabled flag and is given Count iRow + 1, so it keeps its 1-based
        ' position. For example, editing row index 2 stores Count 3.
        oReplacementField(iRow) = New ReplacementFieldName(sText, fEnable, iRow + 1)

        Try
            ' Rebinding to the array and refreshing the selected row makes the grid show the new
            ' name.
            grd.DataSource = oReplacementField
            grd.Selected.Rows(0).Refresh()
        Catch ex As Exception
            grd.DataSource = Nothing
            grd.DataSource = oReplacementField
            gLogger.WriteException(ex, "StyleEditor", "AddToDataSrc")
        End Try
    End Sub


    'Announce which field has already been added before allowing user to add 3/15/04
    Private Sub AddToDataSrc(ByVal sText As String, ByRef oReplacementFields As ReplacementFieldName(), ByVal grd As UltraGrid)
        ' oReplacementFields is ByRef because ReDim Preserve allocates a new array, and the
        ' caller's mReplacementField must receive it. A Nothing list becomes a one-element array.
        If oReplacementFields Is Nothing Then
            ReDim Preserve oReplacementFields(0)
        Else
            ReDim Preserve oReplacementFields(oReplacementFields.GetUpperBound(0) + 1)
        End If

        ' The new field is enabled and numbered by position. For example, with three existing
        ' fields the upper bound becomes 3 and the new Count is 4.
        oReplacementFields(oReplacementFields.GetUpperBound(0)) = New ReplacementFieldName(sText, True, oReplacementFields.GetUpperBound(0) + 1)

        Try
            grd.DataSource = oReplacementFields
        Catch ex As Exception
            grd.DataSource = Nothing
            grd.DataSource = oReplacementFields
            gLogger.WriteException(ex, "StyleEditor", "AddToDataSrc")
        End Try
    End Sub

    Private Sub btnAddReplacementField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddReplacementField.Click
        PromptNewReplacement()
    End Sub


    Private Sub btnAddIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PromptNewIndex()
    End Sub

    ''' <summary>
    ''' Called once for each name entered in the Add prompt, which can add several fields before it
    ''' closes.
    ''' </summary>
    Private Sub mfrmNewReplacementField_NewText(ByVal sText As String) Handles mfrmNewReplacementField.NewText
        AddToDataSrc(sText, mReplacementField, Me.grdReplacementField)
    End Sub

    Private Sub mfrmEditReplacementField_NewText(ByVal sText As String) Handles mfrmEditReplacementField.NewText
        EditDataSrc(sText, mReplacementField, Me.grdReplacementField)
    End Sub

    Private Sub txtCert_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCert.GotFocus
        ' Selecting all text on focus means a typed or pasted path replaces the whole entry.
        txtCert.SelectAll()
    End Sub

    Private Sub txtCover_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCover.GotFocus
        txtCover.SelectAll()
    End Sub

    Private Sub txtLayout_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLayout.GotFocus
        txtLayout.SelectAll()
    End Sub

    Private Sub btnBrowseCover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseCover.Click
        ' The cover and cert browsers pass the product's include folder. The layout browser passes
        ' the layout folder.
        Utils.BrowseForFile(Me, Main.gProduct.PathInclude, "Cover Document", txtCover.Text, True, False, False, "")
    End Sub


    Private Sub btnBrowseCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseCert.Click
        Utils.BrowseForFile(Me, Main.gProduct.PathInclude, "Cert Document", txtCert.Text, True, False, False, "")
    End Sub


    Private Sub btnBrowseLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseLayout.Click
        Utils.BrowseForFile(Me, Main.gProduct.PathLayout, "Layout Document", txtLayout.Text, True, False, False, "")
    End Sub


    Private Sub btnDeleteReplacementField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteReplacementField.Click
        DeleteRow(grdReplacementField, "Replacement Field", mReplacementField)
    End Sub

    ''' <summary>
    ''' Refuses to delete when nothing is selected or when every row is selected, so at least one
    ''' replacement field always remains.
    ''' </summary>
    Private Sub DeleteRow(ByVal grd As UltraGrid, ByVal sDescription As String, ByRef oReplacmentFields As ReplacementFieldName())
        With grd.Selected
            If .Rows.Count = 0 Then
                mStatus.WarningMsg("Before selecting the Delete button, please select the row of the " & sDescription & _
                                   "  to delete.")
            ElseIf .Rows.Count = grd.Rows.Count Then
                mStatus.WarningMsg("There should be at least one replacement field.")
            Else
                ' Group the data along with the selected rows.
                Dim i As Integer, iItemCount() As Integer

                ' The selected rows' Count values are read before the grid is unbound, because
                ' after unbinding those rows are no longer available to read.
                ReDim iItemCount(.Rows.Count - 1)
                For i = 0 To .Rows.Count - 1
                    iItemCount(i) = CInt(.Rows(i).Cells("Count").Value)
                Next

                ' Detach data source.
                grd.DataSource = Nothing
                ' The grid is detached and rebound while the array changes, so it never shows the
                ' array half-updated.
                grd.DataBind()
                Utils.SetNullable(grd)

                Array.Sort(iItemCount)
                For i = iItemCount.GetUpperBound(0) To 0 Step -1
                    ' Each removal renumbers the entries after it. A stored Count therefore refers
                    ' to the position that item held before any row was removed.
                    RemoveFromDataSrc(iItemCount(i), oReplacmentFields)
                Next

                ' Attach data source & select appropriate rows.
                Try
                    grd.DataSource = oReplacmentFields
                    grd.DataBind()
                    Utils.SetNullable(grd)
                Catch ex As Exception
                    gLogger.WriteException(ex, "DeleteRow", "StyleEditor")
                    grd.DataSource = Nothing
                    grd.DataSource = oReplacmentFields
                End Try
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shifts every entry after position iItemCount down by one and lowers its Count, then shrinks
    ''' the array. For example, with Counts 1 to 4, removing Count 2 moves old item 3 to index 1 as
    ''' Count 2 and old item 4 to index 2 as Count 3, leaving three entries.
    ''' </summary>
    Private Sub RemoveFromDataSrc(ByRef iItemCount As Integer, ByRef oReplacementFields As ReplacementFieldName())
        If Not oReplacementFields Is Nothing Then
            Dim i As Integer
            For i = iItemCount - 1 To oReplacementFields.GetUpperBound(0) - 1
                oReplacementFields(i) = oReplacementFields(i + 1)
                With oReplacementFields(i)
                    .Count = .Count - 1
                End With
            Next
            ' Removing the only entry leaves Nothing instead of an empty array, which AddToDataSrc
            ' and Apply both treat as "no fields".
            If oReplacementFields.GetUpperBound(0) > 0 Then
                ReDim Preserve oReplacementFields(oReplacementFields.GetUpperBound(0) - 1)
            Else
                oReplacementFields = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps the names and Enabled flags of two neighbouring entries but keeps each array slot's
    ''' Count, so the numbering stays 1, 2, 3 in order. The selection and active row follow the
    ''' moved field, so repeated clicks keep moving the same entry.
    ''' </summary>
    Private Sub MoveDataSrc(ByVal iRow As Long, ByVal grd As UltraGrid, ByVal fDown As Boolean)
        If fDown Then
            Dim Replacement_1 As ReplacementFieldName, Replacement_2 As ReplacementFieldName

            ' For example, moving index 1 down: the slot at 1 gets item 2's name with Count 2, and
            ' the slot at 2 gets item 1's name with Count 3.
            Replacement_1 = New ReplacementFieldName(mReplacementField(iRow + 1).Name, mReplacementField(iRow + 1).Enabled, mReplacementField(iRow).Count)
            Replacement_2 = New ReplacementFieldName(mReplacementField(iRow).Name, mReplacementField(iRow).Enabled, mReplacementField(iRow + 1).Count)
            ' Update object.
            mReplacementField(iRow) = Replacement_1
            mReplacementField(iRow + 1) = Replacement_2

            ' Select appropriate rows.
            grd.Rows(iRow).Selected = False
            grd.Rows(iRow + 1).Selected = True
            grd.ActiveRow = grd.Rows(iRow + 1)
        Else
            Dim Replacement_1 As ReplacementFieldName, Replacement_2 As ReplacementFieldName

            Replacement_1 = New ReplacementFieldName(mReplacementField(iRow).Name, mReplacementField(iRow).Enabled, mReplacementField(iRow - 1).Count)
            Replacement_2 = New ReplacementFieldName(mReplacementField(iRow - 1).Name, mReplacementField(iRow - 1).Enabled, mReplacementField(iRow).Count)
            ' Update object.
            mReplacementField(iRow - 1) = Replacement_1
            mReplacementField(iRow) = Replacement_2

            ' Select appropriate rows.
            grd.Rows(iRow).Selected = False
            grd.Rows(iRow - 1).Selected = True
            grd.ActiveRow = grd.Rows(iRow - 1)
        End If
        ' Refresh repaints the grid so the swapped names appear without rebinding, which would
        ' clear the selection.
        grd.Refresh()
    End Sub

    Private Sub grdReplacementField_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdReplacementField.KeyUp
        ' The Delete key follows the same path and checks as the Delete button.
        If (e.KeyCode = Keys.Delete) Then
            DeleteRow(grdReplacementField, "Replacement Field", mReplacementField)
        End If
    End Sub


    Private Sub txtTitle_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.GotFocus
        txtTitle.SelectAll()
    End Sub

    Private Sub btnOpenCover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenCover.Click
        OpenInIDF(txtCover.Text)
    End Sub

    Private Sub btnOpenCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenCert.Click
        OpenInIDF(txtCert.Text)
    End Sub

    Private Sub btnOpenLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLayout.Click
        ViewFile(Me.txtLayout.Text, mStatus)
    End Sub

    ''' <summary>
    ''' Opens an include document in the Editor while this dialog is hidden. A missing file only
    ''' produces a warning that shows the file name.
    ''' </summary>
    Private Sub OpenInIDF(ByVal sIncludeFile As String)
        Try
            If System.IO.File.Exists(sIncludeFile) Then
                mStatus.Reset()
                Me.Visible = False

                Try
                    ' Records that this include file belongs to the current style's file before
                    ' the editor opens it.
                    Main.gOptions.IncludeFileStyleFile(sIncludeFile) = mStyle.File
                    Dim Editor As New Editor(sIncludeFile, mStyle.File)
                    Editor.ShowDialog(Me)
                Catch ex As Exception
                    gLogger.WriteException(ex, "StyleEditor", "OpenInIDF2")
                End Try

                ' The inner Try means the dialog is made visible again even when the editor
                ' throws.
                Me.Visible = True
            Else
                mStatus.WarningMsg("The file: " & IO.Path.GetFileName(sIncludeFile) & " was not found.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleEditor", "OpenInIDF")
        End Try

    End Sub

#End Region

#Region "Populate"

    ''' <summary>
    ''' Loads every "set" file from the display-set folder, sorts the sets and binds them to the
    ''' combo. The style's current set is preselected by a case-insensitive match on file path. When
    ''' GetFileList fails, the combo is left unbound.
    ''' </summary>
    Private Sub PopulateDisplaySets()
        Dim i As Integer, sFiles() As String, iSelectedIndex As Integer = -1

        If GetFileList(Main.gProduct.PathDisplaySet, "set", sFiles, 0) Then
            ReDim mDisplaySets(sFiles.GetUpperBound(0))
            For i = 0 To sFiles.GetUpperBound(0)
                mDisplaySets(i) = New DisplaySet(sFiles(i))

            Next

            ' Sorting before the match means iSelectedIndex refers to the sorted order that the
            ' combo shows.
            Array.Sort(mDisplaySets)
            For i = 0 To sFiles.GetUpperBound(0)
                If mDisplaySets(i).File.ToUpper = mStyle.DisplaySetFile.ToUpper Then
                    iSelectedIndex = i
                    Exit For
                End If
            Next

            ' DisplayMember shows each set's Title, and ValueMember returns its File, which Apply
            ' stores in the style.
            With Me.cboDisplaySet
                .DataSource = mDisplaySets
                .DataBind()
                .DisplayMember = "Title"
                .ValueMember = "File"
                If iSelectedIndex >= 0 Then .SelectedIndex = iSelectedIndex
            End With
        End If
    End Sub

    ''' <summary>
    ''' Works like PopulateDisplaySets, but for "printset" files. Any error is logged instead of
    ''' being raised to the caller.
    ''' </summary>
    Private Sub PopulatePrintSets()
        Try
            Dim i As Integer, sFiles() As String, iSelectedIndex As Integer = -1

            If GetFileList(Main.gProduct.PathPrintSet, "printset", sFiles, 0) Then
                ReDim mPrintSets(sFiles.GetUpperBound(0))
                For i = 0 To sFiles.GetUpperBound(0)
                    mPrintSets(i) = New PrintSet(sFiles(i))
                Next

                Array.Sort(mPrintSets)

                For i = 0 To mPrintSets.GetUpperBound(0)
                    ' The match ignores case, so paths that differ only in letter case still
                    ' select the style's print set.
                    If mPrintSets(i).File.ToUpper = mStyle.PrintSetFile.ToUpper Then
                        iSelectedIndex = i
                        Exit For
                    End If
                Next

                With Me.cboPrintSet
                    .DataSource = mPrintSets
                    .DataBind()
                    .DisplayMember = "Title"
                    .ValueMember = "File"
                    If iSelectedIndex >= 0 Then .SelectedIndex = iSelectedIndex
                End With
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleEditor", "PopulatePrintSets")
        End Try

    End Sub

#End Region


    Private Sub btnEditReplacementField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditReplacementField.Click
        mStatus.Reset()
        PromptEditReplacement()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        mStatus.Reset()
        MoveReplacementField(False, grdReplacementField)
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        mStatus.Reset()
        MoveReplacementField(True, grdReplacementField)

    End Sub


    Private Sub MoveReplacementField(ByVal fDown As Boolean, ByVal grd As UltraGrid)
        ' The move buttons act on the first selected row. Moving down is refused on the last row
        ' and moving up on the first.
        If grdReplacementField.Selected.Rows.Count > 0 Then
            If fDown Then
                If grd.Selected.Rows(0).Index < grd.Rows.Count - 1 Then
                    ' Count - 1 turns the 1-based Count shown in the grid into the array index
                    ' that MoveDataSrc expects.
                    MoveDataSrc(CType(grd.Selected.Rows(0).Cells("Count").Value - 1, Long), grd, True)
                Else
                    MsgBox("Cannot move this Replacement Field down, it is already at the end.", MsgBoxStyle.Information, "Select The Replacement Field")
                End If
            Else
                If grd.Selected.Rows(0).Index > 0 Then
                    MoveDataSrc(CType(grd.Selected.Rows(0).Cells("Count").Value - 1, Long), grd, False)
                Else
                    MsgBox("Cannot move this Replacement Field up, it is already at the beginning.", MsgBoxStyle.Information, "Select The Replacement Field")
                End If
            End If
        Else
            MsgBox("Before selecting the Move button, please select the row of the Replacement Field to move.  After selecting the appropriate row, press this button again.", MsgBoxStyle.Information, "Select The Replacement Field")
        End If
    End Sub


    Private Sub chkUsePresentFont_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUsePresentFont.CheckedChanged
        Try
            ' Errors while enabling or disabling the font controls are logged, so they are not
            ' raised out of the checkbox event.
            EnableDisableUsePresentFont()
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleEditor", "chkUsePresentFont_CheckedChanged")
        End Try
    End Sub

End Class
