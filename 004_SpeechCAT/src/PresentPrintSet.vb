Public Class PresentPrintSet
  Inherits SpeechCAT.Present
#Region "private members"

  Private mfrmParent As System.Windows.Forms.Form
  Private mtxtPrint As TXTextControl.TextControl
  Private mtxtLinesPerPage As TXTextControl.TextControl
#End Region

  Sub New(ByVal sFile As String)
    MyBase.New(sFile)
    mfrmParent = Me.frmParent
  End Sub
#Region "Public Members"


  Public Property frmParent() As System.Windows.Forms.Form
    Get
      Return mfrmParent
    End Get
    Set(ByVal Value As System.Windows.Forms.Form)
      mfrmParent = Value
    End Set
  End Property
  Public Property txtPrint() As TXTextControl.TextControl
    Get
      Return mtxtPrint
    End Get
    Set(ByVal Value As TXTextControl.TextControl)
      mtxtPrint = Value
    End Set
  End Property
  Public Property txtLinesPerPage() As TXTextControl.TextControl
    Get
      Return mtxtLinesPerPage
    End Get
    Set(ByVal Value As TXTextControl.TextControl)
      mtxtLinesPerPage = Value
    End Set
  End Property

#End Region

#Region "Protected"
  ''' <summary>
  ''' Since nothing is assigned, this override returns the default False and leaves both ByRef
  ''' counts unchanged.
  ''' </summary>
  Protected Overrides Function CountSectionBreaks(ByVal sFile As String, ByRef iSectionBreakCount As Integer, ByRef iSectionCount As Integer) As Boolean
    'do nothing
  End Function
  Protected Overrides Sub DoSectionBreaks(ByVal sFile As String)
    'do nothing
  End Sub
  Protected Overrides Sub InsertFile(ByVal sFileDest As String, ByVal sFileSrc As String)
    'do nothing
  End Sub

#End Region

#Region "Public"
  Public Overrides Function FirstOpen() As Boolean
    Try

      ' An empty path is checked first, so File.Exists is only reached for a non-empty name.
      If mJob.RichTextFile.Length = 0 OrElse Not System.IO.File.Exists(mJob.RichTextFile) Then
        MsgBox("This job has no text to present or the dictation file was not found.", MsgBoxStyle.Information, "No Dictation File Found")
        Return False
      End If

      ' The PDF is built from a copy in the temp folder, so the job's own rich text file is never
      ' loaded or recoloured.
      Dim sFileOrig As String = Utils.UniqueNewFileName(gProduct.PathTemp, "rtf", Nothing, "", "", "")
      System.IO.File.Copy(mJob.RichTextFile, sFileOrig)

      ' GeneratePDF sets mJob.PresentFile on success, and ReOpen below relies on that path.
      If Not GeneratePDF(sFileOrig) Then
        Return False
      End If

      ' With the NoPresentSet option on, the PDF is still built and opened, but the job is not
      ' marked as presented.
      If Not gOptions.NoPresentSet Then
        mJob.Presented = True
      End If

      Return Me.ReOpen()
    Catch ex As System.Exception
      gLogger.WriteException(ex, "PresentPrintSet", "FirstOpen")
      Return False
    End Try

  End Function
  Public Overrides Function ReOpen() As Boolean
    Try

      If System.IO.File.Exists(mJob.PresentFile) Then
        ' Process.Start opens the PDF with whatever program the shell associates with the file.
        System.Diagnostics.Process.Start(mJob.PresentFile)
        ' When the file is missing, the function falls through and returns the default False.
        Return True
      End If


    Catch ex As System.Exception
      gLogger.WriteException(ex, "PresentPrintSet", "ReOpen")
      Return False
    End Try

  End Function
#End Region
#Region "Private"

  Private Function GeneratePDF(ByVal sFile As String) As Boolean
    Try
      Dim sPDF As String = Utils.UniqueNewFileName(gProduct.PathPresent, "PDF", Nothing, "", "", "")

      UseOtherTextControlToGeneratePDF(sFile, sPDF, mJob, mStyle)

      ' Success is judged only by whether the PDF exists on disk, not by the print call's result;
      ' otherwise the function returns the default False.
      If System.IO.File.Exists(sPDF) Then
        mJob.PresentFile = sPDF
        Return True
      End If

    Catch ex As System.Exception
      gLogger.WriteException(ex, "PresentPrintSet", "GeneratePDF")
    End Try
  End Function
  Private Sub UseOtherTextControlToGeneratePDF(ByVal sRTF As String, ByVal sPDF As String, ByVal job As Job, ByVal style As Style)
    'note: need to duplicate the print dialog present sections into both major

    Dim msgProgress As New Message

    msgProgress.MessageText = "Preparing For Present, Please Wait"
    ' Show, BringToFront and Refresh make the message paint before the long work that follows,
    ' which runs on this same thread.
    msgProgress.Show()

    Try
      msgProgress.BringToFront()
      msgProgress.Refresh()
      Dim setPDF As New PrintSet(mStyle.PrintSetFile)
      Dim setDisplay As New DisplaySet(mJob.DisplaySetFile)
      Dim printer As New AsPrinter(Me.mtxtPrint, mStyle, setPDF, mJob)
      Dim trans As New Transcript(mtxtPrint, Nothing)
      Dim tFontSize As Integer = setDisplay.FontSize
      Dim tSpaceFactor As Integer = setDisplay.LineSpacing

      trans.ClearAll()
      ' The font is chosen before LoadFile, either the style's present font or the display set's
      ' font.
      If Me.mStyle.UsePresentFont Then
        trans.Font = Me.mStyle.GetPresentFont
      Else
        trans.Font = setDisplay.GetFont
      End If
      trans.LoadFile(sRTF) 'Load the original text

      'move the marigns to be the same as on the display screen in the txtPrint area
      'use font size and linespace factor from displayset and use actual margins that
      'came from the print set
      trans.TextColorChange(True, Color.Black, 0, trans.TextLength)
      ' The whole text is forced to black, and the False call sets white over the same range, so
      ' the job's screen colours do not carry into the PDF.
      trans.TextColorChange(False, Color.White, 0, trans.TextLength)

      ' Empty margins in the print set are filled from the display set first, so that
      ' SetMarginsFromPrintSet never applies blank margins.
      PrintSet.FixEmptyMargins(setPDF, setDisplay)
      PrintSet.SetMarginsFromPrintSet(trans, setPDF)

      ' The present font overrides the loaded text's font and line spacing. It also replaces the
      ' size and spacing factor that feed the line count below.
      If mStyle.UsePresentFont Then
        trans.SelectAll()
        trans.LineSpacing = mStyle.PresentLineSpacing
        trans.SetFont(mStyle.PresentFontName, CShort(mStyle.PresentFontSize), mStyle.PresentBold, mStyle.PresentItalics, mStyle.PresentUnderline)
        tFontSize = mStyle.PresentFontSize
        tSpaceFactor = mStyle.PresentLineSpacing
      End If
      Dim lines() As Double = Nothing
      ' Bold, italic, underline and the font name come from mtxtPrint, while size and spacing come
      ' from tFontSize and tSpaceFactor. The lines array starts as Nothing and is passed to
      ' PrintToPDF together with the count.
      Dim linesPerPage As Integer = Main.LinesPerPage(Me.mtxtLinesPerPage, Me.mtxtPrint.Font.Bold, Me.mtxtPrint.Font.Italic, Me.mtxtPrint.Font.Underline, trans.PageHeightInches, trans.PageWidthInches, tSpaceFactor, mtxtPrint.Font.Name, tFontSize, trans.TopMarginInches, trans.BottomMarginInches, lines)

      mtxtPrint.ViewMode = TXTextControl.ViewMode.Document
      'OK we are ready, so lets invoke the print to PDF
      If printer.PrintToPDF(sPDF, linesPerPage, lines) Then
        Using watcher As New System.IO.FileSystemWatcher(System.IO.Path.GetDirectoryName(sPDF))

        ' Filtering on the file name means only writes to this one PDF end the wait.
        watcher.Filter = System.IO.Path.GetFileName(sPDF)

        watcher.EnableRaisingEvents = True

        ' Gracefully waits until the created event is thrown
        watcher.WaitForChanged(IO.WatcherChangeTypes.Changed, 15000)
        End Using
      Else
        MsgBox("An error has occured during the print process")
      End If
      msgProgress.Close()
    Catch ex As System.Exception
      gLogger.WriteException(ex, "PresentPrintSet", "UseOtherTextControlToGeneratePDF")
      MsgBox("An error has occured during the print process")
      ' The progress message is closed on both the success path and the error path.
      msgProgress.Close()
    End Try
  End Sub

#End Region
End Class
