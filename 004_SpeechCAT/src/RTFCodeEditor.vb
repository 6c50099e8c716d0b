Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win

Public Class RTFCodeEditor
    Inherits UserControl

    ''' <summary>
    ''' Every read and write goes through this object's Section and Key, so the File and Section
    ''' setters must run before Initialize or Apply.
    ''' </summary>
    Private mIni As New Ini("", "", "")

    ''' <summary>
    ''' The three indents are held in inches; SetMargins and WriteToDisplay convert them to twips
    ''' only when applying them to the preview.
    ''' </summary>
    Private mdIndent As Double
    Private mdIndentHanging As Double
    Private mdIndentRight As Double
    Private miTabsBefore As Integer
    Private miSpacesBefore As Integer
    Private mfBold As Boolean
    Private mfUnderline As Boolean
    Private msSymbolBefore As String
    Private msSymbolFollowing As String

    Private mfNumberQuestions As Boolean
    Private mfNewLineBeforeQuestions As Boolean
    Private mfCapitalize As Boolean
    Private mfNewLineBefore As Boolean
    Private mfNewLineAfter As Boolean
    Private miTabsAfter As Integer
    Private miSpacesAfter As Integer

    ''' <summary>
    ''' These are built by Generate from the fields above and saved as CodeStart and CodeStop.
    ''' "\par" marks a line break, which the preview turns into vbCrLf.
    ''' </summary>
    Private msCodeStart As String
    Private msCodeStop As String
    Private msSampleText As String
    ''' <summary>
    ''' This is the target total width, in characters, for the start code, sample and stop code.
    ''' WriteToDisplay pads with spaces to reach it.
    ''' </summary>
    Private miCharacterCount As Integer

    Public WriteOnly Property File() As String
        Set(ByVal Value As String)
            mIni.File = Value
        End Set
    End Property

    Public WriteOnly Property Section() As String
        Set(ByVal Value As String)
            mIni.Section = Value
        End Set
    End Property


    ''' <summary>
    ''' WriteToDisplay does nothing while this is Nothing, so it must be set before Initialize for
    ''' the checkboxes and preview to fill in.
    ''' </summary>
    Public WriteOnly Property SampleText() As String
        Set(ByVal Value As String)
            msSampleText = Value
        End Set
    End Property

    ' ------------------------------------------------------------------------------
    '   Read
    ' ------------------------------------------------------------------------------
    Private Function ReadBoolean(ByVal sCode As String) As Boolean
        ' Every setting has a companion "Use" key. For example, code "Indent" reads key
        ' "UseIndent".
        With mIni
            .Key = "Use" & sCode
            Dim fValue As Boolean
            .GetValue(fValue, False)
            ReadBoolean = fValue
        End With

    End Function
    ''' <summary>
    ''' The value key is read only when its Use flag is on. Otherwise the result stays 0, which
    ''' DisplayValue later shows as an unchecked box with a disabled text box.
    ''' </summary>
    Private Function ReadDouble(ByVal sCode As String) As Double
        Dim dValue As Double
        With mIni
            If ReadBoolean(sCode) Then
                .Key = sCode
                .GetValue(dValue, 0)
            End If
        End With
        ReadDouble = dValue
    End Function

    ''' <summary>
    ''' The result stays empty when the Use flag is off. fDelimited must match the flag passed to
    ''' WriteValue for the same key, or the stored text will not read back the same.
    ''' </summary>
    Private Function ReadString(ByVal sCode As String, Optional ByVal fDelimited As Boolean = False) As String
        Dim sValue As String = ""
        With mIni
            If ReadBoolean(sCode) Then
                .Key = sCode
                .GetValue(sValue, "", fDelimited)
            End If
        End With
        ReadString = sValue
    End Function

    Private Sub ReadFromFile()
        mdIndent = ReadDouble("Indent")
        mdIndentHanging = ReadDouble("IndentHanging")
        mdIndentRight = ReadDouble("IndentRight")
        ' Counts are written as integer text but read as Double, so CInt brings them back to whole
        ' numbers.
        miSpacesBefore = CInt(ReadDouble("SpacesBefore"))
        miTabsBefore = CInt(ReadDouble("TabsBefore"))
        mfBold = ReadBoolean("Bold")
        mfUnderline = ReadBoolean("Underline")
        ' SymbolBefore is read delimited and SymbolFollowing is not, matching how WriteToFile
        ' stores each.
        msSymbolBefore = ReadString("SymbolBefore", True)
        msSymbolFollowing = ReadString("SymbolFollowing", False)
        mfNewLineAfter = ReadBoolean("NewLineAfter")
        mfNewLineBefore = ReadBoolean("NewLineBefore")
        miTabsAfter = CInt(ReadDouble("TabsAfter"))
        miSpacesAfter = CInt(ReadDouble("SpacesAfter"))

        mfNumberQuestions = ReadBoolean("NumberQuestions")
        mfNewLineBeforeQuestions = ReadBoolean("NewLineBeforeQuestions")
        mfCapitalize = ReadBoolean("Capitalize")
        miCharacterCount = CInt(ReadDouble("CharacterCount"))

    End Sub


    ' ------------------------------------------------------------------------------
    '   Write
    ' ------------------------------------------------------------------------------
    Private Sub WriteValue(ByVal fValue As Boolean, ByVal sCode As String)
        With mIni
            .Key = "Use" & sCode
            .SetValue(fValue)
        End With
    End Sub
    ''' <summary>
    ''' The Use flag is always written together with the value, even when the flag is off. On the
    ''' next read, ReadDouble and ReadString ignore the stored value unless the flag is on.
    ''' </summary>
    Private Sub WriteValue(ByVal fValue As Boolean, ByVal sValue As String, ByVal sCode As String, Optional ByVal fDelimited As Boolean = False)
        WriteValue(fValue, sCode)
        With mIni
            .Key = sCode
            .SetValue(sValue, fDelimited)
        End With

    End Sub

    Public Sub WriteToFile()
        ' Note that the value written to the file is created with the code values.
        ' For instance, SpacesBefore has no text box but it IS written to the file.
        WriteValue(chkIndent.Checked, CStr(mdIndent), "Indent")
        WriteValue(chkHangingIndent.Checked, CStr(mdIndentHanging), "IndentHanging")
        WriteValue(chkRightIndent.Checked, CStr(mdIndentRight), "IndentRight")
        WriteValue(chkTabsBefore.Checked, CStr(miTabsBefore), "TabsBefore")
        WriteValue(chkSpacesBefore.Checked, CStr(miSpacesBefore), "SpacesBefore")
        WriteValue(chkSymbolBeforeText.Checked, msSymbolBefore, "SymbolBefore", True)
        WriteValue(chkSymbolFollowingText.Checked, msSymbolFollowing, "SymbolFollowing")
        WriteValue(mfBold, "Bold")
        WriteValue(mfUnderline, "Underline")
        WriteValue(mfNewLineAfter, "NewLineAfter")
        WriteValue(mfNewLineBefore, "NewLineBefore")
        WriteValue(chkTabsAfter.Checked, CStr(miTabsAfter), "TabsAfter")
        WriteValue(chkSpacesAfter.Checked, CStr(miSpacesAfter), "SpacesAfter")

        WriteValue(chkNumberQuestions.Checked, "NumberQuestions")
        WriteValue(chkNewLineBeforeQuestions.Checked, "NewLineBeforeQuestions")
        WriteValue(chkCapitalize.Checked, "Capitalize")
        WriteValue(chkCharacterCount.Checked, CStr(miCharacterCount), "CharacterCount")

        ' The saved codes are whatever Generate produced last, so Generate must run before this to
        ' keep them in step with the settings above.
        With mIni
            .Key = "CodeStart"
            .SetValue(msCodeStart, True)
            .Key = "CodeStop"
            .SetValue(msCodeStop, True)
        End With

    End Sub

    ''' <summary>
    ''' The start code is built in a fixed order: line breaks, then "#", tabs, spaces and the
    ''' leading symbol. For example, NewLineBefore with one tab and symbol "Q." gives "\par\par", a
    ''' tab, then "Q.".
    ''' </summary>
    Private Sub Generate()
        Dim i As Integer

        ' The start code always begins with one line break, even when every option is off.
        msCodeStart = "\par"
        If mfNewLineBefore Then
            msCodeStart &= "\par"
        End If
        If mfNewLineBeforeQuestions Then
            msCodeStart &= "\par"
        End If
        If mfNumberQuestions Then
            msCodeStart &= "#"
        End If
        For i = 1 To miTabsBefore
            msCodeStart &= vbTab
        Next
        For i = 1 To miSpacesBefore
            msCodeStart &= " "
        Next

        msCodeStart &= msSymbolBefore

        ' In the stop code the trailing symbol comes first, then the optional line break, then
        ' tabs and spaces. Trailing tabs and spaces therefore land on the new line when
        ' NewLineAfter is on.
        msCodeStop = msSymbolFollowing
        If mfNewLineAfter Then
            msCodeStop &= "\par"
        End If

        For i = 1 To miTabsAfter
            msCodeStop &= vbTab
        Next

        For i = 1 To miSpacesAfter
            msCodeStop &= " "
        Next

    End Sub

    Private Sub DisplayValue(ByVal Value As Object, ByVal txt As UltraTextEditor, ByVal chk As UltraCheckEditor)

        With txt
            .Text = CStr(Value)
            ' Both "0" and empty text count as unset. For example, an indent of 0.5 shows "0.5"
            ' with a ticked box, while 0 shows "0" with the box cleared and the text box disabled.
            If .Text <> "0" AndAlso .Text.Length > 0 Then
                chk.CheckState = CheckState.Checked
                .Enabled = True
            Else
                chk.CheckState = CheckState.Unchecked
                .Enabled = False
            End If
        End With

    End Sub

    Private Sub DisplayValue(ByVal fValue As Boolean, ByVal chk As UltraCheckEditor)
        If fValue Then
            chk.CheckState = CheckState.Checked
        Else
            chk.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' A new ParagraphFormat is built rather than edited, so only the line spacing carries over
    ''' from the current selection. Errors are logged, not rethrown.
    ''' </summary>
    Private Sub SetMargins()
        Try
            Dim lf As New TXTextControl.ParagraphFormat
            lf.Alignment = TXTextControl.HorizontalAlignment.Left
            lf.AbsoluteLineSpacing = Me.txtSample.Selection.ParagraphFormat.AbsoluteLineSpacing
            lf.LeftIndent = Utils.InchesToTwips(mdIndent)
            lf.RightIndent = Utils.InchesToTwips(mdIndentRight)
            lf.HangingIndent = Utils.InchesToTwips(mdIndentHanging)
            Me.txtSample.Selection.ParagraphFormat = lf
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RTFCodeEditor", "SetMargins")
        End Try
    End Sub

    Private Sub WriteToDisplay()
        Dim Transcript As Transcript
        ' When no sample text has been given, neither the checkboxes nor the preview are updated.
        If Not (Me.msSampleText Is Nothing) Then

            ' First check all the boxes and enable appropriate controls
            DisplayValue(mfNewLineBefore, chkNewLineBefore)
            DisplayValue(mfNewLineAfter, chkNewLineAfter)
            DisplayValue(mfBold, chkBoldText)
            DisplayValue(mfUnderline, chkUnderlineText)
            DisplayValue(mdIndent, txtIndent, chkIndent)
            DisplayValue(msSymbolBefore, txtSymbolBefore, chkSymbolBeforeText)
            DisplayValue(msSymbolFollowing, txtSymbolFollowing, chkSymbolFollowingText)
            DisplayValue(mdIndentHanging, txtHangingIndent, chkHangingIndent)
            DisplayValue(mdIndentRight, txtRightIndent, chkRightIndent)
            DisplayValue(miTabsBefore, txtTabsBefore, chkTabsBefore)
            DisplayValue(miSpacesBefore, txtSpacesBefore, chkSpacesBefore)
            DisplayValue(miTabsAfter, txtTabsAfter, chkTabsAfter)
            DisplayValue(miSpacesAfter, txtSpacesAfter, chkSpacesAfter)

            DisplayValue(mfNumberQuestions, chkNumberQuestions)
            DisplayValue(miCharacterCount, txtCharacterCount, chkCharacterCount)
            DisplayValue(mfNewLineBeforeQuestions, chkNewLineBeforeQuestions)
            DisplayValue(mfCapitalize, chkCapitalize)

            Try
                ' Each call rebuilds the whole preview from scratch in txtSample.
                Transcript = New Transcript(Me.txtSample, Nothing)
                Transcript.ClearAll()

                ' A fixed-pitch font makes each padding space take one character width.
                Me.txtSample.Font = New System.Drawing.Font("Courier New", 12, FontStyle.Regular, GraphicsUnit.Point)
                Transcript.LeftMarginInches = 0.5
                Transcript.RightMarginInches = 0.5

                Me.txtSample.Text = "This is the line before. This is the line before.  This is the line before.   This is the line before.  "
                ' 720 twips is half an inch, at 1440 twips per inch.
                Transcript.SetTabStopTwips(720)
                Transcript.MoveToEnd()
                ' iStart marks where the start code begins and iTextStart where the sample begins.
                ' The bold and underline ranges below are measured from these two positions.
                Dim iStart As Integer = Transcript.SelectionStart
                Transcript.SelectedText = Me.msCodeStart.Replace("\par", vbCrLf)
                SetMargins()
                Dim iTextStart As Integer = Transcript.SelectionStart
                Transcript.SelectedText = Me.msSampleText
                Transcript.MoveToEnd()
                Dim spaces As String = ""
                ' The start and stop codes are counted after "\par" becomes vbCrLf, and 2 is added
                ' back. For example, width 30, sample "Q." (2), start code of a line break plus
                ' two tabs (4) and empty stop code gives 30-2-4-0+2 = 26 spaces. A width of 0
                ' gives a negative count and no padding.
                Dim iCount As Integer = Me.miCharacterCount - msSampleText.Length - Me.msCodeStart.Replace("\par", vbCrLf).Length - Me.msCodeStop.Replace("\par", vbCrLf).Length + 2
                If iCount > 0 Then
                    spaces = Space(iCount)
                End If
                Transcript.SelectedText = Me.msCodeStop.Replace("\par", vbCrLf)
                Transcript.MoveToEnd()

                SetMargins()
                ' The padding goes after the stop code, and the margins are set again so the
                ' following text keeps the configured indents.
                Transcript.SelectedText = spaces
                Transcript.MoveToEnd()
                Transcript.SelectedText = "This "
                Transcript.LeftIndent = Utils.InchesToTwips(mdIndent)
                Transcript.RightIndent = Utils.InchesToTwips(mdIndentRight)

                Transcript.MoveToEnd()
                Transcript.SelectedText = "is the line after.  This is another sentence after.  This is another sentence after.  This is another sentence after.  This is another sentence after.  This is another sentence after."
                ' Bold runs from the start of the start code through the end of the sample, so
                ' leading symbols, tabs and spaces are bold but the stop code is not.
                If mfBold Then
                    Transcript.SelectionStart = iStart
                    Transcript.SelectionLength = iTextStart - iStart + msSampleText.Length
                    Me.txtSample.Selection.Bold = mfBold
                End If

                ' Underline covers only the sample text. The selection is then collapsed so
                ' nothing in the preview stays highlighted.
                Transcript.SelectionStart = iTextStart
                Transcript.SelectionLength = Me.msSampleText.Length
                If mfUnderline Then
                    Me.txtSample.Selection.Underline = CType(16912, TXTextControl.FontUnderlineStyle)
                End If
                Transcript.SelectionLength = 0
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "RTFCodeEditor", "WriteToDisplay")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns False when an indent is over 15 inches or a conversion throws, for example CDbl on
    ''' non-numeric text. Fields already assigned before that point keep their new values.
    ''' </summary>
    Private Function ReadFromDisplay() As Boolean

        Try

            mfNewLineBefore = chkNewLineBefore.Checked
            mfNewLineAfter = chkNewLineAfter.Checked
            mfBold = chkBoldText.Checked
            mfUnderline = chkUnderlineText.Checked

            mfNumberQuestions = chkNumberQuestions.Checked
            mfNewLineBeforeQuestions = chkNewLineBeforeQuestions.Checked
            mfCapitalize = chkCapitalize.Checked


            If chkIndent.Checked Then
                mdIndent = CDbl(txtIndent.Text)
                If mdIndent > 15 Then
                    Return False
                End If
            Else
                mdIndent = 0
            End If
            If chkHangingIndent.Checked Then
                mdIndentHanging = CDbl(txtHangingIndent.Text)
                If mdIndentHanging > 15 Then
                    Return False
                End If
            Else
                mdIndentHanging = 0
            End If
            If chkRightIndent.Checked Then
                mdIndentRight = CDbl(txtRightIndent.Text)
                If mdIndentRight > 15 Then
                    Return False
                End If
            Else
                mdIndentRight = 0
            End If
            ' IIf evaluates both branches, so SafeCInt runs on the text even when the box is
            ' unchecked. The result is only used when the box is checked.
            miTabsBefore = CInt(IIf(chkTabsBefore.Checked, Utils.SafeCInt(txtTabsBefore.Text, False), 0))
            miSpacesBefore = CInt(IIf(chkSpacesBefore.Checked, Utils.SafeCInt(txtSpacesBefore.Text, False), 0))
            miTabsAfter = CInt(IIf(chkTabsAfter.Checked, Utils.SafeCInt(txtTabsAfter.Text, False), 0))
            miSpacesAfter = CInt(IIf(chkSpacesAfter.Checked, Utils.SafeCInt(txtSpacesAfter.Text, False), 0))

            msSymbolBefore = CStr(IIf(chkSymbolBeforeText.Checked, txtSymbolBefore.Text, ""))
            msSymbolFollowing = CStr(IIf(chkSymbolFollowingText.Checked, Me.txtSymbolFollowing.Text, ""))
            miCharacterCount = CInt(IIf(chkCharacterCount.Checked, Utils.SafeCInt(txtCharacterCount.Text, False), 0))
            Return True

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RTFCodeEditor", "ReadFromDisplay")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Only the "Q And A" section shows the question options. Settings are read, turned into codes
    ''' and then shown, in that order, because each step uses the fields the step before it sets.
    ''' </summary>
    Public Sub Initialize()
        Dim fQA As Boolean
        Try
            fQA = (mIni.Section = "Q And A")
            chkNumberQuestions.Visible = fQA
            chkNewLineBeforeQuestions.Visible = fQA
            Me.Text = mIni.Section & " Formatting"

            ReadFromFile()
            Generate()
            WriteToDisplay()

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RTFCodeEditor", "Initialize")
        End Try
    End Sub

    ' ------------------------------------------------------------------------------
    '   Apply
    ' ------------------------------------------------------------------------------
    Public Function Apply(Optional ByVal fFromFile As Boolean = False) As Boolean
        ' Clean up data before doing anything.
        Dim fDataOk As Boolean = False

        ' From the file, the fields are reloaded from the saved settings. Otherwise they are taken
        ' from the controls and checked by ReadFromDisplay.
        If fFromFile Then
            ReadFromFile()
            fDataOk = True
        Else
            fDataOk = ReadFromDisplay()
        End If

        ' On success, the codes are rebuilt before both the preview and the save, since both use
        ' msCodeStart and msCodeStop.
        If fDataOk Then
            Generate()
            WriteToDisplay()
            WriteToFile()
            Return True
        ElseIf Not fFromFile Then
            Return False
        End If

    End Function

    ''' <summary>
    ''' Each box enables its own text box when the user clicks it. DisplayValue sets the same
    ''' Enabled state when values are loaded.
    ''' </summary>
    Private Sub chkIndent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndent.CheckedChanged
        Me.txtIndent.Enabled = Me.chkIndent.Checked
    End Sub

    Private Sub chkHangingIndent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHangingIndent.CheckedChanged
        Me.txtHangingIndent.Enabled = Me.chkHangingIndent.Checked
    End Sub

    Private Sub chkRightIndent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRightIndent.CheckedChanged
        Me.txtRightIndent.Enabled = Me.chkRightIndent.Checked
    End Sub

    Private Sub chkTabsBefore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTabsBefore.CheckedChanged
        Me.txtTabsBefore.Enabled = Me.chkTabsBefore.Checked
    End Sub

    Private Sub chkSpacesBefore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSpacesBefore.CheckedChanged
        Me.txtSpacesBefore.Enabled = Me.chkSpacesBefore.Checked
    End Sub

    Private Sub chkSymbolBeforeText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSymbolBeforeText.CheckedChanged
        Me.txtSymbolBefore.Enabled = Me.chkSymbolBeforeText.Checked
    End Sub

    Private Sub chkSymbolFollowingText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSymbolFollowingText.CheckedChanged
        Me.txtSymbolFollowing.Enabled = Me.chkSymbolFollowingText.Checked
    End Sub

    Private Sub chkTabsAfter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTabsAfter.CheckedChanged
        Me.txtTabsAfter.Enabled = Me.chkTabsAfter.Checked
    End Sub

    Private Sub chkSpacesAfter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSpacesAfter.CheckedChanged
        Me.txtSpacesAfter.Enabled = Me.chkSpacesAfter.Checked
    End Sub

    ''' <summary>
    ''' With the box cleared, ReadFromDisplay stores a width of 0, which means no padding in the
    ''' preview.
    ''' </summary>
    Private Sub chkCharacterCount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCharacterCount.CheckedChanged
        Me.txtCharacterCount.Enabled = Me.chkCharacterCount.Checked

    End Sub

End Class
