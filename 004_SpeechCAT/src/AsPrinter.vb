Imports System.Drawing.Printing

''' <summary>
''' Draws the page furniture of a transcript printed from a TextControl: line numbers with optional
''' audio timestamps, borders, page numbers, text blocks with case fields filled in, and images, all
''' placed by a PrintSet layout. The constructor stores the editor, style, layout and job, and loads
''' the job's utterance stream when one exists. Print, PrintPreview and PrintToPDF each hand a fresh
''' PrintDocument to the editor, and the editor raises that document's events. BeginPrint resets the
''' page counter and records the print action. Each PrintPage event picks a destination, calls
''' DrawPage to draw every layout section whose page range covers the current page, and then
''' advances the counter.
''' </summary>
Public Class AsPrinter
#Region " Private Enumerations "
    Private Enum BoxSide
        Top
        Left
        Bottom
        Right
    End Enum
#End Region
#Region " Private Variables "
    ''' <summary>
    ''' Zero-based index of the page being drawn. BeginPrint resets it and PrintPage advances it
    ''' after each page, so the drawing routines add 1 when they compare it with the one-based page
    ''' ranges in the layout.
    ''' </summary>
    Private miPageIndex As Integer
    ''' <summary>
    ''' Declared WithEvents, so each new PrintDocument assigned here is wired to mpd_BeginPrint and
    ''' mpd_PrintPage without any explicit AddHandler call.
    ''' </summary>
    Private WithEvents mpd As PrintDocument
    Private WithEvents mtxtPrint As TXTextControl.TextControl
    Private mJob As Job
    Private mStyle As Style
    Private mPrintSet As PrintSet
    ''' <summary>
    ''' Stays Nothing unless the job's stream file exists; while it is Nothing, DrawLineNumbers
    ''' draws no timestamps.
    ''' </summary>
    Private mStream As UtteranceStreamLib.UtteranceStream
    Private mPrintAction As PrintAction
    Private mRomans As Romans = New Romans()
    ''' <summary>
    ''' Only PrintToPDF sets the lines per page and the line Y positions. The positions are in twips
    ''' (1440 per inch), because L2P divides them by 1440.
    ''' </summary>
    Private miLinesPerPage As Integer
    Private mdLineYPositions() As Double
#End Region
    Public Sub New(ByVal txtPrint As TXTextControl.TextControl, ByVal style As Style, ByVal printSet As PrintSet, ByVal job As Job)
        Try
            mtxtPrint = txtPrint
            mStyle = style
            mPrintSet = printSet
            mJob = job
            'Create and load the stream, if necessary
            If Not mJob Is Nothing Then
                If System.IO.File.Exists(mJob.StreamFile) Then
                    mStream = New UtteranceStreamLib.UtteranceStream()
                    mStream.Load(mJob.StreamFile, Nothing)
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "New")
        End Try
    End Sub
    Public Sub PrintPreview()
        Try
            ' A new PrintDocument on each call rebinds the WithEvents handlers, so BeginPrint
            ' resets the page index for this preview.
            mpd = New PrintDocument
            mtxtPrint.PrintPreview(mpd)
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "PrintPreview")
        End Try
    End Sub
    Private Sub setBulzipSettings(ByVal sOutputFile As String)

        Try
            ' Builds the per-user settings file path under the local AppData folder and creates
            ' its folder first, so the profile writes below have somewhere to write.
            Dim sSettingsFile As String = "C:\Users\" & Environment.UserName & "\AppData\Local\PDF Writer\Bullzip PDF Printer\runonce.ini"
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(sSettingsFile))
            ' Both files are deleted first; File.Delete does not throw when a file is absent.
            ' Deleting the settings file drops keys left by an earlier job, since
            ' WritePrivateProfileString only sets the keys it is given.
            System.IO.File.Delete(sOutputFile)
            System.IO.File.Delete(sSettingsFile)
            ' Every key goes into the "PDF Printer" section: the output path, then switches that
            ' keep settings, the viewer, progress windows and the overwrite prompt from appearing
            ' during the silent save.
            Win32API.WritePrivateProfileString("PDF Printer", "Output", sOutputFile, sSettingsFile)
            Win32API.WritePrivateProfileString("PDF Printer", "ShowSettings", "never", sSettingsFile)
            Win32API.WritePrivateProfileString("PDF Printer", "ShowPDF", "no", sSettingsFile)
            Win32API.WritePrivateProfileString("PDF Printer", "ShowProgress", "no", sSettingsFile)
            Win32API.WritePrivateProfileString("PDF Printer", "ShowProgressFinished", "no", sSettingsFile)
            Win32API.WritePrivateProfileString("PDF Printer", "ConfirmOverwrite", "no", sSettingsFile)
            ' The status file is placed in the application's data root, next to the other data
            ' files, and written as Unicode.
            Win32API.WritePrivateProfileString("PDF Printer", "StatusFile", Main.DataPathRoot() & "PdfStatus.ini", sSettingsFile)
            Win32API.WritePrivateProfileString("PDF Printer", "StatusFileEncoding", "unicode", sSettingsFile)
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "setBulzipSettings")
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' prints to a pdf silently and doesnt open the file when finished
    ''' </summary>
    ''' <param name="sFile"></param>
    ''' <param name="iLinesPerPage"></param>
    ''' <param name="dLineYPositions"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PrintToPDF(ByVal sFile As String, ByVal iLinesPerPage As Integer, ByVal dLineYPositions() As Double) As Boolean

        Try
            If gfLogState Then gLogger.Write("Print To PDF starts")
            ' These two fields drive DrawLineNumbers. Print and PrintPreview do not set them, so
            ' those calls reuse whatever an earlier PrintToPDF left here. While the array is
            ' Nothing, GetUpperBound throws, the error is logged, and no line numbers are drawn.
            miLinesPerPage = iLinesPerPage
            mdLineYPositions = dLineYPositions
            mpd = New PrintDocument

            If gfLogState Then gLogger.Write("Created print document")
            mpd.DocumentName = "Present File"
            ' The printer is chosen by name. Because the name contains " PDF", mpd_PrintPage
            ' treats this job as the PDF destination.
            mpd.PrinterSettings.PrinterName = "Bullzip PDF Printer"
            ' If writing the settings fails, the error is logged inside setBulzipSettings and
            ' passed on, so nothing is printed.
            Me.setBulzipSettings(sFile)
            'make sure the margins are set(bad printer settings can change them)
            If Not mPrintSet Is Nothing Then
                ' PaperSize and Margins use hundredths of an inch. An 8.5 by 11 inch page becomes
                ' 850 by 1100, and a 1.25 inch left margin becomes 125.
                mpd.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("Custom", CInt(mPrintSet.PageSizeWidthInches * 100), CInt(mPrintSet.PageSizeHeightInches * 100))
                mpd.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(CInt(mPrintSet.LeftMarginInches * 100), CInt(mPrintSet.RightMarginInches * 100), CInt(mPrintSet.TopMarginInches * 100), CInt(mPrintSet.BottomMarginInches * 100))
            End If
            ' The editor gets the same hundredth-of-an-inch margin values as the PrintDocument, so
            ' the text layout matches the page set up above.
            If Not mPrintSet Is Nothing Then
                mtxtPrint.PageMargins.Top = CInt(mPrintSet.TopMarginInches * 100)
                mtxtPrint.PageMargins.Bottom = CInt(mPrintSet.BottomMarginInches * 100)
                mtxtPrint.PageMargins.Left = CInt(mPrintSet.LeftMarginInches * 100)
                mtxtPrint.PageMargins.Right = CInt(mPrintSet.RightMarginInches * 100)
            End If
            mtxtPrint.FormattingPrinter = "Display"

            ' Print returns after the editor has raised BeginPrint and every PrintPage event, so
            ' returning True means the print call finished without throwing.
            mtxtPrint.Print(mpd)
            If gfLogState Then gLogger.Write("Printing finished.")
            Return (True)
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "PrintToPDF")
            ' Any failure in setup or printing lands here: the error is logged, the user is told
            ' to install the PDF printer, and False is returned.
            MsgBox("To create a pdf, please make sure Bullzip PDF Printer is installed.  A single license install can be purchased from their site: http://www.bullzip.com/")
            Return (False)
        End Try
    End Function
    Public Sub Print()
        Try
            ' Sends the job to the default printer. The line number fields are not set here, as
            ' noted for PrintToPDF.
            mpd = New PrintDocument
            mtxtPrint.Print(mpd)
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "Print")
        End Try
    End Sub
#Region " Printing Events "
    Private Sub mpd_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles mpd.BeginPrint
        Try
            ' The action is stored so that mpd_PrintPage can tell a preview from real output. The
            ' page index restarts at 0 for every job, including a second run of the same
            ' PrintDocument.
            mPrintAction = e.PrintAction
            miPageIndex = 0
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "mpd_BeginPrint")
        End Try
    End Sub
    Private Sub mpd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mpd.PrintPage
        Try
            Dim pd As PrintSet.PrintDestination
            ' Preview is checked first, so a preview aimed at a PDF printer still counts as
            ' Preview. Otherwise the printer name is upper-cased and searched for " PDF"; for
            ' example "My PDF Writer" becomes "MY PDF WRITER" and matches.
            If mPrintAction = PrintAction.PrintToPreview Then
                pd = PrintSet.PrintDestination.Preview
            ElseIf InStr(e.PageSettings.PrinterSettings.PrinterName.ToUpper, " PDF") > 0 Then
                pd = PrintSet.PrintDestination.PDF
            Else
                pd = PrintSet.PrintDestination.Printer
            End If

            ' With no layout nothing extra is drawn, but the page index still advances.
            If Not mPrintSet Is Nothing Then
                DrawPage(e.Graphics, pd)
            End If

            'Bump to the next page
            miPageIndex += 1
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "mpd_PrintPage")
        End Try
    End Sub
#End Region
#Region " Draw "
    Private Sub DrawPage(ByVal g As Graphics, ByVal pd As PrintSet.PrintDestination)
        Try
            ' Document units are 1/300 inch. This is why InchesToDocument multiplies by 300 and
            ' L2P scales twips to 300 per inch.
            g.PageUnit = GraphicsUnit.Document
            ' The layout's default indexer gives the X offset for the line numbers on this
            ' destination, and OffsetLineNumberY gives the Y offset. Preview, PDF and printer can
            ' each be shifted differently. Each Draw routine catches its own errors, so one
            ' failing section does not stop the others.
            DrawLineNumbers(g, mPrintSet(pd), mPrintSet.OffsetLineNumberY(pd))
            DrawBorders(g, pd)
            DrawPageNumber(g)
            DrawTextBlocks(g, pd)
            DrawImages(g)
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "DrawPage")
        End Try
    End Sub
    ''' <summary>
    ''' For each line-numbering section that covers this page, draws a number, a timestamp or both
    ''' at every Y position in mdLineYPositions. dOffsetX is not used in the body; the X position
    ''' comes from each section's Left.
    ''' </summary>
    Private Sub DrawLineNumbers(ByVal g As Graphics, ByVal dOffsetX As Double, ByVal dOffsetY As Double)
        Try
            If mPrintSet.FormatSection(PrintSet.FormatType.LineNumbers) Is Nothing Then Exit Sub
            Dim fsLineNumbering() As FormatSectionLineNumbering = CType(mPrintSet.FormatSection(PrintSet.FormatType.LineNumbers), FormatSectionLineNumbering())
            For i As Integer = 0 To fsLineNumbering.GetUpperBound(0)
                ' The range check uses the one-based page number, so miPageIndex 0 is tested as
                ' page 1.
                If Not IsInRange(fsLineNumbering(i), miPageIndex + 1) Then Continue For

                'Get the line number and timestamp offset
                'Note - the library is zero-based, but the lines begin on 1
                Dim iLibraryLine As Integer = miPageIndex * miLinesPerPage + 1 + fsLineNumbering(i).TimeStampOffset
                Dim iNumber As Integer = 1
                Dim pt As PointF
                Dim sNumber As String
                Dim sTimeStamp As String
                Dim fSkipNumber As Boolean

                For iLine As Integer = 0 To mdLineYPositions.GetUpperBound(0)
                    ' X comes from the section's Left in inches. Y is the stored twip position
                    ' minus the destination offset, converted by L2P. For example, 1440 twips with
                    ' no offset lands at 300 document units.
                    pt = New PointF(InchesToDocument(fsLineNumbering(i).Left), L2P(mdLineYPositions(iLine) - dOffsetY))

                    'Figure out what the number and timestamp should be.  If we are double spacing 
                    'line numbers then every other line is skipped
                    sNumber = ""
                    If fsLineNumbering(i).LineNumberContent = PrintSet.LineNumberContent.LineNumbers OrElse fsLineNumbering(i).LineNumberContent = PrintSet.LineNumberContent.Both Then
                        sNumber = iNumber.ToString
                        ' A single digit gets a leading space, so " 9" lines up with "10" in the
                        ' same column.
                        If sNumber.Length = 1 Then sNumber = " " & sNumber
                    End If

                    If Not mStream Is Nothing Then
                        If fsLineNumbering(i).LineNumberContent = PrintSet.LineNumberContent.TimeStamps OrElse fsLineNumbering(i).LineNumberContent = PrintSet.LineNumberContent.Both Then
                            Try
                                Dim iLinePosition As Integer = -1
                                ' A line beyond the editor's last line keeps iLinePosition at -1,
                                ' so no timestamp is looked up for it. The separating space is
                                ' still added after the number.
                                If iLibraryLine + iLine <= mtxtPrint.Lines.Count Then
                                    iLinePosition = mtxtPrint.Lines(iLibraryLine + iLine).Start
                                End If
                                If sNumber.Length > 0 Then sNumber &= " "

                                sTimeStamp = ""
                                ' Only character positions that fall inside the stream's length
                                ' are converted to times.
                                If iLinePosition >= 0 AndAlso iLinePosition < mStream.Length Then
                                    If mStyle.TimeStampsAreTimeOfDay Then
                                        'Cut off everything from the last colon
                                        sTimeStamp = mStream.PositionToTimeOfDayString(iLinePosition)
                                        ' The time-of-day string is cut at its last colon. If it
                                        ' has no colon, LastIndexOf returns -1, Substring throws,
                                        ' and the inner Catch leaves this line with just the
                                        ' number and its trailing space.
                                        Dim iLastColon As Integer = sTimeStamp.LastIndexOf(":")
                                        sTimeStamp = sTimeStamp.Substring(0, iLastColon)
                                    Else
                                        sTimeStamp = MillisecondsToGarrozoClock(mStream.PositionToTime(iLinePosition))
                                        ' A zero clock time is shown only on the document's first
                                        ' line. Any later line that maps to "00:00:00" gets a
                                        ' blank timestamp.
                                        If iLibraryLine + iLine > 1 AndAlso sTimeStamp = "00:00:00" Then sTimeStamp = ""
                                    End If
                                End If
                                sNumber &= sTimeStamp
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' When double spacing is on, a drawn line sets fSkipNumber, so the next
                    ' position is skipped and does not use up a number. Positions 0, 2 and 4 then
                    ' get numbers 1, 2 and 3. Skipped positions still compute their text, but it
                    ' is not drawn.
                    If Not fSkipNumber Then
                        If Not sNumber Is Nothing Then
                            g.DrawString(sNumber, mtxtPrint.Font, mPrintSet.BrushLineNumbers, pt)
                        End If
                        iNumber += 1
                        fSkipNumber = fsLineNumbering(i).DoubleSpaceLineNumbers
                    Else
                        fSkipNumber = False
                    End If
                Next
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "DrawLineNumbers")
        End Try
    End Sub
    ''' <summary>
    ''' Converts a twip value (1440 per inch) into 300-per-inch document units and drops any
    ''' fraction. 100 twips gives 20.83, which becomes 20, and 720 twips gives 150.
    ''' </summary>
    Private Function L2P(ByVal dLineValue As Double) As Double
        Try
            'TextWriter prints at 300 dpi
            Return Math.Truncate(dLineValue / 1440 * 300)
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "L2P")
        End Try
    End Function
    Private Sub DrawBorders(ByVal g As Graphics, ByVal pd As PrintSet.PrintDestination)
        Try
            If mPrintSet.FormatSection(PrintSet.FormatType.Borders) Is Nothing Then Exit Sub
            Dim fsBorders() As FormatSectionBorders = CType(mPrintSet.FormatSection(PrintSet.FormatType.Borders), FormatSectionBorders())
            For i As Integer = 0 To fsBorders.GetUpperBound(0)
                ' Each border section covering the current page is drawn with its own styles for
                ' each side.
                If Not IsInRange(fsBorders(i), miPageIndex + 1) Then Continue For
                With fsBorders(i)
                    DrawBox(g, .Left, .Top, .Width, .Height, .StyleLeft, .StyleTop, .StyleRight, .StyleBottom)
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "DrawBorders")
        End Try
    End Sub
    ''' <summary>
    ''' Draws a rectangle given in inches, with a separate style for each side. Uniform boxes are
    ''' drawn with PenBoxes. Mixed boxes are drawn side by side through DrawDoubleLine, which uses a
    ''' black pen. Each double side is an outer line on the edge plus an inner line inset by
    ''' OffsetDoubleBox. The branches run in order, and the first match returns.
    ''' </summary>
    Private Sub DrawBox(ByVal g As Graphics, ByVal dLeft As Double, ByVal dTop As Double, ByVal dWidth As Double, ByVal dHeight As Double, ByVal bsLeft As FormatSection.BorderStyle, ByVal bsTop As FormatSection.BorderStyle, ByVal bsRight As FormatSection.BorderStyle, ByVal bsBottom As FormatSection.BorderStyle)
        Try
            Dim rect As Rectangle
            ' The inch values are multiplied by 300 and stored as whole document units in the
            ' Integer fields of Rectangle.
            rect.X = InchesToDocument(dLeft)
            rect.Y = InchesToDocument(dTop)
            rect.Width = InchesToDocument(dWidth)
            rect.Height = InchesToDocument(dHeight)

            'See if we have an easy drawing case
            If bsTop = FormatSection.BorderStyle.DoubleLine AndAlso bsRight = FormatSection.BorderStyle.DoubleLine AndAlso bsLeft = FormatSection.BorderStyle.DoubleLine AndAlso bsBottom = FormatSection.BorderStyle.DoubleLine Then
                'Outer box is easy
                g.DrawRectangle(mPrintSet.PenBoxes, rect)
                ' The inner rectangle is inset by the offset on all four sides. With offset 15, a
                ' box at 300,300 sized 600 by 300 gives an inner box at 315,315 sized 570 by 270.
                rect.X += mPrintSet.OffsetDoubleBox
                rect.Y += mPrintSet.OffsetDoubleBox
                rect.Height -= 2 * mPrintSet.OffsetDoubleBox
                rect.Width -= 2 * mPrintSet.OffsetDoubleBox
                g.DrawRectangle(mPrintSet.PenBoxes, rect)
                Return
            ElseIf bsTop = FormatSection.BorderStyle.SingleLine AndAlso bsRight = FormatSection.BorderStyle.SingleLine AndAlso bsLeft = FormatSection.BorderStyle.SingleLine AndAlso bsBottom = FormatSection.BorderStyle.SingleLine Then
                'Single box easy
                g.DrawRectangle(mPrintSet.PenBoxes, rect)
                Return
            ElseIf bsTop = FormatSection.BorderStyle.None AndAlso bsRight = FormatSection.BorderStyle.None AndAlso bsLeft = FormatSection.BorderStyle.None AndAlso bsBottom = FormatSection.BorderStyle.None Then
                Return
            ElseIf bsTop = FormatSection.BorderStyle.None AndAlso bsBottom = FormatSection.BorderStyle.None Then
                If bsLeft <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Left, True, True, (bsLeft = FormatSection.BorderStyle.SingleLine))
                End If
                If bsRight <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Right, True, True, (bsRight = FormatSection.BorderStyle.SingleLine))
                End If
                Return
            ElseIf bsRight = FormatSection.BorderStyle.None AndAlso bsLeft = FormatSection.BorderStyle.None Then
                If bsTop <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Top, True, True, (bsTop = FormatSection.BorderStyle.SingleLine))
                End If
                If bsBottom <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Bottom, True, True, (bsBottom = FormatSection.BorderStyle.SingleLine))
                End If
                Return
            ElseIf bsTop = FormatSection.BorderStyle.SingleLine AndAlso bsBottom = FormatSection.BorderStyle.SingleLine Then
                'Horizontal Singles
                DrawDoubleLine(g, rect, BoxSide.Top, True, True, True)
                ' Single top and bottom lines are drawn whole. Any double left or right side keeps
                ' its inner line at full length, so it runs between the single horizontals.
                DrawDoubleLine(g, rect, BoxSide.Bottom, True, True, True)
                If bsLeft <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Left, True, True, (bsLeft = FormatSection.BorderStyle.SingleLine))
                End If
                If bsRight <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Right, True, True, (bsRight = FormatSection.BorderStyle.SingleLine))
                End If
                Return
            ElseIf bsRight = FormatSection.BorderStyle.SingleLine AndAlso bsLeft = FormatSection.BorderStyle.SingleLine Then
                'Vertical Singles
                DrawDoubleLine(g, rect, BoxSide.Left, True, True, True)
                DrawDoubleLine(g, rect, BoxSide.Right, True, True, True)

                If bsTop <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Top, True, True, (bsTop = FormatSection.BorderStyle.SingleLine))
                End If
                If bsBottom <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Bottom, True, True, (bsBottom = FormatSection.BorderStyle.SingleLine))
                End If
                Return
            ElseIf bsTop = FormatSection.BorderStyle.DoubleLine AndAlso bsBottom = FormatSection.BorderStyle.DoubleLine Then
                'Double top and bottom lines
                Dim fLongAtStart As Boolean = bsLeft = FormatSection.BorderStyle.SingleLine Or bsLeft = FormatSection.BorderStyle.None
                Dim fLongAtEnd As Boolean = bsRight = FormatSection.BorderStyle.SingleLine Or bsRight = FormatSection.BorderStyle.None
                DrawDoubleLine(g, rect, BoxSide.Top, fLongAtStart, fLongAtEnd, False)
                DrawDoubleLine(g, rect, BoxSide.Bottom, fLongAtStart, fLongAtEnd, False)
                'connect going up to the outer line of the double lines across the top and bottom
                If bsLeft <> FormatSection.BorderStyle.None Then
                    ' The second and third arguments make a side's inner line long at each end
                    ' only when that side or the bottom is not double. Here the bottom is double,
                    ' so each double side's inner line stops short at the bottom.
                    DrawDoubleLine(g, rect, BoxSide.Left, (bsLeft <> FormatSection.BorderStyle.DoubleLine), (bsBottom <> FormatSection.BorderStyle.DoubleLine), (bsLeft = FormatSection.BorderStyle.SingleLine))
                End If
                If bsRight <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Right, (bsRight <> FormatSection.BorderStyle.DoubleLine), (bsBottom <> FormatSection.BorderStyle.DoubleLine), (bsRight = FormatSection.BorderStyle.SingleLine))
                End If
                Return
            ElseIf bsLeft = FormatSection.BorderStyle.DoubleLine AndAlso bsRight = FormatSection.BorderStyle.DoubleLine Then
                'Double sides
                Dim fLongAtStart As Boolean = bsTop = FormatSection.BorderStyle.SingleLine Or bsTop = FormatSection.BorderStyle.None
                Dim fLongAtEnd As Boolean = bsBottom = FormatSection.BorderStyle.SingleLine Or bsBottom = FormatSection.BorderStyle.None
                DrawDoubleLine(g, rect, BoxSide.Left, fLongAtStart, fLongAtEnd, False)
                DrawDoubleLine(g, rect, BoxSide.Right, fLongAtStart, fLongAtEnd, False)
                If bsTop <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Top, (bsTop <> FormatSection.BorderStyle.DoubleLine), (bsRight <> FormatSection.BorderStyle.DoubleLine), (bsTop = FormatSection.BorderStyle.SingleLine))
                End If
                If bsBottom <> FormatSection.BorderStyle.None Then
                    DrawDoubleLine(g, rect, BoxSide.Bottom, (bsBottom <> FormatSection.BorderStyle.DoubleLine), (bsRight <> FormatSection.BorderStyle.DoubleLine), (bsBottom = FormatSection.BorderStyle.SingleLine))
                End If
                Return
            ElseIf bsTop = FormatSection.BorderStyle.SingleLine OrElse bsTop = FormatSection.BorderStyle.None Then
                ' A top that is single or none with any bottom other than double leaves this
                ' ElseIf chain without returning, so the If blocks below are tested next.
                If bsBottom = FormatSection.BorderStyle.DoubleLine Then
                    'Left or right double
                    Dim fLongAtStart As Boolean = bsLeft = FormatSection.BorderStyle.SingleLine Or bsLeft = FormatSection.BorderStyle.None
                    Dim fLongAtEnd As Boolean = bsRight = FormatSection.BorderStyle.SingleLine Or bsRight = FormatSection.BorderStyle.None
                    If bsTop <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Top, fLongAtStart, fLongAtEnd, True)
                    End If
                    DrawDoubleLine(g, rect, BoxSide.Bottom, fLongAtStart, fLongAtEnd, False)
                    If bsLeft <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Left, (bsLeft <> FormatSection.BorderStyle.DoubleLine), (bsBottom <> FormatSection.BorderStyle.DoubleLine), (bsLeft = FormatSection.BorderStyle.SingleLine))
                    End If
                    If bsRight <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Right, (bsRight <> FormatSection.BorderStyle.DoubleLine), (bsBottom <> FormatSection.BorderStyle.DoubleLine), (bsRight = FormatSection.BorderStyle.SingleLine))
                    End If
                    Return
                End If
            End If

            ' Mirrors the double-bottom case for a double right side: the left is drawn single
            ' when it is present, and the top and bottom lines meet the right side's inner line.
            If bsLeft = FormatSection.BorderStyle.SingleLine OrElse bsLeft = FormatSection.BorderStyle.None Then
                If bsRight = FormatSection.BorderStyle.DoubleLine Then
                    Dim fLongAtStart As Boolean = bsTop = FormatSection.BorderStyle.SingleLine Or bsTop = FormatSection.BorderStyle.None
                    Dim fLongAtEnd As Boolean = bsBottom = FormatSection.BorderStyle.SingleLine Or bsBottom = FormatSection.BorderStyle.None
                    If bsLeft <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Left, fLongAtStart, fLongAtEnd, True)
                    End If
                    DrawDoubleLine(g, rect, BoxSide.Right, fLongAtStart, fLongAtEnd, False)
                    If bsTop <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Top, (bsTop <> FormatSection.BorderStyle.DoubleLine), (bsRight <> FormatSection.BorderStyle.DoubleLine), (bsTop = FormatSection.BorderStyle.SingleLine))
                    End If
                    If bsBottom <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Bottom, (bsBottom <> FormatSection.BorderStyle.DoubleLine), (bsRight <> FormatSection.BorderStyle.DoubleLine), (bsBottom = FormatSection.BorderStyle.SingleLine))
                    End If
                    Return
                End If
            End If

            ' A double top over a single or missing bottom: the top's inner line is shortened only
            ' where a double side meets it, and the bottom is drawn as a single line.
            If bsTop = FormatSection.BorderStyle.DoubleLine Then
                If bsBottom = FormatSection.BorderStyle.SingleLine OrElse bsBottom = FormatSection.BorderStyle.None Then
                    'Draw a double at top if necessary, single line at top and bottom, double at left or right as needed
                    Dim fLongAtStart As Boolean = bsLeft = FormatSection.BorderStyle.SingleLine Or bsLeft = FormatSection.BorderStyle.None
                    Dim fLongAtEnd As Boolean = bsRight = FormatSection.BorderStyle.SingleLine Or bsRight = FormatSection.BorderStyle.None
                    DrawDoubleLine(g, rect, BoxSide.Top, fLongAtStart, fLongAtEnd, False)
                    If bsBottom <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Bottom, fLongAtStart, fLongAtEnd, True)
                    End If
                    If bsLeft <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Left, (bsLeft <> FormatSection.BorderStyle.DoubleLine), (bsBottom <> FormatSection.BorderStyle.DoubleLine), (bsLeft = FormatSection.BorderStyle.SingleLine))
                    End If
                    If bsRight <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Right, (bsTop <> FormatSection.BorderStyle.DoubleLine), (bsBottom <> FormatSection.BorderStyle.DoubleLine), (bsRight = FormatSection.BorderStyle.SingleLine))
                    End If
                    Return
                End If
            End If

            ' A double left side. Its inner line is long at the top or bottom only where that edge
            ' is not double, and a right side, when present, is drawn single.
            If bsLeft = FormatSection.BorderStyle.DoubleLine Then
                If bsRight = FormatSection.BorderStyle.SingleLine OrElse bsRight = FormatSection.BorderStyle.None Then
                    Dim fLongAtStart As Boolean = bsTop = FormatSection.BorderStyle.SingleLine Or bsTop = FormatSection.BorderStyle.None
                    Dim fLongAtEnd As Boolean = bsBottom = FormatSection.BorderStyle.SingleLine Or bsBottom = FormatSection.BorderStyle.None
                    DrawDoubleLine(g, rect, BoxSide.Left, fLongAtStart, fLongAtEnd, False)
                    If bsRight <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Right, fLongAtStart, fLongAtEnd, True)
                    End If
                    If bsTop <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Top, (bsTop <> FormatSection.BorderStyle.DoubleLine), (bsRight <> FormatSection.BorderStyle.DoubleLine), (bsTop = FormatSection.BorderStyle.SingleLine))
                    End If
                    If bsBottom <> FormatSection.BorderStyle.None Then
                        DrawDoubleLine(g, rect, BoxSide.Bottom, (bsBottom <> FormatSection.BorderStyle.DoubleLine), (bsRight <> FormatSection.BorderStyle.DoubleLine), (bsBottom = FormatSection.BorderStyle.SingleLine))
                    End If
                    Return
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "DrawBox")
        End Try
    End Sub

    ''' <summary>
    ''' Draws each page-number section that covers the current page at its Left and Top, in the
    ''' section's font, using the layout's page-number brush.
    ''' </summary>
    Private Sub DrawPageNumber(ByVal g As Graphics)
        Try
            If mPrintSet.FormatSection(PrintSet.FormatType.PageNumbers) Is Nothing Then Exit Sub
            Dim fsPageNumbers() As FormatSectionPageNumbering = CType(mPrintSet.FormatSection(PrintSet.FormatType.PageNumbers), FormatSectionPageNumbering())
            For i As Integer = 0 To fsPageNumbers.GetUpperBound(0)
                If Not IsInRange(fsPageNumbers(i), miPageIndex + 1) Then Continue For

                Dim pt As PointF = New PointF(InchesToDocument(fsPageNumbers(i).Left), InchesToDocument(fsPageNumbers(i).Top))
                ' The printed number is StartNumber + miPageIndex. With StartNumber 5, page
                ' index 3 prints 8. For the Roman styles, the digit string is converted by
                ' NumberToRoman and then lower-cased or upper-cased.
                Dim sNumber As String = (fsPageNumbers(i).StartNumber + miPageIndex).ToString
                If fsPageNumbers(i).Numbers = FormatSectionPageNumbering.NumberType.BabyRomans Then
                    sNumber = mRomans.NumberToRoman(sNumber).ToLower
                ElseIf fsPageNumbers(i).Numbers = FormatSectionPageNumbering.NumberType.BigRomans Then
                    sNumber = mRomans.NumberToRoman(sNumber).ToUpper
                End If

                'Get the page number string
                Dim sText As String
                Dim fnt As Font
                ' An empty format prints the bare number. Otherwise {Page} and {Total} are
                ' replaced: "Page {Page} of {Total}" on the third of 12 pages, with StartNumber 1,
                ' gives "Page 3 of 12".
                If fsPageNumbers(i).PageNumberFormat.Length = 0 Then
                    sText = sNumber
                Else
                    Dim sTotalPages As String = ""
                    ' The total is computed only when the format uses {Total}. It counts the
                    ' editor's pages shifted by StartNumber - 1 and uses the same Roman style as
                    ' the page number.
                    If InStr(fsPageNumbers(i).PageNumberFormat, "{Total}") > 0 Then
                        sTotalPages = (mtxtPrint.Pages + fsPageNumbers(i).StartNumber - 1).ToString
                        If fsPageNumbers(i).Numbers = FormatSectionPageNumbering.NumberType.BabyRomans Then
                            sTotalPages = mRomans.NumberToRoman(sTotalPages).ToLower
                        ElseIf fsPageNumbers(i).Numbers = FormatSectionPageNumbering.NumberType.BigRomans Then
                            sTotalPages = mRomans.NumberToRoman(sTotalPages).ToUpper
                        End If
                    End If
                    ' When the format has no {Total}, replacing it with the empty string changes
                    ' nothing.
                    sText = fsPageNumbers(i).PageNumberFormat.Replace("{Page}", sNumber).Replace("{Total}", sTotalPages)
                End If
                fnt = New Font(fsPageNumbers(i).FontName, fsPageNumbers(i).FontSize, FontStyle.Regular, GraphicsUnit.Point)
                g.DrawString(sText, fnt, mPrintSet.BrushPageNumbers, pt)
                fnt.Dispose()
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "DrawPageNumber")
        End Try
    End Sub
    Private Sub DrawTextBlocks(ByVal g As Graphics, ByVal pd As PrintSet.PrintDestination)
        Try
            ' Text blocks need the job's file to fill in fields, so nothing is drawn without a
            ' job.
            If mJob Is Nothing Then Exit Sub
            If mPrintSet.FormatSection(PrintSet.FormatType.TextBlocks) Is Nothing Then Exit Sub

            'Get the replacement strings that need database access and populate them
            Dim rfs As New ReplacementFields(mJob.File, mJob.CaseFile)
            ' All four replacement sets are built and populated again on every page, before the
            ' range check, and then shared by every text block on that page.
            rfs.Populate()

            Dim rps As New ReplacementSpeakers(mJob.File)
            rps.Populate()

            Dim rix As New ReplacementIndexes(mJob.File)
            rix.Populate()

            Dim ris As New ReplacementInfos(mJob.File)
            ris.Populate()

            Dim fsTextBlocks() As FormatSectionTextBlocks = CType(mPrintSet.FormatSection(PrintSet.FormatType.TextBlocks), FormatSectionTextBlocks())
            For i As Integer = 0 To fsTextBlocks.GetUpperBound(0)
                If Not IsInRange(fsTextBlocks(i), miPageIndex + 1) Then Continue For

                With fsTextBlocks(i)
                    ' A font size of 0 falls back to 12 points.
                    Dim iPoints As Integer = .FontSize
                    If iPoints = 0 Then iPoints = 12
                    Dim fs As FontStyle = FontStyle.Regular
                    ' The FontStyle flags are separate bits, so adding them combines them the same
                    ' way Or would.
                    If .Bold Then fs += FontStyle.Bold
                    If .Italics Then fs += FontStyle.Italic
                    If .Underline Then fs += FontStyle.Underline

                    'Draw any box that is around the text box
                    DrawBox(g, .Left, .Top, .Width, .Height, .BorderLeft, .BorderTop, .BorderRight, .BorderBottom)

                    'Set up font, text box and text alignment
                    Dim fnt As New Font(.FontName, iPoints, fs, GraphicsUnit.Point)
                    Dim rect As Rectangle
                    rect.X = InchesToDocument(.Left)
                    rect.Y = InchesToDocument(.Top)
                    rect.Width = InchesToDocument(.Width)
                    rect.Height = InchesToDocument(.Height)
                    Dim sf As New StringFormat
                    ' An alignment value not listed keeps StringFormat's default of Near, meaning
                    ' left and top.
                    Select Case .AlignTextH
                        Case FormatSectionTextBlocks.TextAlignH.Center : sf.Alignment = StringAlignment.Center
                        Case FormatSectionTextBlocks.TextAlignH.Left : sf.Alignment = StringAlignment.Near
                        Case FormatSectionTextBlocks.TextAlignH.Right : sf.Alignment = StringAlignment.Far
                    End Select
                    Select Case .AlignTextV
                        Case FormatSectionTextBlocks.TextAlignV.Bottom : sf.LineAlignment = StringAlignment.Far
                        Case FormatSectionTextBlocks.TextAlignV.Center : sf.LineAlignment = StringAlignment.Center
                        Case FormatSectionTextBlocks.TextAlignV.Top : sf.LineAlignment = StringAlignment.Near
                    End Select

                    'Get the text and replace all of the picture words
                    Dim sText As String = .Text
                    ' Placeholders are replaced in a fixed order: speakers, indexes and infos
                    ' first, then case fields last. Only the field pass is given True.
                    rps.Replace(sText, False)
                    rix.Replace(sText, False)
                    ris.Replace(sText, False)
                    rfs.Replace(sText, True)

                    ' Text blocks always use a black brush, and DrawString wraps and clips the
                    ' text within the block's rectangle.
                    g.DrawString(sText, fnt, Brushes.Black, rect, sf)
                    fnt.Dispose()
                    sf.Dispose()
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "ASPrinter", "DrawTextBlocks")
        End Try
    End Sub
    Private Sub DrawImages(ByVal g As Graphics)
        Try
            If mPrintSet.FormatSection(PrintSet.FormatType.Images) Is Nothing Then Exit Sub
            Dim fsImages() As FormatSectionImages = CType(mPrintSet.FormatSection(PrintSet.FormatType.Images), FormatSectionImages())
            For i As Integer = 0 To fsImages.GetUpperBound(0)
                If Not IsInRange(fsImages(i), miPageIndex + 1) Then Continue For
                ' Images whose file is missing are skipped without logging.
                If Not IO.File.Exists(fsImages(i).ImagePath) Then Continue For
                ' Each image has its own Try, so one unreadable image is logged and the loop goes
                ' on to the next.
                Try
                    Dim bm As New Bitmap(fsImages(i).ImagePath)
                    Dim rect As Rectangle
                    rect.X = InchesToDocument(fsImages(i).Left)
                    rect.Y = InchesToDocument(fsImages(i).Top)
                    ' DrawImageUnscaled uses only the rectangle's location, so the zero width and
                    ' height have no effect and the image keeps its own size.
                    rect.Width = 0
                    rect.Height = 0
                    g.DrawImageUnscaled(bm, rect)
                    bm.Dispose()
                Catch ex As Exception
                    gLogger.WriteException(ex, "AsPrinter", "DrawImages2")
                End Try
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "DrawImages")
        End Try
    End Sub
#End Region
#Region " Functions "
    ''' <summary>
    ''' Decides whether a section applies to a one-based page. Pages before FirstPage never match,
    ''' and NumberTillEnd matches every later page. Otherwise LastPage is either an absolute page or
    ''' counted back from the end: with 20 pages and LastPage 2 counted from the end, pages up to 18
    ''' match.
    ''' </summary>
    Private Function IsInRange(ByVal fs As FormatSection, ByVal iPage As Integer) As Boolean
        Try
            If iPage < fs.FirstPage Then Return (False)
            If fs.NumberTillEnd Then Return (True)
            If Not fs.CountLastPageFromEnd Then Return (iPage <= fs.LastPage)
            Return (iPage <= mtxtPrint.Pages - fs.LastPage)
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "IsInRange")
        End Try
    End Function
    ''' <summary>
    ''' One inch is 300 document units, matching GraphicsUnit.Document, so 1.5 inches becomes 450.
    ''' </summary>
    Private Function InchesToDocument(ByVal dInches As Double) As Double
        Try
            Return (dInches * 300)
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "InchesToDocument")
            Return 0D
        End Try
    End Function
    Private Function MarginsToDocument(ByVal dMarginValue As Double) As Double
        Try
            ' An input of 100 hundredths of an inch (one inch) gives 300, the same per-inch scale
            ' that InchesToDocument uses.
            Return (dMarginValue * 3) 'Convert TWIPs to 1/100 of an inch and multiply by 3 to get text writer document units
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "MarginsToDocument")
            Return 0D
        End Try
    End Function
#End Region
#Region " Draw Lines For Draw Box "
    ''' <summary>
    ''' Draws one side of a box: an outer line on the rectangle's edge, then an inner line moved
    ''' inward by OffsetDoubleBox unless fOuterLineOnly is set. fLongAtStart and fLongAtEnd keep the
    ''' inner line full length at its top/left or bottom/right end; otherwise that end is pulled in
    ''' by the offset.
    ''' </summary>
    Private Sub DrawDoubleLine(ByVal g As Graphics, ByVal rect As Rectangle, ByVal side As BoxSide, ByVal fLongAtStart As Boolean, ByVal fLongAtEnd As Boolean, ByVal fOuterLineOnly As Boolean)
        Try
            Dim x1, y1, x2, y2 As Integer 'Outer line
            Dim x3, y3, x4, y4 As Integer 'Inner line
            Select Case side
                Case BoxSide.Top
                    ' For the top side, with Left 300, Top 300, Width 600 and offset 15, the outer
                    ' line runs from (300,300) to (900,300). The inner line runs from (300,315) to
                    ' (900,315), or from 315 to 885 when both ends are short.
                    x1 = rect.Left
                    y1 = rect.Top
                    x2 = x1 + rect.Width
                    y2 = y1
                    x3 = x1
                    y3 = y1 + mPrintSet.OffsetDoubleBox
                    x4 = x3 + rect.Width
                    y4 = y3
                    If Not fLongAtStart Then x3 += mPrintSet.OffsetDoubleBox
                    If Not fLongAtEnd Then x4 -= mPrintSet.OffsetDoubleBox
                Case BoxSide.Left
                    x1 = rect.Left
                    y1 = rect.Top
                    x2 = x1
                    y2 = y1 + rect.Height
                    x3 = rect.Left + mPrintSet.OffsetDoubleBox
                    y3 = y1
                    x4 = x3
                    y4 = y3 + rect.Height
                    If Not fLongAtStart Then y3 += mPrintSet.OffsetDoubleBox
                    If Not fLongAtEnd Then y4 -= mPrintSet.OffsetDoubleBox
                Case BoxSide.Right
                    ' The right side sits at Left + Width, and its inner line moves left by the
                    ' offset.
                    x1 = rect.Left + rect.Width
                    y1 = rect.Top
                    x2 = x1
                    y2 = y1 + rect.Height
                    x3 = x1 - mPrintSet.OffsetDoubleBox
                    y3 = y1
                    x4 = x3
                    y4 = y3 + rect.Height
                    If Not fLongAtStart Then y3 += mPrintSet.OffsetDoubleBox
                    If Not fLongAtEnd Then y4 -= mPrintSet.OffsetDoubleBox
                Case BoxSide.Bottom
                    x1 = rect.Left
                    ' The bottom side sits at Top + Height, and its inner line moves up by the
                    ' offset.
                    y1 = rect.Top + rect.Height
                    x2 = x1 + rect.Width
                    y2 = y1
                    x3 = x1
                    y3 = y1 - mPrintSet.OffsetDoubleBox
                    x4 = x3 + rect.Width
                    y4 = y3
                    If Not fLongAtStart Then x3 += mPrintSet.OffsetDoubleBox
                    If Not fLongAtEnd Then x4 -= mPrintSet.OffsetDoubleBox
            End Select
            ' Single lines are this outer line alone. Both lines use Pens.Black rather than the
            ' layout's box pen.
            g.DrawLine(Pens.Black, x1, y1, x2, y2)
            If Not fOuterLineOnly Then g.DrawLine(Pens.Black, x3, y3, x4, y4)
        Catch ex As Exception
            gLogger.WriteException(ex, "AsPrinter", "DrawDoubleLine")
        End Try
    End Sub
#End Region
End Class
