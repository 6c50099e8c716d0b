Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class StyleEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Member Variables"
#End Region

#Region " Code Added "
    ''' <summary>
    ''' When the box is checked, the font controls are enabled, but the line-spacing pair is not
    ''' simply switched on. It is settled by EnableDisableCustomLineSpacing, so only one of the
    ''' combo and the custom size box becomes editable. When unchecked, both of them are disabled.
    ''' </summary>
    Private Sub EnableDisableUsePresentFont()
        If (chkUsePresentFont.Checked) Then
            grpPresentFont.Enabled = True
            cboFont.Enabled = True
            chkBold.Enabled = True
            chkItalic.Enabled = True
            chkAllCaps.Enabled = True
            chkUnderline.Enabled = True
            udFontSize.Enabled = True
            EnableDisableCustomLineSpacing()

        Else
            grpPresentFont.Enabled = False
            cboFont.Enabled = False
            chkBold.Enabled = False
            chkItalic.Enabled = False
            chkAllCaps.Enabled = False
            chkUnderline.Enabled = False
            udFontSize.Enabled = False
            Me.txtCustomLineSpacingSize.Enabled = False
            cboLineSpacing.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Any focus on the replacement-field grid clears the current status bar message.
    ''' </summary>
    Private Sub grdReplacementField_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReplacementField.GotFocus
        mStatus.Reset()
    End Sub
    Private Sub UltraTabSharedControlsPage1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraTabSharedControlsPage1.Click
        mStatus.Reset()
    End Sub
    Private Sub chkCustomLineSpacingSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomLineSpacingSize.CheckedChanged
        EnableDisableCustomLineSpacing()
    End Sub
    ''' <summary>
    ''' Only the custom checkbox is looked at here. EnableDisableUsePresentFont overrides this when
    ''' present font is off, which is why Load calls that method after the spacing values are set.
    ''' </summary>
    Private Sub EnableDisableCustomLineSpacing()
        Try
            Me.txtCustomLineSpacingSize.Enabled = Me.chkCustomLineSpacingSize.Checked
            cboLineSpacing.Enabled = Not Me.chkCustomLineSpacingSize.Checked
        Catch ex As Exception

            Main.gLogger.WriteException(ex, "StyleEditor", "EnableDisableCustomLineSpacing")
        End Try
    End Sub
    ''' <summary>
    ''' Starts the browse in the folder of the current path. For example, "C:\*.exe" gives "C:\" as
    ''' the starting folder. An empty box passes Nothing, leaving the choice of folder to
    ''' Utils.BrowseForFile.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim sDefaultPath As String = Nothing
        If (txtOther.Text.Length > 0) Then
            sDefaultPath = System.IO.Path.GetDirectoryName(txtOther.Text)
        End If
        Utils.BrowseForFile(Me, sDefaultPath, "Select The Word Processor's Executable File", txtOther.Text, True, False, True, "")
    End Sub
    ''' <summary>
    ''' Setting optWordProcessor.Value in Load also runs this, so the enabled state of the path box
    ''' and browse button is correct from the start.
    ''' </summary>
    Private Sub optWordProcessor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWordProcessor.ValueChanged

        txtOther.Enabled = ("Other" = optWordProcessor.Value)
        btnBrowse.Enabled = txtOther.Enabled
    End Sub
    ''' <summary>
    ''' The style gets the attachment name as browsed, while the list shows it upper-cased. Names
    ''' loaded in Load keep their stored case. Failures are logged and reported on the status bar.
    ''' </summary>
    Private Sub btnAddAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAttachment.Click
        Try
            Dim newAttachment As String = Nothing
            If Utils.BrowseForStyleAttachment(Me, Main.gProduct.PathLayout, newAttachment) Then
                mStyle.AddAttachment(newAttachment)
                Me.lstAttachments.Items.Add(newAttachment.ToUpper)
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "AddAttachment")
            mStatus.ErrorMsg("There was a problem adding the attachment.")
        End Try
    End Sub
    ''' <summary>
    ''' The list index is used directly as the style's attachment index. This only holds while both
    ''' keep the same order, which Load and the add button preserve by appending to each together.
    ''' With no selection, the user gets a warning and nothing changes.
    ''' </summary>
    Private Sub btnRemoveAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAttachment.Click
        Try
            If Me.lstAttachments.SelectedIndex < 0 Then
                mStatus.WarningMsg("Please select an attachment to remove.")
            Else
                mStyle.RemoveAttachment(Me.lstAttachments.SelectedIndex)
                Me.lstAttachments.Items.Remove(Me.lstAttachments.SelectedItem)
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "RemoveAttachment")
            mStatus.ErrorMsg("There was a problem removing the attachment.")
        End Try
    End Sub
    ''' <summary>
    ''' Hides this form while the modal sender settings dialog is open. The inner Try means that a
    ''' failure in building or showing the dialog is logged and the form is still made visible
    ''' again.
    ''' </summary>
    Private Sub btnRealtimeSettingsSender_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRealtimeSettingsSender.Click
        Try
            Me.Visible = False
            Try
                Me.Cursor = Cursors.WaitCursor
                ' True is passed from the sender button and False from the receiver button. Both
                ' dialogs get the same style file.
                Dim theForm As New RealtimeSettings(True, mStyle.File)
                Me.Cursor = Cursors.Default
                theForm.ShowDialog(Me)
                theForm.Dispose()
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "btnRealtimeSettingsSender", "Click")
            End Try
            Me.Visible = True
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "RealtimeSettingsSender")
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the sender button, with the flag set to False.
    ''' </summary>
    Private Sub btnRealtimeSettingsReceiver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRealtimeSettingsReceiver.Click
        Try
            Me.visible = False
            Try
                Me.Cursor = Cursors.WaitCursor
                Dim theForm As New RealtimeSettings(False, mStyle.File)
                Me.Cursor = Cursors.Default
                theForm.ShowDialog(Me)
                theForm.Dispose()
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "btnRealtimeSettingsReceiver", "Click")
            End Try
            Me.visible = True
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "RealtimeSettingsReceiver")
        End Try
    End Sub
    Private Sub chkUseSpeaker2Configuration_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseSpeaker2Configuration.CheckedChanged
        Try
            EnableDisableSpeaker2Stuff()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "chkUseSpeaker2Configuration_CheckedChanged")
        End Try
    End Sub
    ''' <summary>
    ''' One checkbox controls the Speaker2 tab and both configuration name labels and boxes. The tab
    ''' is looked up by its key "Speaker2", so a tab with a different key would throw and be logged
    ''' here.
    ''' </summary>
    Private Sub EnableDisableSpeaker2Stuff()
        Try
            tabStyle.Tabs("Speaker2").Enabled = chkUseSpeaker2Configuration.Checked
            lblSpeakerConfig1.Enabled = chkUseSpeaker2Configuration.Checked
            lblSpeakerConfig2.Enabled = chkUseSpeaker2Configuration.Checked
            txtSpeakerConfigName1.Enabled = chkUseSpeaker2Configuration.Checked
            txtSpeakerConfigName2.Enabled = chkUseSpeaker2Configuration.Checked
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "EnableDisableSpeaker2Stuff")
        End Try
    End Sub
    Private Sub btnEditExceptionWords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditExceptionWords.Click
        Try
            ' Opens the product-wide exceptions file, not a file of this style. Problems can be
            ' reported through mStatus.
            Utils.ShowInNotepad(Main.gProduct.ExceptionsFile, mStatus)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "EditExceptions")
        End Try
    End Sub
    ''' <summary>
    ''' Checking 24-hour forces time-of-day on, but unchecking it leaves time-of-day as it is. So
    ''' 24-hour time stamps are never shown with time-of-day off.
    ''' </summary>
    Private Sub chkTimeStampsAre24Hour_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTimeStampsAre24Hour.CheckedChanged
        Try
            If (chkTimeStampsAre24Hour.Checked) Then
                chkTimeStampsAreTimeOfDay.Checked = True
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "chkTimeStampsAre24Hour_CheckedChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Loads every control from the style file. Any exception is logged and stops the load at that
    ''' point, so controls after the failing step keep their designer defaults and mStatus may stay
    ''' unset.
    ''' </summary>
    Private Sub StyleEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Each RTFCodeEditor needs its file, section and sample text assigned before
            ' Initialize.
            With rtfSpeaker
                .File = msFile
                .Section = "Speaker"
                .SampleText = "John Smith"
                .Initialize()
            End With
            With rtfSpeaker2
                .File = msFile
                .Section = "Speaker2"
                .SampleText = "John Smith"
                .Initialize()
            End With
            With rtfQA
                .File = msFile
                .Section = "Q And A"
                .SampleText = "Q"
                .Initialize()
            End With
            ' The style must exist before the three custom editors, because their sample text
            ' comes from it. The speaker and Q&A editors above use fixed samples and do not need
            ' it.
            mStyle = New Style(msFile)
            With rtfCustom
                .File = msFile
                .Section = "Custom"
                .SampleText = mStyle.CustomText
                .Initialize()
            End With
            With rtfCustom2
                .File = msFile
                .Section = "Custom2"
                .SampleText = mStyle.CustomText2
                .Initialize()
            End With
            With rtfCustom3
                .File = msFile
                .Section = "Custom3"
                .SampleText = mStyle.CustomText3
                .Initialize()
            End With
            With mStyle
                chkForceASCIIEncoding.Checked = .ForceAsciiEncoding
                chkOpenMic.Checked = .OpenMic
                chkHardDisconnect.Checked = .HardDisconnect
                chkDotOrg.Checked = .LowerDotOrg
                ' With a count of zero this sizes the array to no elements.
                ReDim Preserve mReplacementField(.ReplacementFieldCount - 1)
                Dim x As Integer
                For x = 0 To .ReplacementFieldCount - 1
                    mReplacementField(x) = New ReplacementFieldName(.ReplacementField(x), .UseReplacementField(x), x + 1)
                    ' The grid is bound only inside the loop, so a style with no replacement
                    ' fields never sets a data source here. Each field's index x is shown as
                    ' number x + 1.
                    grdReplacementField.DataSource = mReplacementField
                Next
                chkUseTimeStamps.Checked = .UseTimeStamps
                chkUseFeedGovernor.Checked = .UseFeedGovernor
                txtAverageCharctersPerSend.Text = .AverageCharsPerSend.ToString
                txtSendIntervalSeconds.Text = .SendIntervalSeconds.ToString
                txtSpeakerConfigName1.Text = .SpeakerConfigName1
                txtSpeakerConfigName2.Text = .SpeakerConfigName2
                ' Changing this value raises CheckedChanged, which already runs
                ' EnableDisableSpeaker2Stuff. The next line and the call at the end of Load apply
                ' the same tab state again.
                chkUseSpeaker2Configuration.Checked = .UseSpeaker2Configuration
                tabStyle.Tabs("Speaker2").Enabled = chkUseSpeaker2Configuration.Checked
                chkInsertIncludeStripNewline.Checked = .IncludeInsertStripsTrailingNewline
                chkTimeStampsAreTimeOfDay.Checked = .TimeStampsAreTimeOfDay
                ' Must come after the time-of-day line. If the style stores 24-hour on and
                ' time-of-day off, the CheckedChanged handler switches time-of-day on, and the
                ' form shows both checked.
                chkTimeStampsAre24Hour.Checked = .TimeStampsAre24Hour
                chkTildaMovesDictationCursor.Checked = .TildaMovesDictationCursor
                chkUseDictationCursor.Checked = False
                chkUseDictationCursor.Visible = False
                txtTitle.Text = .Title
                txtCert.Text = .Cert
                txtCover.Text = .Cover
                txtLayout.Text = .Layout
                txtCustomText.Text = .CustomText
                txtCustomText2.Text = .CustomText2
                txtCustomText3.Text = .CustomText3
                chkBlockBadWords.Checked = .BlockBadWords
                chkMarkersAddPunctuation.Checked = .MarkersAddPunctuation
                chkAddCommasToNumbers.Checked = .AddCommasToNumbers
                chkCapAllWithExceptions.Checked = .CapAllWithExceptions
                chkCaptioningAddsNewLineAfterSentence.Checked = .CaptioningAddsNewLineAfterSentence
                chkUsePresentFont.Checked = .UsePresentFont
                cboFont.Text = .PresentFontName
                chkBold.Checked = .PresentBold
                chkUnderline.Checked = .PresentUnderline
                chkItalic.Checked = .PresentItalics
                chkAllCaps.Checked = .PresentAllCaps
                ' NumericUpDown throws if the stored size is outside its Minimum to Maximum range.
                ' That would end Load here and leave the remaining controls unfilled.
                udFontSize.Value = .PresentFontSize
                Me.chkCustomLineSpacingSize.Checked = .PresentUseCustomLineSpacingSize

                ' The same stored spacing value goes both to the combo, through UtilsViewerSC, and
                ' to the custom size text box. Whichever one is enabled shows the style's spacing.
                UtilsViewerSC.SetLineSpacing(.PresentLineSpacing, cboLineSpacing, mLineSpacing)
                Me.txtCustomLineSpacingSize.Text = .PresentLineSpacing.ToString

                ' Run after the font and spacing checkboxes are set, so the final enabled state
                ' depends on both. For example, present font off with custom spacing on still
                ' disables the size box and the combo.
                EnableDisableUsePresentFont()

                ' The list is bound first so that the stored spacing text can match one of its
                ' items.
                cboCharacterSpacing.DataSource = msCharacterSpacing
                cboCharacterSpacing.Text = .PresentCharacterSpacing

                ' List names are read with indexes 1 through 9.
                Me.txtList1.Text = .ListName(1)
                Me.txtList2.Text = .ListName(2)
                Me.txtList3.Text = .ListName(3)
                Me.txtList4.Text = .ListName(4)
                Me.txtList5.Text = .ListName(5)
                Me.txtList6.Text = .ListName(6)
                Me.txtList7.Text = .ListName(7)
                Me.txtList8.Text = .ListName(8)
                Me.txtList9.Text = .ListName(9)

                ' Raises ValueChanged, which sets the enabled state of the path box and browse
                ' button.
                optWordProcessor.Value = .WordProcessor
                ' With no stored path, two fixed install locations are probed in order, and the
                ' first file found is written back into the style. If neither exists, the path
                ' stays empty.
                If (.OtherWordProcessor = "") Then
                    If IO.File.Exists("C:\Program Files\Corel\WordPerfect Office 2000\programs\wpwin9.exe") Then
                        .OtherWordProcessor = "C:\Program Files\Corel\WordPerfect Office 2000\programs\wpwin9.exe"
                    ElseIf IO.File.Exists("C:\Program Files\Corel\WordPerfect Office 2000\programs\wpwin8.exe") Then
                        .OtherWordProcessor = "C:\Program Files\Corel\WordPerfect Office 2000\programs\wpwin8.exe"
                    End If
                End If
                ' A bare drive root is replaced with an executable wildcard on that root. The
                ' change is written into the style, not only into the text box.
                If (.OtherWordProcessor = "C:\") Then
                    .OtherWordProcessor = "C:\*.exe"
                End If
                txtOther.Text = .OtherWordProcessor
                Dim k As Integer
                ' Attachments are added in the style's own order. The remove button relies on this
                ' order matching.
                For k = 0 To .AttachmentCount - 1
                    lstAttachments.Items.Add(.Attachment(k))
                Next
            End With
            ' Status messages only work from this point on. The handlers and populate calls below
            ' run after it.
            mStatus = New StatusWrapper(Me.Status)
            PopulateDisplaySets()
            PopulatePrintSets()
            EnableDisableSpeaker2Stuff()
            PopulateSpeakersAndUntrans()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "Load")
        End Try
    End Sub
    Private Sub btnClearPrintSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPrintSet.Click
        Try
            cboPrintSet.SelectedIndex = -1
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "ClearPrintSet")
        End Try
    End Sub
    ''' <summary>
    ''' Returns False for the listed compression names and for any name with the given 11-character
    ''' prefix and 9-character suffix. Everything else returns True, including an empty name.
    ''' Strings.Left and Strings.Right return the whole string when it is shorter, so a short name
    ''' cannot match the prefix test.
    ''' </summary>
    Private Function SupportedCompression(ByVal sCompression As String) As Boolean
        Select Case sCompression
            Case "Cinepak Codec by Radius", "Microsoft H.261 Video Codec", "Microsoft H.263 Video Codec", "Microsoft MPEG-4 Video Code V3", "MSScreen 9 encoder DMO", "Pinnacle DCxx MJPEG Decompressor", "PICVideo M-JPEG 3 VfW Codec", "WMVideo Advanced Encoder DMO", "WMVideo9 Encoder DMO"
                Return False
        End Select

        If Strings.Left(sCompression, 11) = "Intel Indeo" AndAlso Strings.Right(sCompression, 9) = "Video 4.5" Then
            Return False
        Else
            Return True
        End If
    End Function

#End Region

    ''' <summary>
    ''' Speakers and Untrans are filled from the style file's Speaker and Untranslate sections.
    ''' Failures in either are logged together, and a failure in Speakers skips Untrans.
    ''' </summary>
    Private Sub PopulateSpeakersAndUntrans()
        Try
#Region "Speakers"
            With Speakers
                .Color1 = Main.gAppAppearance.ColorGrid1
                .Color2 = Main.gAppAppearance.ColorGrid2
                ' The numbers "1" and "2" are used only when both configuration names are empty.
                ' If just one is set, both names are used as stored. For example, names "Judge"
                ' and "" give items "Judge" and "".
                If mStyle.SpeakerConfigName1.Length = 0 AndAlso mStyle.SpeakerConfigName2.Length = 0 Then
                    .SpeakerConfigName(0) = "1"
                    .SpeakerConfigName(1) = "2"
                Else
                    .SpeakerConfigName(0) = mStyle.SpeakerConfigName1
                    .SpeakerConfigName(1) = mStyle.SpeakerConfigName2
                End If
                ' Item names, colours and the configuration flag are all set before Populate runs.
                .UseSpeakerConfig = mStyle.UseSpeaker2Configuration
                .Populate(mStyle.File, "Speaker")
            End With
#End Region
#Region "Untrans"
            ' Untrans is populated before its colours are set, and Reset runs last.
            Untrans.Populate(mStyle.File, "Untranslate")
            Untrans.Color1 = Main.gAppAppearance.ColorGrid1
            Untrans.Color2 = Main.gAppAppearance.ColorGrid2
            Untrans.Reset()
#End Region
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "PopulateSpeakersAndUntrans")
        End Try
    End Sub
    ''' <summary>
    ''' Starts the system's default handler for a fixed web address. Any failure, such as no handler
    ''' being registered, is logged.
    ''' </summary>
    Private Sub lblLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim psi As New System.Diagnostics.ProcessStartInfo("http://www.vendor.example/docs/videocapture")
            System.Diagnostics.Process.Start(psi)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "lblLinkLabel_LinkClicked")
        End Try
    End Sub

    ''' <summary>
    ''' The dialog gets the editor's own Style instance rather than a new one loaded from the file.
    ''' </summary>
    Private Sub lnkEncodersConnectionDetails_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEncodersConnectionDetails.LinkClicked
        Try
            Dim form As EncodersConnectionDetails = New EncodersConnectionDetails With {
                .Style = mStyle
            }
            form.ShowDialog(Me)
            form.Dispose()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "StyleEditor", "lnkEncodersConnectionDetails_LinkClicked")
        End Try
    End Sub
End Class
