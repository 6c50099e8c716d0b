#Region " Imports "

Imports System.Drawing.Printing
Imports System.IO
Imports System.Management
Imports System.Runtime.InteropServices 'Required for accessing Windows Dlls
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop.Word

#End Region

Partial Public Class AsciiGeneratorWord
    Inherits AsciiGenerator

#Region " Class Variables "
    ''' <summary>
    ''' Total page count Word reports for the open document. SetLineStarts uses it for the status
    ''' text and to tell when the line walk has reached the last page.
    ''' </summary>
    Private miPageCount As Integer

    Private Enum Align
        Left
        Right
        Center
    End Enum
    ''' <summary>
    ''' Parallel arrays, one slot per recorded line, all indexed by the same entry number.
    ''' SetLineStarts grows and fills them and WriteLines reads them back in order.
    ''' </summary>
    Private mAlign() As Align
    ''' <summary>
    ''' Character offsets of each line's start and end in the Word document. WriteLines passes them
    ''' to SetRange to reselect the line's text.
    ''' </summary>
    Private miLineStart() As Integer
    Private miLineEnd() As Integer
    ''' <summary>
    ''' Page number Word reported for the end of each line's selection. WriteLines starts a new
    ''' output page when it changes.
    ''' </summary>
    Private miPage() As Integer
    ''' <summary>
    ''' Line number within its page, as Word reports it for the first character. Consecutive entries
    ''' with the same value are written once.
    ''' </summary>
    Private miLine() As Integer
    ''' <summary>
    ''' Number of entries recorded, so valid indexes run from 0 to miLineCount - 1.
    ''' </summary>
    Private miLineCount As Integer
    Private miLinesPerPage As Integer
    ''' <summary>
    ''' Timestamp text per line, filled by BuildLineTimes for indexes 1 to miLineCount - 1. Index 0
    ''' is left unset.
    ''' </summary>
    Private msLineTimes() As String
    ''' <summary>
    ''' Zero-based offset added to the 5-digit page numbers, so the first page printed shows the
    ''' requested start page.
    ''' </summary>
    Private miStartPage As Integer = 0

    Private mfLineNumbers As Boolean
    ''' <summary>
    ''' Length of the longest line text seen while reading. Right-aligned and centred lines are
    ''' padded to this width.
    ''' </summary>
    Private miLongestLineLength As Integer

    Private mtxtWords As TXTextControl.TextControl

#End Region

#Region " Class Constants "
    ''' <summary>
    ''' These values match Word's own enumeration values. They are needed because the document is
    ''' late bound through Object, so the interop enum names are not used. Equal numbers belong to
    ''' different Word enumerations: goto targets, goto directions, units, movement types and
    ''' Information kinds.
    ''' </summary>
    Const wdMove As Integer = 0
    Const wdGoToSection As Integer = 0
    Const wdGoToAbsolute As Integer = 1
    Const wdExtend As Integer = 1
    Const wdGoToPage As Integer = 1
    Const wdGoToNext As Integer = 2
    Const wdGoToLine As Integer = 3
    Const wdActiveEndPageNumber As Integer = 3
    Const wdLine As Integer = 5
    Const wdFirstCharacterLineNumber As Integer = 10
    Const wdNumberOfPagesInDocument As Integer = 4
#End Region

    Public Sub New(ByVal txtWords As TXTextControl.TextControl)
        'constructor only stores the TX Text Control
        Try

            mtxtWords = txtWords

        Catch excp As Exception
            gLogger.WriteException(excp, "AsciiGeneratorWord", "New")
        End Try

    End Sub


#Region " Properties "
#End Region

#Region " Methods "

    ''' <summary>Generates ASCII files from MS Word documents.</summary>
    ''' <remarks></remarks>
    Public Overrides Function Generate(ByVal fLineNumbers As Boolean, ByVal sFileSrc As String, ByVal sFileDest As String, ByVal iStartPage As Integer, _
                                       ByVal iLinesPerPage As Integer, ByVal fWithPageBreaks As Boolean, ByVal fFriendlyPageNumbering As Boolean, _
                                       ByVal fLimitToLinesPerPage As Boolean, ByVal iBeginSingleSpaceCount As Integer, ByVal iEndSingleSpaceCount As Integer, _
                                       ByVal fFakeLineNumbering As Boolean, ByVal fLeadWithBlankLine As Boolean, _
                                       ByVal fPageNumberWithPageBreak As Boolean, ByVal fNoLineOrPageNumbers As Boolean, ByVal fTimeStamps As Boolean, _
                                       ByVal fRightOrLeft As Boolean, ByVal exportSRT As Boolean, ByVal timestampFormat As Integer, ByVal exportSCC As Boolean, _
                                       ByVal PageNumAlignRight As Boolean, ByVal IsAmericanSRT As Boolean, _
                                       ByVal TimestampIncludesMilliseconds As Boolean) As Boolean
        Dim oWordApp As Object = Nothing
        Dim oSrcDoc As Object = Nothing
        Try

            Dim iAllPages As Integer

            mfLineNumbers = fLineNumbers
            ' Example: iStartPage 10 gives 9 here, and the first 5-digit page number written
            ' becomes 00010.
            miStartPage = iStartPage - 1
            miLinesPerPage = iLinesPerPage

            ' Late binding creates a Word document object, then its Application opens the source
            ' file. The Selection used below belongs to that Word instance.
            oWordApp = CreateObject("Word.Document")
            Dim iOpenDocuments As Integer = oWordApp.Application.Documents.Count
            oSrcDoc = oWordApp.Application.Documents.Open(sFileSrc)
            ' A source that was open in Word already, such as the present file being edited, stays open.
            If oWordApp.Application.Documents.Count = iOpenDocuments Then oSrcDoc = Nothing
            oWordApp.Application.Visible = False

            ' The calls must run in this order. SetLineStarts fills the line arrays and
            ' miLineCount. BuildLineTimes exits early when miLineCount is 0, and WriteLines walks
            ' the arrays. iAllPages comes back as the last page reached and becomes WriteLines'
            ' final page.
            SetLineStarts(oWordApp.Application.Selection, iAllPages)

            BuildLineTimes(timestampFormat, TimestampIncludesMilliseconds)

            ' Several of Generate's options, such as the SRT and SCC flags, are not passed on.
            ' WriteLines receives only the layout switches listed here.
            WriteLines(oWordApp.Application.Selection, sFileDest, fWithPageBreaks, fFriendlyPageNumbering, fLimitToLinesPerPage, _
             iBeginSingleSpaceCount, iEndSingleSpaceCount, iAllPages, fFakeLineNumbering, fLeadWithBlankLine, fPageNumberWithPageBreak, _
             fNoLineOrPageNumbers, fRightOrLeft, fTimeStamps)


            ' Reached only if nothing above throws. On an exception the handler logs it and
            ' False is returned.
            Return True

        Catch exc As Exception
            gLogger.WriteException(exc, "AsciiGeneratorWord", "Generate")
        Finally
            Try
                If oWordApp IsNot Nothing Then
                    Dim oApp As Object = oWordApp.Application
                    If oSrcDoc IsNot Nothing Then oSrcDoc.Close()
                    oWordApp.Close()
                    If oApp.Documents.Count = 0 Then oApp.Quit()
                End If
            Catch excClose As Exception
                gLogger.WriteException(excClose, "AsciiGeneratorWord", "Generate")
            End Try
        End Try

    End Function

    Private Sub SetLineStarts(ByVal Selection As Object, ByRef iLastPage As Integer)

        Try

            Dim sLine As String

            ' Reset the accumulators so a second Generate on the same instance starts from empty
            ' arrays and a zero width.
            iLastPage = 0
            miLongestLineLength = 0
            miLineCount = 0
            miPageCount = Selection.Information(wdNumberOfPagesInDocument)

            Selection.GoTo(wdGoToLine, wdGoToAbsolute, 1)

            Do
                Selection.StartOf(wdLine, wdMove)
                Selection.EndOf(wdLine, wdExtend)

                ' Resize arrays
                ReDim Preserve miLineStart(miLineCount)
                ReDim Preserve miLineEnd(miLineCount)
                ReDim Preserve miPage(miLineCount)
                ReDim Preserve miLine(miLineCount)
                ReDim Preserve mAlign(miLineCount)

                ' Each ReDim Preserve above grows every array by exactly one slot, keeping them
                ' the same length as miLineCount + 1. The new slot is filled here.
                miLineStart(miLineCount) = Selection.Start
                miLineEnd(miLineCount) = Selection.End
                miPage(miLineCount) = Selection.Information(wdActiveEndPageNumber)
                ' wdFirstCharacterLineNumber gives the line's number on its page, so it restarts
                ' with each page, for example 1 to 25.
                miLine(miLineCount) = Selection.Information(wdFirstCharacterLineNumber)

                'Get the length of the longest line
                sLine = Selection.Text
                ' The width includes any paragraph or line-break characters Word returns in
                ' Selection.Text. These are removed later by FilterCharacters but still count
                ' here.
                If sLine.Length > miLongestLineLength Then
                    miLongestLineLength = sLine.Length
                End If

                ' Word paragraph alignment 1 is centred and 2 is right. Every other value becomes
                ' Left, including justified and the undefined value Word returns when a line spans
                ' paragraphs with mixed alignment.
                If Selection.Range.Paragraphs.Alignment = 1 Then
                    mAlign(miLineCount) = Align.Center
                ElseIf Selection.Range.Paragraphs.Alignment = 2 Then
                    mAlign(miLineCount) = Align.Right
                Else
                    mAlign(miLineCount) = Align.Left
                End If

                RaiseStatus("For some files, this counter may pause for up to a few mintues on certain lines.  Reading Page: " & _
                            miPage(miLineCount).ToString & " of " & miPageCount.ToString & _
                            ", Line: " & miLine(miLineCount).ToString & ".")
                ' Incremented before the move, so the checks below refer to the line just recorded
                ' as miLineCount - 1.
                miLineCount += 1

                Selection.Information(wdFirstCharacterLineNumber) 'Selection.Information is very slow the first call, so call it once and ignore the results
                ' Updated every pass, so after the loop it holds the page of the last line
                ' recorded and returns to Generate through ByRef.
                iLastPage = Selection.Information(wdActiveEndPageNumber)
                ' Move to the next line and reselect it whole. The checks below compare its line
                ' and page with the entry just stored to detect that the move did not advance.
                Selection.GoTo(wdGoToLine, wdGoToNext)

                Selection.StartOf(wdLine, wdMove)
                Selection.EndOf(wdLine, wdExtend)

                'Sometimes moving to the next line doesn't work and the selection stays on the same line
                If miLine(miLineCount - 1) = Selection.Information(wdFirstCharacterLineNumber) AndAlso _
                    miPage(miLineCount - 1) = Selection.Information(wdActiveEndPageNumber) Then
                    ' If the selection did not move and is already on the last page, the end of
                    ' the document has been reached and reading stops.
                    If miPageCount = Selection.Information(wdActiveEndPageNumber) Then
                        Exit Do
                    Else
                        ' Not on the last page yet, so retry the line move once before trying
                        ' harder.
                        Selection.GoTo(wdGoToLine, wdGoToNext)

                        Selection.StartOf(wdLine, wdMove)
                        Selection.EndOf(wdLine, wdExtend)
                    End If
                End If

                ' Still on the same line and page after the retry.
                If miLine(miLineCount - 1) = Selection.Information(wdFirstCharacterLineNumber) AndAlso _
                   miPage(miLineCount - 1) = Selection.Information(wdActiveEndPageNumber) Then

                    ' With the next direction this jumps to the start of the following page.
                    Selection.GoTo(wdGoToPage, wdGoToNext)
                    Selection.StartOf(wdLine, wdMove)
                    Selection.EndOf(wdLine, wdExtend)

                    ' If even the page jump leaves the selection where it was, the walk stops here
                    ' rather than looping forever on one line.
                    If miLine(miLineCount - 1) = Selection.Information(wdFirstCharacterLineNumber) AndAlso _
                        miPage(miLineCount - 1) = Selection.Information(wdActiveEndPageNumber) Then
                        Exit Do
                    End If
                End If

                If gfLogState Then
                    gLogger.Write("Line: " & miLine(miLineCount - 1).ToString & " Line Count: " & miLineCount.ToString & _
                    "Reported Line: " & Convert.ToString(Selection.Information(wdFirstCharacterLineNumber)) & _
                    " Reported Page: " & Convert.ToString(Selection.Information(wdActiveEndPageNumber)))
                End If
            Loop

            RaiseStatus("Finished reading document lines.")

        Catch exc As Exception
            gLogger.WriteException(exc, "AsciiGeneratorWord", "SetLineStarts")
            Throw
        End Try

    End Sub

    Private Sub WriteLines(ByVal Selection As Object, _
                           ByVal sFileDest As String, _
                           ByVal fWithPageBreaks As Boolean, _
                           ByVal fFriendlyPageNumbering As Boolean, _
                           ByVal fLimitToLinesPerPage As Boolean, _
                           ByVal iBeginSingleSpaceCount As Integer, _
                           ByVal iEndSingleSpaceCount As Integer, _
                           ByVal iFinalPage As Integer, _
                           ByVal fFakeLineNumbering As Boolean, _
                           ByVal fLeadWithBlankLine As Boolean, _
                           ByVal fPageNumberWithPageBreak As Boolean, _
                           ByVal fNoLineOrPageNumbers As Boolean, _
                           ByVal fTimestampsOnRightSide As Boolean, _
                           ByVal fUseTimestamps As Boolean)

        ' The writer is created outside the Try, so a failure to open the destination goes up to
        ' Generate's handler. Once it is open, a failure in the loop closes and deletes the partial
        ' file before the error goes up to Generate.
        Dim swFileDest As New IO.StreamWriter(sFileDest)
        Dim sLine As String 'Line text
        Dim sFlushLeft As String 'Flushleft line text
        Dim fDoLineNumber As Boolean 'Should the line number be written
        Dim fCalcLineNumber As Boolean 'Should the line increment the line number
        Dim fDoLine As Boolean ' Should the Line be numbered
        Dim sPageNumber As String
        Dim frmfeed As String 'form feed
        Dim fSingleSpaceOn As Boolean
        Dim fSpace As Boolean

        Main.gLogger.Write("Generate ASCII, Longest Line: " + miLongestLineLength.ToString)

        Try

            Dim i As Integer 'current line Number
            Dim j As Integer 'current page
            ' Next line number to print on the current page. It is set to 1 when a page starts and
            ' grows by one after each numbered line.
            Dim lnLinesOnPage As Integer = 0 'number of lines on the page
            ' Count of output pages begun so far. It drives the form feed and page-number logic
            ' and is never reset.
            Dim lnPagesPrinted As Integer = 0 'lastPageWritten, not reset after page break

            'generate ascii here
            frmfeed = vbFormFeed
            ' These flags carry the previous line's state into the next page change. They start
            ' True so a first page change pads as if a numbered line had been written.
            fDoLineNumber = True
            fCalcLineNumber = True
            fDoLine = True
            sLine = ""

            With Selection

                For iLineCount As Integer = 0 To miLineCount - 1 'miLineCount

                    RaiseStatus("Writing line " & (iLineCount + 1).ToString & " of " & miLineCount.ToString & ".")

                    ' i is the last line number written and starts at 0. Only the line number is
                    ' compared, so an entry whose number repeats the one just written is skipped
                    ' even if it lies on another page.
                    If i = miLine(iLineCount) Then
                        'Line already written
                    Else
                        'Write line
                        If (j <> miPage(iLineCount) OrElse (fLimitToLinesPerPage AndAlso lnLinesOnPage > miLinesPerPage)) Then
                            ' page changing proccess

                            fDoLine = True

                            ' j is 0 only before the first page, so the padding of a finished page
                            ' is skipped for the very first line.
                            If (j <> 0) Then

                                'page is finished, write a bunch of blank lines until the array is out of lines, AND we are in final transition mode 
                                If (lnLinesOnPage < miLinesPerPage AndAlso fSpace AndAlso fSingleSpaceOn) Then swFileDest.WriteLine()
                                ' Step back because the While loop increments before printing.
                                ' Example with 25 lines per page after 20 written lines:
                                ' lnLinesOnPage is 21, becomes 20, and the loop prints 21 through
                                ' 25. The step is skipped when the last line was an unnumbered
                                ' fake line.
                                If (lnLinesOnPage < miLinesPerPage AndAlso fCalcLineNumber) Then lnLinesOnPage -= 1

                                'now we have a new page, but we haven't written any blank lines
                                'possibly write a leading space and write line numbers
                                While (lnLinesOnPage < miLinesPerPage)
                                    ' Pads the rest of the page with numbered blank lines, so each
                                    ' page has miLinesPerPage numbers. This applies only when line
                                    ' numbers are on and the last line did not turn them off.
                                    lnLinesOnPage += 1
                                    If mfLineNumbers AndAlso fDoLineNumber Then
                                        'only write lines with unique ascii values
                                        If fFriendlyPageNumbering Then
                                            If (fNoLineOrPageNumbers) Then
                                                swFileDest.WriteLine(vbCrLf)
                                            Else
                                                Dim sPad = ""
                                                ' Friendly numbers are right-justified in two
                                                ' columns, so 7 becomes " 7". The extra vbCrLf plus
                                                ' WriteLine's own newline produces a blank line
                                                ' after each number, giving double spacing.
                                                If lnLinesOnPage.ToString.Length = 1 Then sPad = " "
                                                swFileDest.WriteLine(sPad & lnLinesOnPage.ToString & vbCrLf) 'Write line number
                                            End If
                                        Else
                                            ' Non-friendly padding uses a two-digit zero-filled
                                            ' number and three spaces, for example "07   ", with
                                            ' no blank line after.
                                            swFileDest.WriteLine(Format(lnLinesOnPage, "00") & "   ") '(flushleft)
                                        End If
                                    End If
                                End While
                            End If

                            ' Page separators and page numbers are written only when line
                            ' numbering is on. Otherwise pages run on with no marker.
                            If mfLineNumbers Then

                                If fWithPageBreaks AndAlso lnPagesPrinted > 0 Then
                                    ' Add the page numbers on the right side of Friendly page number files:
                                    '    (but first complete the unfinished line above this)
                                    If fPageNumberWithPageBreak AndAlso (fNoLineOrPageNumbers = False) Then
                                        ' A 60-space field plus the page number, cut to its last
                                        ' 56 characters, right-aligns the number at column 56
                                        ' after the form feed. Example: page 12 gives 54 spaces
                                        ' then "12".
                                        sPageNumber = "                                                            "
                                        sPageNumber = sPageNumber & (lnPagesPrinted + 1).ToString
                                        ' The form feed comes first, so the page number shares the
                                        ' first line of the new page.
                                        swFileDest.WriteLine(frmfeed & Right(sPageNumber, 56))
                                        If fLeadWithBlankLine Then swFileDest.WriteLine()
                                    Else
                                        swFileDest.WriteLine(frmfeed)
                                    End If
                                End If

                                ' The first page has no form feed, so its "1" is right-aligned in
                                ' 57 columns instead.
                                If lnPagesPrinted = 0 AndAlso fPageNumberWithPageBreak AndAlso (fNoLineOrPageNumbers = False) Then
                                    sPageNumber = "                                                            1"
                                    swFileDest.WriteLine(Right(sPageNumber, 57))
                                    If fLeadWithBlankLine Then swFileDest.WriteLine()
                                End If

                                ' Incremented before the numbers below are written, so the first
                                ' page is written as 1.
                                lnPagesPrinted = lnPagesPrinted + 1
                                If fNoLineOrPageNumbers = False Then
                                    If fFriendlyPageNumbering Then
                                        If fPageNumberWithPageBreak = False Then swFileDest.WriteLine(lnPagesPrinted.ToString) 'Write page number
                                    Else
                                        ' Example: with miStartPage 9 the first page prints
                                        ' "00010" and the next "00011".
                                        swFileDest.WriteLine(Format((lnPagesPrinted + miStartPage), "00000")) 'Write 00000 page number
                                    End If
                                End If

                            End If

                            ' Line numbering restarts at 1 and j now records the page being
                            ' written, so later lines on this page skip the page-change block.
                            lnLinesOnPage = 1
                            j = miPage(iLineCount)
                        End If

                        ' Remember this line number so a following entry with the same number is
                        ' not written again.
                        i = miLine(iLineCount)


                        If gfLogState Then gLogger.Write("Setting Range: " & miLineStart(iLineCount).ToString & ", " & miLineEnd(iLineCount).ToString)

                        'sets the range to the start and end of the current line
                        .SetRange(miLineStart(iLineCount), miLineEnd(iLineCount))

                        ' Reselect the stored offsets so .Text is exactly this line. Tabs and
                        ' disallowed characters are then handled by FilterCharacters.
                        sLine = FilterCharacters(.Text)

                        ' Right-aligned lines are padded on the left to the longest line's width.
                        ' A line already that long or longer is left as it is.
                        If (mAlign(iLineCount) = Align.Right) Then
                            sLine = sLine.PadLeft(miLongestLineLength)
                        ElseIf (mAlign(iLineCount) = Align.Center) Then
                            ' "/" divides as a floating number and the Integer assignment rounds
                            ' to even. Example: width 60 and length 45 give 7.5, which becomes 8
                            ' spaces each side. Width 60 and length 59 give 0.5, which becomes 0,
                            ' so no padding is added.
                            Dim x As Integer = (miLongestLineLength - sLine.Length) / 2
                            If x > 0 Then
                                Dim padLeft As String = ""
                                Dim padRight As String = ""
                                padLeft = padLeft.PadLeft(x)
                                padRight = padRight.PadRight(x)
                                sLine = padLeft & sLine & padRight
                            End If
                        End If

                        ' Flags are reset for each line and then cleared by the branches below.
                        ' The next page change reads them to decide padding.
                        fDoLineNumber = True
                        fCalcLineNumber = True
                        fSingleSpaceOn = False
                        fSpace = False
                        If mfLineNumbers Then
                            'If we are in between the begin / end single space region then we will print the
                            '   line with line numbers.
                            If (j > iBeginSingleSpaceCount AndAlso j <= iFinalPage - iEndSingleSpaceCount) Then
                                ' Pages inside the window are numbered. Example: begin 2, end 1,
                                ' final page 10 numbers pages 3 to 9.
                                fSingleSpaceOn = True
                                If fFriendlyPageNumbering Then
                                    If (fNoLineOrPageNumbers) Then
                                        sFlushLeft = sLine & vbCrLf
                                    Else
                                        Dim sPad = ""
                                        If lnLinesOnPage.ToString.Length = 1 Then sPad = " "
                                        ' The trailing vbCrLf plus WriteLine's newline leaves a
                                        ' blank line after each friendly numbered line, matching
                                        ' the padding lines.
                                        sFlushLeft = sPad & lnLinesOnPage.ToString & "   " & sLine & vbCrLf
                                    End If
                                Else
                                    ' In the non-friendly form the number and text share one line
                                    ' with no blank line after.
                                    sFlushLeft = Format(lnLinesOnPage, "00") & "   " & sLine
                                End If
                            Else
                                'Check if line should simply be flushleft (if not in begin/end single space then
                                '   check if we should add fake lines AND line numbers (if have real then don't add line numbers) 
                                '   OR we should simply flushleft the line (ie: Source print - flushleft all lines, 
                                '   but no line numbers) as space as no linenumbers
                                sFlushLeft = sLine
                                ' Fake numbering numbers alternate lines. fDoLine is set True at
                                ' each page start and flipped after every written line, so the
                                ' first, third and fifth lines get numbers.
                                If fFakeLineNumbering Then
                                    fSpace = True
                                    'Number every other line
                                    If fDoLine = True Then
                                        If fNoLineOrPageNumbers = False Then
                                            Dim sPad = ""
                                            If lnLinesOnPage.ToString.Length = 1 Then sPad = " "
                                            sFlushLeft = sPad & lnLinesOnPage.ToString & "   " & sFlushLeft
                                        End If
                                        fSingleSpaceOn = True
                                    Else
                                        'Don't increment line number
                                        sFlushLeft = "     " & sFlushLeft
                                        ' The unnumbered line is indented five spaces to line up
                                        ' with numbered text and does not advance the count. The
                                        ' next numbered line therefore continues the sequence.
                                        fCalcLineNumber = False
                                    End If
                                Else
                                    If fFriendlyPageNumbering Then
                                        'NOTE: This line extends the text lines so no '1  ' on Source print file, so the files
                                        '      doesn't look odd
                                        sFlushLeft = "     " & sFlushLeft
                                        ' No number is written, and the padding loop at the next
                                        ' page change is suppressed too.
                                        fDoLineNumber = False
                                    End If
                                End If
                            End If
                        Else
                            ' With line numbers off, text is written unchanged and no padding
                            ' lines follow.
                            sFlushLeft = sLine
                            fDoLineNumber = False
                        End If

                        swFileDest.WriteLine(sFlushLeft)

                        'changed to start odd lines later
                        If fCalcLineNumber Then lnLinesOnPage += 1
                        ' Flipped after every written line, whatever the mode, so the alternation
                        ' for fake numbering persists across lines.
                        fDoLine = Not (fDoLine)
                    End If

                Next

            End With

        Catch excp As Exception
            gLogger.WriteException(excp, "AsciiGeneratorWord", "WriteLines")
            swFileDest.Close()
            IO.File.Delete(sFileDest)
            Throw
        End Try

        ' Close flushes the writer. The status is raised only when every line was written.
        swFileDest.Close()
        RaiseStatus("Finished writing ASCII text file.")

    End Sub

    ''' <summary>Filters out special characters which shouldn't be written to ASCII files.</summary>
    ''' <param name="sText">Line of text from Word doc.</param>
    ''' <returns>String which is flat ASCII, no characters above 128 ASCII Code.</returns>
    ''' <remarks></remarks>
    Private Function FilterCharacters(ByVal sText As String) As String

        'Check input
        Dim lAscii As Integer
        ' Index of the character being tested. It advances only when the character is kept, so
        ' after a removal the next character, now at the same index, is tested.
        Dim i As Integer
        Try

            'Replace tabs with 5 spaces
            sText = sText.Replace(vbTab, "     ")

            'Remove characters which can not be written to the ASCII file
            While i <= sText.Length() - 1
                ' Asc gives the character's code in the current ANSI code page. A character is
                ' kept when its code is 1, 32 to 126, 133, 145 to 151, or one of the listed codes
                ' above 151. Any other code is removed.
                lAscii = Asc(sText.Substring(i, 1))
                If gfLogState Then
                    gLogger.Write("Code is: " & lAscii.ToString & ", Text: " & sText)
                End If

                'Allow Asc 1 (folder image) through text export
                If (lAscii <> 1 AndAlso lAscii < 32) OrElse _
                   (lAscii > 126 AndAlso lAscii < 145 AndAlso _
                    lAscii <> 133) OrElse _
                   (lAscii > 151 AndAlso lAscii <> 233 AndAlso lAscii <> 232 AndAlso lAscii <> 224 AndAlso lAscii <> 188 AndAlso lAscii <> 189 AndAlso lAscii <> 190 AndAlso lAscii <> 241 AndAlso lAscii <> 209 AndAlso lAscii <> 160 AndAlso lAscii <> 201) Then
                    ' Away from the end, Left plus the one-based Mid starting at i + 2 drops just
                    ' the character at i. Otherwise the text is cut at i.
                    If i < sText.Length() - 1 Then
                        sText = Left(sText, i) & Mid(sText, i + 2)
                    Else
                        sText = Left(sText, i)
                    End If
                Else
                    i = i + 1
                End If
            End While

            ' Tabs were expanded before the scan, so they are not removed as control characters
            ' below 32.
            Return sText

        Catch exc As Exception
            gLogger.WriteException(exc, "AsciiGeneratorWord", "FilterCharacters")
            Return ""
        End Try

    End Function

    Private Sub BuildLineTimes(ByVal timestampFormat As Integer, ByVal includeMilliseconds As Boolean)
        Try

            ' No lines were read, so there is nothing to time.
            If miLineCount = 0 Then Exit Sub

            ' Sized one past the last line index, so indexes 1 to miLineCount - 1 used below
            ' always fit.
            ReDim msLineTimes(miLineCount)

            Dim oUtteranceStream As UtteranceStreamLib.UtteranceStream
            oUtteranceStream = New UtteranceStreamLib.UtteranceStream
            ' The stream loaded from the job's stream file supplies a time for each position. Line
            ' i takes the time at position i - 1.
            oUtteranceStream.Load(mJob.StreamFile, Nothing)
            Dim sTimeStamp As String = ""

            ' 0 gives a 12-hour clock time, 1 gives the raw 24-hour time, and 2 gives time elapsed
            ' since the first line. Any other value leaves every entry unset.
            If timestampFormat = 0 Then
                'Retrieve exact time of day for each line 
                For i As Integer = 1 To miLineCount - 1
                    sTimeStamp = oUtteranceStream.PositionToTimeOfDayString(i - 1)
                    ' A 12-character time is cut to its first 8, hh:mm:ss. The hour is then read
                    ' from the first two characters, and the 6 characters after them are reused.
                    If sTimeStamp.Length = 12 Then sTimeStamp = sTimeStamp.Substring(0, 8)
                    Dim iHour As Integer
                    ' If the hour does not parse, TryParse leaves 0 and the line is written as 00
                    ' AM.
                    Integer.TryParse(sTimeStamp.Substring(0, 2), iHour)
                    If iHour < 12 Then
                        If iHour < 10 Then
                            sTimeStamp = "0" & iHour.ToString & sTimeStamp.Substring(2, 6) & " AM"
                        ElseIf iHour >= 10 Then
                            sTimeStamp = iHour.ToString & sTimeStamp.Substring(2, 6) & " AM"
                        End If
                    ElseIf iHour > 12 AndAlso iHour < 24 Then
                        ' Example: "14:05:09" has hour 14, which becomes 2, giving "02:05:09 PM".
                        iHour = iHour - 12
                        If iHour < 10 Then
                            sTimeStamp = "0" & iHour.ToString & sTimeStamp.Substring(2, 6) & " PM"
                        ElseIf iHour >= 10 Then
                            sTimeStamp = iHour.ToString & sTimeStamp.Substring(2, 6) & " PM"
                        End If
                    ElseIf iHour = 12 Then
                        ' Noon keeps its own text unchanged and just gains " PM". Midnight hours
                        ' fall in the AM branch as 00.
                        sTimeStamp = sTimeStamp & " PM"
                    End If
                    msLineTimes(i) = sTimeStamp
                Next
            ElseIf timestampFormat = 1 Then
                'Retrieve elapsed time of day for each line
                For i As Integer = 1 To miLineCount - 1
                    sTimeStamp = oUtteranceStream.PositionToTimeOfDayString(i - 1)
                    ' Format 1 keeps the first 8 characters of the 24-hour time unchanged.
                    sTimeStamp = sTimeStamp.Substring(0, 8)
                    msLineTimes(i) = sTimeStamp
                Next
            ElseIf timestampFormat = 2 Then
                'Retrieve calculated elapsed time for each line.
                'This assumes that a new job file is processed each hour and time values begin at zero at the start.
                'The timestamp is the difference between the current and first time stamps.
                Dim currTS As New TimeSpan
                Dim firstTS As New TimeSpan
                Dim deltaTime As New TimeSpan

                For i As Integer = 1 To miLineCount - 1
                    ' Split at most four ways on ":" so the hour, minute and second fields can be
                    ' parsed. Any trailing part stays in the fourth piece.
                    Dim stringTS As String() = Split(oUtteranceStream.PositionToTimeOfDayString(i - 1), ":", 4, CompareMethod.Text)
                    Dim hr As Int32
                    Integer.TryParse(stringTS(0), hr)
                    Dim mins As Int32
                    Integer.TryParse(stringTS(1), mins)
                    Dim secs As Int32
                    Integer.TryParse(stringTS(2), secs)
                    currTS = New TimeSpan(hr, mins, secs)

                    ' The first timed line becomes the zero point for all later lines.
                    If (i = 1) Then
                        firstTS = currTS
                    End If

                    ' Example: a first value of 09:58:00 and a current value of 10:03:30 store
                    ' "00:05:30".
                    deltaTime = currTS - firstTS
                    msLineTimes(i) = deltaTime.ToString
                Next
            End If
        Catch exc As Exception
            gLogger.WriteException(exc, "AsciiGeneratorWord", "BuildLineTimes")
        End Try
    End Sub


#End Region

End Class
