''' <summary>
''' Drives the transcript export dialog: the user picks a source, numbering and spacing options and
''' an output path, and GenerateASCII turns them into one AsciiGenerator call. The source combo
''' chooses between AsciiGeneratorScope, which renders the job's rich text file through the hidden
''' txtWords control (also used for SRT and SCC output), and a word-processor generator for the
''' job's present file. Load restores saved options from Main.gOptions, GenerateASCII writes them
''' back on each run, and the source and file-type combos rewrite the output extension as selections
''' change. Toolbar tools reuse the generated file to view it, open its folder, hand it to an
''' external program or print it, and SetLinesPerPage measures how many lines fit on a page using
''' the same hidden control.
''' </summary>
Public Class GenerateASCIIFile

    ''' <summary>
    ''' Declared WithEvents so mGenerator_Status receives the Status event of whichever generator
    ''' GenerateASCII last assigned; assigning a new instance moves the handler to that instance.
    ''' </summary>
    Private WithEvents mGenerator As AsciiGenerator
    Private mStatus As StatusWrapper
    Private mJob As Job
    Private mDisplaySet As DisplaySet
    Private mStyle As Style
    ''' <summary>
    ''' Set True in Load just before ComboBox1 is first selected, so that first SelectedValueChanged
    ''' leaves Load's file name alone and only clears the flag; later changes rebuild the extension.
    ''' </summary>
    Dim stillLoading As Boolean
    ''' <summary>
    ''' Wraps txtWords; SetLinesPerPage and PrintToPRN both put text into that control through this
    ''' object, so each replaces whatever the other left there.
    ''' </summary>
    Private mTranscript As Transcript

#Region "Windows Form Designer generated code "

    Public Sub New(ByVal sFile As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mStatus = New StatusWrapper(Status)
        ' The order matters: the Job names the style file, and the Style names the display set
        ' whose page metrics SetLinesPerPage uses.
        mJob = New Job(sFile)
        mStyle = New Style(mJob.StyleFile)
        mDisplaySet = New DisplaySet(mStyle.DisplaySetFile)
        mTranscript = New Transcript(txtWords, Nothing)

    End Sub

#End Region

#Region "Chop"

    Private Sub GenerateASCIIFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A saved minimum of 0 triggers a measurement from the display set instead of showing
            ' 0; any other saved value is shown as is.
            If Main.gOptions.MinimumLinesPerPage = 0 Then
                SetLinesPerPage()
            Else
                txtMinimumLinesPerPage.Text = Main.gOptions.MinimumLinesPerPage.ToString
            End If

            ' Selecting the first source runs cboSource_SelectedIndexChanged now, while
            ' txtFileName is still empty; the file name set further down overwrites whatever
            ' extension that handler appended.
            cboSource.SelectedIndex = 0
            ' The Open With tool gets the configured program's name added to its caption and is
            ' shown only when that program's path exists on disk.
            With UltraToolbarsManager.Tools.Item("Open With").SharedProps
                .Caption &= " " & Main.gOptions.ASCIIProgramName
                .Enabled = System.IO.File.Exists(Main.gOptions.ASCIIProgramPath)
                .Visible = .Enabled
                chkTimestamps.Visible = True
                timestampFormatCombobox.Visible = True
                timestampFormatCombobox.SelectedIndex = 0
                Label1.Visible = True
                chkRightOrLeft.Visible = True
            End With
            chkWithPageBreaks.Checked = Main.gOptions.WithPageBreaks
            chkFriendlyLineAndPageNumbering.Checked = Main.gOptions.FriendlyLineAndPageNumbering
            chkTimestamps.Checked = Main.gOptions.TimeStamps
            chkLimitToLinesOnPage.Checked = Main.gOptions.LimitToLinesOnPage
            ' Same rule as chkLimitToLinesOnPage_checkStateChanged, applied here because setting
            ' Checked to an unchanged value raises no event.
            txtMinimumLinesPerPage.Enabled = chkLimitToLinesOnPage.Checked
            lblPrompt.Enabled = chkLimitToLinesOnPage.Checked
            txtStartingPageNumber.Text = Main.gOptions.StartingPageNumber.ToString
            Dim sTitle As String
            ' An empty job title falls back to "ASCIIFile", so the default output becomes
            ' ASCIIDirectory & "ASCIIFile.txt".
            If mJob.Title.Length = 0 Then
                sTitle = "ASCIIFile"
            Else
                sTitle = mJob.Title
            End If

            ' The second file-type entry is relabelled for the style's word processor; for any
            ' other value it keeps its designer text.
            If mStyle.WordProcessor = "Word" Then
                ComboBox1.Items(1) = "Word Document"
            ElseIf mStyle.WordProcessor = "WordPerfect" Then
                ComboBox1.Items(1) = "Word Perfect Document"
            End If

            stillLoading = True
            ' ASCIIDirectory is concatenated without a separator, which relies on GenerateASCII
            ' storing it with AddTrailingSlash applied; e.g. "C:\Out\" & "Smith" & ".txt" gives
            ' "C:\Out\Smith.txt".
            txtFileName.Text = Main.gOptions.ASCIIDirectory & sTitle & ".txt"
            ComboBox1.SelectedIndex = 0
            Utils.ForceToFront(Me)
        Catch ex As Exception
            ' Setup failures only show a status message; nothing is logged here.
            mStatus.ErrorMsg("There was a problem setting up.")
        End Try
    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        Try
            GenerateASCII()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "Go_Click")
            mStatus.ErrorMsg("There was a problem making the ASCII file.")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the minimum-lines box and its label usable only while the limit is checked, the same
    ''' rule Load applies to the saved option.
    ''' </summary>
    Private Sub chkLimitToLinesOnPage_checkStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLimitToLinesOnPage.CheckStateChanged
        If chkLimitToLinesOnPage.Checked = True Then
            Me.txtMinimumLinesPerPage.Enabled = True
            Me.lblPrompt.Enabled = True
        Else
            Me.txtMinimumLinesPerPage.Enabled = False
            Me.lblPrompt.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' sFile, when given, replaces the job's present file as the input document; BrowseToRTF passes
    ''' a user-picked file this way. The result is the generator's return value, and False on every
    ''' early exit or caught exception, since the function value is never set on those paths.
    ''' </summary>
    Private Function GenerateASCII(Optional ByVal sFile As String = Nothing) As Boolean

        Try
            Dim sDisplaySetFile As String
            sDisplaySetFile = mStyle.DisplaySetFile
            ' When the style's display set file is missing, the job's own display set file is used
            ' instead.
            If Not System.IO.File.Exists(sDisplaySetFile) Then
                sDisplaySetFile = mJob.DisplaySetFile
            End If
            Dim oGatheredDisplaySet As New DisplaySet(sDisplaySetFile)
            ' A fresh Style is built from the job's style file for each run rather than reusing
            ' mStyle from the constructor.
            Dim oStyle As New Style(mJob.StyleFile)

            Dim iMinimumLinesPerPage As Integer = SafeCInt(txtMinimumLinesPerPage.Text, False)
            ' Indices 0, 2 and 3 (scope file, SRT, SCC) all render through AsciiGeneratorScope
            ' from the job's rich text file; only index 1 reads the present document.
            If cboSource.SelectedIndex = 0 Or cboSource.SelectedIndex = 2 Or cboSource.SelectedIndex = 3 Then
                '5 Hack alert
                txtWords.SendToBack()
                txtWords.SendToBack()
                txtWords.SendToBack()
                txtWords.SendToBack()
                txtWords.SendToBack()
                txtWords.SendToBack()
                txtWords.SendToBack()
                ' txtWords is made visible but kept at the back of the z-order, behind the fill
                ' panel docked over the same area, so the dialog's controls stay in view while the
                ' generator works with it.
                txtWords.Visible = True
                txtWords.SendToBack()
                txtWords.SendToBack()
                txtWords.SendToBack()
                txtWords.SendToBack()
                txtWords.SendToBack()
                txtWords.SendToBack()
                txtWords.SendToBack()
                mGenerator = New AsciiGeneratorScope(txtWords, oGatheredDisplaySet, oStyle, mJob.RichTextFile, iMinimumLinesPerPage)
            Else
                ' A job whose style has a print set file is sent back to the scope-file source;
                ' Exit Function returns False, and changing the combo also reruns the source
                ' handler, which renames the output extension.
                If System.IO.File.Exists(mStyle.PrintSetFile) Then
                    MsgBox("This job uses Print Sets, and should use the Scope File as the source.", MsgBoxStyle.Information, "Use Scope File As Source")
                    cboSource.SelectedIndex = 0
                    Exit Function
                End If

                ' Only the two word-processor names tested here have generators; any other style
                ' ends with a message and False.
                If mStyle.WordProcessor = "Word" Then
                    mGenerator = New AsciiGeneratorWord(Me.txtWords)
                ElseIf mStyle.WordProcessor = "WordPerfect" Then
                    mGenerator = New AsciiGeneratorWP
                Else
                    MsgBox("The word processor for this job is not supported.", MsgBoxStyle.Information, "Word Processor Is Not MS Word or Corel Word Perfect 11/12")
                    Return False
                End If
            End If

            Dim iStartingPageNumber As Integer
            Dim sMessage As String

            iStartingPageNumber = SafeCInt(txtStartingPageNumber.Text, False)
            sMessage = "Beginning document generation...."

            ' This check runs after the generator is built and for every source, including SRT and
            ' SCC where the box is hidden; a value below 1 is replaced with "1" and the user must
            ' press Create again.
            If iMinimumLinesPerPage < 1 Then
                txtMinimumLinesPerPage.Text = "1"
                mStatus.ErrorMsg("Minimum Lines Per Page should be greater than 1.")
                Exit Function
            End If

            ' Options are saved before the overwrite prompt, so they persist even when the user
            ' declines to overwrite.
            Main.gOptions.FriendlyLineAndPageNumbering = chkFriendlyLineAndPageNumbering.Checked
            Main.gOptions.WithPageBreaks = chkWithPageBreaks.Checked
            Main.gOptions.TimeStamps = chkTimestamps.Checked
            Main.gOptions.LimitToLinesOnPage = chkLimitToLinesOnPage.Checked
            Main.gOptions.StartingPageNumber = iStartingPageNumber
            Main.gOptions.MinimumLinesPerPage = iMinimumLinesPerPage
            ' CreateDirectory does nothing when the folder already exists, so this is harmless on
            ' repeat runs.
            Main.gOptions.ASCIIDirectory = AddTrailingSlash(System.IO.Path.GetDirectoryName(txtFileName.Text))
            System.IO.Directory.CreateDirectory(Main.gOptions.ASCIIDirectory)

            ' The old file is deleted only after the user answers Yes; No is the default button,
            ' so pressing Enter keeps the file and stops.
            If System.IO.File.Exists(txtFileName.Text) Then
                mStatus.AttentionMsg("The file exists.  It will be overwritten!")
                If MsgBox("The file: " & txtFileName.Text & " exists.  Do you want to overwrite it?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Overwrite Existing File?") = MsgBoxResult.No Then
                    mStatus.Reset()
                    Exit Function
                End If
                SafeDelete(txtFileName.Text)
                mStatus.Reset()
            End If

            ' The clamp comes after the option was saved, so an entry of 0 is stored as 0 while
            ' generation starts at page 1 and the status text says so.
            If iStartingPageNumber < 1 Then
                iStartingPageNumber = 1
                sMessage &= " (Starting Page Number is 1)"
            End If
            mStatus.AttentionMsg(sMessage)
            ' Refresh repaints the status bar now, before Generate runs.
            mStatus.Refresh()

            If sFile Is Nothing Then
                sFile = mJob.PresentFile
            End If

            ' mGenerator was just replaced, so the job is assigned to the new instance on every
            ' run.
            mGenerator.Job = mJob
            Dim bExportSRT As Boolean
            bExportSRT = False
            ' These two flags passed to Generate mark the SRT source (index 2) and the SCC source
            ' (index 3); at most one of them is True.
            If cboSource.SelectedIndex = 2 Then
                bExportSRT = True
            End If
            Dim bExportSCC As Boolean
            bExportSCC = False
            If cboSource.SelectedIndex = 3 Then
                bExportSCC = True
            End If
            ' Arguments follow Generate's positional order; controls hidden for the current source
            ' still pass their current values, e.g. the single-space counts, which are shown only
            ' for the present-file source.
            Return mGenerator.Generate(chkPageAndLineNumbers.Checked, sFile, txtFileName.Text, iStartingPageNumber, iMinimumLinesPerPage, chkWithPageBreaks.Checked, chkFriendlyLineAndPageNumbering.Checked, chkLimitToLinesOnPage.Checked, SafeCInt(txtBeginSingleSpaceCount.Text, False), SafeCInt(txtEndSingleSpaceCount.Text, False), chkFakeLineNumbering.Checked, chkLeadWithBlankLine.Checked, chkPageNumberWithPageBreak.Checked, chkNoLineOrPageNumbers.Checked, chkTimestamps.Checked, chkRightOrLeft.Checked, bExportSRT, timestampFormatCombobox.SelectedIndex, bExportSCC, chkPageNumAlignRight.Checked, IsAmericanSRT.Checked, chkIncludeMilliseconds.Checked)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "Go_Click")
            mStatus.ErrorMsg("There was a problem creating the ASCII file.")
        End Try
    End Function

    ''' <summary>
    ''' The message goes to the status panel keyed "Msg" in the designer and is repainted at once so
    ''' progress shows while generation continues.
    ''' </summary>
    Private Sub mGenerator_Status(ByVal sMsg As String) Handles mGenerator.Status
        Try
            mStatus.GoodMsg(sMsg, "Msg")
            mStatus.Refresh()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "Go_Click")
            mStatus.ErrorMsg("There was a problem showing status information.")
        End Try
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim sNewFileName As String = Nothing

            ' The browse dialog opens in the current output folder; only a confirmed choice
            ' replaces the file name.
            If BrowseForTextFile(Me, System.IO.Path.GetDirectoryName(txtFileName.Text), "ASCII File", sNewFileName, False, False) Then
                txtFileName.Text = sNewFileName
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "Browse")
            mStatus.ErrorMsg("There was a problem browsing.")
        End Try
    End Sub

    Private Sub txtStartingPageNumber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartingPageNumber.GotFocus
        ' Selecting the whole entry on focus lets a typed value replace it; the next two handlers
        ' do the same.
        txtStartingPageNumber.SelectAll()
    End Sub

    Private Sub txtMinimumLinesPerPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinimumLinesPerPage.GotFocus
        txtMinimumLinesPerPage.SelectAll()
    End Sub

    Private Sub txtFileName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileName.GotFocus
        txtFileName.SelectAll()
    End Sub

    Private Sub View()
        Try
            ' Shows whatever file txtFileName names now, which need not match the current settings
            ' if Create was not run after they changed.
            ShowInNotepad(txtFileName.Text, mStatus)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "View")
            mStatus.ErrorMsg("There was a problem viewing the file.")
        End Try
    End Sub

    Private Sub OpenFolder()
        Try
            ' Process.Start with a folder path opens it in the shell's file browser; a missing
            ' folder only produces a status message.
            Dim sFolder As String = System.IO.Path.GetDirectoryName(txtFileName.Text)
            If System.IO.Directory.Exists(sFolder) Then
                System.Diagnostics.Process.Start(sFolder)
            Else
                mStatus.ErrorMsg("The folder (" & sFolder & ") does not exist.")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "View")
            mStatus.ErrorMsg("There was a problem opening the folder.")
        End Try
    End Sub

    Private Sub OpenWith()
        Try
            ' A missing output file is generated first with the current settings; for the program
            ' name matched below, page breaks are forced on because StripPageNumbers needs them
            ' for multi-page output.
            If Not System.IO.File.Exists(txtFileName.Text) Then
                'Not absolutely everyone using Protext would want page breaks
                If Main.gOptions.ASCIIProgramName.ToUpper = "PROTEXT" Then
                    chkWithPageBreaks.Checked = True
                End If
                GenerateASCII()
            End If
            If Main.gOptions.ASCIIProgramName.ToUpper = "PROTEXT" Then
                ' For that program the output is copied, without its number columns, to X-cdi.txt
                ' beside the program's executable, deleting any previous copy first.
                SafeDelete(System.IO.Path.GetDirectoryName(Main.gOptions.ASCIIProgramPath) & "\X-cdi.txt")
                ' StripPageNumbers returns False when it found a second numbered page but no
                ' page-break line, and in that case nothing is launched.
                If Not StripPageNumbers(txtFileName.Text, System.IO.Path.GetDirectoryName(Main.gOptions.ASCIIProgramPath) & "\X-cdi.txt") Then
                    mStatus.ErrorMsg("Please generate that Ascii File with Page Breaks.")
                    Exit Sub
                End If
                ' Setting the process's current directory to the program's folder makes the
                ' relative argument "X-cdi.txt" resolve there for the started program; the change
                ' stays in effect for the rest of this application.
                System.IO.Directory.SetCurrentDirectory(System.IO.Path.GetDirectoryName(Main.gOptions.ASCIIProgramPath))
                Dim startInfo As New ProcessStartInfo()
                startInfo.FileName = Main.gOptions.ASCIIProgramPath
                startInfo.Arguments = "X-cdi.txt"
                startInfo.WindowStyle = ProcessWindowStyle.Normal
                System.Diagnostics.Process.Start(startInfo)
            Else
                ' Any other program is started with the output path as its argument.
                System.Diagnostics.Process.Start(Main.gOptions.ASCIIProgramPath, txtFileName.Text)
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "btnProtext_Click")
            mStatus.ErrorMsg("There was a problem opening in " & Main.gOptions.ASCIIProgramName & ".")
        End Try
    End Sub

    ''' <summary>
    ''' Copies sInputFile to sOutputFile line by line, dropping the first five characters of each
    ''' text line and writing form-feed lines as bare form feeds. Returns True when a form feed was
    ''' seen or when at most one line starts with "0000"; a file with two such lines and no form
    ''' feed returns False, as does any exception after logging.
    ''' </summary>
    Private Function StripPageNumbers(ByVal sInputFile As String, ByVal sOutputFile As String) As Boolean
        Try
            Dim sPageBreak As String = vbFormFeed
            Dim oSR As System.IO.StreamReader = New System.IO.StreamReader(sInputFile)
            Dim oSW As System.IO.StreamWriter = New System.IO.StreamWriter(sOutputFile)
            Dim sLine As String
            Dim bIsBeginingFile As Boolean = True
            Dim sText As String
            Dim bIsThereAPage2 As Boolean = False
            Dim bLineIsPageBreak As Boolean
            Dim bNextLineIsPageBreak As Boolean
            sLine = oSR.ReadLine()
            While sLine IsNot Nothing
                'lines with page numbers begin with four numbers 0000 or more
                If Microsoft.VisualBasic.Left(sLine, 4) = "0000" Then
                    If bIsBeginingFile Then
                        bIsBeginingFile = False
                    Else
                        bIsThereAPage2 = True
                    End If
                End If
                ' A line starting with a form feed is written as a lone
                ' form feed, discarding the rest of that line.
                If Microsoft.VisualBasic.Left(sLine, 1) = sPageBreak Then
                    bLineIsPageBreak = True
                    bNextLineIsPageBreak = True
                    oSW.WriteLine(sPageBreak)
                Else
                    If Not bNextLineIsPageBreak Then
                        ' Right(sLine, Length - 5) drops the first five characters, so
                        ' "00001Hello" becomes "Hello"; a line shorter than five characters gives
                        ' a negative length, which Right rejects, ending in the Catch.
                        sText = Microsoft.VisualBasic.Right(sLine, sLine.Length - 5)
                        ' A line of exactly five characters is written as one space instead of an
                        ' empty line.
                        If sText.Length = 0 Then
                            sText = " "
                        End If
                        oSW.WriteLine(sText)
                    End If
                End If
                bNextLineIsPageBreak = False
                sLine = oSR.ReadLine()
            End While
            oSR.Close()
            oSW.Close()
            'if page breaks or single page return true
            'if no page break, false and avoid crash of Protext
            StripPageNumbers = bLineIsPageBreak Or (Not bIsThereAPage2)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "StripLineNumbers")
            mStatus.ErrorMsg("There was a problem taking out the line numbers.")
        End Try
    End Function

#End Region

    Private Sub BrowseToRTF()
        Try
            Dim sASCIIRTFFile As String = Nothing
            ' Browsing starts in the product's data folder; the chosen file becomes the input for
            ' GenerateASCII in place of the job's present file, and failures are only logged.
            If Utils.BrowseForFile(Me, Main.gProduct.PathData, "ASCII Source Document", sASCIIRTFFile, True, False, False, "") Then
                GenerateASCII(sASCIIRTFFile)
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "BrowseToRTF")
        End Try
    End Sub

#Region "Revert"
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            ' The status bar is cleared first so messages from an earlier action do not linger;
            ' the Case keys match the ButtonTool keys set in the designer.
            mStatus.Reset()
            Select Case e.Tool.Key
                Case "Open Folder"
                    OpenFolder()
                Case "Open With"
                    OpenWith()
                Case "View"
                    View()
                Case "PRN"
                    PrintToPRN()
                Case "Create From Alternate RTF"
                    BrowseToRTF()
            End Select
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "ToolClick")
        End Try
    End Sub

    ''' <summary>
    ''' Prints the existing output file without regenerating it, and only to an installed printer
    ''' whose name is exactly "Generic / Text Only".
    ''' </summary>
    Private Sub PrintToPRN()
        Dim bFoundInstalledPrinter As Boolean
        Try
            If Not System.IO.File.Exists(txtFileName.Text) Then
                mStatus.WarningMsg("The ASCII file does not exist.  Please create the ASCII file before printing to PRN.")
                Exit Sub
            End If
            If System.Drawing.Printing.PrinterSettings.InstalledPrinters Is Nothing Then
                mStatus.WarningMsg("No printers are installed.")
                Exit Sub
            End If

            ' Printer names are compared exactly, including case and spacing.
            For i As Integer = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
                If System.Drawing.Printing.PrinterSettings.InstalledPrinters(i) = "Generic / Text Only" Then
                    bFoundInstalledPrinter = True
                    Exit For
                End If
            Next

            If Not bFoundInstalledPrinter Then
                mStatus.WarningMsg("A printer named 'Generic / Text Only' was not found.")
                Exit Sub
            End If

            Dim oPrintDocument As New System.Drawing.Printing.PrintDocument
            oPrintDocument.PrinterSettings.PrinterName = "Generic / Text Only"

            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.Visible = True
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            ' The text file is loaded into the shared txtWords through mTranscript and printed
            ' from there, replacing any earlier content of the control.
            mTranscript.LoadTextFile(txtFileName.Text)
            txtWords.Print(oPrintDocument)

            ' Reached only when printing succeeds; on an exception the Catch just logs, and
            ' txtWords stays visible behind the panel.
            txtWords.Visible = False
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "PrintToPRN")
        End Try
    End Sub

    ''' <summary>
    ''' Measures page capacity by filling txtWords with numbered sample lines, applying the display
    ''' set's page size, margins, spacing and font, and finding the first line the control places on
    ''' page 2.
    ''' </summary>
    Private Sub SetLinesPerPage()

        Try
            '3Hack Alert
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            ' As in GenerateASCII, txtWords is shown behind the fill panel while the sample text
            ' is laid out, and hidden again at the end.
            txtWords.Visible = True
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()
            txtWords.SendToBack()

            Dim eStyle As FontStyle = FontStyle.Regular
            ' FontStyle values are separate bit flags, so adding them combines them: Bold (1) plus
            ' Italic (2) gives 3, bold italic.
            If mDisplaySet.Bold Then eStyle += FontStyle.Bold
            If mDisplaySet.Italic Then eStyle += FontStyle.Italic
            If mDisplaySet.Underline Then eStyle += FontStyle.Underline
            mTranscript.ClearAll()
            ' 301 sample lines follow, "Blah0" and then "1" to "300", so any page holding fewer
            ' lines spills onto page 2.
            txtWords.Text = "Blah"
            For i As Integer = 0 To 300
                txtWords.Text &= i.ToString & vbCrLf
            Next
            ' Selecting the whole text before the Transcript settings lets any of them that act on
            ' the selection reach every sample line.
            txtWords.SelectAll()

            mTranscript.PageHeightInches = mDisplaySet.PageSizeHeightInches
            mTranscript.PageWidthInches = mDisplaySet.PageSizeWidthInches
            mTranscript.LineSpacing = mDisplaySet.LineSpacing
            mTranscript.Font = New System.Drawing.Font(mDisplaySet.FontName, mDisplaySet.FontSize, eStyle, GraphicsUnit.Point)
            mTranscript.TopMarginInches = mDisplaySet.TopMarginInches
            mTranscript.BottomMarginInches = mDisplaySet.BottomMarginInches
            For i As Integer = 1 To 299
                If txtWords.Lines(i).Page = 2 Then
                    txtMinimumLinesPerPage.Text = (i - 1).ToString
                    Exit For
                End If
            Next
            txtWords.Visible = False
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "SetLinesPerPage")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Shows or hides the page-numbering and page-size controls together; the caption sources hide
    ''' them and the document sources show them.
    ''' </summary>
    Private Sub ShowExtraControls(ByVal showMe As Boolean)
        chkFriendlyLineAndPageNumbering.Visible = showMe
        chkLimitToLinesOnPage.Visible = showMe
        chkWithPageBreaks.Visible = showMe
        UltraLabel1.Visible = showMe
        txtStartingPageNumber.Visible = showMe
        lblPrompt.Visible = showMe
        txtMinimumLinesPerPage.Visible = showMe
    End Sub
#Region "Source Changes"
    Private Sub cboSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSource.SelectedIndexChanged
        Try
            ' Each known extension is stripped from the output name by text replacement, and the
            ' one matching the new source is appended below.
            Dim sFileNameNoExtension As String = txtFileName.Text
            sFileNameNoExtension = sFileNameNoExtension.Replace(".txt", "")
            sFileNameNoExtension = sFileNameNoExtension.Replace(".srt", "")
            sFileNameNoExtension = sFileNameNoExtension.Replace(".scc", "")
            sFileNameNoExtension = sFileNameNoExtension.Replace(".doc", "")
            sFileNameNoExtension = sFileNameNoExtension.Replace(".wpd", "")
            ' The file-type combo is disabled first and re-enabled only for the two document
            ' sources.
            ComboBox1.Enabled = False

            If (cboSource.SelectedIndex = 0) Then
                ComboBox1.Enabled = True
                'NEW: From Scope File
                grpSingleSpace.Visible = False
                UltraToolbarsManager.Tools.Item("Create From Alternate RTF").SharedProps.Visible = False
                chkTimestamps.Visible = True
                chkTimestamps.Enabled = True
                Label1.Visible = True
                Label1.Enabled = True
                timestampFormatCombobox.Visible = True
                timestampFormatCombobox.Enabled = True
                chkRightOrLeft.Visible = True
                chkRightOrLeft.Enabled = True

                'If a word processor is chosen the file type should be the word processors' type
                'the normal default is ASCII text document

                If (ComboBox1.SelectedIndex = 0) Then
                    ' File type index 0 always yields ".txt"; otherwise the style's WordProcessor
                    ' picks ".doc" or ".wpd", then OtherWordProcessor is searched
                    ' case-insensitively, and anything unmatched falls back to ".txt".
                    sFileNameNoExtension += ".txt"
                ElseIf (mStyle.WordProcessor = "Word") Then
                    sFileNameNoExtension += ".doc"
                ElseIf (mStyle.WordProcessor = "WordPerfect") Then
                    sFileNameNoExtension += ".wpd"
                ElseIf mStyle.OtherWordProcessor.ToLower.Contains("wordperfect") Then
                    sFileNameNoExtension += ".wpd"
                ElseIf mStyle.OtherWordProcessor.ToLower.Contains("microsoft office") Then
                    sFileNameNoExtension += ".doc"
                Else
                    sFileNameNoExtension += ".txt"
                End If
                txtFileName.Text = sFileNameNoExtension

                txtFileName.Text = sFileNameNoExtension

                ' The scope source shows the numbering controls and hides the American SRT option.
                ShowExtraControls(True)
                chkPageAndLineNumbers.Visible = True
                chkPageNumAlignRight.Visible = True
                IsAmericanSRT.Visible = False
                chkIncludeMilliseconds.Visible = True
                chkIncludeMilliseconds.Enabled = True
            ElseIf (cboSource.SelectedIndex = 2) Then
                'Export SRT file
                grpSingleSpace.Visible = False
                UltraToolbarsManager.Tools.Item("Create From Alternate RTF").SharedProps.Visible = False
                ' SRT output hides every numbering and timestamp-layout control and offers only
                ' the IsAmericanSRT and milliseconds options.
                chkTimestamps.Visible = False
                Label1.Visible = False
                timestampFormatCombobox.Visible = False
                chkRightOrLeft.Visible = False
                sFileNameNoExtension += ".srt"

                txtFileName.Text = sFileNameNoExtension

                ShowExtraControls(False)
                chkPageAndLineNumbers.Visible = False
                chkPageNumAlignRight.Visible = False
                IsAmericanSRT.Visible = True
                chkIncludeMilliseconds.Visible = True
                chkIncludeMilliseconds.Enabled = True
            ElseIf (cboSource.SelectedIndex = 3) Then
                'Export SCC file
                grpSingleSpace.Visible = False
                UltraToolbarsManager.Tools.Item("Create From Alternate RTF").SharedProps.Visible = False
                chkTimestamps.Visible = False
                Label1.Visible = False
                timestampFormatCombobox.Visible = False
                ' SCC output forces the timestamp format to index 2, the "Time from Start of
                ' Dictation" entry, even though the combo is hidden; that selection stays if the
                ' user later switches to another source.
                timestampFormatCombobox.SelectedIndex = 2
                chkRightOrLeft.Visible = False
                sFileNameNoExtension += ".scc"

                txtFileName.Text = sFileNameNoExtension

                ShowExtraControls(False)
                chkPageAndLineNumbers.Visible = False
                chkPageNumAlignRight.Visible = False
                IsAmericanSRT.Visible = False
                chkIncludeMilliseconds.Visible = True
                chkIncludeMilliseconds.Enabled = True
            Else
                ComboBox1.Enabled = True
                'NEW: From Present File (Word or Word Perfect Document)
                grpSingleSpace.Visible = True
                ' Only the present-file source shows the single-space group and the alternate RTF
                ' tool; its timestamp controls stay visible but disabled, while their values are
                ' still passed to Generate.
                UltraToolbarsManager.Tools.Item("Create From Alternate RTF").SharedProps.Visible = True
                chkTimestamps.Enabled = False
                chkTimestamps.Visible = True
                Label1.Enabled = False
                Label1.Visible = True
                timestampFormatCombobox.Enabled = False
                timestampFormatCombobox.Visible = True
                chkRightOrLeft.Enabled = False
                chkRightOrLeft.Visible = True

                If (ComboBox1.SelectedIndex = 0) Then
                    sFileNameNoExtension += ".txt"
                ElseIf (mStyle.WordProcessor = "Word") Then
                    sFileNameNoExtension += ".doc"
                ElseIf (mStyle.WordProcessor = "WordPerfect") Then
                    sFileNameNoExtension += ".wpd"
                ElseIf mStyle.OtherWordProcessor.ToLower.Contains("wordperfect") Then
                    sFileNameNoExtension += ".wpd"
                ElseIf mStyle.OtherWordProcessor.ToLower.Contains("microsoft office") Then
                    sFileNameNoExtension += ".doc"
                Else
                    sFileNameNoExtension += ".txt"
                End If
                txtFileName.Text = sFileNameNoExtension

                ShowExtraControls(True)
                chkPageAndLineNumbers.Visible = True
                chkPageNumAlignRight.Visible = True
                IsAmericanSRT.Visible = False
                chkIncludeMilliseconds.Visible = True
                chkIncludeMilliseconds.Enabled = True

            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "GenerateASCIIFile", "SelectedIndexChanged")
        End Try
    End Sub
#End Region

    Private Sub chkPageAndLineNumbers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPageAndLineNumbers.CheckedChanged
        ' Unchecking clears and disables the dependent boxes so the values passed to Generate are
        ' False; rechecking only re-enables them without restoring their earlier state.
        If chkPageAndLineNumbers.Checked = True Then
            chkFriendlyLineAndPageNumbering.Enabled = True
            chkPageNumAlignRight.Enabled = True
        Else
            chkFriendlyLineAndPageNumbering.Checked = False
            chkFriendlyLineAndPageNumbering.Enabled = False
            chkPageNumAlignRight.Checked = False
            chkPageNumAlignRight.Enabled = False
        End If
    End Sub


    Private Sub chkTimestamps_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTimestamps.CheckedChanged
        If chkTimestamps.Checked = True Then
            ' The left/right choice is editable only while timestamps are checked; its checked
            ' value is passed to Generate either way.
            chkRightOrLeft.Enabled = True
        Else
            chkRightOrLeft.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles SelectedValueChanged: the first call after Load only clears stillLoading, and later
    ''' calls rebuild the extension with the same rules as the source handler.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedValueChanged
        Dim sFileNameNoExtension As String = txtFileName.Text
        Dim sFileExtension As String
        sFileNameNoExtension = sFileNameNoExtension.Replace(".txt", "")
        sFileNameNoExtension = sFileNameNoExtension.Replace(".srt", "")
        sFileNameNoExtension = sFileNameNoExtension.Replace(".scc", "")
        sFileNameNoExtension = sFileNameNoExtension.Replace(".doc", "")
        sFileNameNoExtension = sFileNameNoExtension.Replace(".wpd", "")
        sFileExtension = txtFileName.Text.Substring(0, txtFileName.Text.Length - 4)

        If stillLoading = False Then
            If (ComboBox1.SelectedIndex = 0) Then
                txtFileName.Text = sFileNameNoExtension + ".txt"
            ElseIf (mStyle.WordProcessor = "Word") Then
                txtFileName.Text = sFileNameNoExtension + ".doc"
            ElseIf (mStyle.WordProcessor = "WordPerfect") Then
                txtFileName.Text = sFileNameNoExtension + ".wpd"
            ElseIf mStyle.OtherWordProcessor.ToLower.Contains("wordperfect") Then
                txtFileName.Text = sFileNameNoExtension + ".wpd"
            ElseIf mStyle.OtherWordProcessor.ToLower.Contains("microsoft office") Then
                txtFileName.Text = sFileNameNoExtension + ".doc"
            Else
                txtFileName.Text = sFileNameNoExtension + ".txt"
            End If
        Else
            stillLoading = False
        End If

    End Sub

    Private Sub timestampFormatCombobox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timestampFormatCombobox.SelectedIndexChanged

    End Sub
End Class
