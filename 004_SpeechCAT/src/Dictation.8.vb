Imports System.Drawing.Printing
Imports System.IO
Imports System.Data.SqlClient
Imports SpeechCATUtils
Imports SpeechCATUtils.SubmitControl
Imports SpeechCATUtils.LicenseQuery
Imports SpeechCATSvcs
Imports Voicepak
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports TextUtils
Imports EVDARIA.WavePlayer
Imports EVDARIA.StatusPanel


Partial Public Class Dictation
	Inherits JobEditor


#Region " Captioning Vars and Constants "

#End Region

#Region " Captioning Functions "

	''' <summary>
	''' Maps toolbar tool keys to captioning actions; keys not listed do nothing. Toggle tools pass
	''' their StateButtonTool checked state, and "Hide Script" passes its negation. Any exception is
	''' logged and a generic error is shown, so a failing action never escapes the click handler.
	''' </summary>
	Protected Sub CaptioningToolClick(ByVal e As ToolClickEventArgs)
		Try
			Dim sKey As String = e.Tool.Key
			Select Case sKey
				Case "Phone Book"
					Me.PhoneBook()
				Case "Open Script"
					OpenScript(True)
				Case "Hide Script"
					ShowHideScript(Not CType(e.Tool, StateButtonTool).Checked, True)
				Case "Script To Captioning"
					ScriptToCaptioning()
				Case "Send Caption Edits"
					SendCaptionEdits()
				Case "Clear Last Editor Word"
					DeleteLastEditorWord(True)
				Case "Clear Caption Edits"
					DeleteEdits()
				Case "Blank Caption Screen And Reset"
					BlankCaptionScreenAndReset()
				Case "Caption Placement Window"
					CaptionPlacementWindow()
				Case "Caption Preview Window"
					Me.CaptionPreviewWindow()
				Case "Caption Status Window"
					Me.CaptionStatusWindow()
				Case "Caption Output"
					SetCaptionOutput(CType(e.Tool, StateButtonTool).Checked)
				Case "All On"
					AllOn()
				Case "Feed Governor Settings"
					FeedGovernorOptions()
			End Select
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "ToolClick")
			mStatus.ErrorMsg("There was a problem executing that option.")
		End Try
	End Sub

	Protected Sub CaptioningSendTextToFeed()
		' This routine is called to send feed
		' It is also called, periodically, to trim the main feed

		Try
			Dim sText As String = ""
			' PreSendTextToFeed fills sText by reference; a False result ends the call before
			' anything is logged or sent.
			If Not PreSendTextToFeed(sText) Then Exit Sub

			If gfLogState Then gLogger.Write("CaptioningSendTextToFeed called")

			If (mFeed IsNot Nothing) AndAlso mFeed.Connected Then

				' With no editor words or no buffer, text goes out right away. Otherwise only the
				' start offset is queued in the buffer, which later fetches the text through
				' RequestBuffer.
				If miCaptionEditorWordCount = 0 OrElse mCaptionBuffer Is Nothing Then
					If mfCaptioningOutput Then
						If mfSendCRLF Then
							If gfLogState Then gLogger.Write("SendFeedWithCRLF called")
							' CRLF mode ignores sText and sends the transcript range from the
							' new-text start offset through the last character, index TextLength -
							' 1.
							SendFeedWithCRLF(miTextLengthNewArrayStart, mTranscript.TextLength - 1)
						Else
							If (mFeedGovernor IsNot Nothing) AndAlso mfIsDragon Then
								If gfLogState Then gLogger.Write("mFeedGovernot.Add called")
								' The governor takes priority, and in this branch the additional
								' feed is not sent to directly.
								mFeedGovernor.Add(sText)
							Else
								If Not mfBlockPrimaryFeed Then
									If gfLogState Then gLogger.Write("mFeed.Send called")
									mFeed.Send(sText, -1)
								End If
								If Not mFeedAdditional Is Nothing Then
									' This line is logged even when the secondary feed is blocked
									' and nothing is sent.
									If gfLogState Then gLogger.Write("mFeedAdditional.Send called")
									If Not mfBlockSecondaryFeed Then
										mFeedAdditional.Send(sText, -1)
									End If
								End If
							End If
						End If

					End If
				Else
					If gfLogState Then gLogger.Write("mCaptionBuffer.Add called")
					' mfCaptioningOutput is not checked here; it is checked when the buffer later
					' raises SendAndColor.
					mCaptionBuffer.Add(miTextLengthNewArrayStart)
				End If
			End If

		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "CaptioningSendTextToFeed")
			mStatus.ErrorMsg("There was a problem sending the feed.")
		End Try
	End Sub

	''' <summary>
	''' Keys that are not present are ignored, so this can be called for tools missing from a given
	''' toolbar layout. The tool is both hidden and disabled.
	''' </summary>
	Protected Sub HideTool(ByVal sKey As String)
		' Hides a tool

		Try
			If Not UltraToolbarsManager.Tools.Exists(sKey) Then Exit Sub
			UltraToolbarsManager.Tools(sKey).SharedProps.Visible = False
			UltraToolbarsManager.Tools(sKey).SharedProps.Enabled = False
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "HideTool")
		End Try
	End Sub

	''' <summary>
	''' Sets mfIsCART, hides caption-only tools and relabels the rest for CART. Unlike HideTool, the
	''' direct Tools(key) lookups here are not checked for existence, so an absent key raises an
	''' exception that is logged, and the steps after it are skipped.
	''' </summary>
	Protected Sub CartHideCaptioning()

		Try
			mfIsCART = True

			Me.HideTool("Blank Caption Screen And Reset")
			Me.HideTool("Caption Placement Window")
			Me.HideTool("Caption Preview Window")
			Me.HideTool("Caption Status Window")
			Me.HideTool("Caption Output")
			Me.HideTool("Music Mode")
			UltraToolbarsManager.Tools("Positions").SharedProps.Visible = False
			UltraToolbarsManager.Tools("Script To Captioning").SharedProps.Caption = "Script To CART"
			UltraToolbarsManager.Tools("Clear Caption Screen").SharedProps.Visible = False
			UltraToolbarsManager.Tools("Captioning").SharedProps.Caption = "CART"
			UltraToolbarsManager.Tools("Captioning Feed Settings").SharedProps.Caption = "CART Feed Settings"
			UltraToolbarsManager.Tools("Connect").SharedProps.Caption = "Connect To CART Feed"
			UltraToolbarsManager.Tools("Send Caption Edits").SharedProps.Caption = "Send CART Edits"
			UltraToolbarsManager.Tools("Clear Caption Edits").SharedProps.Caption = "Clear CART Edits"
			UltraToolbarsManager.Tools("Send to Multiple SpeechCAT Scopists").SharedProps.Visible = True
			UltraToolbarsManager.Tools("Send to Multiple SpeechCAT Scopists").SharedProps.Enabled = True

		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "CartHideCaptioning")
		End Try

	End Sub

	''' <summary>
	''' Works like CartHideCaptioning, but also hides the script pane and the script tools and
	''' labels the feed as "Realtime Feed". It does not change mfIsCART.
	''' </summary>
	Protected Sub WriterHideScript()
		' Hides buttons & tools that are not used in the writer or single module.

		Try
			UltraToolbarsManager.Tools("Hide Script").SharedProps.Visible = False
			ShowHideScript(False, False)
			Me.HideTool("Blank Caption Screen And Reset")
			Me.HideTool("Caption Placement Window")
			Me.HideTool("Caption Preview Window")
			Me.HideTool("Caption Status Window")
			Me.HideTool("Caption Output")
			Me.HideTool("Music Mode")
			UltraToolbarsManager.Tools("Positions").SharedProps.Visible = False
			UltraToolbarsManager.Tools("Open Script").SharedProps.Visible = False
			UltraToolbarsManager.Tools("Script To Captioning").SharedProps.Visible = False
			UltraToolbarsManager.Tools("Clear Caption Screen").SharedProps.Visible = False
			UltraToolbarsManager.Tools("Captioning").SharedProps.Caption = "Realtime Feed"
			UltraToolbarsManager.Tools("Connect").SharedProps.Caption = "Connect To Realtime Feed"
			UltraToolbarsManager.Tools("Send Caption Edits").SharedProps.Caption = "Send Feed Edits"
			UltraToolbarsManager.Tools("Clear Caption Edits").SharedProps.Caption = "Clear Feed Edits"
			UltraToolbarsManager.Tools("Captioning Feed Settings").SharedProps.Caption = "Realtime Feed Settings"
			UltraToolbarsManager.Tools("Send to Multiple SpeechCAT Scopists").SharedProps.Visible = True
			UltraToolbarsManager.Tools("Send to Multiple SpeechCAT Scopists").SharedProps.Enabled = True

		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "WriterHideScript")
		End Try

	End Sub

	''' <summary>
	''' Saves the job before releasing anything. Both the form field and the global gSpchGate are
	''' cleared and a collection is forced, so no live reference remains when the SpchGate and
	''' natspeak processes are killed.
	''' </summary>
	Protected Overridable Sub KillSRE()
		Try
			mStatus.AttentionMsg("Closing, please wait...")

			MyBase.SaveJob(True, False, False, False, False, True)
			Me.mSpchGate = Nothing
			gSpchGate = Nothing

			GC.Collect()
			KillProcess("SpchGate")
			KillProcess("natspeak")

		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "KillSRE")
		End Try
	End Sub

	''' <summary>
	''' Needs both a display set and a connected feed, and warns and returns if either is missing.
	''' Otherwise it sends the display set's file through the feed and reports the file name.
	''' </summary>
	Private Sub SendDisplaySet()
		Try
			If mDisplaySet Is Nothing Then
				mStatus.WarningMsg("Currently there is no display set being used!")
				Exit Sub
			ElseIf (mFeed Is Nothing) OrElse Not mFeed.Connected Then
				mStatus.WarningMsg("The feed must be connected.")
				Exit Sub
			End If

			mFeed.SendTextFile(mDisplaySet.File)
			mStatus.GoodMsg("Sent file: " + mDisplaySet.File, "Msg")
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "SendDisplaySet")
		End Try
	End Sub

#End Region

#Region " Captioning Event Handlers "

	'Begin SpchGate Event Handlers
	Private Sub mSpchGate_OpenCancel() Handles mSpchGate.OpenCancel
		' Cancel button has been pressed.

		Dim delegateHandleCancelButton As New BooleanDelegate(AddressOf HandleCancelButton)
		' BeginInvoke queues the cancel handling on the form's thread and returns without waiting,
		' so the event source is never blocked by UI work.
		Me.BeginInvoke(delegateHandleCancelButton)

	End Sub
	'End SpchGate Event Handlers

	' Begin CaptionPreview Event Handlers
	Private Sub mFeed_PreviewText(ByVal sText As String) Handles mFeed.PreviewText
		Try
			' Text the feed reports is mirrored into the preview window; with no preview window it
			' is dropped and only logged.
			If (mCaptionPreview IsNot Nothing) Then
				mCaptionPreview.AddText(sText)
			Else
				If gfLogState Then gLogger.Write("mCaptionPreview is nothing.")
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "PreviewText")
		End Try
	End Sub

	Private Sub mFeed_ErasePreview() Handles mFeed.ErasePreview
		Try
			If mCaptionPreview IsNot Nothing Then
				mCaptionPreview.EraseCtrl()
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "ErasePreview")
		End Try
	End Sub

	Private Sub mFeed_ErasePreviewCharacters(ByVal iCount As Integer) Handles mFeed.ErasePreviewCharacters
		Try
			If mCaptionPreview IsNot Nothing Then
				' Removes iCount characters from the preview, in step with characters erased on
				' the feed.
				mCaptionPreview.EraseCharacters(iCount)
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "ErasePreview")
		End Try
	End Sub
	' End CaptionPreview Event Handlers

	' Begin CaptionEditor Event Handlers
	Protected Overrides Sub TrimMainFeed(ByVal iLength As Integer)
		' With no buffer, or a buffer whose Start is negative, the whole length is trimmed from
		' the base feed and the preview. Otherwise the tail from Start onward has not been sent
		' yet, so only the part of iLength beyond that tail is trimmed.
		Try
			If (mCaptionBuffer Is Nothing) OrElse mCaptionBuffer.Start < 0 Then
				' NOTE: If revving to Net Framework 2.0 and using the MS Speech API instead of Dragon, make sure to figure out remove the
				' results of that Infragistics change. See the comment under the Start property of the CaptioningBuffer for more information.
				MyBase.TrimMainFeed(iLength)
				If mCaptionPreview IsNot Nothing Then
					mCaptionPreview.TrimEnd(iLength)
				End If

			Else
				' Example: TextLength 100 and Start 90 give 11 buffered characters. A trim of 15
				' removes 4 from the feed and the preview, and a trim of 10 removes nothing.
				Dim iBufferLength As Integer = mTranscript.TextLength - mCaptionBuffer.Start + 1
				If iLength > iBufferLength Then
					mFeed.TrimEnd(iLength - iBufferLength)
					If mCaptionPreview IsNot Nothing Then
						mCaptionPreview.TrimEnd(iLength - iBufferLength)
					End If
					' Start moves back by exactly one whenever an excess was trimmed, whatever
					' that excess was.
					mCaptionBuffer.Start -= 1
				End If
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "TrimMainFeed")
		End Try
	End Sub

	''' <summary>
	''' Returns, through sText, the transcript text from iStart to the end. For example, TextLength
	''' 50 and iStart 45 give the last 5 characters. An iStart at or past the end gives an empty
	''' string, and on an exception sText is left as passed.
	''' </summary>
	Private Sub mCaptionBuffer_RequestBuffer(ByVal iStart As Integer, ByRef sText As String) Handles mCaptionBuffer.RequestBuffer
		Try
			If mTranscript.TextLength > iStart Then
				mTranscript.SaveSelection(-1)
				mTranscript.SelectText(iStart, mTranscript.TextLength - iStart)
				sText = mTranscript.SelectedText
				mTranscript.RestoreSelection(-1)
			Else
				sText = ""
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "RequestBuffer")
		End Try
	End Sub

	''' <summary>
	''' Colors two ranges. From iStartOutside up to iStartInside, or to the end when iStartInside is
	''' not after it, the text gets the background color. From iStartInside to the end it gets the
	''' utterance color. A negative start skips its range. Example: with length 70, outside 40 and
	''' inside 55 color 40–54 as background and 55–69 as utterance; outside 40 with inside -1 colors
	''' 40–69 as background.
	''' </summary>
	Private Sub ColorBuffer(ByVal iStartOutside As Integer, ByVal iStartInside As Integer)
		If iStartOutside >= 0 Then
			Dim iLength As Integer = 0
			If iStartInside > iStartOutside Then
				iLength = iStartInside - iStartOutside
			Else
				iLength = mTranscript.TextLength - iStartOutside
			End If
			If iLength > 0 Then
				mTranscript.TextColorChange(False, mDisplaySet.ColorBackground, iStartOutside, iLength)
			End If
		End If
		If iStartInside >= 0 Then
			mTranscript.TextColorChange(False, mDisplaySet.ColorUtterance, iStartInside, mTranscript.TextLength - iStartInside)
		End If
	End Sub

	Private Sub mCaptionBuffer_ColorBuffer(ByVal iStartOutside As Integer, ByVal iStartInside As Integer) Handles mCaptionBuffer.ColorBuffer
		Try
			' Exceptions from coloring are logged here, so they never reach the buffer that raised
			' the event.
			ColorBuffer(iStartOutside, iStartInside)
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "ColorBuffer")
		End Try
	End Sub

	Protected Sub CaptioningSetDocumentMargins()
		' This routine sets the document margin size depending on if the 'set document size to screen'
		' option is turned on.
		Try
			If gOptions.SizeDocumentToScreen Then

				' Sometimes whenever we are in CaptioningOnly mode and the txtWords is not visible
				' the margins are weird. It messes with the scripts and the jobs scrolling results.
				If (mTranscript IsNot Nothing) AndAlso (txtWords IsNot Nothing) AndAlso _
				   txtWords.Visible AndAlso (txtWords.Width > 20) Then
					mTranscript.DocumentSizeMatchScreen()
				End If

				If (txtWordsScript IsNot Nothing) AndAlso (txtScript IsNot Nothing) AndAlso _
				   txtScript.Visible AndAlso (txtScript.Width > 20) Then
					' The script document width is the control width less 20, the same margin used
					' as the minimum width in the checks above.
					txtWordsScript.DocumentWidth = txtScript.Width - 20
				End If
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "CaptioningSetDocumentWidth")
			mStatus.ErrorMsg("There was a problem setting document width.")
		End Try
	End Sub

	Protected Sub CaptioningNextDisplaySet(ByVal fForward As Boolean)

		If txtWordsScript Is Nothing Then Exit Sub
		' BeginUpdate runs before the Try and EndUpdate after it, so updates always resume even
		' when an error is logged.
		txtWordsScript.BeginUpdate()

		Try
			' Set display set first so that utterance start and end colors will be right.
			MyBase.NextDisplaySet(fForward)

			' Set colors of the script text.
			DisplaySet.SetSizeAndFontFromDisplaySet(Me.mDisplaySet, txtWordsScript)
			DisplaySet.SetColorsFromDisplaySet(Me.mDisplaySet, txtWordsScript, True)
			' Every character of the script is recolored with the dictation color of the newly
			' selected display set.
			txtWordsScript.TextColorChange(True, mDisplaySet.ColorDictation, 0, txtWordsScript.TextLength)
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "CaptioningNextDisplaySet")
			mStatus.ErrorMsg("There was a problem switching display sets.")
		End Try

		txtWordsScript.EndUpdate()
	End Sub

	' Begin CaptionEditor Event Handlers
	Private Sub SendCaptionEdits()
		Try
			' Without a caption buffer there are no held edits, so the call does nothing.
			If mCaptionBuffer Is Nothing Then Exit Sub
			mCaptionBuffer.Flush()
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "SendCaptionEdits")
			mStatus.ErrorMsg("There was a problem sending caption edits.")
		End Try
	End Sub

	''' <summary>
	''' Recolors the buffer ranges, then sends only when output is on, the feed is connected and
	''' sText is not empty. In CRLF mode the transcript itself is walked instead of sending sText.
	''' At each position from iStartOutside to iStartInside - 1, a change in the value read from
	''' mTranscript(miLinesPerPage) sends the text gathered since the last change and starts a new
	''' piece at that position. Any remaining tail is sent after the loop.
	''' </summary>
	Private Sub mCaptionBuffer_SendAndColor(ByVal iStartOutside As Integer, ByVal iStartInside As Integer, ByVal sText As String) Handles mCaptionBuffer.SendAndColor
		Try
			ColorBuffer(iStartOutside, iStartInside)
			If mfCaptioningOutput AndAlso (mFeed IsNot Nothing) AndAlso mFeed.Connected AndAlso (sText.Length > 0) Then
				If mfSendCRLF Then
					mTranscript.SaveSelection(-1)
					Dim iStart As Integer = iStartOutside
					For i As Integer = iStartOutside To iStartInside - 1
						mTranscript.SelectText(i, 0)
						' miLastCRLFLine holds this value across calls, so a piece is sent only
						' when the value differs from the last one recorded.
						If mTranscript(miLinesPerPage) - 1 <> miLastCRLFLine Then
							miLastCRLFLine = mTranscript(miLinesPerPage) - 1
							mTranscript.SelectText(iStart, i - iStart)
							If Not mfBlockPrimaryFeed Then
								If Not mTranscript.SelectionLength = 0 Then
									mFeed.Send(mTranscript.SelectedText, -1)
								End If
							End If
							If (mFeedAdditional IsNot Nothing) Then
								If Not mfBlockSecondaryFeed Then
									If Not mTranscript.SelectionLength = 0 Then
										mFeedAdditional.Send(mTranscript.SelectedText, -1)
									End If
								End If
							End If
							iStart = i
						End If
					Next
					' The tail is sent only when iStart is before iStartInside.
					If iStart < iStartInside Then
						mTranscript.SelectText(iStart, iStartInside - iStart)
						If mTranscript.SelectionLength > 0 Then
							If Not mfBlockPrimaryFeed Then
								mFeed.Send(mTranscript.SelectedText, -1)
							End If
							If (mFeedAdditional IsNot Nothing) AndAlso Not mfBlockSecondaryFeed Then
								mFeedAdditional.Send(mTranscript.SelectedText, -1)
							End If
						End If
					End If
					mTranscript.RestoreSelection(-1)

				Else
					' Outside CRLF mode the same priority applies as in CaptioningSendTextToFeed:
					' the governor first, else the primary and additional feeds, each unless
					' blocked.
					If (mFeedGovernor IsNot Nothing) AndAlso mfIsDragon Then
						mFeedGovernor.Add(sText)
					Else
						If Not mfBlockPrimaryFeed Then
							mFeed.Send(sText, -1)
						End If
						If (mFeedAdditional IsNot Nothing) AndAlso Not mfBlockSecondaryFeed Then
							mFeedAdditional.Send(sText, -1)
						End If
					End If
				End If
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "mCaptionBuffer_SendAndColor")
			mStatus.ErrorMsg("There was a problem with the caption editor.")
		End Try
	End Sub

	''' <summary>
	''' Removes the transcript text from iStart to the end. A start outside 0 to TextLength is
	''' ignored, and iStart equal to TextLength selects nothing. BeginUpdate and SaveSelection sit
	''' outside the Try, so EndUpdate and RestoreSelection always pair with them.
	''' </summary>
	Private Sub mCaptionBuffer_DeleteBuffer(ByVal iStart As Integer) Handles mCaptionBuffer.DeleteBuffer
		If (iStart >= 0) AndAlso (iStart <= mTranscript.TextLength) Then
			mTranscript.BeginUpdate()
			mTranscript.SaveSelection(-1)
			Try
				mTranscript.SelectText(iStart, mTranscript.TextLength - iStart)
				ReplaceSelection("", False, True, Nothing)
			Catch ex As Exception
				gLogger.WriteException(ex, "Dictation", "mCaptionBuffer_DeleteBuffer")
				mStatus.ErrorMsg("There was a problem clearing the caption editor.")
			End Try
			mTranscript.RestoreSelection(-1)
			mTranscript.EndUpdate()
		End If
	End Sub

	''' <summary>
	''' Needs a connected feed. When a buffer exists its own deletion is tried first, and only a
	''' False result falls back to deleting the last word already sent to the feed.
	''' </summary>
	Private Sub DeleteLastEditorWord(ByVal fDeleteLastIsFirstInUtterance As Boolean)
		Try
			If (mFeed Is Nothing) OrElse Not mFeed.Connected Then
				Exit Sub
			ElseIf mCaptionBuffer Is Nothing Then
				DeleteLastFeedWord(fDeleteLastIsFirstInUtterance)
			Else
				If Not mCaptionBuffer.DeleteLastEditorWord(fDeleteLastIsFirstInUtterance) Then
					DeleteLastFeedWord(fDeleteLastIsFirstInUtterance)
				End If
			End If

		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "DeleteLastEditorWord")
			mStatus.ErrorMsg("There was a problem clearing the caption editor.")
		End Try
	End Sub

	''' <summary>
	''' Scans backward from the last character, first past trailing whitespace and then past the
	''' word, never going below index 0. It then steps forward onto the word's first character.
	''' Example: "hello world " ends the scans at 4; adding 1 lands on the space at 5 and adding 1
	''' again gives 6, so "world " is deleted and 6 characters are trimmed.
	''' </summary>
	Private Sub DeleteLastFeedWord(ByVal fDeleteLastIsFirstInUtterance As Boolean)
		' Deletes the last word seen from the feed.

		mTranscript.BeginUpdate()
		mTranscript.SaveSelection(-1)

		' Calculate length.
		Dim iLength As Integer
		Dim i As Integer = mTranscript.TextLength - 1

		Try
			Do
				mTranscript.SelectText(i, 1)
				If mTranscript.SelectedText.Length = 0 Then Exit Do
				i -= 1
			Loop While IsWhiteSpace(mTranscript.SelectedText) AndAlso (i > 0)

			Do
				mTranscript.SelectText(i, 1)
				If mTranscript.SelectedText.Length = 0 Then Exit Do
				i -= 1
			Loop While Not IsWhiteSpace(mTranscript.SelectedText) AndAlso (i > 0)

			' At index 0 the scan may have stopped on the word itself, so the step forward over a
			' separator is skipped there.
			If i <> 0 Then
				i += 1
			End If

			mTranscript.SelectText(i, 1)
			If IsWhiteSpace(mTranscript.SelectedText) Then
				i += 1
			End If

			iLength = mTranscript.TextLength - i

			If iLength >= 0 Then
				mTranscript.SelectText(i, iLength)
				' The flag selects ReplaceSelection rather than assigning SelectedText directly.
				If fDeleteLastIsFirstInUtterance Then
					ReplaceSelection("", False, False, Nothing)
				Else
					mTranscript.SelectedText = ""
				End If
				' The feed and the preview are trimmed by the same count removed from the
				' transcript, keeping all three aligned.
				mFeed.TrimEnd(iLength)

				If mCaptionPreview IsNot Nothing Then
					mCaptionPreview.TrimEnd(iLength)
				End If
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "mCaptionBuffer_DeleteLastWord")
			mStatus.ErrorMsg("There was a problem deleting the last word.")
		End Try

		mTranscript.RestoreSelection(-1)
		mTranscript.EndUpdate()
	End Sub

	Private Sub DeleteEdits()
		Try
			If mCaptionBuffer Is Nothing Then Exit Sub
			' Clearing is done entirely by the buffer's DeleteAll; the buffer's events carry out
			' any change to the transcript.
			mCaptionBuffer.DeleteAll()
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "DeleteEdits")
			mStatus.ErrorMsg("There was a problem clearing the caption editor.")
		End Try
	End Sub

	''' <summary>
	''' Uses the same backward scan as DeleteLastFeedWord without the lower bound, then clamps the
	''' start to iStart when it is nonnegative. Deletion therefore never reaches text before the
	''' buffered region, and the feed and preview are not trimmed. Example: "one two" with iStart 5
	''' finds the word start at 4, clamps it to 5 and deletes "wo".
	''' </summary>
	Private Sub mCaptionBuffer_DeleteLastWord(ByVal iStart As Integer, ByVal fFirstInUtterance As Boolean) Handles mCaptionBuffer.DeleteLastWord

		mTranscript.BeginUpdate()
		mTranscript.SaveSelection(-1)

		' Calculate length.
		Dim i As Integer = mTranscript.TextLength - 1

		Try
			Do
				mTranscript.SelectText(i, 1)
				If mTranscript.SelectedText.Length = 0 Then Exit Do
				i -= 1
			Loop While IsWhiteSpace(mTranscript.SelectedText)

			Do
				mTranscript.SelectText(i, 1)
				If mTranscript.SelectedText.Length = 0 Then Exit Do
				i -= 1
			Loop While Not IsWhiteSpace(mTranscript.SelectedText)

			i += 1

			mTranscript.SelectText(i, 1)
			If IsWhiteSpace(mTranscript.SelectedText) Then
				i += 1
			End If

			If (iStart >= 0) AndAlso (i < iStart) Then
				i = iStart
			End If

			mTranscript.SelectText(i, mTranscript.TextLength - i)
			If fFirstInUtterance Then
				ReplaceSelection("", False, False, Nothing)
			Else
				mTranscript.SelectedText = ""
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "Dictation", "mCaptionBuffer_DeleteLastWord")
			mStatus.ErrorMsg("There was a problem deleting the last word.")
		End Try

		mTranscript.RestoreSelection(-1)
		mTranscript.EndUpdate()
	End Sub


#End Region

End Class
