Imports System.IO
Imports SpeechCAT.Main
Imports SpeechCAT.Input
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinToolbars
Imports SpeechCAT.Playback
Imports Infragistics.Win
Imports System.ComponentModel

Partial Public Class Dictation

    Inherits SpeechCAT.JobEditor

#Region " SNET"

    'Captioning Addon - Begin
#Region "Captioning Functions"

    ''' <summary>
    ''' Switches the editor into captioning mode by setting the captioning flag, building a feed
    ''' governor when the style asks for one, and removing or hiding tools captioning does not use.
    ''' It then adds the caption tools, moves txtWords beside the script pane and loads the job's
    ''' script without prompting. Any exception is logged and shown to the user, and every step
    ''' after the failing one is skipped.
    ''' </summary>
    Protected Overridable Sub CaptioningSetup()
        Try
            'Turn off a bunch of menu options that are not needed for real time
            'captioning
            Me.mfIsCaptioning = True
            ' The governor exists only when the style enables it; SendIntervalSeconds is turned
            ' into milliseconds, so 0.5 seconds becomes 500.
            Me.mfUseFeedGovernor = Me.mStyle.UseFeedGovernor
            If Me.mfUseFeedGovernor Then
                Me.mFeedGovernor = New FeedGovernor(timerFeedGovernor)
                Me.mFeedGovernor.MaxCharsPerSend = mStyle.AverageCharsPerSend
                Me.mFeedGovernor.SendInterval = CInt(1000 * mStyle.SendIntervalSeconds)
            End If

            ' Tools are changed through SharedProps, so visibility and enabled state apply to
            ' every instance of a tool across toolbars and menus.
            With UltraToolbarsManager
                'Removed as it seems that if both graders have already done this job they can't
                'both have a go at it again - don't worry about collisions
                If .Tools.Exists("Use Conflicts") Then
                    .Tools.Remove(.Tools("Use Conflicts"))
                End If
                .Tools("Phone Book").SharedProps.Visible = True
                .Tools("Phone Book").SharedProps.Enabled = True
                .Tools("Block Primary Feed").SharedProps.Visible = False
                .Tools("Block Primary Feed").SharedProps.Enabled = False
                .Tools("Block Secondary Feed (Serial)").SharedProps.Visible = False
                .Tools("Block Secondary Feed (Serial)").SharedProps.Enabled = False
                .Tools("Index").SharedProps.Visible = False
                .Tools("Index").SharedProps.Enabled = False
                .Tools("Edit Brief Forms").SharedProps.Visible = False
                .Tools("Edit Brief Forms").SharedProps.Enabled = False
                .Tools("Edit Word Swaps").SharedProps.Visible = False
                .Tools("Edit Word Swaps").SharedProps.Enabled = False
                .Tools("Page Break").SharedProps.Visible = False
                .Tools("Page Break").SharedProps.Enabled = False
                .Tools("RealTime").SharedProps.Visible = False
                .Tools("RealTime").SharedProps.Enabled = False
                .Tools("Bold").SharedProps.Visible = False
                .Tools("Bold").SharedProps.Enabled = False
                .Tools("Renumber Q's").SharedProps.Visible = False
                .Tools("Renumber Q's").SharedProps.Enabled = False
                .Tools("Italic").SharedProps.Visible = False
                .Tools("Italic").SharedProps.Enabled = False
                .Tools("Underline").SharedProps.Visible = False
                .Tools("Underline").SharedProps.Enabled = False
                .Tools("Left Align").SharedProps.Visible = False
                .Tools("Left Align").SharedProps.Enabled = False
                .Tools("Center").SharedProps.Visible = False
                .Tools("Center").SharedProps.Enabled = False
                .Tools("Right Align").SharedProps.Visible = False
                .Tools("Right Align").SharedProps.Enabled = False
                .Tools("No Indent").SharedProps.Visible = False
                .Tools("No Indent").SharedProps.Enabled = False
                .Tools("Set Indent Amounts").SharedProps.Visible = False
                .Tools("Set Indent Amounts").SharedProps.Enabled = False
                .Tools("Hanging Indent").SharedProps.Visible = False
                .Tools("Hanging Indent").SharedProps.Enabled = False
                .Tools("Indent").SharedProps.Visible = False
                .Tools("Indent").SharedProps.Enabled = False
                .Tools("Right Indent").SharedProps.Visible = False
                .Tools("Right Indent").SharedProps.Enabled = False
                .Tools("Reset").SharedProps.Visible = False
                .Tools("Reset").SharedProps.Enabled = False
                .Tools("Set Bookmark").SharedProps.Visible = False
                .Tools("Set Bookmark").SharedProps.Enabled = False
                .Tools("Jump To Bookmark").SharedProps.Visible = False
                .Tools("Jump To Bookmark").SharedProps.Enabled = False
                .Tools("Speaker Information").SharedProps.Visible = False
                .Tools("Speaker Information").SharedProps.Enabled = False
                'Captioning Enhancement - Correction Feature - Begin
                .Tools("Toggle Correction").SharedProps.Visible = gOptions.CaptioningAllowCorrection
                .Tools("Toggle Correction").SharedProps.Enabled = gOptions.CaptioningAllowCorrection
                'QA Addon - Begin
                .Tools("Open For Readback").SharedProps.Visible = False
                .Tools("Open For Readback").SharedProps.Enabled = False
                'QA Addon - End
                .Tools("Correction Mode").SharedProps.Visible = gOptions.CaptioningAllowCorrection
                .Tools("Correction Mode").SharedProps.Enabled = gOptions.CaptioningAllowCorrection
                .Tools("Utterance Summary").SharedProps.Visible = gOptions.CaptioningAllowCorrection
                .Tools("Utterance Summary").SharedProps.Enabled = gOptions.CaptioningAllowCorrection
                .Tools("Correct").SharedProps.Visible = False
                .Tools("Correct").SharedProps.Enabled = False
                .Tools("Is Job Correctable?").SharedProps.Visible = gOptions.CaptioningAllowCorrection
                .Tools("Is Job Correctable?").SharedProps.Enabled = gOptions.CaptioningAllowCorrection
                .Tools("Insert SRE Ignored Punctuation / Text").SharedProps.Visible = False
                .Tools("Insert SRE Ignored Punctuation / Text").SharedProps.Enabled = False
                .Tools("Select Utterance").SharedProps.Visible = gOptions.CaptioningAllowCorrection
                .Tools("Select Utterance").SharedProps.Enabled = gOptions.CaptioningAllowCorrection
                .Tools("Move To Previous Utterance").SharedProps.Visible = gOptions.CaptioningAllowCorrection
                .Tools("Move To Previous Utterance").SharedProps.Enabled = gOptions.CaptioningAllowCorrection
                .Tools("Move To Next Utterance").SharedProps.Visible = gOptions.CaptioningAllowCorrection
                .Tools("Move To Next Utterance").SharedProps.Enabled = gOptions.CaptioningAllowCorrection
                .Tools("Select To End Of Utterance").SharedProps.Visible = gOptions.CaptioningAllowCorrection
                .Tools("Select To End Of Utterance").SharedProps.Enabled = gOptions.CaptioningAllowCorrection
                .Tools("Perform Single Correction").SharedProps.Visible = False
                .Tools("Perform Single Correction").SharedProps.Enabled = False
                .Tools("Analysis").SharedProps.Visible = True
                .Tools("Analysis").SharedProps.Enabled = True
                .Tools("View Choices").SharedProps.Visible = False
                .Tools("View Choices").SharedProps.Enabled = False
                .Tools("Finalize").SharedProps.Visible = False
                .Tools("Finalize").SharedProps.Enabled = False
                .Tools("Present").SharedProps.Visible = False
                .Tools("Present").SharedProps.Enabled = False
                'Captioning Enhancement - Correction Feature - End
                .Tools("Fix Corrected Markers").SharedProps.Visible = False
                .Tools("Fix Corrected Markers").SharedProps.Enabled = False
                .Tools("Insert Time Stamps").SharedProps.Visible = False
                .Tools("Insert Time Stamps").SharedProps.Enabled = False
                .Tools("Remove Time Stamps").SharedProps.Visible = False
                .Tools("Remove Time Stamps").SharedProps.Enabled = False
                'We don't want to progress between utterances
                .Tools.Remove(.Tools("Forward - Go to Next"))
                .Tools.Remove(.Tools("Rewind - Go to Previous"))
                .Tools.Remove(.Tools("Go to First Marker"))
                .Tools.Remove(.Tools("Go to Last Marker"))

                'Dont need foot pedals (yet)
                .Tools.Remove(.Tools("Foot Pedal Setup"))
                .Tools.Remove(.Tools("Foot Pedal"))
                .Tools.Remove(.Tools("Key Pad Setup"))
                .Tools.Remove(.Tools("Key Pad"))

                ' Only the caption changes here; the Connect tool itself is kept.
                .Tools("Connect").SharedProps.Caption = "Connect To Captioning Feed"
                .Tools("Time Stamps").SharedProps.Visible = False
                .Tools("Time Stamps").SharedProps.Enabled = False
            
                ' Places existing tools from the manager's Tools collection onto AdditionalToolbar
                ' by key, so each key must already be defined in the manager.
                .Toolbars("AdditionalToolbar").Tools.AddTool("Music Mode")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Open Script")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Script To Captioning")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Hide Script")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Send Caption Edits")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Clear Last Editor Word")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Clear Caption Edits")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Clear Caption Screen")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Blank Caption Screen And Reset")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Caption Placement Window")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Caption Preview Window")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Caption Status Window")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Caption Output")
                .Toolbars("AdditionalToolbar").Tools.AddTool("Feed Governor Options")
                .Tools("Captioning").SharedProps.Visible = True
                .Tools("Captioning").SharedProps.Enabled = True
                .Tools("Positions").SharedProps.Visible = True
                .Tools("Positions").SharedProps.Enabled = True
                ' Music Mode is offered only when the style does not send to multiple encoders.
                .Tools("Music Mode").SharedProps.Visible = Not mStyle.MultipleEncoderOutput
                .Tools("Music Mode").SharedProps.Enabled = Not mStyle.MultipleEncoderOutput
                .Tools("Full Screen Mode").SharedProps.Enabled = True
                .Tools("Full Screen Mode").SharedProps.Visible = True
                ' The ordinary Full Screen Mode stays available while the receiver variant is
                ' hidden.
                .Tools("Full Screen Mode (Receiver)").SharedProps.Enabled = False
                .Tools("Full Screen Mode (Receiver)").SharedProps.Visible = False

            End With

            ' txtWords is undocked before it moves from pnlWords into pnlLineNumbers, then docked
            ' to Fill in its new parent. This leaves pnlWords, which ShowHideScript shows and
            ' hides, as the script side.
            txtWords.Dock = DockStyle.None
            pnlWords.Controls.Remove(txtWords)
            pnlLineNumbers.Controls.Add(txtWords)

            txtScript.Visible = True
            txtScript.BringToFront()
            txtWords.Dock = DockStyle.Fill
            txtWords.ViewMode = CType(512, TXTextControl.ViewMode)
            txtWords.Visible = True
            txtWords.BringToFront()
            pnlLineNumbers.Visible = True
            splitLineNumbersAndText.Visible = True
            ' Created after txtScript is made visible and before OpenScript, which loads and
            ' colours text through this wrapper.
            txtWordsScript = New MsRTF(txtScript)

            ' False means no file dialog is shown: only the job's current ScriptFile is loaded,
            ' and only if it exists.
            OpenScript(False)

            ' Sets only the check state of Hide Script from the saved option; ShowHideScript is
            ' not called here, so the pane layout is not changed by this line.
            CType(UltraToolbarsManager.Tools("Hide Script"), StateButtonTool).Checked = gOptions.HideScript

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "CaptioningSetup")
            mStatus.ErrorMsg("There was a problem configuring Captioning options.")
        End Try
    End Sub

    ''' <summary>
    ''' Starts with caption output disabled and, when AutoOpenViewAndPlacement is set, opens the
    ''' placement, preview and status windows in that order, once the editor's own message loop
    ''' runs: windows shown before it starts are disabled with the program's other windows under
    ''' Mono. The transcript then takes the keyboard back, as when the editor showed after them.
    ''' Errors are logged only, with no message to the user.
    ''' </summary>
    Protected Overridable Sub CaptioningLoad()
        Try
            EnableCaptionOutput(False)
            If gOptions.AutoOpenViewAndPlacement Then
                BeginInvoke(New MethodInvoker(Sub()
                                                  CaptionPlacementWindow()
                                                  CaptionPreviewWindow()
                                                  CaptionStatusWindow()
                                                  txtWords.Focus()
                                              End Sub))
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "CaptioningLoad")
        End Try
    End Sub

    ''' <summary>
    ''' With fPrompt True the user browses for a file, and a chosen file replaces mJob.ScriptFile;
    ''' cancelling keeps the old path. Whether or not anything loaded, the pane then takes size,
    ''' font and colours from mDisplaySet.
    ''' </summary>
    Protected Sub OpenScript(ByVal fPrompt As Boolean)
        Try

            Dim sFileName As String = Nothing
            If fPrompt Then
                If Utils.BrowseForWordsFile(Me, "C:\", "Script File", sFileName, True) Then
                    mJob.ScriptFile = sFileName
                End If
            End If

            If IO.File.Exists(mJob.ScriptFile) Then
                ' Only the last three characters are compared, case-insensitively, so both
                ' "notes.txt" and "NOTES.TXT" load as plain text. Every other path goes through
                ' LoadFile.
                If Strings.Right(mJob.ScriptFile, 3).ToUpper() = "TXT" Then
                    txtWordsScript.LoadTextFile(mJob.ScriptFile)
                Else
                    txtWordsScript.LoadFile(mJob.ScriptFile)
                End If
            End If

            ' Runs even when no file exists, so an empty pane still gets the display set's look.
            DisplaySet.SetSizeAndFontFromDisplaySet(mDisplaySet, txtWordsScript)
            DisplaySet.SetColorsFromDisplaySet(mDisplaySet, txtWordsScript, True)
            ' Recolours the whole text, from 0 to TextLength, in the dictation colour, overriding
            ' any colours the loaded file carried.
            txtWordsScript.TextColorChange(True, mDisplaySet.ColorDictation, 0, txtWordsScript.TextLength)

        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "OpenScript")
            mStatus.ErrorMsg("There was a problem opening the script.")
        End Try
    End Sub

#Region "Trace Functions"
    ''' <summary>
    ''' Takes the next piece of the script, removes it from the pane and sends its words to
    ''' captioning. It acts only when txtScript is the active control; otherwise it warns and
    ''' returns without touching the script.
    ''' </summary>
    Protected Sub ScriptToCaptioning()

        If ActiveControl Is Nothing OrElse Me.ActiveControl.Name <> txtScript.Name Then
            mStatus.WarningMsg("The cursor is not in the Script Window!")
            Exit Sub
        End If

        mStatus.Reset()
        txtWordsScript.BeginUpdate()
        Try
            Dim words() As String

            ' With no selection, one style line of CharactersPerLine characters is selected from
            ' the caret, then cut back to the last space, or failing that the last carriage
            ' return, so a word is not split. Example: with CharactersPerLine 32 and the last
            ' space at position 27 (InStrRev counts from 1), SelectionLength becomes 27, including
            ' that space. With neither found, all 32 characters are kept.
            If txtWordsScript.SelectionLength = 0 Then
                txtWordsScript.SelectionLength = mStyle.CharactersPerLine
                Dim sTestText As String = txtWordsScript.SelectedText
                Dim npos As Integer = InStrRev(sTestText, " ")
                If npos = 0 Then npos = InStrRev(sTestText, vbCr)
                If npos = 0 Then npos = mStyle.CharactersPerLine
                txtWordsScript.SelectionLength = npos
            End If

            ' The selection can still be empty, for example with the caret at the end of the
            ' script; then nothing is sent.
            If txtWordsScript.SelectionLength = 0 Then
                Exit Try
            End If

            ' Splits on single spaces, so a trailing space, such as the one kept by the trimming
            ' above, yields an empty last element that is passed on with the words.
            words = Split(txtWordsScript.SelectedText, " ")
            ' The selected text is deleted before sending, so each call consumes what it sends and
            ' the next call starts where this one ended.
            txtWordsScript.SelectedText = ""
            SendTextToDictation(words)
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "ScriptToCaptioning")
            mStatus.ErrorMsg("There was a problem sending the script to captioning.")
        End Try

        ' Placed after the Try block so it runs after success, after Exit Try and after a caught
        ' error, always pairing the BeginUpdate above.
        txtWordsScript.EndUpdate()
    End Sub

    ''' <summary>
    ''' Builds one SpchGateLib.text_t per input string, with the same upper bound as sText, filling
    ''' each through MakeSREWord with iWordIndex, which starts at 0. The finished array then goes to
    ''' CallDrawWordArray in one call. Errors are only logged, and the words already removed from
    ''' the script are not restored.
    ''' </summary>
    Private Sub SendTextToDictation(ByVal sText() As String)

        Dim iWordIndex As Integer
        Try
            Dim words(sText.GetUpperBound(0)) As SpchGateLib.text_t
            Dim index As Integer
            For index = 0 To words.GetUpperBound(0)
                MakeSREWord(sText(index), iWordIndex, words)
            Next

            CallDrawWordArray(words, False, "SendTextToDictation")
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "SendTextToDictation")
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Showing makes pnlWords and the splitter visible, docks pnlLineNumbers left and restores the
    ''' saved split position. Hiding hides both and docks pnlLineNumbers to Fill, so the caption
    ''' text takes the whole area. fSaveSetting decides whether gOptions.HideScript records the
    ''' choice.
    ''' </summary>
    Protected Sub ShowHideScript(ByVal fShow As Boolean, ByVal fSaveSetting As Boolean)
        Try
            If fShow Then
                pnlWords.Visible = True
                splitLineNumbersAndText.Visible = True
                pnlLineNumbers.Dock = DockStyle.Left
                ' The saved position is applied only here, after the splitter is visible again,
                ' because while it was hidden SetLineNumbersSplitterWithScriptAndText does
                ' nothing.
                splitLineNumbersAndText.SplitPosition = gOptions.splitScriptAndText
                If fSaveSetting Then
                    gOptions.HideScript = False
                End If
            Else
                splitLineNumbersAndText.Visible = False
                pnlWords.Visible = False
                pnlLineNumbers.Dock = DockStyle.Fill
                If fSaveSetting Then
                    gOptions.HideScript = True
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Dictation", "ShowHideScript")
            mStatus.ErrorMsg("There was a problem with the script window.")
        End Try
    End Sub

    ''' <summary>
    ''' fLoad True applies the saved splitScriptAndText to the splitter, and False stores the
    ''' current position. Nothing happens while the splitter is hidden, so a hidden script pane
    ''' never overwrites the saved position.
    ''' </summary>
    Protected Sub SetLineNumbersSplitterWithScriptAndText(ByVal fLoad As Boolean)
        Try
            If splitLineNumbersAndText.Visible Then
                If fLoad Then
                    splitLineNumbersAndText.SplitPosition = gOptions.splitScriptAndText
                Else
                    gOptions.splitScriptAndText = splitLineNumbersAndText.SplitPosition
                End If
            End If
        Catch ex As Exception
            ' Logged only, with no message shown to the user.
            Main.gLogger.WriteException(ex, "Dictation", "SetLineNumbersSplitterWithScriptAndText")
        End Try
    End Sub

#End Region
    'Captioning Addon - End 

#End Region

End Class
