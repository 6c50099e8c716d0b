Imports Infragistics

''' <summary>
''' Loads one display profile into the controls, writes the controls back to it in Apply, and
''' measures lines per page on a text control that sits behind the Get Lines Per Page button (it is
''' added to Controls last, so it is lowest in the z-order).
''' </summary>
Public Class DisplaySetEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bound to txtLinesPerPage and used only by btnLinesPerPage_Click to lay out sample text with
    ''' the current page settings.
    ''' </summary>
    Private mTranscript As Transcript
    Private mDisplaySet As DisplaySet
    ''' <summary>
    ''' Handed to UtilsViewerSC.SetLineSpacing together with cboLineSpacing; nothing else in this
    ''' class reads it.
    ''' </summary>
    Private mLineSpacing() As MemoryText
    Public Sub New(ByVal sFile As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Apply changes only this in-memory object; nothing in this class writes it back to sFile.
        mDisplaySet = New DisplaySet(sFile)
        mTranscript = New Transcript(Me.txtLinesPerPage, Nothing)
        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub DisplaySetEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The designer hides these three label and picker pairs, so they show only once the
            ' form has loaded.
            Me.lblDictationCursor.Visible = True
            Me.cboDictationCursor.Visible = True
            Me.lblField.Visible = True
            Me.cboField.Visible = True
            Me.lblCurrentField.Visible = True
            Me.cboCurrentField.Visible = True

            Dim I As Integer

            With Me.cboFont
                ' Matches on the exact display text; if no font matches, the selection stays as it
                ' was, and Apply later stores whatever cboFont.Text then holds.
                For I = 0 To .Items.Count - 1
                    If (.Items(I).DisplayText = mDisplaySet.FontName) Then
                        .SelectedIndex = I
                        Exit For
                    End If
                Next I
            End With

            With Me.udFontSize
                ' A NumericUpDown throws when given a value outside its Minimum and Maximum, so the
                ' size is held within that range and the later assignments still run.
                .Value = Math.Max(.Minimum, Math.Min(.Maximum, CDec(mDisplaySet.FontSize)))
            End With

            ' Matches the drop-down to the combo's width; cboLineSpacing_InitializeLayout then
            ' makes the single column 5 pixels narrower so it fits inside.
            Me.cboLineSpacing.DropDownWidth = Me.cboLineSpacing.Width
            UtilsViewerSC.SetLineSpacing(mDisplaySet.LineSpacing, Me.cboLineSpacing, mLineSpacing)

            'Load UI from mDisplaySet object
            With mDisplaySet
                Me.txtTitle.Text = .Title
                Me.cboScriptFore.Color = .ColorScriptForeground
                Me.cboScriptBack.Color = .ColorScriptBackground
                Me.cboSpeakers1.Color = .ColorSpeakers1
                Me.cboSpeakers2.Color = .ColorSpeakers2
                Me.cboUntranslates1.Color = .ColorUntranslates1
                Me.cboUntranslates2.Color = .ColorUntranslates2
                Me.cboConflicts.Color = .ColorConflicts
                Me.cboApplied.Color = .ColorApplied
                Me.cboCorrection.Color = .ColorCorrection
                Me.cboDictation.Color = .ColorDictation
                Me.cboDictationCursor.Color = .ColorDictationCursor
                Me.cboField.Color = .ColorField
                Me.cboCurrentField.Color = .ColorCurrentField
                Me.cboKeyboard.Color = .ColorKeyboard
                Me.cboUtterance.Color = .ColorUtterance
                Me.cboBackground.Color = .ColorBackground

                Me.chkUseRealtimeMargins.Checked = .UseRealtimeMargins
                Me.udRealtimeLeft.Value = .RealtimeLeftMarginInches
                Me.udRealtimeRight.Value = .RealtimeRightMarginInches


                Me.udRightMarginInches.Value = .RightMarginInches
                Me.udLeftMarginInches.Value = .LeftMarginInches
                Me.udTopMarginInches.Value = .TopMarginInches
                Me.udBottomMarginInches.Value = .BottomMarginInches
                Me.udPageSizeHeight.Value = .PageSizeHeightInches
                Me.udPageSizeWidth.Value = .PageSizeWidthInches

                Me.chkBold.Checked = .Bold
                Me.chkItalic.Checked = .Italic
                Me.chkUnderline.Checked = .Underline
                Me.chkAllCaps.Checked = .AllCaps
            End With
            ' Setting Checked raises CheckedChanged only when the value changes. The explicit call
            ' also covers an unchanged false, which leaves the enabled state in sync.
            Me.EnableDisableRealtimeMargins()
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetEditor", "Load")
        End Try
    End Sub

    ''' <summary>
    ''' Copies every control into mDisplaySet. The decimal spinner values become Double, and the
    ''' font size becomes an Integer.
    ''' </summary>
    Private Sub Apply()
        With mDisplaySet
            .Title = Me.txtTitle.Text
            .ColorSpeakers1 = Me.cboSpeakers1.Color
            .ColorSpeakers2 = Me.cboSpeakers2.Color
            .ColorUntranslates1 = Me.cboUntranslates1.Color
            .ColorUntranslates2 = Me.cboUntranslates2.Color
            .ColorScriptForeground = Me.cboScriptFore.Color
            .ColorScriptBackground = Me.cboScriptBack.Color
            .ColorConflicts = Me.cboConflicts.Color
            .ColorApplied = Me.cboApplied.Color
            .ColorCorrection = Me.cboCorrection.Color
            .ColorDictation = Me.cboDictation.Color
            .ColorKeyboard = Me.cboKeyboard.Color
            .ColorDictationCursor = Me.cboDictationCursor.Color
            .ColorField = Me.cboField.Color
            .ColorCurrentField = Me.cboCurrentField.Color
            .ColorUtterance = Me.cboUtterance.Color
            .ColorBackground = Me.cboBackground.Color

            .FontName = Me.cboFont.Text
            .FontSize = CInt(Me.udFontSize.Value)

            .UseRealtimeMargins = Me.chkUseRealtimeMargins.Checked
            .RealtimeLeftMarginInches = CDbl(Me.udRealtimeLeft.Value)
            .RealtimeRightMarginInches = CDbl(Me.udRealtimeRight.Value)


            .RightMarginInches = CDbl(Me.udRightMarginInches.Value)
            .LeftMarginInches = CDbl(Me.udLeftMarginInches.Value)
            .TopMarginInches = CDbl(Me.udTopMarginInches.Value)
            .BottomMarginInches = CDbl(Me.udBottomMarginInches.Value)
            .PageSizeHeightInches = CDbl(Me.udPageSizeHeight.Value)
            .PageSizeWidthInches = CDbl(Me.udPageSizeWidth.Value)

            'Get current LineSpacing value
            .LineSpacing = Utils.GetLineSpacing(Me.cboLineSpacing)

            .Bold = Me.chkBold.Checked
            .Italic = Me.chkItalic.Checked
            .Underline = Me.chkUnderline.Checked
            .AllCaps = Me.chkAllCaps.Checked
        End With
    End Sub

    ''' <summary>
    ''' btnOK has DialogResult OK, so the form closes after Apply. btnApply keeps it open, and
    ''' Cancel closes without applying.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Apply()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Me.Apply()
    End Sub

    ''' <summary>
    ''' Hides the header and sizes the only column to the combo's width minus 5 pixels.
    ''' </summary>
    Private Sub cboLineSpacing_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboLineSpacing.InitializeLayout
        With e.Layout.Bands(0)
            .ColHeadersVisible = False
            .Columns(0).Width = Me.cboLineSpacing.Width - 5
        End With
    End Sub

    ''' <summary>
    ''' Fills the hidden control with numbered lines, applies the page size, line spacing, font and
    ''' top and bottom margins to them, and then finds the first line that lands on page 2.
    ''' </summary>
    Private Sub btnLinesPerPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLinesPerPage.Click
        Try
            mTranscript.ClearAll()

            ' FontStyle is a flag enum with Regular = 0, so adding distinct flags works like Or.
            ' For example, Bold (1) plus Italic (2) gives 3. All Caps is not applied here.
            Dim Style As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
            If Me.chkBold.Checked Then
                Style += System.Drawing.FontStyle.Bold
            End If
            If Me.chkItalic.Checked Then
                Style += System.Drawing.FontStyle.Italic
            End If
            If Me.chkUnderline.Checked Then
                Style += System.Drawing.FontStyle.Underline
            End If

            ' The loop appends 0 to 300 after "Blah", so the first line reads "Blah0" and the text
            ' holds 301 numbered lines.
            Me.txtLinesPerPage.Text = "Blah"
            Dim X As Integer
            For X = 0 To 300
                Me.txtLinesPerPage.Text += X.ToString + ControlChars.CrLf

            Next
            ' Only the selected text takes the font and spacing, so everything is selected before
            ' the properties are set.
            mTranscript.SelectAll()
            mTranscript.PageHeightInches = CDbl(Me.udPageSizeHeight.Value)
            mTranscript.PageWidthInches = CDbl(Me.udPageSizeWidth.Value)
            mTranscript.LineSpacing = Utils.GetLineSpacing(Me.cboLineSpacing)
            mTranscript.Font = New System.Drawing.Font(Me.cboFont.Text, CSng(Me.udFontSize.Value), Style, System.Drawing.GraphicsUnit.Point)
            mTranscript.TopMarginInches = CDbl(Me.udTopMarginInches.Value)
            mTranscript.BottomMarginInches = CDbl(Me.udBottomMarginInches.Value)

            Dim Page As Integer

            ' If line X is the first on page 2, the X - 1 lines before it, counted from index 1,
            ' fit on page 1. For example, X = 47 reports 46. If no line up to 299 reaches page 2,
            ' no message is shown.
            For X = 1 To 299
                Page = Me.txtLinesPerPage.Lines(X).Page
                If (Page = 2) Then
                    MsgBox(CStr(X - 1) + " Lines Per Page", MsgBoxStyle.OkOnly, "Lines Per Page")
                    Exit Sub
                End If
            Next
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetEditor", "btnLinesPerPage_Click")
        End Try
    End Sub

    Private Sub chkUseRealtimeMargins_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseRealtimeMargins.CheckedChanged
        Me.EnableDisableRealtimeMargins()
    End Sub

    ''' <summary>
    ''' Enables or disables both realtime margin labels and spinners together, following the check
    ''' box.
    ''' </summary>
    Private Sub EnableDisableRealtimeMargins()
        Try
            If (Me.chkUseRealtimeMargins.Checked) Then
                Me.lblRealtimeMarginLeft.Enabled = True
                Me.lblRealtimeMarginRight.Enabled = True
                Me.udRealtimeLeft.Enabled = True
                Me.udRealtimeRight.Enabled = True
            Else
                Me.lblRealtimeMarginLeft.Enabled = False
                Me.lblRealtimeMarginRight.Enabled = False
                Me.udRealtimeLeft.Enabled = False
                Me.udRealtimeRight.Enabled = False
            End If
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetEditor", "EnableDisableRealtimeMargins")
        End Try
    End Sub


End Class
