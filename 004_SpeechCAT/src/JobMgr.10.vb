Imports System.Runtime.InteropServices
Imports System.IO
Imports Infragistics.Win

Partial Public Class JobMgr
  Inherits FileMgr
  '============================================================================
  ''' <summary>
  ''' Signature for a callback that takes a single file path as its only argument.
  ''' </summary>
  Public Delegate Sub PresentDelegate(ByVal sFile As String)
  '============================================================================
  Private Sub Indexing()

    ' These locals start empty and are passed to RunCLI, which must fill them; oJob is
    ' dereferenced right after the call, so a True result with it still Nothing ends in the Catch
    ' block below.
    Dim oJob As Job = Nothing
    Dim sEXE As String = Nothing
    Dim sWordProcessor As String = Nothing
    Dim iLinesPerPage As Integer
    Dim iPrePages As Integer
    Dim iPostPages As Integer

    Try

      ' A False result from RunCLI ends the method quietly: no output names are created, no
      ' configuration is written and no status message is shown.
      If Not RunCLI(sEXE, oJob, sWordProcessor, iLinesPerPage,
        iPrePages, iPostPages) Then Return

      ' Output names are generated only when the job has none, so an existing path is kept and a
      ' repeated run for the same job targets the same files; a new name is built by
      ' Utils.UniqueNewFileName from PathData plus the prefix Bookmarked or PrintableIndex, with a
      ' pdf extension.
      If oJob.BookmarkedFile.Length = 0 Then
        oJob.BookmarkedFile = Utils.UniqueNewFileName(Main.gProduct.PathData & "Bookmarked", "pdf", Nothing, "", "", "")
      End If
      If oJob.PrintableIndexFile.Length = 0 Then
        oJob.PrintableIndexFile = Utils.UniqueNewFileName(Main.gProduct.PathData & "PrintableIndex", "pdf", Nothing, "", "", "")
      End If

      ' EVDARIAValues supplies the header and footer text and the numbering and border flags that are
      ' copied field by field into the configuration below.
      Dim oConfig As New EVDARIA.DocumentConfiguration.DocumentConfigurationHelper
      Dim evdariaValues As New EVDARIAValues

      ' The comparison is exact and case-sensitive: only "WORD" selects Microsoft Word, and any
      ' other value, including "Word" or Nothing, selects Unknown.
      If sWordProcessor = "WORD" Then
        oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.WordProcessor, EVDARIA.DocumentConfiguration.WordProcessorTypes.MicrosoftWord)
      Else
        oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.WordProcessor, EVDARIA.DocumentConfiguration.WordProcessorTypes.Unknown)
      End If
      ' Indexing is what separates this request from Condensing, which sends Compression with the
      ' same source, page range, header, footer and layout fields.
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.OperationType, EVDARIA.DocumentConfiguration.OperationTypes.Indexing)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.DocumentPath, oJob.PresentFile)
      ' iPrePages, iPostPages and iLinesPerPage are passed through unchanged from the values RunCLI
      ' returned in their places: the cover's pages, the certificate's pages and the lines per page.
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.NumberPreTextPages, iPrePages)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.NumberPostTextPages, iPostPages)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LinesPerPage, iLinesPerPage)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftHeaderLine1, evdariaValues.LeftHeaderLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftHeaderLine2, evdariaValues.LeftHeaderLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftHeaderLine3, evdariaValues.LeftHeaderLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftFooterLine1, evdariaValues.LeftFooterLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftFooterLine2, evdariaValues.LeftFooterLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftFooterLine3, evdariaValues.LeftFooterLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.HeaderLine1, evdariaValues.HeaderLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.HeaderLine2, evdariaValues.HeaderLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.HeaderLine3, evdariaValues.HeaderLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.FooterLine1, evdariaValues.FooterLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.FooterLine2, evdariaValues.FooterLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.FooterLine3, evdariaValues.FooterLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightHeaderLine1, evdariaValues.RightHeaderLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightHeaderLine2, evdariaValues.RightHeaderLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightHeaderLine3, evdariaValues.RightHeaderLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightFooterLine1, evdariaValues.RightFooterLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightFooterLine2, evdariaValues.RightFooterLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightFooterLine3, evdariaValues.RightFooterLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.AddLineNumbering, evdariaValues.AddLineNumbering)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.AddPageNumbering, evdariaValues.AddPageNumbering)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.AddBorders, evdariaValues.AddBorders)
      ' Every request is marked as a legal document with the BookIndex layout, whatever the job.
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.IsLegalDocument, True)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.CompressionPageLayoutType, EVDARIA.DocumentConfiguration.CompressionPageLayoutTypes.BookIndex)
      ' For indexing, the bookmarked and printable outputs go to the job's own paths, while the
      ' compressed output goes to compress.pdf in PathTemp, the same name on every run.
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.IndexBookmarkOutputPath, oJob.BookmarkedFile)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.IndexPrintableOutputPath, oJob.PrintableIndexFile)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.CompressionOutputPath, Main.gProduct.PathTemp & "compress.pdf")
      ' The configuration must be written before RunTranscriptCI is called because the tool is
      ' handed only the path of that file; Indexing and Condensing both use the same Config.xml in
      ' PathTemp, so each run replaces the previous configuration.
      oConfig.GenerateDocumentConfigurationFile(Main.gProduct.PathTemp & "Config.xml")
      EVDARIA.DocumentConfiguration.IntegrationHelper.RunTranscriptCI(Main.gProduct.PathTemp & "Config.xml")

    Catch ex As Exception
      ' Any exception from RunCLI, name generation, configuration or the tool launch is logged and
      ' reported on the status bar instead of reaching the caller.
      Main.gLogger.WriteException(ex, "JobMgr", "Indexing")
      mStatus.ErrorMsg("There was a problem starting Indexing.")
    End Try
  End Sub

  ''' <summary>
  ''' Shows the SearchJobs dialog and, only when it reports "S", replaces the grid contents with the
  ''' jobs it found; the window's own mJobs list is left as it was, so btnAllJobs can restore the
  ''' full list afterwards. Any other result leaves the grid unchanged.
  ''' </summary>
  Private Sub SearchJobs()

    Try
      ' The results are read from p inside the Using block, before the dialog is disposed.
      Using p As New SearchJobs
        p.ShowDialog()
        If p.res = "S" Then
          Dim grd As New List(Of DisplayedJob)
          For Each x As Job In p.mJobs
            Dim y As New DisplayedJob(x.File, False)
            grd.Add(y)
          Next
          ' The grid is bound to an array here, whereas the search and all-jobs buttons bind a
          ' List.
          grdFiles.DataSource = grd.ToArray
          grdFiles.DataBind()
        End If
      End Using
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "JobMgr", "SearchJobs")
    End Try

  End Sub

  ''' <summary>
  ''' Follows the same sequence as Indexing but only ensures a CondensedFile name and asks the tool
  ''' for Compression; the bookmarked and index outputs go to fixed temp files and the compressed
  ''' output goes to the job.
  ''' </summary>
  Private Sub Condensing()
    Dim oJob As Job = Nothing
    Dim sEXE As String = Nothing
    Dim sWordProcessor As String = Nothing
    Dim iLinesPerPage As Integer
    Dim iPrePages As Integer
    Dim iPostPages As Integer

    Try

      If Not RunCLI(sEXE, oJob, sWordProcessor, iLinesPerPage,
        iPrePages, iPostPages) Then Return

      ' As in Indexing, a name is generated only when the job has none: a job with an empty
      ' CondensedFile gets a unique Condensed pdf name under PathData.
      If oJob.CondensedFile.Length = 0 Then
        oJob.CondensedFile = Utils.UniqueNewFileName(Main.gProduct.PathData & "Condensed", "pdf", Nothing, "", "", "")
      End If

      Dim oConfig As New EVDARIA.DocumentConfiguration.DocumentConfigurationHelper
      Dim evdariaValues As New EVDARIAValues

      If sWordProcessor = "WORD" Then
        oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.WordProcessor, EVDARIA.DocumentConfiguration.WordProcessorTypes.MicrosoftWord)
      Else
        oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.WordProcessor, EVDARIA.DocumentConfiguration.WordProcessorTypes.Unknown)
      End If
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.OperationType, EVDARIA.DocumentConfiguration.OperationTypes.Compression)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.DocumentPath, oJob.PresentFile)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.NumberPreTextPages, iPrePages)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.NumberPostTextPages, iPostPages)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LinesPerPage, iLinesPerPage)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftHeaderLine1, evdariaValues.LeftHeaderLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftHeaderLine2, evdariaValues.LeftHeaderLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftHeaderLine3, evdariaValues.LeftHeaderLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftFooterLine1, evdariaValues.LeftFooterLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftFooterLine2, evdariaValues.LeftFooterLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.LeftFooterLine3, evdariaValues.LeftFooterLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.HeaderLine1, evdariaValues.HeaderLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.HeaderLine2, evdariaValues.HeaderLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.HeaderLine3, evdariaValues.HeaderLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.FooterLine1, evdariaValues.FooterLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.FooterLine2, evdariaValues.FooterLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.FooterLine3, evdariaValues.FooterLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightHeaderLine1, evdariaValues.RightHeaderLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightHeaderLine2, evdariaValues.RightHeaderLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightHeaderLine3, evdariaValues.RightHeaderLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightFooterLine1, evdariaValues.RightFooterLine1)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightFooterLine2, evdariaValues.RightFooterLine2)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.RightFooterLine3, evdariaValues.RightFooterLine3)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.AddLineNumbering, evdariaValues.AddLineNumbering)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.AddPageNumbering, evdariaValues.AddPageNumbering)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.AddBorders, evdariaValues.AddBorders)
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.IsLegalDocument, True)
      ' The layout stays BookIndex here too, so the two operations differ only in operation type
      ' and output routing.
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.CompressionPageLayoutType, EVDARIA.DocumentConfiguration.CompressionPageLayoutTypes.BookIndex)
      ' book.pdf and index.pdf in PathTemp are fixed names shared by every condensing run, while
      ' the compressed result is written to the job's CondensedFile.
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.IndexBookmarkOutputPath, Main.gProduct.PathTemp & "book.pdf")
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.IndexPrintableOutputPath, Main.gProduct.PathTemp & "index.pdf")
      oConfig.AddItem(EVDARIA.DocumentConfiguration.DocumentConfigurationFields.CompressionOutputPath, oJob.CondensedFile)
      oConfig.GenerateDocumentConfigurationFile(Main.gProduct.PathTemp & "Config.xml")
      EVDARIA.DocumentConfiguration.IntegrationHelper.RunTranscriptCI(Main.gProduct.PathTemp & "Config.xml")

    Catch ex As Exception
      Main.gLogger.WriteException(ex, "JobMgr", "Condensing")
      mStatus.ErrorMsg("There was a problem starting Condensing.")
    End Try
  End Sub

  ''' <summary>
  ''' Filters mJobs according to the selected tab and binds the matching jobs; an exception, such as
  ''' a DisplayDate that CDate cannot convert, is logged and leaves the grid showing its previous
  ''' rows.
  ''' </summary>
  Private Sub btnSearch_click() Handles btnSearch.Click

    Try
      Dim grdListJobs As New List(Of DisplayedJob)

      'Date
      If TabControl1.SelectedIndex = 0 Then
        ' Both bounds are inclusive and compared as full date-time values, so any time of day held
        ' by the pickers takes part; a job whose DisplayDate converts to exactly dtPickerEnd.Value
        ' is still included.
        grdListJobs = mJobs.Where(Function(i) CDate(i.DisplayDate) >= dtPickerStart.Value AndAlso CDate(i.DisplayDate) <= dtPickerEnd.Value).ToList
        'Title
      ElseIf TabControl1.SelectedIndex = 1 Then
        ' A case-insensitive substring test made by lowering both sides, so "smith" finds a title
        ' containing "Smith"; an empty search box matches every job because Contains of an empty
        ' string is True.
        grdListJobs = mJobs.Where(Function(i) i.Title.ToLower.Contains(txtJobTitleSearch.Text.ToLower)).ToList
        'All
      Else
        ' Any tab other than the first two shows the whole list.
        grdListJobs = mJobs.ToList
      End If

      grdFiles.DataSource = grdListJobs
      grdFiles.DataBind()
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "JobMgr", "btnSearch_click")
    End Try

  End Sub

  ''' <summary>
  ''' Rebinds the grid to the full mJobs list, undoing a date, title or dialog search.
  ''' </summary>
  Private Sub btnAllJobs_Click() Handles btnAllJobs.Click
    Try
      grdFiles.DataSource = mJobs.ToList()
      grdFiles.DataBind()
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "JobMgr", "btnAllJobs_Click")
    End Try

  End Sub

  ''' <summary>
  ''' The job manager is hidden while DefaultSources is shown modally, and the Finally block makes
  ''' it visible again even if the dialog throws.
  ''' </summary>
  Private Sub SpeakerAndUntransSources()
    Try
      Me.Visible = False
      Using p As New DefaultSources
        p.ShowDialog()
      End Using
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "JobMgr", "SpeakerAndUntransSources")
    Finally
      Me.Visible = True
    End Try
  End Sub

  ''' <summary>
  ''' Opens a PDF about USB power settings in the program registered for PDF files; the first path
  ''' is checked with File.Exists, but the second is opened without a check, so its absence surfaces
  ''' as an exception in the Catch below.
  ''' </summary>
  Private Sub UsbSleepSettings()
    Try
      Const fileName As String = "C:\src\SpeechCAT\SpeechCAT\ASReferences\WIN11 USB Power Mgt.pdf"

      If IO.File.Exists(fileName) Then
        Process.Start(Chr(34) + fileName + Chr(34))
      Else
        Process.Start(Chr(34) + "C:\ProgramData\AudioScribeBase\WIN11 USB Power Mgt.pdf" + Chr(34))
      End If
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "JobMgr", "UsbSleepSettings")
      ' This message is shown for any exception from the launch, including when no program is
      ' associated with PDF files.
      MsgBox("The PDF explaining the USB Sleep Settings was not found.", MsgBoxStyle.OkOnly)
    End Try
  End Sub

End Class
