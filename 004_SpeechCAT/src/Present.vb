''' <summary>
''' Loads the Job and its Style on construction and builds the present file. Opening, file insertion
''' and section-break handling are left to subclasses.
''' </summary>
Public MustInherit Class Present
	Protected Const mksSectionBreak As String = "**SectionBreak**"

	Protected mJob As Job
	Protected mStyle As Style
	Public MustOverride Function ReOpen() As Boolean
	Protected MustOverride Sub InsertFile(ByVal sFileDest As String, ByVal sFileSrc As String)
	Protected MustOverride Function CountSectionBreaks(ByVal sFile As String, ByRef iSectionBreakCount As Integer, ByRef iSectionCount As Integer) As Boolean
	Protected MustOverride Sub DoSectionBreaks(ByVal sFile As String)

	Public Sub New(ByVal sJobFile As String)
		mJob = New Job(sJobFile)
		mStyle = New Style(mJob.StyleFile)
	End Sub

	''' <summary>
	''' Rewrites the file in place, applying two colour changes from position 0 to TextLength.
	''' SaveFile runs even when the file was absent.
	''' </summary>
	Public Sub SetTextColor(ByVal sRichTextFile As String)
		Try
			Dim t As New Temp
			Dim rtf As New MsRTF(t.txtWords)

			If IO.File.Exists(sRichTextFile) Then
				rtf.LoadFile(sRichTextFile)
				rtf.TextColorChange(True, Color.Black, 0, rtf.TextLength)
				rtf.TextColorChange(False, Color.White, 0, rtf.TextLength)
			End If
			rtf.SaveFile(sRichTextFile)
			rtf = Nothing
		Catch ex As Exception
			gLogger.WriteException(ex, "Present", "SetTextColor")
		End Try
	End Sub

	''' <summary>
	''' Calls ReOpen once the job is marked presented and FirstOpen otherwise. Any exception is
	''' logged and reported as False.
	''' </summary>
	Public Function Present() As Boolean
		Try
			If mJob.Presented Then
				Return ReOpen()
			Else
				Return FirstOpen()
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Present", "Present")
			Return False
		End Try
	End Function

	Private WithEvents frmPromptLayout As PromptLayout

	Public Overridable Function FirstOpen() As Boolean
		Dim iSectionBreakCount As Integer
		Dim iSectionCount As Integer
		Dim bNoRichText As Boolean
		Dim bNoLayoutFile As Boolean
		Try
			gLogger.Write("First Open starting.")

			If mJob.RichTextFile.Length = 0 OrElse Not IO.File.Exists(mJob.RichTextFile) Then
				If MsgBox("This job has no text to present.  Present into an empty file?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Present Into Empty File?") = MsgBoxResult.No Then
					Return False
				End If
				bNoRichText = True
			End If

			gLogger.Write("Creating present file.")

			' The name must be set before CreatePresentFile runs, because CreatePresentFile writes
			' to mJob.PresentFile.
			mJob.PresentFile = UniqueNewFileName(gProduct.PathPresent, "rtf")

			If mStyle.Layout Is Nothing OrElse Not IO.File.Exists(mStyle.Layout) Then
				bNoLayoutFile = True
			End If

			ClearClipboard()
			CreatePresentFile(mStyle.Layout)

			' Section breaks are handled only when there is transcribed text and the job is not
			' captioning or cart.
			If Not bNoRichText AndAlso Not mJob.IsCaptioningOrCart Then
				gLogger.Write("Counting Section Breaks.")

				CountSectionBreaks(mJob.PresentFile, iSectionBreakCount, iSectionCount)

				If Not IO.File.Exists(mStyle.PrintSetFile) Then
					If mStyle.WordProcessor = "Word" Then
						' The layout dialog opens only for Word styles without a print set file,
						' and only when the counts differ, there is no layout, or there are hidden
						' present files. For example, 3 breaks against 2 sections opens it.
						If iSectionBreakCount <> iSectionCount OrElse bNoLayoutFile OrElse mJob.HiddenPresentFileCount > 0 Then
							frmPromptLayout = New PromptLayout
							Try
							With frmPromptLayout
								.TargetSectionCount = iSectionBreakCount
								.LayoutFile = mStyle.Layout

								.DisplayCount(iSectionCount, iSectionBreakCount)

								If .ShowDialog <> DialogResult.OK Then
									Return False
								End If
								' The comparison ignores case, so the present file is rebuilt only
								' when a different layout was picked or none was set.
								If mStyle.Layout Is Nothing OrElse .LayoutFile.ToUpper <> mStyle.Layout.ToUpper Then
									CreatePresentFile(.LayoutFile)
								End If
							End With
							Finally
								frmPromptLayout.Dispose()
								frmPromptLayout = Nothing
							End Try
						End If
					End If
				End If

				'* Sections breaks will have changed after a Layout change.
				gLogger.Write("Counting Section Breaks (2).")

				CountSectionBreaks(mJob.PresentFile, iSectionBreakCount, iSectionCount)

				If iSectionBreakCount <> 0 AndAlso iSectionCount <> 0 Then
					gLogger.Write("Doing Section Breaks.")
					DoSectionBreaks(mJob.PresentFile)
				End If
			End If

			gLogger.Write("Clearing Clipboard.")
			ClearClipboard()

			gLogger.Write("Applying Global Changes.")
			ApplyGlobalChanges(mJob.PresentFile)

			' With NoPresentSet on, the job stays unpresented, so the next Present call runs FirstOpen
			' again.
			If Not gOptions.NoPresentSet Then
				mJob.Presented = True
			End If

			gLogger.Write("First Open is done.")

			Return True
		Catch ex As Exception
			gLogger.WriteException(ex, "Present", "First Open")
		End Try
	End Function

	''' <summary>
	''' The layout dialog raises this to count sections in a candidate layout. The break count is
	''' dropped and only iSectionCount is returned.
	''' </summary>
	Private Sub frmPromptLayout_GetSectionCount(ByVal sFile As String, ByRef iSectionCount As Integer) Handles frmPromptLayout.GetSectionCount
		Dim iSectionBreakCount As Integer
		Try
			CountSectionBreaks(sFile, iSectionBreakCount, iSectionCount)
		Catch ex As Exception
			gLogger.WriteException(ex, "Present", "frmPromptLayout_GetSectionCount")
		End Try
	End Sub

	''' <summary>
	''' The old present file is removed and the layout is copied as the base. The job's text is then
	''' transformed on a temporary copy, so mJob.RichTextFile is never modified.
	''' </summary>
	Private Sub CreatePresentFile(ByVal sLayout As String)
		If IO.File.Exists(mJob.PresentFile) Then
			SafeDelete(mJob.PresentFile)
		End If
		If Not sLayout Is Nothing AndAlso IO.File.Exists(sLayout) Then
			' Print set presenters never get the layout copy, so for them the present file does
			' not exist at the insert step below.
			If TypeOf Me Is PresentPrintSet Then
				' don't create a layout with a print set
			Else
				FileCopy(sLayout, mJob.PresentFile)
			End If
		End If
		Dim sTempFile As String = UniqueNewFileName(gProduct.PathTemp, "rtf")
		If IO.File.Exists(mJob.RichTextFile) Then
			FileCopy(mJob.RichTextFile, sTempFile)
		End If

		If mStyle.UsePresentFont Then
			SetLineSpacing(sTempFile)
		End If

		SetTextColor(sTempFile)
		AddPageBreaks(sTempFile)

		' If a layout was copied, the processed text is inserted into it. Otherwise the processed
		' text becomes the present file.
		If IO.File.Exists(mJob.PresentFile) Then
			ClearClipboard()
			InsertFile(mJob.PresentFile, sTempFile)
		Else
			FileCopy(sTempFile, mJob.PresentFile)
		End If
	End Sub

	Private Sub SetLineSpacing(ByVal sFile As String)
		Try
			Dim t As Temp = New Temp
			Dim rtf As New MsRTF(t.txtWords)

			If IO.File.Exists(sFile) Then
				rtf.LoadFile(sFile)
				rtf.SelectAll()
			End If
			rtf.LineSpacing = mStyle.PresentLineSpacing
			rtf.SaveFile(sFile)
			rtf = Nothing
		Catch ex As Exception
			gLogger.WriteException(ex, "Present", "SetLineSpacing")
		End Try
	End Sub

	Protected Sub AddPageBreaks(ByVal sFile As String)
		Dim t As Temp = New Temp
		Dim atf As New AllText(t.txtAllText)

		If Not IO.File.Exists(sFile) Then Exit Sub

		Dim bChanged As Boolean

		atf.LoadFile(sFile)

		Do
			' Each pass finds the first remaining marker. Replacing a marker removes its text, so
			' the loop ends when none are left.
			Dim iPos As Integer = InStr(t.txtAllText.Text, "**PageBreak**")
			If iPos <= 0 Then Exit Do
			With t.txtAllText
				.SelLength = 0
				' InStr counts from 1 and SelStart from 0, so a marker found at 5 gives SelStart 4
				' and a 13-character selection.
				.SelStart = iPos - 1
				.SelLength = "**PageBreak**".Length
				.SelText = ""
				' The break goes in as raw rich text, so it becomes a real page break, not literal
				' text.
				.SelFText = "\page "
				bChanged = True
			End With
		Loop

		If bChanged Then
			atf.SaveFile(sFile)
		End If
	End Sub

	Protected Overridable Sub ApplyGlobalChanges(ByVal sFile As String)
		Try
			' The font is forced over the whole document only when the style asks for the present
			' font.
			If mStyle.UsePresentFont Then
				Dim t As Temp = New Temp
				Dim rtf As New MsRTF(t.txtWords)

				rtf.LoadFile(sFile)
				rtf.SelectAll()
				rtf.SetFont(mStyle.PresentFontName, mStyle.PresentFontSize, mStyle.PresentBold, mStyle.PresentItalics, mStyle.PresentUnderline)
				rtf.SaveFile(sFile)
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Present", "ApplyGlobalChanges")
		End Try
	End Sub

End Class
