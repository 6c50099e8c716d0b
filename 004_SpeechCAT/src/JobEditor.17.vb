Imports System.IO


Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

    Public Delegate Function KeyStrokeDelagate(ByVal e As AxRichTextLib.DRichTextEvents_KeyDownEvent) As Boolean

    Public Enum FormType
        Realtime100
        Dictation
        ScopeJob
        ScopeRealtime
        RecordedDictation
		RecordedDictation2
		Captioning
    End Enum

    Protected Enum MacroType
        None
        Question
        Answer
        Speaker
        Speaker2
        Untrans
        AutoNote
        NewJob
        Custom
        Custom2
        Custom3
        Roman
        Stitch
    End Enum

    Enum MacroPunctType
        None
        Question
        Answer
    End Enum

    ''' <summary>The two new-job macros of gProduct, by the kind of work each starts.</summary>
    Private Enum eProduct
        Captioning
        CourtReporting
    End Enum


#Region " Timestamp Functions "

    ''' <summary>
    ''' Answers the seating chart's request for a seat's text through the ByRef value. The number is
    ''' one-based, so seat 1 reads index 0 of the speakers or untranslates control. isSpeaker wins
    ''' if both flags are set. If neither is set, value is left as passed.
    ''' </summary>
    Private Sub mfrmSeatingChart_NewSeat(ByVal isSpeaker As Boolean, ByVal isUntrans As Boolean, ByRef value As String, ByVal number As Integer) Handles mfrmSeatingChart.NewSeat
        Try
            If isSpeaker Then
                value = Me.ucSpeakers.Item(number - 1)
            ElseIf isUntrans Then
                value = Me.ucUntrans(number - 1)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "NewSeat")
        End Try
    End Sub

    ''' <summary>
    ''' Hands scrolling to the transcript and logs any failure instead of passing it on.
    ''' </summary>
    Protected Sub ScrollToCursor()
        Try
            Me.mTranscript.ScrollToCursor()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ScrollToCursor")
        End Try
    End Sub

    ''' <summary>
    ''' Answers the transcript's request for the timestamp of line iLine by mapping the start of
    ''' that line in txtWords to a stream position. sTimeStamp is left unchanged when streams are
    ''' off, when there are no lines, or when iLine is beyond the last line.
    ''' </summary>
    Private Sub mTranscript_GetTimeStamp(ByVal iLine As Integer, ByRef sTimeStamp As String) Handles mTranscript.GetTimeStamp
        Dim iPosition As Integer
        Try
            If Not Me.mfUseStream Then Exit Sub
            ' The test lets iLine equal Count, which treats iLine as a one-based line index. Any
            ' larger index exits without a timestamp.
            If Me.txtWords.Lines Is Nothing OrElse Me.txtWords.Lines.Count < iLine Then
                Exit Sub
            End If
            ' The line's Start less one is the character position passed to the stream for both
            ' formats below.
            iPosition = Me.txtWords.Lines().Item(iLine).Start - 1

            If Me.mfTimeStampsAreTimeOfDay Then
                sTimeStamp = Me.mStream.PositionToTimeOfDayString(iPosition)
                Dim iIndex As Integer
                ' Example: a time-of-day string 10:42:15 loses everything from its last colon and
                ' becomes 10:42. A string with no colon is kept whole.
                iIndex = sTimeStamp.LastIndexOf(":")
                If iIndex >= 0 Then
                    ' don't show seconds
                    sTimeStamp = sTimeStamp.Substring(0, iIndex)
                End If
            Else
                sTimeStamp = Garrozo.MillisecondsToGarrozoClock(Me.mStream.PositionToTime(iPosition))
            End If

        Catch ex As Exception
            ' A throwing lookup disables stream timestamps for this editor and its job, so every
            ' later request exits at the first check instead of failing again.
            If Me.mfUseStream Then
                ' something funky is going on
                Me.mfUseStream = False
                ' A failure while updating the job is ignored so that the logging below still
                ' runs.
                Try
                    Me.mJob.UseStream = False
                Catch
                End Try
            End If
            gLogger.WriteException(ex, "JobEditor", "mTranscript_GetTimeStamp")
        End Try
    End Sub
#End Region

#Region " Lists "

    ''' <summary>
    ''' Makes sure the job's word-swaps list file exists, creating it with a single line break if
    ''' missing, then opens it in Notepad. Unlike the brief-forms and realtime-rules lists,
    ''' exceptions here reach the caller.
    ''' </summary>
    Private Sub WordSwapsList()
        Dim sPath As String = ListsFileName("wordswaps", mJob.File)
        If Not IO.File.Exists(sPath) Then
            Utils.StringToTextFile(vbCrLf, sPath)
        End If
        ShowInNotepad(sPath, mStatus)
    End Sub

    ''' <summary>
    ''' Same create-then-open pattern for the vocabulary editor list, also with no error handling of
    ''' its own.
    ''' </summary>
    Private Sub VocEditorList()
        Dim sPath As String = ListsFileName("voceditor", mJob.File)
        If Not IO.File.Exists(sPath) Then
            Utils.StringToTextFile(vbCrLf, sPath)
        End If
        ShowInNotepad(sPath, mStatus)
    End Sub

    ''' <summary>
    ''' Same create-then-open pattern for the brief-forms list, but failures are logged instead of
    ''' thrown.
    ''' </summary>
    Private Sub BriefFormsList()
        Try
            Dim sPath As String = ListsFileName("briefforms", mJob.File)
            If Not IO.File.Exists(sPath) Then
                Utils.StringToTextFile(vbCrLf, sPath)
            End If
            ShowInNotepad(sPath, mStatus)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "BriefFormsList")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the realtime rules list, with failures logged.
    ''' </summary>
    Private Sub RealtimeRulesList()
        Try
            Dim sPath As String = ListsFileName("realtimerules", mJob.File)
            If Not IO.File.Exists(sPath) Then
                Utils.StringToTextFile(vbCrLf, sPath)
            End If
            ShowInNotepad(sPath, mStatus)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "RealtimeRulesList")
        End Try
    End Sub

#End Region


#Region "Frame Options -- moved from Frame.vb"
    ''' <summary>
    ''' Fills txtWords with the characters of a chosen .stream file, one GetCharacter call per
    ''' position from 0 to Length - 1. It only runs on an empty transcript, and cancelling the file
    ''' dialog changes nothing.
    ''' </summary>
    Private Sub BuildFromStream()
        Try
            If Me.mTranscript.TextLength > 0 Then
                MsgBox("This job already has text.  Please go into a new job.", , Nothing)
                Exit Sub
            End If
            Dim fileDialog As New OpenFileDialog()
            Dim sPath As String = ""

            With fileDialog
                .AddExtension = True
                .CheckFileExists = True
                .Title = "Select The Stream File"
                .InitialDirectory = "C:\"
                .Multiselect = False
                .Filter = "Select The Stream File (*.stream)|*.stream"
                .FilterIndex = 0
                .ValidateNames = True
            End With

            If fileDialog.ShowDialog(Me) = DialogResult.OK Then
                sPath = fileDialog.FileName
            Else
                Exit Sub
            End If

            ' A separate stream object is loaded here; mStream, which supplies timestamps, is not
            ' touched.
            Dim oStream As New UtteranceStreamLib.UtteranceStream
            oStream.Load(sPath, Nothing)

            Dim sText As String = ""
            For i As Integer = 0 To oStream.Length - 1
                sText &= oStream.GetCharacter(i)
            Next
            ' Assigning Text replaces the whole content of the word control at once.
            Me.txtWords.Text = sText
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "BuildFromStream")
        End Try
    End Sub
#End Region

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ToggleSpeakersPanel()
    End Sub

    ''' <summary>
    ''' Toggles the speakers panel (Panel1). On expand it restores the saved splitter position for
    ''' the current orientation. In either case both button captions are then matched to the
    ''' collapsed state of their panels.
    ''' </summary>
    Private Sub ToggleSpeakersPanel()
        If Me.SplitContainer1.Panel1Collapsed Then
            Me.SplitContainer1.Panel1Collapsed = False

            ' get the last moved location of the splitter
            If Me.SplitContainer1.Orientation = Orientation.Vertical Then

                ' -1 marks a vertical position that was never saved, so the splitter starts at
                ' half the width. For example, a width of 801 gives CInt(400.5) = 400, because
                ' CInt rounds halves to even.
                If gOptions.splitSpeakerUntransVert = -1 Then
                    ' init the splitter on the first load
                    Me.SplitContainer1.SplitterDistance = CInt(Me.SplitContainer1.Width / 2)
                Else
                    Me.SplitContainer1.SplitterDistance = gOptions.splitSpeakerUntransVert
                End If
                
            Else
                Me.SplitContainer1.SplitterDistance = gOptions.splitSpeakerAndUntrans
            End If

            Me.Button1.Text = "Collapse Speakers"
        Else
            Me.SplitContainer1.Panel1Collapsed = True
            Me.Button1.Text = "Expand Speakers"
        End If
        ' Button2's caption is refreshed here too, so after this call both captions match their
        ' panels.
        If Me.SplitContainer1.Panel2Collapsed Then
            Me.Button2.Text = "Expand Untranslates"
        Else
            Me.Button2.Text = "Collapse Untranslates"
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ToggleUntranslatesPanel()
    End Sub

    ''' <summary>
    ''' Saves the final splitter distance once a user drag (flagged by SplitterMoving) has ended.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved() Handles SplitContainer1.SplitterMoved
        If SplitterManuallyMoved = True Then
            ' only save the location if the splitter was manually moved by the user (and not via program)
            If Me.SplitContainer1.Orientation = Orientation.Vertical Then
                gOptions.splitSpeakerUntransVert = Me.SplitContainer1.SplitterDistance
            Else
                gOptions.splitSpeakerAndUntrans = Me.SplitContainer1.SplitterDistance
            End If
            SplitterManuallyMoved = False
        End If
    End Sub

    ''' <summary>
    ''' Handles SplitterMoving, which only fires while the user drags the splitter. It sets the
    ''' flag so that the following SplitterMoved saves the final position.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoving(sender As Object, e As SplitterCancelEventArgs) Handles SplitContainer1.SplitterMoving
        SplitterManuallyMoved = True
    End Sub

    ''' <summary>
    ''' Toggles the untranslates panel (Panel2). When collapsing, it reapplies the saved splitter
    ''' distance the same way ToggleSpeakersPanel does on expand. It then matches Button1's caption to Panel1.
    ''' </summary>
    Private Sub ToggleUntranslatesPanel()
        If Me.SplitContainer1.Panel2Collapsed Then
            Me.SplitContainer1.Panel2Collapsed = False
            Me.Button2.Text = "Collapse Untranslates"
        Else
            Me.SplitContainer1.Panel2Collapsed = True
            If Me.SplitContainer1.Orientation = Orientation.Vertical Then

                If gOptions.splitSpeakerUntransVert = -1 Then
                    ' initialize the splitter on first load
                    Me.SplitContainer1.SplitterDistance = CInt(Me.SplitContainer1.Width / 2)
                Else
                    Me.SplitContainer1.SplitterDistance = gOptions.splitSpeakerUntransVert
                End If
                
            Else
                Me.SplitContainer1.SplitterDistance = gOptions.splitSpeakerAndUntrans
            End If

            Me.Button2.Text = "Expand Untranslates"




        End If
        If Me.SplitContainer1.Panel1Collapsed Then
            Me.Button1.Text = "Expand Speakers"
        Else
            Me.Button1.Text = "Collapse Speakers"
        End If
    End Sub

    ''' <summary>
    ''' Handles ValueChanged, so the speakers list, the untranslates list and the label follow every
    ''' slider change, whether it comes from the user or from code.
    ''' </summary>
    Private Sub SpeakerUntransFontSizeSlider_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeakerUntransFontSizeSlider.ValueChanged
        ucSpeakers.setfontSize(SpeakerUntransFontSizeSlider.Value)
        ucUntrans.setfontSize(SpeakerUntransFontSizeSlider.Value)
        Label1.Text = "Speaker/Untrans Size: " & SpeakerUntransFontSizeSlider.Value.ToString
    End Sub

    Private Sub btnSpeakerUntransOreitnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpeakerUntransOreitnSwitch.Click
        speakerUntransVertSwitch()
    End Sub

    Private Sub btnUntransAplhabetize_Click(sender As Object, e As EventArgs) Handles btnUntransAplhabetize.Click
        alphabetizeUntrans()
    End Sub

    ''' <summary>
    ''' Flips the global alphabetize option and its button caption, then reloads the untranslates
    ''' control so the list is rebuilt under the new setting.
    ''' </summary>
    Private Sub alphabetizeUntrans()
        If gOptions.UntransAreAlphabetized Then
            gOptions.UntransAreAlphabetized = False
            btnUntransAplhabetize.Text = "Untranslates are not Alphabetized"
        Else
            gOptions.UntransAreAlphabetized = True
            btnUntransAplhabetize.Text = "Untranslates are Alphabetized"
        End If
        ucUntrans.Reload()
    End Sub


    ' speaker/untranslate csv import export feature v8.3
    Public Sub ImportSpeakersUntrans()
        Try
            ' The second argument picks the mode: True here for import, and False in
            ' ExportSpeakersUntrans.
            Dim ieBox As New SpeakerUntransImportExport(mJob, True)
            ' The dialog is modal. Both widgets are reloaded after it closes so that its changes
            ' to the job's speakers and untranslates show, and it is disposed afterwards because
            ' ShowDialog does not dispose the form.
            ieBox.ShowDialog()
            'update speakers widget
            Me.ucSpeakers.Reload()
            'update untrans widget
            Me.ucUntrans.Reload()
            ieBox.Dispose()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ImportSpeakersUntrans")
        End Try
    End Sub
    Public Sub ExportSpeakersUntrans()
        Try
            ' Export reloads both widgets the same way after the dialog closes.
            Dim ieBox As New SpeakerUntransImportExport(mJob, False)
            ieBox.ShowDialog()
            'update speakers widget
            Me.ucSpeakers.Reload()
            'update untrans widget
            Me.ucUntrans.Reload()
            ieBox.Dispose()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "ExportSpeakersUntrans")
        End Try
    End Sub


    ''' <summary>
    ''' Copies the check state into gOptions.SpeakerAutocompleteOn and colours the button green for
    ''' on and coral for off.
    ''' </summary>
    Private Sub btnToggleDBUsage_CheckedChanged(sender As Object, e As EventArgs) Handles btnToggleDBUsage.CheckedChanged
        If btnToggleDBUsage.Checked Then
            ' start using database
            gOptions.SpeakerAutocompleteOn = True
            btnToggleDBUsage.BackColor = Color.LightGreen
            btnToggleDBUsage.Text = "Speaker Autocomplete: ON"
        Else
            gOptions.SpeakerAutocompleteOn = False
            btnToggleDBUsage.BackColor = Color.LightCoral
            btnToggleDBUsage.Text = "Speaker Autocomplete: OFF"
        End If
    End Sub

    ' returns whatForm
    Public Function GetFormType() As Integer
        Return whatForm
    End Function

    Public Function mFeedExists() As Boolean
        Return Not mFeed Is Nothing
    End Function
    Public Function mFeedConnected() As Boolean
        Try
            ' AndAlso keeps Connected from being read when no feed exists. An exception while
            ' reading it counts as not connected.
            Return Not mFeed Is Nothing AndAlso mFeed.Connected
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "mFeedConnected")
            Return False
        End Try
    End Function

    Public Function MultipleMFeedSend(ByVal passedString As String, ByVal multiIndex As Integer) As Boolean
        Try
            ' Passes the text and the multiIndex value to the feed. A missing feed or a failed
            ' send is logged and reported as False.
            Return mFeed.Send(passedString, multiIndex)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobEditor", "MultipleMFeedSend")
            Return False
        End Try
    End Function

    Public Sub checkMultiMic()
        Try
            ' Any exception, including one from a missing feed, is swallowed without logging.
            Me.mFeed.MicIsOn()
        Catch ex As Exception
        End Try
    End Sub

    ' returns the value of mfIsCaptioning from the editor/form
    Public Function getmfIsCaptioning() As Boolean
        Return mfIsCaptioning
    End Function

    'v9.6 changes.  Created a setter function for mfIsCaptioning becasue for some reason it was not getting set right in RealtimeOptions for Captioning as its passed
    ' as a boolean.  Since we cannot change the place where it is used, we gave implemented the setter function
    Public Sub setmfIsCaptioning(setVal As Boolean)
        mfIsCaptioning = setVal
    End Sub

    Public Function getMfIsCart() As Boolean
        Return mfIsCART
    End Function


    Public Sub GoToPage()
        ' Any failure in the prompt or in navigation is swallowed without logging.
        Try
            If miLinesPerPage <= 0 Then
                mStatus.WarningMsg("Can't go to page, lines per page is zero.")
            Else
                mStatus.Reset()
            End If
            Dim pn As New PromptNumber("Page", "Go to Page", "Go To Page")
            Dim iNum As Integer = -1
            With pn
                Dim oRet As DialogResult = .ShowDialog(Me)
                If oRet = Windows.Forms.DialogResult.Cancel Then Exit Sub
                iNum = .Number
            End With
            ' Cancel returns early, and a page number of zero or less is ignored.
            If iNum <= 0 Then Exit Sub
            If txtWords.ViewMode = TXTextControl.ViewMode.PageView Then
                txtWords.InputPosition = New TXTextControl.InputPosition(iNum, 1, 0)
            Else
                ' note that this is based on the assumption that the lines per page is the number of 
                ' lines on the page, and the number of lines on the page is the same for all pages.
                If miLinesPerPage <= 0 Then Exit Sub
                Dim iLine As Integer = ((miLinesPerPage) * (iNum - 1)) + 1
                txtWords.InputPosition = New TXTextControl.InputPosition(0, iLine, 0)
            End If
        Catch
        End Try

    End Sub

End Class
