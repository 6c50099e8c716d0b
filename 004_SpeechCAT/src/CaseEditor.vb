Imports Infragistics.Win.UltraWinGrid

Public Class CaseEditor

    ''' <summary>
    ''' Style choices for cboStyle, one pair per style file found: Text1 holds the style title shown
    ''' in the list and Text2 holds the style file that gets stored on the case.
    ''' </summary>
    Private mStyleList() As MemoryTextPair
    ''' <summary>
    ''' Editable name/value rows for the job's replacement fields, with one entry per field the
    ''' style marks as used.
    ''' </summary>
    Private mReplacementFieldJob() As MemoryTextPairRW
    ''' <summary>
    ''' Editable name/value rows for the case's replacement fields, built the same way as the job
    ''' array.
    ''' </summary>
    Private mReplacementFieldCase() As MemoryTextPairRW
    Private mCase As ASCase
    Private mStyle As Style
    Private mJob As Job

    Public Event ErrorMsg(ByVal sMsg As String)
    Public Event StyleChanged()
    ''' <summary>
    ''' Entry 0 selects the job's values and entry 1 selects the case's values; every branch below
    ''' decides its target by comparing cboShow.Text with these exact strings.
    ''' </summary>
    Dim msShow() As String = {"Show Replacement Values For Job", String.Format("Show Replacement Values For {0}", Main.gOptions.CaseIsCalled)}

    ''' <summary>
    ''' Saves the editor's contents back to the loaded case and job; grid row N is written to value
    ''' slot N, so rows and value slots must stay in the same order.
    ''' </summary>
    Public Sub Apply()

        Try

            If Not mJob Is Nothing Then
                ' Stored before any values are written, so the job records which set the user
                ' chose even when the case write below fails.
                mJob.UseJobReplacementFields = (msShow(0) = cboShow.Text)
            End If

            With mCase
                .Title = txtTitle.Text
                ' Assumes a style row is active; if none is, this throws, the catch logs it and
                ' raises ErrorMsg, and nothing after this line is saved.
                .StyleFile = cboStyle.ActiveRow.Cells("Text2").Text

                ' With no job loaded, the grid can only hold case values, so they go to the case
                ' whatever cboShow shows.
                If mJob Is Nothing OrElse msShow(1) = cboShow.Text Then
                    For iCount As Integer = 0 To grdReplacementField.Rows.Count - 1
                        .ReplacementFieldValue(iCount) = grdReplacementField.Rows(iCount).Cells("Text2").Text
                    Next
                End If

            End With

            If Not mJob Is Nothing Then

                With mJob

                    ' Job values are written only when the job entry is shown, so the grid never
                    ' overwrites both sets at once.
                    If msShow(0) = cboShow.Text Then
                        For iCount As Integer = 0 To grdReplacementField.Rows.Count - 1
                            .ReplacementFieldValue(iCount) = grdReplacementField.Rows(iCount).Cells("Text2").Text
                        Next
                    End If

                End With

            End If
        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "Apply")
            RaiseEvent ErrorMsg("There was a problem applying those changes.")
        End Try

    End Sub

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Property StyleEnabled() As Boolean
        Get
            ' Guards calls made before InitializeComponent has created the combo, such as
            ' designer-time reads.
            If cboStyle Is Nothing Then
                Return (False)
            Else
                Return (cboStyle.Enabled)
            End If
        End Get
        Set(ByVal Value As Boolean)
            cboStyle.Enabled = Value
            lblStyle.Enabled = Value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Property ShowEnabled() As Boolean
        Get
            If cboShow Is Nothing Then
                Return (False)
            Else
                Return (cboShow.Enabled)
            End If
        End Get
        Set(ByVal Value As Boolean)

            cboShow.Enabled = Value
            ' Turning the combo off forces it back to entry 0, the job option; the ValueChanged
            ' handler then rebinds the grid to job values.
            If cboShow.Enabled = False Then cboShow.SelectedRow = cboShow.Rows(0)
            lblShow.Enabled = Value

        End Set
    End Property

    ''' <summary>
    ''' False hides the title row, moves the style and show rows up one row, and locks the style;
    ''' True hides the show combo and moves the grid into its place.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public WriteOnly Property AllowEditTitle() As Boolean

        Set(ByVal Value As Boolean)

            If lblTitle Is Nothing = False Then
                If Value = False Then
                    lblTitle.Visible = False
                    txtTitle.Visible = False
                    lblShow.Top = lblStyle.Top
                    cboShow.Top = cboStyle.Top
                    lblStyle.Top = lblTitle.Top
                    cboStyle.Top = txtTitle.Top
                    cboStyle.Enabled = False

                    With grdReplacementField
                        ' Leaves a 14-pixel gap below the show combo, and the next line stretches
                        ' the grid to the bottom of the panel.
                        .Top = cboShow.Top + cboShow.Height + 14
                        .Left = 0
                        .Height = Me.Height - .Top
                    End With

                Else
                    lblShow.Visible = False
                    cboShow.Visible = False

                    With grdReplacementField
                        .Top = cboShow.Top
                        .Left = 0
                        .Height = Me.Height - .Top
                    End With

                End If
            End If

        End Set

    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Property thisStyle() As Style
        Get
            Return (mStyle)
        End Get

        Set(ByVal Value As Style)
            mStyle = Value
        End Set

    End Property

    ''' <summary>
    ''' Setting a case path loads the case, fills the style list, and builds the case field array;
    ''' reading it returns an empty string when no case is loaded.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Property CaseFile() As String
        Get
            CaseFile = ""
            If Not mCase Is Nothing Then CaseFile = mCase.File
        End Get
        Set(ByVal Value As String)
            Dim iCount As Integer

            If Value Is Nothing = False Then

                If Not txtTitle Is Nothing Then

                    ' Reloads only when the path differs ignoring case, so setting the same file
                    ' twice keeps any unsaved edits.
                    If mCase Is Nothing OrElse mCase.File.ToUpper <> Value.ToUpper Then
                        mCase = New ASCase(Value)

                        txtTitle.Text = mCase.Title
                        ' A title of "NONE" makes the title box read-only.
                        If txtTitle.Text = "NONE" Then
                            txtTitle.ReadOnly = True
                        Else
                            txtTitle.ReadOnly = False
                        End If

                        ' Must follow the assignment to mCase, because PopulateStyles reads
                        ' mCase.StyleFile to pick the selected row.
                        PopulateStyles()

                        mStyle = New Style(mCase.StyleFile)

                        Erase mReplacementFieldCase
                        ' The array is compacted: with five style fields where only 0, 2 and 3 are
                        ' used, it gets entries 0, 1 and 2, filled from case value slots 0, 1 and
                        ' 2 rather than 0, 2 and 3.
                        For iReplacementField As Integer = 0 To mStyle.ReplacementFieldCount - 1
                            If mStyle.UseReplacementField(iReplacementField) Then
                                ReDim Preserve mReplacementFieldCase(iCount)
                                mReplacementFieldCase(iCount) = New MemoryTextPairRW(mStyle.ReplacementField(iReplacementField), mCase.ReplacementFieldValue(iCount))
                                iCount += 1
                            End If
                        Next

                    End If
                End If

            End If
        End Set
    End Property

    ''' <summary>
    ''' Every non-null assignment creates a new Job, even for the same path, unlike CaseFile.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Property JobFile() As String
        Get
            JobFile = ""
            If Not mJob Is Nothing Then JobFile = mJob.File
        End Get
        Set(ByVal Value As String)

            Dim iCount As Integer

            If Value Is Nothing = False Then
                mJob = New Job(Value)

                ' A job without a style file keeps the previous mStyle and field array.
                If mJob.StyleFile Is Nothing = False Then
                    mStyle = New Style(mJob.StyleFile)

                    Erase mReplacementFieldJob
                    For iReplacementField As Integer = 0 To mStyle.ReplacementFieldCount - 1
                        If mStyle.UseReplacementField(iReplacementField) Then
                            ReDim Preserve mReplacementFieldJob(iCount)
                            mReplacementFieldJob(iCount) = New MemoryTextPairRW(mStyle.ReplacementField(iReplacementField), mJob.ReplacementFieldValue(iCount))
                            iCount += 1
                        End If
                    Next

                End If

            End If

        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        ' Binding the two fixed strings makes entry 0 the first row, which ShowEnabled relies on.
        cboShow.DataSource = msShow
    End Sub

    Private Sub txtTitle_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.GotFocus

        txtTitle.SelectAll()

    End Sub

    Private Sub cboStyle_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboStyle.InitializeLayout

        Try

            If e.Layout Is Nothing OrElse e.Layout.Bands Is Nothing OrElse e.Layout.Bands.Count = 0 Then
                Exit Sub
            End If

            ' The list shows style titles and keeps the style file in the hidden Text2 column for
            ' Apply and RowSelected.
            cboStyle.DisplayMember = "Text1"

            With e.Layout.Bands(0)
                .Columns("Text2").Hidden = True
                .ColHeadersVisible = False
                .Columns("Text1").Width = cboStyle.Width - 10
            End With

        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "cboStyle_InitializeLayout")
        End Try

    End Sub

    Private Sub grdReplacementField_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReplacementField.Resize

        Try

            With grdReplacementField.DisplayLayout.Bands(0)
                ' Before data is bound the band may not yet have both columns, and
                ' Columns("Text2") would throw.
                If .Columns.Count <> 2 Then Exit Sub
                ' Value takes the width left after the 130-pixel Name column plus a margin; a
                ' 407-pixel grid gives a 255-pixel Value column.
                .Columns("Text2").Width = grdReplacementField.Width - 152
            End With

        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "grdReplacementField_Resize")
        End Try

    End Sub

    Private Sub grdReplacementField_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdReplacementField.InitializeLayout

        Try

            If e.Layout Is Nothing OrElse e.Layout.Bands Is Nothing OrElse e.Layout.Bands.Count = 0 Then
                Exit Sub
            End If

            With e.Layout
                With .Bands(0).Columns("Text1")
                    .Header.VisiblePosition = 1
                    .Header.Caption = "Name"
                    .Width = 130
                    ' Tab skips the Name column, so Tab and Enter move from one Value cell to the
                    ' next.
                    .TabStop = False
                End With

                With .Bands(0).Columns("Text2")
                    .Width = grdReplacementField.Width - 152
                    .Header.Caption = "Value"
                    .Header.VisiblePosition = 2
                    .TabStop = True
                End With

            End With

            With e.Layout.Override
                .RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
                .RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2
            End With

        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "grdReplacementField_InitializeLayout")
        End Try

    End Sub

    Private Sub cboStyle_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cboStyle.RowSelected

        Dim sStyle As String

        Try

            ' Ignores selections made before a case is loaded.
            If mCase Is Nothing OrElse mCase.File Is Nothing OrElse mCase.File.Length = 0 Then Exit Sub

            If cboStyle.ActiveRow Is Nothing Then Exit Sub

            sStyle = cboStyle.ActiveRow.Cells("Text2").Text

            mStyle = New Style(sStyle)

            ' The new style is written to the case at once, not only on Apply, so the grid rebuild
            ' below reads the new style's fields.
            mCase.StyleFile = sStyle

            SetReplacementFieldDataSource()

            RaiseEvent StyleChanged()

        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "cboStyle_RowSelected")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the compacted name/value array from sStyleFile and oValues, then binds the grid to
    ''' it; ByRef lets the rebuilt array replace the caller's field.
    ''' </summary>
    Private Sub SetDataSource(ByVal sDescription As String, ByRef oReplacementField() As MemoryTextPairRW, ByVal sStyleFile As String, ByVal oValues As Object)

        Dim iCount As Integer
        Dim oStyle As Style

        Try

            grdReplacementField.Text = sDescription

            oStyle = New Style(sStyleFile)

            ' Erase leaves the array as Nothing, so a style with no used fields binds the grid to
            ' Nothing.
            Erase oReplacementField
            For iReplacementField As Integer = 0 To oStyle.ReplacementFieldCount - 1
                If oStyle.UseReplacementField(iReplacementField) Then
                    ReDim Preserve oReplacementField(iCount)
                    ' ReplacementFieldValue is called late-bound, so oValues can be either a Job
                    ' or an ASCase.
                    oReplacementField(iCount) = New MemoryTextPairRW(oStyle.ReplacementField(iReplacementField), CType(oValues.ReplacementFieldValue(iCount), String))
                    iCount += 1
                End If
            Next
            grdReplacementField.DataSource = oReplacementField
            grdReplacementField.DataBind()

            Utils.SetNullable(grdReplacementField)

        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "SetDataSource")
        End Try

    End Sub

    Private Sub CaseEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            If Not Main.gOptions Is Nothing Then

                ' Replaces the designer captions with the configured terms for a case and a style.
                lblTitle.Text = Main.gOptions.CaseIsCalled & " Title:"
                lblStyle.Text = Main.gOptions.StyleIsCalled & ":"

            End If
        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "CaseEditor_Load")
        End Try

    End Sub

    ''' <summary>
    ''' Call after CaseFile and JobFile are set: setting cboShow.Text raises ValueChanged, which
    ''' binds the grid and reads mCase.
    ''' </summary>
    Public Sub InitializeReplacementFields()

        If Not mJob Is Nothing AndAlso mJob.UseJobReplacementFields Then
            cboShow.Text = msShow(0)
        Else
            cboShow.Text = msShow(1)
        End If

    End Sub

    Private Sub SetReplacementFieldDataSource(Optional ByVal fInitialize As Boolean = False)

        Try

            If cboShow.Text = msShow(0) Then
                ' Both branches take field names from the case's style file, even when job values
                ' are shown.
                SetDataSource("Job Replacement Fields", mReplacementFieldJob, mCase.StyleFile, mJob)
            Else
                ' Reached for any text other than entry 0, including an empty combo.
                SetDataSource(Main.gOptions.CaseIsCalled & " Replacement Fields", mReplacementFieldCase, mCase.StyleFile, mCase)
            End If

        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "SetReplacementFieldDataSource")
        End Try

    End Sub

    Private Sub PopulateStyles()

        Dim iDefaultSelected As Integer
        Dim asList() As String
        Dim oStyle As Style

        Try

            asList = Nothing
            ' Only a True return fills asList; on False, mStyleList keeps its earlier contents,
            ' which may be Nothing.
            If Sharp.FileUtils.GetFileList(Main.gProduct.PathStyle, "style", asList, 0) Then

                ReDim mStyleList(UBound(asList))
                For iCount As Integer = 0 To UBound(asList)
                    oStyle = New Style(asList(iCount))
                    mStyleList(iCount) = New MemoryTextPair(oStyle.Title, oStyle.File)
                Next

                ' The order follows MemoryTextPair's own comparison, so indexes found below are
                ' positions after sorting.
                System.Array.Sort(mStyleList)

                If Not mCase.StyleFile Is Nothing Then
                    For iCount As Integer = 0 To UBound(mStyleList)
                        ' Compared ignoring case; when no style matches, iDefaultSelected stays 0
                        ' and the first sorted style is chosen.
                        If mStyleList(iCount).Text2.ToUpper = mCase.StyleFile.ToUpper Then
                            iDefaultSelected = iCount
                            Exit For
                        End If
                    Next
                End If

            End If

            With cboStyle
                .DataSource = mStyleList

                If .Rows.Count > 0 Then
                    ' Selecting the row raises RowSelected, which rebinds the grid when a case is
                    ' loaded.
                    .SelectedRow = .Rows(iDefaultSelected)
                Else
                    Main.gLogger.Write("Style not found for Case (" & mCase.Title & ") - " & mCase.StyleFile)
                End If

                ' Makes the drop-down exactly as wide as the combo, matching the column width set
                ' in InitializeLayout.
                .DropDownWidth = cboStyle.Width
            End With
        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "PopulateStyles")
        End Try

    End Sub

    Private Sub cboShow_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboShow.InitializeLayout

        If e.Layout Is Nothing OrElse e.Layout.Bands Is Nothing OrElse e.Layout.Bands.Count = 0 Then
            Exit Sub
        End If

        With e.Layout.Bands(0)
            .ColHeadersVisible = False
            ' Uses the column index because the data source is a plain string array.
            .Columns(0).Width = cboShow.Width - 10
        End With

    End Sub

    Private Sub cboShow_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboShow.ValueChanged
        SetReplacementFieldDataSource()
    End Sub

    Private Sub grd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdReplacementField.KeyPress

        Try
            ' Enter is swallowed and replaced by Tab, so it moves to the next Value cell, and past
            ' the last cell to the next control.
            If e.KeyChar = vbCr Then
                e.Handled = True
                System.Windows.Forms.SendKeys.SendWait("{TAB}")
            End If
        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "grd_KeyPress")
        End Try

    End Sub

    ''' <summary>
    ''' Handles both the title box and the show combo; only a plain Enter, with no Alt, Shift or
    ''' Ctrl, is turned into Tab.
    ''' </summary>
    Private Sub txtTitle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTitle.KeyUp, cboShow.KeyUp

        Try
            If e.KeyCode = Windows.Forms.Keys.Enter AndAlso e.Alt = False AndAlso e.Shift = False AndAlso e.Control = False Then
                e.Handled = True
                System.Windows.Forms.SendKeys.SendWait("{TAB}")
            End If
        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "txtTitle_KeyUp")
        End Try

    End Sub

    Public Sub SetFocusToStyle()

        Try
            cboStyle.Select()
        Catch exError As Exception
            Main.gLogger.WriteException(exError, "CaseEditor", "SetFocusToStyle")
        End Try

    End Sub

End Class
