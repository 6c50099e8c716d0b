Imports Infragistics.Win.UltraWinToolBars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Math
Imports System.Xml
Imports System.Security.Permissions
Imports EVDARIA.DocumentConfiguration

Partial Public Class JobMgr
    Inherits FileMgr

    ''' <summary>
    ''' Opens the selected job in LegalDictation, but only after every guard passes. A True
    ''' result from PresentCheck or CompressedFilesCheck stops the open, as does an improperly
    ''' closed job or any archived audio or job file. The form is hidden while the dialog is
    ''' modal and is shown again even if the dialog throws.
    ''' </summary>
    Private Sub Dictate()
        Try
            Dim sFile As String = Nothing
            ' GetSelectedValue fills sFile from the File column, and a False result means no
            ' job is chosen. With several rows selected nothing stops the open here, unlike
            ' the upload and download commands.
            If Not Utils.GetSelectedValue(grdFiles, "File", sFile, 0) Then
                mStatus.ErrorMsg("Please select a job to open for dictation.") : Return
            End If
            Dim j As New Job(sFile)
            If PresentCheck(j) Then Return
            If CompressedFilesCheck(j) Then Return
            ' A job that did not close properly is refused both on the status bar and in a
            ' message box, so that nothing more is added to it.
            If Not j.ClosedProperly Then
                mStatus.ErrorMsg("This job did not close properly.  To continue Realtime, please start a new job.  The repair utility may be necessary for this job.")
                MsgBox("This job did not close properly.  To continue dictating, please start a new job.  The repair utility may be necessary for this job.", MsgBoxStyle.Information, "Do Not Add To This Job, It Did Not Close Properly")
                Return
            End If
            If j.ArchivedAudio OrElse j.ArchivedJob Then mStatus.ErrorMsg("This job has archived files.  Please select Edit to open this job.") : Return
            ' The wait cursor covers only the construction of LegalDictation, which loads the
            ' job, and goes back to the default before the dialog shows.
            Me.Cursor = Cursors.WaitCursor
            Dim ld As New LegalDictation(sFile)
            Me.Cursor = Cursors.Default
            Me.Visible = False
            Try
                ld.ShowDialog(Me)
                ' Dispose runs only when ShowDialog returns normally. If it throws, the catch
                ' logs the error and control still reaches the line that makes the form
                ' visible again.
                ld.Dispose()
                ld = Nothing
            Catch ex As Exception
                gLogger.WriteException(ex, "JobMgr", "Dictate2")
            End Try
            Me.Visible = True

        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "Dictate") : mStatus.ErrorMsg("There was a problem opening the job.")
        End Try
    End Sub

    ''' <summary>
    ''' Remaps secure case paths first, so the Job built next reads the job file with the paths
    ''' already rewritten.
    ''' </summary>
    Private Sub Acquire(ByVal sFile As String)
        Try
            HandleSecureCase(sFile)
            Dim j As New Job(sFile) : Main.AcquireFiles(Me, j)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "Acquire") : mStatus.ErrorMsg("There was a problem acquiring files.")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the login dialog with this form hidden, then rebuilds the title because it
    ''' displays the user, judge, room and division from gOptions.
    ''' </summary>
    Private Sub Login()
        Dim l As New Login()
        Me.Visible = False
        Try : l.ShowDialog(Me) : Catch ex As Exception : gLogger.WriteException(ex, "JobMgr", "Login") : End Try
        SetFormText()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Builds the title from the product name, the version, the view name when ViewNumber is
    ''' above zero, and the login details when UseLogin is set. For example, with ViewNumber 0
    ''' and UseLogin off the title is just the product name, a space and the version.
    ''' </summary>
    Private Sub SetFormText()
        Try
            Me.Text = gProduct.ProductName & " "
            Me.Text &= Utils.ProductVersion(False)
            If gOptions.ViewNumber > 0 Then Me.Text &= " " & gOptions.ViewToText(gOptions.ViewNumber)
            If gOptions.UseLogin Then
                Me.Text &= " User: " & gOptions.User & ", Judge: " & gOptions.Judge & _
                    ", Room: " & gOptions.Room & ", Division: " & gOptions.Division
            End If
        Catch ex As Exception : gLogger.WriteException(ex, "JobManager", "SetFormText") : End Try
    End Sub

    ''' <summary>
    ''' After the view dialog closes, options are reapplied first, so the tabs are visible
    ''' before one of them is selected. Then the Courtroom List or Current list is selected, and
    ''' Gather and SetTopRow refill the grid.
    ''' </summary>
    Private Sub SetProgramView()
        Try
            Dim sv As New SetView()
            Me.Visible = False
            Try
                sv.ShowDialog(Me)
                SetOptionsForView()
                '------------------------------------------------------------------------
                ' show the list the user just left
                If gOptions.ViewIs(Options.View.CourtReporting, True) AndAlso gOptions.OpenInCourtroom Then
                    UltraTabStripControl.SelectedTab = UltraTabStripControl.Tabs.Item("Courtroom List")
                    SwitchToCourtroom()
                Else
                    UltraTabStripControl.SelectedTab = UltraTabStripControl.Tabs.Item("Current")
                    SwitchToCurrent()
                End If
                '------------------------------------------------------------------------
                Gather() : SetTopRow()
            Catch ex As Exception : gLogger.WriteException(ex, "JobMgr", "Login") : End Try
            ' Sits outside the inner Try, so the form becomes visible again even when the
            ' dialog or the refresh fails.
            Me.Visible = True
        Catch ex As Exception : gLogger.WriteException(ex, "JobManager", "SetProgramView") : End Try
    End Sub

    ''' <summary>
    ''' Sets tab visibility from the product flags and the current view for every product. Only
    ''' SpeechCAT Pro goes on to set the named tools and relabel the case and style tools.
    ''' </summary>
    Private Sub SetOptionsForView()
        Try
            SetFormText()
            With UltraTabStripControl
                ' History is shown for Transcriptionist and both Garrozo products, and for
                ' SpeechCAT Pro in any view except Captioning.
                .Tabs.Item("History").Visible = gProduct.Transcriptionist OrElse _
                    (gProduct.SpeechCATPro AndAlso gOptions.ViewNumber <> Options.View.Captioning) OrElse _
                    gProduct.GarrozoPro OrElse gProduct.GarrozoLite
                ' The two Secure tabs need SpeechCAT Pro, the UseSecureCase option and the
                ' court reporting view together.
                .Tabs.Item("Secure").Visible = gProduct.SpeechCATPro AndAlso gOptions.UseSecureCase AndAlso _
                    gOptions.ViewIs(Options.View.CourtReporting, True)
                .Tabs.Item("Secure Courtroom").Visible = gProduct.SpeechCATPro AndAlso gOptions.UseSecureCase AndAlso _
                    gOptions.ViewIs(Options.View.CourtReporting, True)
                .Tabs.Item("Current").Visible = (gProduct.SpeechCATPro AndAlso gOptions.ViewNumber <> Options.View.Captioning) OrElse _
                    gProduct.Transcriptionist OrElse gProduct.GarrozoPro OrElse gProduct.GarrozoLite
                .Tabs.Item("Courtroom List").Visible = (gProduct.SpeechCATPro AndAlso gOptions.ViewIs(Options.View.CourtReporting, True)) OrElse _
                    gProduct.Transcriptionist
                ' Other products leave here, so the tool settings and captions below stay as
                ' they were.
                If Not gProduct.SpeechCATPro Then Exit Sub


                ' Each Me(name) assignment goes through the inherited default indexed
                ' property, keyed by tool name. These two are set True in every SpeechCAT Pro
                ' view.
                Me("Generate ASCII File") = True
                Me("Open In Scratch Pad") = True

                ' The Captioning and CART views set the homework, audio browse, merge,
                ' compress, include setup and speaker tools False, and every other view sets
                ' them True.
                If gOptions.ViewIs(Options.View.Captioning, False) OrElse gOptions.ViewIs(Options.View.CART, False) Then
                    Me("Homework") = False
                    Me("Create Homework Files") = False
                    Me("Media Controller Audio Browse") = False
                    Me("Merge Transcripts") = False
                    Me("Compress Job") = False
                    Me("Include Directory Setup") = False
                    Me("Speaker Information Maintenance") = False
                Else
                    Me("Homework") = True
                    Me("Create Homework Files") = True
                    Me("Media Controller Audio Browse") = True
                    Me("Merge Transcripts") = True
                    Me("Compress Job") = True
                    Me("Create Homework Files") = True
                    Me("Include Directory Setup") = True
                    Me("Speaker Information Maintenance") = True
                    Me("100% Realtime") = True
                End If

                ' The else branch puts the default captions back, so moving from Captioning or
                ' CART to another view restores "Edit Cases" and "Edit Styles".
                If gOptions.ViewNumber = Options.View.Captioning Then
                    UltraToolbarsManager.Tools("Edit Cases").SharedProps.Caption = "Edit Programs"
                    UltraToolbarsManager.Tools("Edit Styles").SharedProps.Caption = "Edit Stations"
                ElseIf gOptions.ViewNumber = Options.View.CART Then
                    UltraToolbarsManager.Tools("Edit Cases").SharedProps.Caption = "Edit Subjects"
                    UltraToolbarsManager.Tools("Edit Styles").SharedProps.Caption = "Edit Consumers"
                Else
                    UltraToolbarsManager.Tools("Edit Cases").SharedProps.Caption = "Edit Cases"
                    UltraToolbarsManager.Tools("Edit Styles").SharedProps.Caption = "Edit Styles"
                End If

            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobManager", "SetProgramView")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the realtime rules form modally with this form hidden, then shows this form again
    ''' and brings it to the front.
    ''' </summary>
    Private Sub RealtimeRules()
        Try
            ' After New, RealtimeRules names the form type and not this method of the same
            ' name.
            Dim rtrls As New RealtimeRules()
            Me.Visible = False
            Try
                rtrls.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "JobMgr", "RealtimeRules2")
            End Try
            Me.Visible = True
            Me.BringToFront()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobManager", "RealtimeRules")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the seating chart editor for the job file in the selected row. The editor form
    ''' type shares this method's name, and New resolves to the type.
    ''' </summary>
    Private Sub SeatingChartEditor()
        Try
            Dim sFile As String = Nothing
            If Not Utils.GetSelectedValue(grdFiles, "File", sFile, 0) Then
                mStatus.ErrorMsg("Please select a job to edit its seating chart.") : Return
            End If
            Dim SeatingChart As New SeatingChartEditor(sFile)
            Me.Visible = False
            Try
                SeatingChart.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "JobMgr2", "SeatingChartEditor2")
            End Try
            Me.Visible = True
            Me.BringToFront()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobManager", "SeatingChartEditor")
        End Try
    End Sub

    ''' <summary>
    ''' Uploads one job. More than one selected row is refused before the selection is read, the
    ''' status is cleared, and secure case paths are remapped before the file is handed to
    ''' gCloud.
    ''' </summary>
    Private Sub UploadJob()
        Try
            Dim sFile As String = Nothing
            If grdFiles.Selected.Rows.Count > 1 Then mStatus.ErrorMsg("Please select only one job.") : Return
            If Not Utils.GetSelectedValue(grdFiles, "File", sFile, 0) Then
                mStatus.ErrorMsg("Please select a job to upload.") : Return
            End If
            mStatus.Reset()
            HandleSecureCase(sFile)
            gCloud.UploadJob(sFile, Me)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "UploadJob")
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as UploadJob, but hands the file to the transcript upload.
    ''' </summary>
    Private Sub UploadTranscript()
        Try
            Dim sFile As String = Nothing
            If grdFiles.Selected.Rows.Count > 1 Then mStatus.ErrorMsg("Please select only one job.") : Return
            If Not Utils.GetSelectedValue(grdFiles, "File", sFile, 0) Then
                mStatus.ErrorMsg("To upload an transcript, please select a job.") : Return
            End If
            mStatus.Reset()
            HandleSecureCase(sFile)
            gCloud.UploadTranscript(sFile, Me)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "UploadJob")
        End Try
    End Sub

    ''' <summary>
    ''' Starts the permissions executable. The copy at the fixed path is used when that file
    ''' exists, and otherwise the one in the Dropbox folder under PathBinary.
    ''' </summary>
    Private Sub GivePermission()
        Try
            Dim dp As New Process()
            Dim dpsi As ProcessStartInfo
            If IO.File.Exists("C:\src\SpeechCAT\trunk\DropboxPermissions\DropboxPermissions\bin\Release\DropboxPermissions.exe") Then
                dpsi = New System.Diagnostics.ProcessStartInfo("C:\src\SpeechCAT\trunk\DropboxPermissions\DropboxPermissions\bin\Release\DropboxPermissions.exe")
            Else
                dpsi = New System.Diagnostics.ProcessStartInfo(gProduct.PathBinary + "\Dropbox\DropboxPermissions.exe")
            End If
            ' With shell execute off, the path must name the executable itself, and it is
            ' started directly. The method returns without waiting for the process.
            dpsi.UseShellExecute = False
            dp.StartInfo = dpsi
            dp.Start()

        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "GivePermission")
        End Try
    End Sub


    ''' <summary>
    ''' Downloads the single selected job through gCloud. No secure case remapping takes place
    ''' on this path.
    ''' </summary>
    Private Sub DownloadJob()
        Try
            Dim sFile As String = Nothing
            If grdFiles.Selected.Rows.Count > 1 Then mStatus.ErrorMsg("Please select only one job.") : Return
            If Not Utils.GetSelectedValue(grdFiles, "File", sFile, 0) Then
                mStatus.ErrorMsg("Please select a job to download.") : Return
            End If
            mStatus.Reset()
            gCloud.DownloadJob(sFile, Me)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "DownloadJob")
        End Try
    End Sub

    ''' <summary>
    ''' Needs no grid selection, because gCloud gets only this form.
    ''' </summary>
    Private Sub NewDownload()
        Try
            gCloud.NewDownload(Me)
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "NewDownload")
        End Try
    End Sub

    ''' <summary>
    ''' Remaps only when a Secure tab is active, UseSecureCase is on, the case file is not at
    ''' its recorded path, and that path lies directly in a \CASE folder at the root of a drive.
    ''' </summary>
    Private Sub HandleSecureCase(ByVal sFile As String)
        '------------------------------------------------------------------------------------
        '   after CASE file has been moved to server, this is to point info to the server's 
        '   drive letter. This only takes effect, when user views secure job(s).
        '   so, if the case file is on the local drive in the cases directory, change
        '   paths in the job to reference the secure file server directory.
        '   sFile refers to the asc file
        '------------------------------------------------------------------------------------
        Try
            If UltraTabStripControl.ActiveTab Is Nothing OrElse _
                (UltraTabStripControl.ActiveTab.Key <> "Secure" AndAlso _
                UltraTabStripControl.ActiveTab.Key <> "Secure Courtroom") Then Exit Sub
            If Not gOptions.UseSecureCase Then Exit Sub
            Dim j As New Job(sFile) : Dim sDir, sDriveLetter As String, s As String
            ' A case file that still exists locally leaves the job untouched.
            If IO.File.Exists(j.CaseFile) Then Exit Sub
            ' Example: a CaseFile of C:\CASE\Smith.cas gives sDir "C:\CASE" and sDriveLetter
            ' "C". The text after the first character, ":\CASE", passes the check, while a
            ' case file in a subfolder or at the drive root leaves here.
            sDir = IO.Path.GetDirectoryName(j.CaseFile) : sDriveLetter = sDir.Substring(0, 1)
            If sDir.Substring(1).ToUpper <> ":\CASE" Then Exit Sub
            ' The path is built by joining SecureCaseDrive to CaseFile without its first
            ' letter. With SecureCaseDrive "S" the example becomes S:\CASE\Smith.cas. The
            ' rewriting happens only when that file exists there.
            If IO.File.Exists(gOptions.SecureCaseDrive & j.CaseFile.Substring(1)) Then
                s = Utils.TextFileToString(sFile) : Dim i As Integer
                Dim aSubs() As String = {"Acquire", "Audio", "Case", "History", "Include", "Layout", "Notes", "Present", "Style", _
                    "Temp", "Text", "Voice", "Video", "Mirror", "Rules", "SeatingChart", "Topic Files"}
                ' Every folder in the list has its old drive prefix swapped for the secure
                ' one, case-insensitively, across the whole job file. With the example,
                ' "c:\Audio\" becomes "S:\Audio\". Paths under folders missing from the list
                ' keep their old drive.
                For i = 0 To aSubs.GetUpperBound(0)
                    Dim Target As String = sDriveLetter & ":\" + aSubs(i) + "\" 'make target path
                    Dim Substitute As String = gOptions.SecureCaseDrive & ":\" + aSubs(i) + "\" 'make substitute path
                    s = Replace(s, Target, Substitute, , , CompareMethod.Text) 'replace the target with the substitute
                Next : Utils.StringToTextFile(s, sFile)
                ' The rewritten file is reloaded under its path as given, the name gMemory caches
                ' it by, so gMemory no longer holds the old text for it.
                gMemory.ReloadFile(sFile)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "HandleSecureCase")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the key pad window for the selected job, hiding this form the same way Dictate
    ''' does. It runs no present, compressed or closed-properly checks first.
    ''' </summary>
    Private Sub KeyPad()
        Try
            Dim sFile As String = Nothing
            If Not Utils.GetSelectedValue(grdFiles, "File", sFile, 0) Then
                mStatus.ErrorMsg("Please select a job to open Key Pad.") : Return
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim keyPadWindow As New KeyPadNumlock(sFile)
            Me.Cursor = Cursors.Default
            Me.Visible = False
            Try
                keyPadWindow.ShowDialog(Me)
                keyPadWindow.Dispose()
                keyPadWindow = Nothing
            Catch ex As Exception
                gLogger.WriteException(ex, "JobMgr", "KeyPad")
            End Try
            Me.Visible = True
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "KeyPad") : mStatus.ErrorMsg("There was a problem with Key Pad.")
        End Try
    End Sub


    ''' <summary>
    ''' The dialog is built inside the inner Try, so a failure in its constructor is also logged
    ''' and the form is shown again.
    ''' </summary>
    Private Sub CustomRuleFolders()
        Try
            Me.Visible = False
            Try
                Dim x As New CustomRulesFolders()
                x.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "JobMgr2", "CustomRuleFolders2")
            End Try
            Me.Visible = True
            Me.BringToFront()
        Catch ex As Exception
            gLogger.WriteException(ex, "JobManager", "CustomRuleFolders")
        End Try
    End Sub

#Region " Indexing & Condensing for EVDARIA "
    ''' <summary>
    ''' RunCLI checks the selection and fills the word processor and page values, and a False
    ''' result means it has already shown the reason. The job's output PDF paths are then made
    ''' sure of, every setting is written to Config.xml in PathTemp, and the external program is
    ''' launched with that file.
    ''' </summary>
    Private Sub IndexingCondensing()
        Try
            Dim sEXE As String = Nothing
            Dim j As Job = Nothing, sWordProcessor As String = Nothing
            Dim iLinesPerPage As Integer, iPrePages As Integer, iPostPages As Integer
            If Not RunCLI(sEXE, j, sWordProcessor, iLinesPerPage, iPrePages, iPostPages) Then Exit Sub

            '---------------------------------------------------------------------------------
            'If they do not have Indexing or Condensing files already start with create new
            '---------------------------------------------------------------------------------
            If j.BookmarkedFile.Length = 0 Then _
                j.BookmarkedFile = Utils.UniqueNewFileName(gProduct.PathData & "Bookmarked", "pdf", Nothing, "", "", "")
            ' Only empty names get a new unique file name under PathData, so a job that
            ' already has output names keeps them.
            If j.PrintableIndexFile.Length = 0 Then _
                j.PrintableIndexFile = Utils.UniqueNewFileName(gProduct.PathData & "PrintableIndex", "pdf", Nothing, "", "", "")
            If j.CondensedFile.Length = 0 Then _
                j.CondensedFile = Utils.UniqueNewFileName(gProduct.PathData & "Condensed", "pdf", Nothing, "", "", "")

            'Write out config.xml for EVDARIA
            Dim evdariaConfigHelper As New DocumentConfigurationHelper()
            ' The header, footer, numbering and border values all come from this new EVDARIAValues
            ' instance, not from the job or its style.
            Dim evdariaValues As New EVDARIAValues

            ' RunCLI returns only "WORD" or "WP", so every value other than "WORD" is sent as
            ' WordPerfect.
            If sWordProcessor = "WORD" Then
                evdariaConfigHelper.AddItem(DocumentConfigurationFields.WordProcessor, _
                                        WordProcessorTypes.MicrosoftWord)
            Else
                evdariaConfigHelper.AddItem(DocumentConfigurationFields.WordProcessor, _
                                        WordProcessorTypes.CorelWordPerfect)
            End If

            evdariaConfigHelper.AddItem(DocumentConfigurationFields.OperationType, OperationTypes.Indexing)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.DocumentPath, j.PresentFile)
            evdariaConfigHelper.AddItem(Of Integer)(DocumentConfigurationFields.NumberPreTextPages, iPrePages)
            evdariaConfigHelper.AddItem(Of Integer)(DocumentConfigurationFields.NumberPostTextPages, iPostPages)
            ' The lines per page measured in RunCLI go into the LinesPerPage field.
            evdariaConfigHelper.AddItem(Of Integer)(DocumentConfigurationFields.LinesPerPage, iLinesPerPage)

            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.LeftHeaderLine1, evdariaValues.LeftHeaderLine1)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.LeftHeaderLine2, evdariaValues.LeftHeaderLine2)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.LeftHeaderLine3, evdariaValues.LeftHeaderLine3)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.LeftFooterLine1, evdariaValues.LeftFooterLine1)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.LeftFooterLine2, evdariaValues.LeftFooterLine2)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.LeftFooterLine3, evdariaValues.LeftFooterLine3)

            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.HeaderLine1, evdariaValues.HeaderLine1)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.HeaderLine2, evdariaValues.HeaderLine2)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.HeaderLine3, evdariaValues.HeaderLine3)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.FooterLine1, evdariaValues.FooterLine1)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.FooterLine2, evdariaValues.FooterLine2)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.FooterLine3, evdariaValues.FooterLine3)

            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.RightHeaderLine1, evdariaValues.RightHeaderLine1)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.RightHeaderLine2, evdariaValues.RightHeaderLine2)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.RightHeaderLine3, evdariaValues.RightHeaderLine3)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.RightFooterLine1, evdariaValues.RightFooterLine1)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.RightFooterLine2, evdariaValues.RightFooterLine2)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.RightFooterLine3, evdariaValues.RightFooterLine3)

            evdariaConfigHelper.AddItem(Of Boolean)(DocumentConfigurationFields.AddLineNumbering, evdariaValues.AddLineNumbering)
            evdariaConfigHelper.AddItem(Of Boolean)(DocumentConfigurationFields.AddPageNumbering, evdariaValues.AddPageNumbering)
            evdariaConfigHelper.AddItem(Of Boolean)(DocumentConfigurationFields.AddBorders, evdariaValues.AddBorders)

            evdariaConfigHelper.AddItem(Of Boolean)(DocumentConfigurationFields.WritePagesOnRow13And23ForFontTooBig, True)

            ' The page layout is fixed at one page per page, and the option for rows 13 and 23
            ' is always on.
            evdariaConfigHelper.AddItem(Of CompressionPageLayoutTypes)(DocumentConfigurationFields.CompressionPageLayoutType, CompressionPageLayoutTypes.OnePagePerOnePage)

            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.IndexBookmarkOutputPath, j.BookmarkedFile)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.IndexPrintableOutputPath, j.PrintableIndexFile)
            evdariaConfigHelper.AddItem(Of String)(DocumentConfigurationFields.CompressionOutputPath, j.CondensedFile)

            ' The config file has the same fixed name on every run, and it is handed straight
            ' to RunTranscriptCI.
            evdariaConfigHelper.GenerateDocumentConfigurationFile(gProduct.PathTemp & "Config.xml")

            'Launch EVDARIA
            IntegrationHelper.RunTranscriptCI(gProduct.PathTemp & "Config.xml")
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "Indexing") : mStatus.ErrorMsg("There was a problem starting Indexing.")
        End Try

    End Sub

    ''' <summary>
    ''' Fills the ByRef outputs for IndexingCondensing, and returns False after putting a
    ''' message on the status bar when a step fails. Exceptions after the executable lookup are
    ''' not caught here and reach the handler in IndexingCondensing.
    ''' </summary>
    Private Function RunCLI(ByRef sEXE As String, ByRef job As Job, ByRef sWordProcessor As String, _
                            ByRef iLinesPerPage As Integer, ByRef iPrePages As Integer, ByRef iPostPages As Integer) As Boolean
        Try
            ' An exception during the lookup becomes an empty path, so a missing registration
            ' and a missing file both give the same not-found message.
            sEXE = IntegrationHelper.GetApplicationExecutableLocation()
        Catch
            sEXE = ""
        End Try
        If sEXE.Length = 0 OrElse Not IO.File.Exists(sEXE) Then
            mStatus.ErrorMsg("The GS Cubed EVDARIA application was not found.  This application is required for Condensing or Indexing.") : Return False
        End If

        Dim sFile As String = Nothing
        If Not Utils.GetSelectedValue(grdFiles, "File", sFile, 0) Then
            mStatus.ErrorMsg("Please select a job to condense / index.") : Return False
        End If

        job = New Job(sFile)
        ' Only presented jobs go on, because the present file is what the configuration points
        ' to.
        If Not job.Presented Then mStatus.ErrorMsg("This job is not yet presented.") : Return False

        Dim s As New Style(job.StyleFile)
        ' The comparison is exact and case-sensitive. Only "WordPerfect" gives "WP", and any
        ' other value, including an empty one, gives "WORD".
        If s.WordProcessor = "WordPerfect" Then sWordProcessor = "WP" Else sWordProcessor = "WORD"

        Dim ds As New DisplaySet(job.DisplaySetFile)
        Dim fh() As Double = Nothing
        ' txtWords is made visible behind the other controls while the measurements run, and
        ' it is hidden again before the method returns True.
        txtWords.SendToBack() : txtWords.Visible = True

        ' Measures lines per page from the display set's page height and width, line spacing,
        ' font and top and bottom margins. fh goes in empty.
        iLinesPerPage = LinesPerPage(txtWords, False, False, False, _
                ds.PageSizeHeightInches, ds.PageSizeWidthInches, ds.LineSpacing, _
                ds.FontName, ds.FontSize, ds.TopMarginInches, ds.BottomMarginInches, fh)

        ' determine how many pages the cover pages take
        txtWords.Text = ""
        ' The Text is cleared before each load, so each page count covers one file only. For
        ' example, a cover that fills two pages and a certificate that fills one give
        ' iPrePages 2 and iPostPages 1.
        Dim t As New Transcript(txtWords, Nothing)
        t.LoadFile(s.Cover) : iPrePages = txtWords.Pages

        txtWords.Text = ""
        t.LoadFile(s.Cert) : iPostPages = txtWords.Pages

        txtWords.Text = "" : txtWords.Visible = False

        Return True
    End Function

#End Region

End Class
