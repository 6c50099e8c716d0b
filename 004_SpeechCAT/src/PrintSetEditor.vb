''' <summary>
''' Edits the PrintSet handed in through the PrintSet property. Load copies its values into the
''' controls. OK copies them back and calls SaveSections. Cancel leaves the object as it was, except
''' for LastStyleUsed, which is written as soon as the user picks a style.
''' </summary>
Public Class PrintSetEditor
    ''' <summary>
    ''' Wraps the designer's Status bar. The five section managers send their messages to it through
    ''' the handlers below.
    ''' </summary>
    Private mStatus As StatusWrapper
    Private mPrintSet As PrintSet
    ''' <summary>
    ''' Set once in the constructor. When True, the name box is locked and the title is never
    ''' written back on OK.
    ''' </summary>
    Private mfFromJob As Boolean
    ''' <summary>
    ''' These arrays are kept as the combo boxes' DataSource. Their elements are the bound items
    ''' that SelectedItem and SelectedValue return.
    ''' </summary>
    Private mStyles() As Style
    Private mDisplaySets() As DisplaySet
    Public Sub New(ByVal fFromJob As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mStatus = New StatusWrapper(Me.Status)
        mfFromJob = fFromJob
    End Sub
    ''' <summary>
    ''' Must be set before the form loads. Load and every handler read mPrintSet without a null
    ''' check, so a missing object only shows up as logged exceptions.
    ''' </summary>
    Public Property PrintSet() As PrintSet
        Get
            Return mPrintSet
        End Get
        Set(ByVal value As PrintSet)
            mPrintSet = value
        End Set
    End Property

    Private Sub PopulateDisplaySets()

        Try

            Dim asNames() As String = Nothing
            If Sharp.FileUtils.GetFileList(Main.gProduct.PathDisplaySet, "set", asNames, 0) Then
                ' The array is sized from the upper bound, so it holds exactly one DisplaySet per
                ' file name returned.
                ReDim mDisplaySets(asNames.GetUpperBound(0))

                For i As Integer = 0 To asNames.GetUpperBound(0)
                    mDisplaySets(i) = New DisplaySet(asNames(i))
                Next

                ' Array.Sort needs the elements to be comparable. If they are not, it throws, and
                ' the catch leaves the combo unbound.
                Array.Sort(mDisplaySets)

                Me.cboDisplaySet.ValueMember = "File"
                Me.cboDisplaySet.DisplayMember = "Title"
                ' DataSource is set last, after ValueMember and DisplayMember, so the binding uses
                ' the File and Title properties from the start.
                Me.cboDisplaySet.DataSource = mDisplaySets
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetEditor", "PopulateStyles")
        End Try

    End Sub
    Private Sub PopulateStyles()


        Try

            Dim asNames() As String = Nothing
            If Sharp.FileUtils.GetFileList(Main.gProduct.PathStyle, "style", asNames, 0) Then
                ReDim mStyles(asNames.GetUpperBound(0))

                For i As Integer = 0 To asNames.GetUpperBound(0)
                    ' Names are upper-cased here so they match the upper-cased LastStyleUsed used
                    ' for SelectedValue below. For example, a file listed as "Legal" and a saved
                    ' value "legal" both become "LEGAL".
                    mStyles(i) = New Style(asNames(i).ToUpper)
                Next

                Array.Sort(mStyles)

                cboStyle.ValueMember = "File"
                cboStyle.DisplayMember = "Title"
                cboStyle.DataSource = mStyles

                ' The previous style is restored only when one was recorded. Otherwise the
                ' binding's default selection stays.
                If mPrintSet.LastStyleUsed.Length > 0 Then cboStyle.SelectedValue = mPrintSet.LastStyleUsed.ToUpper

            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetEditor", "PopulateStyles")
        End Try
    End Sub
    Private Sub PrintSetEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Styles must be bound before the next lines, because fsmTextBlocks.Style reads
            ' cboStyle.SelectedItem. With no style files it gets Nothing.
            PopulateStyles()
            PopulateDisplaySets()

            fsmTextBlocks.Style = CType(cboStyle.SelectedItem, Style)

            txtName.Text = mPrintSet.Title

            If mfFromJob Then
                txtName.Enabled = False
                lblName.Text = "Job:"

            End If

            ' The designer sets no Minimum or Maximum, so these controls keep the NumericUpDown
            ' range of 0 to 100. A stored value outside it throws, and the catch skips every later
            ' step, including loading the format sections.
            udBottomMarginInches.Value = CDec(mPrintSet.BottomMarginInches)
            udTopMarginInches.Value = CDec(mPrintSet.TopMarginInches)
            udLeftMarginInches.Value = CDec(mPrintSet.LeftMarginInches)
            udRightMarginInches.Value = CDec(mPrintSet.RightMarginInches)

            udPageSizeHeight.Value = CDec(mPrintSet.PageSizeHeightInches)
            udPageSizeWidth.Value = CDec(mPrintSet.PageSizeWidthInches)

            ' Each manager's Type is assigned here because the designer gives all five managers
            ' PageNumbers. The same type then picks which section list is loaded.
            fsmPageNumbers.Type = PrintSet.FormatType.PageNumbers
            fsmPageNumbers.AddItems(mPrintSet.FormatSection(PrintSet.FormatType.PageNumbers))

            fsmLineNumbers.Type = PrintSet.FormatType.LineNumbers
            fsmLineNumbers.AddItems(mPrintSet.FormatSection(PrintSet.FormatType.LineNumbers))

            fsmTextBlocks.Type = PrintSet.FormatType.TextBlocks
            fsmTextBlocks.AddItems(mPrintSet.FormatSection(PrintSet.FormatType.TextBlocks))

            fsmImages.Type = PrintSet.FormatType.Images
            fsmImages.AddItems(mPrintSet.FormatSection(PrintSet.FormatType.Images))

            fsmBorders.Type = PrintSet.FormatType.Borders
            fsmBorders.AddItems(mPrintSet.FormatSection(PrintSet.FormatType.Borders))

        Catch ex As Exception
            gLogger.WriteException(ex, "Load", "PrintSetEditor")
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves all five managers. mType tells it which section of mPrintSet to replace
    ''' with the array it receives.
    ''' </summary>
    Private Sub fsmSaveData(ByVal mType As PrintSet.FormatType, ByVal fs() As FormatSection) Handles fsmBorders.SaveData, fsmTextBlocks.SaveData, fsmLineNumbers.SaveData, fsmPageNumbers.SaveData, fsmImages.SaveData
        Try
            mPrintSet.FormatSection(mType) = fs


        Catch ex As Exception
            gLogger.WriteException(ex, "fsmBorders", "fsmSaveData")
        End Try
    End Sub

    Private Sub fsm_StatusMessage(ByVal sMessage As String) Handles fsmBorders.StatusMessage, fsmTextBlocks.StatusMessage, fsmLineNumbers.StatusMessage, fsmPageNumbers.StatusMessage, fsmImages.StatusMessage
        Try
            ' "Msg" is the key of the single spring-sized panel created in the designer.
            mStatus.GoodMsg(sMessage, "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetEditor", "StatusMessage")
        End Try
    End Sub
    Private Sub fsm_WarningMessage(ByVal sMessage As String) Handles fsmBorders.StatusWarning, fsmTextBlocks.StatusWarning, fsmLineNumbers.StatusWarning, fsmPageNumbers.StatusWarning, fsmImages.StatusWarning
        Try
            mStatus.WarningMsg(sMessage)
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetEditor", "WarningMessage")
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The decimal values from the controls are converted back to Double. Nothing here
            ' checks that the margins fit inside the page size.
            mPrintSet.BottomMarginInches = CDbl(udBottomMarginInches.Value)
            mPrintSet.TopMarginInches = CDbl(udTopMarginInches.Value)
            mPrintSet.LeftMarginInches = CDbl(udLeftMarginInches.Value)
            mPrintSet.RightMarginInches = CDbl(udRightMarginInches.Value)
            mPrintSet.PageSizeHeightInches = CDbl(udPageSizeHeight.Value)
            mPrintSet.PageSizeWidthInches = CDbl(udPageSizeWidth.Value)

            fsmPageNumbers.Save()
            fsmLineNumbers.Save()
            fsmTextBlocks.Save()
            fsmImages.Save()
            fsmBorders.Save()

            ' In job mode the title is left unchanged, matching the disabled name box.
            If mfFromJob = False Then
                mPrintSet.Title = txtName.Text
            End If

            ' SaveSections runs after the five Save calls. Anything they pass back through
            ' SaveData (handled by fsmSaveData) is therefore already in mPrintSet when it is
            ' saved. If any step throws, the dialog stays open and no DialogResult is set.
            mPrintSet.SaveSections()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetEditor", "btnOK_Click")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Callers see DialogResult.Abort here, not Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()

        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetEditor", "btnCancel_Click")
        End Try
    End Sub

    Private Sub btnEditStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditStyle.Click
        Try


            Me.Cursor = Windows.Forms.Cursors.WaitCursor

            ' Reading SelectedValue with nothing selected throws, and the outer catch logs it. The
            ' value passed is the uppercase style file name.
            Dim editor As New SpeechCAT.StyleEditor(cboStyle.SelectedValue.ToString)
            ' This form is hidden while the style editor runs modally. The inner Try makes sure it
            ' becomes visible again even if ShowDialog throws.
            Me.Visible = False
            Me.Cursor = Windows.Forms.Cursors.Default

            Try
                editor.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "PrintSetEditor", "EditStyle")
            End Try
            Me.Visible = True
            editor.Dispose()

        Catch ex As Exception
            Me.Cursor = Windows.Forms.Cursors.Default
            gLogger.WriteException(ex, "PrintSetEditor", "EditStyle")
        End Try
    End Sub

    Private Sub btnEditDisplaySet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDisplaySet.Click
        Try

            Me.Cursor = Windows.Forms.Cursors.WaitCursor

            Dim editor As New SpeechCAT.DisplaySetEditor(cboDisplaySet.SelectedValue.ToString)
            ' The display set editor uses the same hide, show modally and restore pattern as the
            ' style editor.
            Me.Visible = False
            Me.Cursor = Windows.Forms.Cursors.Default

            Try
                editor.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "PrintSetEditor", "EditDisplaySet")
            End Try
            Me.Visible = True
            editor.Dispose()

        Catch ex As Exception
            Me.Cursor = Windows.Forms.Cursors.Default
            gLogger.WriteException(ex, "PrintSetEditor", "EditDisplaySet")
        End Try
    End Sub

    Private Sub btnSetDisplaySetFromStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDisplaySetFromStyle.Click
        Try
            mStatus.Reset()
            ' The selection is cleared first, so a style whose display set file matches no listed
            ' item leaves nothing selected.
            cboDisplaySet.SelectedIndex = -1
            If Not cboStyle.SelectedItem Is Nothing Then
                Dim sStyleFile As String = CType(Me.cboStyle.SelectedItem, Style).DisplaySetFile.ToUpper
                For i As Integer = 0 To cboDisplaySet.Items.Count - 1
                    ' File names are compared in upper case, so a style naming "a.set" matches an
                    ' item whose File is "A.SET". Only the first match is selected.
                    If CType(cboDisplaySet.Items(i), DisplaySet).File.ToUpper = sStyleFile Then
                        Me.cboDisplaySet.SelectedIndex = i
                        Exit For
                    End If
                Next

            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetEditor", "SetDisplaySetFromStyle")
        End Try
    End Sub

    Private Sub btnCopyMarginsFromDisplaySet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Not cboDisplaySet.SelectedItem Is Nothing Then
                With CType(cboDisplaySet.SelectedItem, DisplaySet)

                    ' Only the top and bottom margins and the page size are copied. The left and
                    ' right margin controls keep their values.
                    udBottomMarginInches.Value = CDec(.BottomMarginInches)
                    udTopMarginInches.Value = CDec(.TopMarginInches)
                    udPageSizeHeight.Value = CDec(.PageSizeHeightInches)
                    udPageSizeWidth.Value = CDec(.PageSizeWidthInches)
                End With
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetEditor", "btnCopyMarginsFromDisplaySet_Click")
        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user choices, not for the SelectedValue assignment
    ''' in PopulateStyles. LastStyleUsed therefore changes only when the user picks a style, and it
    ''' takes the uppercase File value.
    ''' </summary>
    Private Sub cboStyle_SelectionChangeCommitted(ByVal Sender As Object, ByVal e As EventArgs) Handles cboStyle.SelectionChangeCommitted
        Try
            fsmTextBlocks.Style = CType(Me.cboStyle.SelectedItem, Style)
            mPrintSet.LastStyleUsed = CStr(Me.cboStyle.SelectedValue)
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetEditor", "cboStyle_SelectionChangeCommitted")
        End Try
    End Sub

    Private Sub fsmTextBlocks_Load(ByVal sender As Object, ByVal e As EventArgs) Handles fsmTextBlocks.Load

    End Sub
End Class
