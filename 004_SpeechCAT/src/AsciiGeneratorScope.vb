''' <summary>
''' Loads a rich text transcript into a TextControl-backed Transcript, then writes it out line by
''' line as plain text, SRT or SCC. BuildLineTimes fills msLineTimes from the job's audio stream
''' before Generate reads it. GenerateLookupTable fills lookupTable, which SCCLineGeneration uses to
''' turn characters into caption codes. Both msLineTimes and the Lines loops start at index 1.
''' </summary>
Public Class AsciiGeneratorScope
    Inherits AsciiGenerator

    ''' <summary>
    ''' Transcript wrapper built over mtxtWords in the constructor; it receives the loaded file, the
    ''' margins and the font.
    ''' </summary>
    Private mTranscript As Transcript
    Private mStyle As Style
    Private mDisplaySet As DisplaySet
    Private mtxtWords As TXTextControl.TextControl
    ''' <summary>
    ''' One time string per transcript line, filled by BuildLineTimes. Slot i belongs to
    ''' Lines.Item(i), slot 0 and the last slot are never filled, and the shape of each string
    ''' depends on the timestamp format chosen.
    ''' </summary>
    Private msLineTimes As String()

    ''' <summary>
    ''' Character-to-code pairs for SCC output. There are 178 slots, of which GenerateLookupTable
    ''' fills at most the first 101, so trailing slots stay Nothing and searches must allow for
    ''' that.
    ''' </summary>
    Private lookupTable(177) As SCClookup

    ''' <summary>
    ''' Sets up the transcript in a fixed order: clear, choose the font, load the file, apply
    ''' margins, then optionally override the formatting. Any exception is logged and construction
    ''' finishes with whatever state was reached.
    ''' </summary>
    Public Sub New(ByVal txtWords As TXTextControl.TextControl,
                   ByVal displaySet As DisplaySet,
                   ByVal style As Style,
                   ByVal sRichTextFile As String,
                   ByVal lpp As Integer)

        Try
            mStyle = style
            mDisplaySet = displaySet
            mtxtWords = txtWords
            mTranscript = New Transcript(txtWords, Nothing)
            mTranscript.LinesPerPage = lpp
            ' Clears the control first so the loaded file does not mix with earlier content.
            mTranscript.ClearAll()

            ' The font is chosen before LoadFile so it is in place when the text is loaded.
            If mStyle.UsePresentFont Then
                mTranscript.Font = mStyle.GetPresentFont()
            Else
                mTranscript.Font = displaySet.GetFont()
            End If

            mTranscript.LoadFile(sRichTextFile)
            DisplaySet.SetMarginsFromDisplaySet(mTranscript, displaySet, True)

            ' With the present font option, the whole loaded text is selected and given the
            ' style's line spacing and font; this runs after loading so it covers the file's text.
            If mStyle.UsePresentFont Then

                mTranscript.SelectAll()
                mTranscript.LineSpacing = mStyle.PresentLineSpacing
                mTranscript.SetFont(mStyle.PresentFontName,
                                    mStyle.PresentFontSize,
                                    mStyle.PresentBold,
                                    mStyle.PresentItalics,
                                    mStyle.PresentUnderline)
            End If
            ' Built last, so an exception in any earlier step skips it and leaves lookupTable
            ' empty for SCC output.
            GenerateLookupTable()

        Catch ex As Exception
            gLogger.WriteException(ex, "AsciiGeneratorScope", "New")
        End Try
    End Sub 'New

    ''' <summary>
    ''' Page count as text, taken from the TextControl's current layout; "ERR" is returned instead
    ''' of throwing if the count cannot be read.
    ''' </summary>
    Public Function PageCount() As String
        Try
            Return mtxtWords.Pages.ToString
        Catch ex As Exception
            gLogger.WriteException(ex, "AsciiGeneratorScope", "PageCount")
            Return "ERR"
        End Try

    End Function
    ''' <summary>
    ''' Compares two colon-separated times with four parts: hours, minutes and seconds must match
    ''' exactly, and the fourth part may differ by up to 50 either way. Example: "10:15:30:120" and
    ''' "10:15:30:165" give 120, which is within 115..215, so the result is True; "10:15:31:120"
    ''' fails at the seconds. When the first three parts match but a string has fewer than four
    ''' parts, indexing throws and the Catch returns False.
    ''' </summary>
    Private Function TimeEqualityCheck(ByVal time1 As String, ByVal time2 As String) As Boolean
        Try
            Dim timeOneComponents As List(Of String) = time1.Split(":"c).ToList()
            Dim timeTwoComponents As List(Of String) = time2.Split(":"c).ToList()
            Dim firstNum As Integer = 0
            Dim secondNum As Integer = 0
            ' TryParse leaves the value at 0 on failure, so non-numeric parts compare as 0 rather
            ' than throwing.
            Integer.TryParse(timeOneComponents(0), firstNum)
            Integer.TryParse(timeTwoComponents(0), secondNum)
            If firstNum = secondNum Then
                Integer.TryParse(timeOneComponents(1), firstNum)
                Integer.TryParse(timeTwoComponents(1), secondNum)
                If firstNum = secondNum Then
                    Integer.TryParse(timeOneComponents(2), firstNum)
                    Integer.TryParse(timeTwoComponents(2), secondNum)
                    If firstNum = secondNum Then
                        Integer.TryParse(timeOneComponents(3), firstNum)
                        Integer.TryParse(timeTwoComponents(3), secondNum)
                        If secondNum - 50 <= firstNum AndAlso firstNum <= secondNum + 50 Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        Catch ex As Exception
            gLogger.WriteException(ex, "AsciiGeneratorScope", "TimeEqualityCheck")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills msLineTimes for every transcript line from positions in the job's utterance stream, in
    ''' one of four formats: 0 is a twelve-hour clock, 1 a twenty-four-hour clock, 2 elapsed time
    ''' from the first line, and 3 fixed zeros. Returns False when there are no lines, when the
    ''' stream file is missing, or when an exception occurs. Any other format value leaves every
    ''' slot Nothing and still returns True.
    ''' </summary>
    Private Function BuildLineTimes(ByVal timestampFormat As Integer, ByVal includeMilliseconds As Boolean) As Boolean
        Dim sLine As String = ""
        Dim timeCalc As String = ""
        Try
            ' With no lines there is nothing to time, and msLineTimes is left as it was.
            If mtxtWords.Lines.Count = 0 Then Return False
            ' ReDim gives indices 0 to Lines.Count, one more than the loops write, so the last
            ' slot stays Nothing; Generate's SRT end-time check reaches that empty slot for the
            ' final line.
            ReDim msLineTimes(mtxtWords.Lines.Count)
            Dim stream As New UtteranceStreamLib.UtteranceStream
            ' Without the stream file there is nothing to map positions to times, so the method
            ' logs and returns False before any slot is set.
            If Not IO.File.Exists(mJob.StreamFile) Then
                gLogger.Write(String.Format("Error, GenerateASCII File BuildLineTimes() exiting because of missing stream file in job: {0} - {1}.", mJob.Title, mJob.File))
                Return False
            End If

            stream.Load(mJob.StreamFile, Nothing)
            Dim sLineTime As String = ""

            If timestampFormat = 0 Then ' If timestamp conversion is 12-hour clock
                Dim hour, index As Integer
                For i As Integer = 1 To mtxtWords.Lines.Count - 1
                    index = mtxtWords.Lines.Item(i).Start - 1
                    ' The stream is queried one character before the line's start position.
                    sLineTime = stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i).Start - 1)

                    ' A twelve-character time such as "14:05:09:123" is cut to "14:05:09", leaving
                    ' only hours, minutes and seconds for the AM/PM rebuild.
                    If sLineTime.Length = 12 Then
                        sLineTime = sLineTime.Substring(0, 8)
                    End If

                    ' The hour is read from the first two characters; Substring(2, 6) below is the
                    ' ":mm:ss" part.
                    Integer.TryParse(sLineTime.Substring(0, 2), hour)
                    ' Morning hours keep their value, with a leading zero below 10. For example,
                    ' hour 9 gives "09:05:09 AM" and hour 0 gives "00:05:09 AM".
                    If hour < 12 Then
                        If hour < 10 Then
                            sLineTime = "0" + hour.ToString + sLineTime.Substring(2, 6) + " AM"
                        Else
                            sLineTime = hour.ToString + sLineTime.Substring(2, 6) + " AM"
                        End If
                    ElseIf hour > 12 AndAlso hour < 24 Then
                        hour -= 12
                        If hour < 10 Then
                            sLineTime = "0" + hour.ToString + sLineTime.Substring(2, 6) + " PM"
                        ElseIf hour >= 10 Then
                            sLineTime = hour.ToString + sLineTime.Substring(2, 6) + " PM"
                        End If
                    ElseIf hour = 12 Then
                        sLineTime = sLineTime + " PM"
                    End If

                    msLineTimes(i) = sLineTime
                Next
            ElseIf timestampFormat = 1 Then  'If timestamp conversion is UTC-24 hour clock
                For i As Integer = 1 To mtxtWords.Lines.Count - 1
                    sLineTime = stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i).Start - 1)
                    ' Keeps the first eight characters, "hh:mm:ss"; a shorter string throws and
                    ' reaches the method's Catch.
                    sLineTime = sLineTime.Substring(0, 8)
                    msLineTimes(i) = sLineTime
                Next i
            ElseIf timestampFormat = 2 Then 'Timestamp conversion is Stopwatch, Starts at Zero and counts up
                Dim lineStarts As List(Of Integer) = New List(Of Integer)
                Dim decodedTimeCalc As TimeSpan = TimeSpan.Zero
                Dim timeDifference As TimeSpan = TimeSpan.Zero
                For i As Integer = 1 To mtxtWords.Lines.Count - 1
                    Dim timeCalculation As String()
                    'calculate this line's time, we need to add 1.001 seconds to it if the last line was the same to account for complete omission
                    If i > 1 Then
                        Try
                            If mtxtWords.Lines.Item(i + 1) IsNot Nothing AndAlso TimeEqualityCheck(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i).Start), stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i + 1).Start)) Then
                                If mtxtWords.Lines.Item(i + 2) IsNot Nothing Then
                                    ' When three lines in a row share one time, this line keeps
                                    ' its own time; otherwise it is placed halfway between the
                                    ' previous and next lines.
                                    If TimeEqualityCheck(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i + 1).Start), stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i + 2).Start)) Then
                                        timeCalculation = Split(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i).Start), ":", 4, CompareMethod.Text)
                                    Else
                                        ' Example: a previous line at 10:00:01:000 and a next line
                                        ' at 10:00:03:000 give a two-second difference, so this
                                        ' line is set to 10:00:02:000.
                                        Dim differenceLoopTwo As TimeSpan = DecodedTime(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i + 1).Start)) - DecodedTime(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i - 1).Start))
                                        Dim middle As DateTime = DecodedTime(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i - 1).Start)).AddTicks(differenceLoopTwo.Ticks / 2)
                                        ' The "HH:mm:ss:fff" pattern rebuilds the same four
                                        ' colon-separated parts that the Split calls produce from
                                        ' stream strings.
                                        timeCalculation = Split(middle.ToString("HH:mm:ss:fff"), ":", 4, CompareMethod.Text)
                                    End If
                                Else
                                    ' With no line two ahead, the time is placed halfway between
                                    ' this line and the next one.
                                    Dim differenceLoopOne As TimeSpan = DecodedTime(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i + 1).Start)) - DecodedTime(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i).Start))
                                    Dim middle As DateTime = DecodedTime(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i).Start)).AddTicks(differenceLoopOne.Ticks / 2)
                                    timeCalculation = Split(middle.ToString("HH:mm:ss:fff"), ":", 4, CompareMethod.Text)
                                End If

                            Else
                                ' Splitting with a limit of 4 keeps any further colons inside the
                                ' last part.
                                timeCalculation = Split(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i).Start), ":", 4, CompareMethod.Text)
                            End If
                        Catch ex As Exception
                            gLogger.WriteException(ex, "AsciiGeneratorScope", "Inner time calc, last timeCalc: " + timeCalc)
                            timeCalculation = Split(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i).Start), ":", 4, CompareMethod.Text)
                        End Try
                    Else
                        timeCalculation = Split(stream.PositionToTimeOfDayString(mtxtWords.Lines.Item(i).Start), ":", 4, CompareMethod.Text)
                    End If
                    Dim loggableTime As String = ""
                    For Each comp As String In timeCalculation
                        loggableTime += comp & ":"
                    Next
                    Dim timeOneStr As String = timeCalculation(0)
                    Dim timeTwoStr As String = timeCalculation(1)
                    Dim timeThreeStr As String = timeCalculation(2)
                    Dim timeFourStr As String = timeCalculation(3)
                    Dim timeOne, timeTwo, timeThree, timeFour As Integer
                    ' Parts that fail to parse become 0.
                    Integer.TryParse(timeOneStr, timeOne)
                    Integer.TryParse(timeTwoStr, timeTwo)
                    Integer.TryParse(timeThreeStr, timeThree)
                    Integer.TryParse(timeFourStr, timeFour)

                    If includeMilliseconds Then
                        ' The parts map to hours, minutes, seconds and milliseconds; Mod 1000
                        ' keeps the millisecond argument in the range 0..999.
                        decodedTimeCalc = New TimeSpan(0, timeOne, timeTwo, timeThree, timeFour Mod 1000)
                    Else
                        ' Without milliseconds the time is truncated to whole seconds before the
                        ' base is taken, so the results are whole seconds too.
                        decodedTimeCalc = New TimeSpan(0, timeOne, timeTwo, timeThree)
                    End If
                    If i = 1 Then
                        timeDifference = decodedTimeCalc
                    End If
                    Dim currentStartingPoint As TimeSpan = decodedTimeCalc - timeDifference
                    If includeMilliseconds Then
                        ' Built from the TimeSpan's components, zero-padded to two digits, or
                        ' three for milliseconds; this "hh:mm:ss:fff" shape is what DecodedTime
                        ' parses back in Generate.
                        msLineTimes(i) = currentStartingPoint.Hours.ToString("00") & ":" & currentStartingPoint.Minutes.ToString("00") & ":" & currentStartingPoint.Seconds.ToString("00") & ":" & currentStartingPoint.Milliseconds.ToString("000")
                    Else
                        msLineTimes(i) = currentStartingPoint.Hours.ToString("00") & ":" & currentStartingPoint.Minutes.ToString("00") & ":" & currentStartingPoint.Seconds.ToString("00")
                    End If
                    ' Kept only so the Catch can log the last time that was built.
                    timeCalc = msLineTimes(i)
                Next
            ElseIf timestampFormat = 3 Then 'Timestamp conversion is Blank
                For i As Integer = 1 To mtxtWords.Lines.Count - 1
                    If includeMilliseconds Then
                        msLineTimes(i) = "00:00:00:000"
                    Else
                        msLineTimes(i) = "00:00:00"
                    End If

                Next
            End If

            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "AsciiGeneratorScope", "BuildLineTimes: " + timeCalc)
            BuildLineTimes(3, True)  'Timestamp conversion is Blank
            Return False
        End Try
    End Function 'BuildLineTimes
    ''' <summary>
    ''' Parses "hh:mm:ss" or "hh:mm:ss:fff" into a DateTime on 1 January of the current year, so
    ''' only the time of day carries meaning and the difference between two results is a plain
    ''' duration. Parsing or range failures are logged and return Nothing, which for a DateTime is
    ''' its default value.
    ''' </summary>
    Private Function DecodedTime(ByVal timeStr As String) As DateTime
        Try
            Dim result As New DateTime
            Dim TimeStrArr() As String = timeStr.Split(":"c)
            ' Exactly two colons means there is no millisecond part, so milliseconds are 0;
            ' otherwise the fourth part is taken as milliseconds and must be between 0 and 999.
            If timeStr.Count(Function(x) x = ":") = 2 Then
                result = New DateTime(DateTime.Now.Year, 1, 1, CType(TimeStrArr(0), Integer), CType(TimeStrArr(1), Integer), CType(TimeStrArr(2), Integer), 0)
            Else
                result = New DateTime(DateTime.Now.Year, 1, 1, CType(TimeStrArr(0), Integer), CType(TimeStrArr(1), Integer), CType(TimeStrArr(2), Integer), CType(TimeStrArr(3), Integer))
            End If
            Return result

        Catch ex As Exception
            gLogger.WriteException(ex, "AsciiGeneratorScope", "DecodedTime")
            Return Nothing
        End Try


    End Function
    ''' <summary>
    ''' Writes the loaded transcript to sFileDest in one of three modes: SRT when exportSRT is set,
    ''' SCC when exportSCC is set, and otherwise plain text with optional page numbers, line numbers
    ''' and timestamps. Line times come from BuildLineTimes. Plain text is paged either by the
    ''' TextControl's own page breaks or by a fixed iLinesPerPage count. An error on a single line
    ''' is logged and that line is skipped; any other error ends the write.
    ''' </summary>
    Public Overrides Function Generate(ByVal fLineNumbers As Boolean,
                                 ByVal sFileSrc As String,
                                 ByVal sFileDest As String,
                                 ByVal iStartPage As Integer,
                                 ByVal iLinesPerPage As Integer,
                                 ByVal fWithPageBreaks As Boolean,
                                 ByVal fFriendlyPageNumbering As Boolean,
                                 ByVal fLimitToLinesPerPage As Boolean,
                                 ByVal iBeginSingleSpaceCount As Integer,
                                 ByVal iEndSingleSpaceCount As Integer,
                                 ByVal fFakeLineNumbering As Boolean,
                                 ByVal fLeadWithBlankLine As Boolean,
                                 ByVal fPageNumberWithPageBreak As Boolean,
                                 ByVal fNoLineOrPageNumbers As Boolean,
                                 ByVal fTimeStamps As Boolean,
                                 ByVal fRightOrLeft As Boolean,
                                 ByVal exportSRT As Boolean,
                                 ByVal timestampFormat As Integer,
                                 ByVal exportSCC As Boolean,
                                 ByVal chkRight As Boolean,
                                 ByVal IsAmericanSRT As Boolean,
                                 ByVal TimestampIncludesMilliseconds As Boolean) As Boolean

        Try
            ' Form feed character written between pages when page breaks are requested.
            Dim sFormFeed As String = vbFormFeed
            Dim sNewFileDest As String = ""
            ' An invalid name or an existing file sends the user to a prompt that repeats until a
            ' valid name is entered. A name that already exists gets a second prompt, and whatever
            ' is entered there becomes the destination.
            If Not Utils.FileNameValidation(sFileDest) Or IO.File.Exists(sFileDest) Then
                Dim invalid As Boolean = True
                Do While invalid
                    sNewFileDest = InputBox("Destination file name is invalid, please rename destination", "Invalid Desination Name", sFileDest)
                    If Utils.FileNameValidation(sNewFileDest) Then
                        If IO.File.Exists(sNewFileDest) Then
                            sNewFileDest = InputBox("New file name already exists, confirm file name if you would like to replace or enter new file name", "File already Exists", sNewFileDest)
                        End If
                        invalid = False
                        sFileDest = sNewFileDest
                    End If

                Loop
            End If
            ' Opened with append set to False, so any file already at the destination is
            ' overwritten.
            Dim sw As New IO.StreamWriter(sFileDest, False)
            Dim currentPage As Integer = 0
            Dim currentLine As Integer = 0
            Dim lineCatch As String = ""
            ' Nothing here is the default DateTime, which the SRT loop below tests for to find the
            ' first usable base time.
            Dim srtTimeDeduction As DateTime = Nothing

            If fTimeStamps OrElse exportSRT OrElse exportSCC Then
                ' Subtitle and caption exports always use stopwatch times, so their timing starts
                ' from the first line whatever format was chosen.
                If exportSRT Or exportSCC Then
                    timestampFormat = 2
                End If
                BuildLineTimes(timestampFormat, TimestampIncludesMilliseconds)
                ' The first line time that is neither Nothing nor empty is decoded as the SRT
                ' base. Once set, the base no longer equals Nothing, so later lines do not replace
                ' it.
                If exportSRT Then
                    For i As Integer = 1 To msLineTimes.Length - 1
                        Try
                            If srtTimeDeduction = Nothing And msLineTimes(i) <> Nothing Then
                                srtTimeDeduction = DecodedTime(msLineTimes(i))
                            End If
                        Catch ex As Exception
                            gLogger.WriteException(ex, "Generate", "LimitGeneration")
                        End Try
                    Next
                End If
            End If

            ' Lines are visited from index 1 to match the msLineTimes slots.
            For i As Integer = 1 To mtxtWords.Lines.Count - 1
                Try
                    If Not exportSRT And Not exportSCC Then
                        ' A new page starts when the TextControl puts this line on a different
                        ' page, or, in limited mode, when iLinesPerPage lines have been written.
                        ' Example: with iLinesPerPage 25, after 25 lines currentLine is 25, so the
                        ' counter resets and the page number goes up by one. In limited mode
                        ' nothing is written before the first line, since currentLine starts at 0.
                        If (Not fLimitToLinesPerPage AndAlso mtxtWords.Lines.Item(i).Page <> currentPage) OrElse _
                            (fLimitToLinesPerPage AndAlso currentLine = iLinesPerPage) Then
                            currentLine = 0
                            currentPage += 1

                            If fLineNumbers Then
                                If fWithPageBreaks Then
                                    If Not fLimitToLinesPerPage Then
                                        ' No form feed is written before the first page.
                                        If (currentPage <> 1) Then
                                            sw.WriteLine(sFormFeed)
                                        End If
                                    ElseIf i <> 0 AndAlso i Mod iLinesPerPage = 0 Then
                                        sw.WriteLine(sFormFeed)
                                    End If
                                End If

                                If fFriendlyPageNumbering Then

                                    ' Friendly numbering prints plain numbers offset by
                                    ' iStartPage, so with iStartPage 5 the first page is numbered
                                    ' 5.
                                    Dim writableLine As String = (currentPage + iStartPage - 1).ToString
                                    If chkRight Then
                                        ' Right alignment pads on the left to 88 characters; for
                                        ' example, "12" gets 86 leading spaces.
                                        Do Until writableLine.Length >= 88
                                            writableLine = " " + writableLine
                                        Loop
                                    End If
                                    sw.WriteLine(writableLine)
                                Else

                                    ' Otherwise the page number is zero-padded to five digits; for
                                    ' example, page 7 prints as "00007".
                                    Dim writableLine As String = Format(currentPage + iStartPage - 1, "00000")
                                    If chkRight Then
                                        Do Until writableLine.Length >= 88
                                            writableLine = " " + writableLine
                                        Loop
                                    End If
                                    sw.WriteLine(writableLine)

                                End If
                            ElseIf fWithPageBreaks Then
                                If Not fLimitToLinesPerPage Then
                                    If (currentPage <> 1) Then
                                        sw.WriteLine(sFormFeed)
                                    End If
                                ElseIf i <> 0 AndAlso i Mod iLinesPerPage = 1 Then
                                    sw.WriteLine(sFormFeed)
                                End If
                            End If
                        End If
                    End If

                    Dim line As String
                    ' A missing or empty line is written as an empty string, so numbering and
                    ' paging still count it.
                    If mtxtWords.Lines.Item(i) Is Nothing OrElse mtxtWords.Lines.Item(i).Length = 0 Then
                        line = ""
                    Else : line = (mtxtWords.Lines.Item(i).Text)
                    End If
                    ' Drops a trailing CRLF so that WriteLine does not add a second line break.
                    If Right(line, 2) = vbNewLine Then
                        line = Left(line, line.Length - 2)
                    End If

                    ' Counts the lines on the current page; it is used for line numbers, the page
                    ' limit and the final padding.
                    currentLine += 1

                    If exportSRT Then
                        ' The SRT cue number is the transcript line index, so numbering starts at
                        ' 1.
                        Dim pageline As String = Convert.ToString(i)
                        Dim time As String = msLineTimes(i)
                        ' The offset from the base is added to the default DateTime, which is
                        ' midnight, so formatting prints elapsed time. Example: a base of 00:00:00
                        ' and a line at 00:01:02:500 give "00:01:02,500".
                        Dim startingTime As DateTime = DecodedTime(time)
                        Dim difference As TimeSpan = startingTime.Subtract(srtTimeDeduction)
                        startingTime = New DateTime
                        startingTime = startingTime.Add(difference)
                        If TimestampIncludesMilliseconds Then
                            ' SRT times use a comma before the milliseconds.
                            time = startingTime.ToString("HH:mm:ss,fff")
                        Else
                            time = startingTime.ToString("HH:mm:ss")
                        End If

                        sw.Write(pageline & vbNewLine + time)
                        ' American style adds an end time after " --> ", taken from the next
                        ' line's start time with the same base subtracted.
                        If IsAmericanSRT Then
                            ' For the final line, msLineTimes(i + 1) is the slot that
                            ' BuildLineTimes never fills, so the Else branch is taken.
                            If (i < mtxtWords.Lines.Count() And msLineTimes(i + 1) <> Nothing) Then
                                time = msLineTimes(i + 1)
                                startingTime = DecodedTime(time)
                                difference = startingTime.Subtract(srtTimeDeduction)
                                ' Only the time of day is formatted, so the year and date of this
                                ' start value do not show in the output.
                                startingTime = New DateTime(Now.Year, 1, 1, 0, 0, 0)
                                startingTime = startingTime.Add(difference)
                                If TimestampIncludesMilliseconds Then
                                    time = startingTime.ToString("HH:mm:ss,fff")
                                Else
                                    time = startingTime.ToString("HH:mm:ss")
                                End If
                                sw.Write(" --> " & time)
                            Else
                                If TimestampIncludesMilliseconds Then
                                    ' With no next time, the cue ends ten minutes after its own
                                    ' start, since startingTime still holds this line's start
                                    ' here.
                                    time = startingTime.AddMinutes(10).ToString("HH:mm:ss,fff")
                                Else
                                    time = startingTime.AddMinutes(10).ToString("HH:mm:ss")
                                End If
                                sw.Write(" --> " & time)
                            End If
                        End If
                        ' The caption text follows, then a blank line that separates cues.
                        sw.Write(vbNewLine & line & vbNewLine + vbNewLine)

                    ElseIf exportSCC Then
                        If i = 1 Then
                            ' The SCC header is written once, before the first line, even when
                            ' that line is blank.
                            sw.Write("Scenarist_SCC V1.0" + vbNewLine + vbNewLine)
                        End If
                        ' Blank lines produce no caption entry.
                        If line <> "" Then
                            Dim pageline As String = Convert.ToString(i)
                            Dim time As String = msLineTimes(i)

                            Dim startingTime As DateTime = DecodedTime(time)
                            ' The "ff" specifier gives hundredths of a second, so times read
                            ' hh:mm:ss:ff.
                            Dim formattedTime As String = String.Format("{0:HH\:mm\:ss\:ff}", startingTime)
                            Dim potentialLines As New List(Of String)
                            ' The text returned by AutoBreakLineMax4Lines, called with 32, is
                            ' split into pieces, and each piece becomes its own timed caption
                            ' entry.
                            potentialLines = AutoBreakLineMax4Lines(line, 32).Split(Environment.NewLine).ToList
                            ' Several pieces share the gap to the next line's time evenly.
                            ' Example: a 3-second gap and 3 pieces give a 1-second increment, so
                            ' the pieces start at +0, +1 and +2 seconds.
                            If potentialLines.Count > 1 Then
                                ' Only lines before the last have a next time to measure against.
                                If i < mtxtWords.Lines.Count() - 1 Then
                                    Dim difference As TimeSpan = DecodedTime(msLineTimes(i + 1)) - DecodedTime(msLineTimes(i))
                                    Dim increment As TimeSpan = New TimeSpan(difference.Ticks / (potentialLines.Count))
                                    For x As Integer = 0 To potentialLines.Count - 1
                                        Dim newTime As DateTime = startingTime + New TimeSpan(increment.Ticks * x)
                                        Dim formattedLine = String.Format("{0:HH\:mm\:ss\:ff}", newTime)
                                        ' Each entry is the time, a tab, a fixed code prefix and
                                        ' the ToSccText output, followed by a blank line from the
                                        ' extra vbNewLine.
                                        sw.WriteLine(formattedLine + vbTab + "9426 94ad " + ToSccText(potentialLines(x), "") + vbNewLine)
                                    Next
                                Else
                                    ' For the last line a fixed two-second window is divided among
                                    ' the pieces; for example, two pieces start one second apart.
                                    Dim startOP As DateTime = DecodedTime(msLineTimes(i))
                                    Dim endingOP As DateTime = startOP.AddSeconds(2)
                                    Dim difference As TimeSpan = endingOP - startOP
                                    Dim increment As TimeSpan = New TimeSpan(difference.Ticks / (potentialLines.Count))
                                    For x As Integer = 0 To potentialLines.Count - 1
                                        Dim newTime As DateTime = startingTime + New TimeSpan(increment.Ticks * x)
                                        Dim formattedLine = String.Format("{0:HH\:mm\:ss\:ff}", newTime)
                                        sw.WriteLine(formattedLine + vbTab + "9426 94ad " + ToSccText(potentialLines(x), "") + vbNewLine)
                                    Next
                                End If
                            Else
                                ' A single piece is written once, at the line's own time.
                                sw.WriteLine(formattedTime + vbTab + "9426 94ad " + ToSccText(line, "") + vbNewLine)
                            End If
                        End If
                    Else
                        ' The plain text layout depends on which of fLineNumbers and fTimeStamps
                        ' are set; fRightOrLeft puts the time after the text instead of before it.
                        If fTimeStamps AndAlso Not fLineNumbers Then
                            ' print just the times
                            If fRightOrLeft Then
                                Dim extraspace As String = ""
                                ' Padding runs from the text length to 78. A 50-character line
                                ' gets 29 spaces, so its time starts after 79 characters; a line
                                ' of 79 characters or more gets none.
                                For space As Integer = line.Length To 78
                                    extraspace = extraspace + " "
                                Next
                                sw.WriteLine(line & extraspace & msLineTimes(i))
                            Else
                                ' A left-aligned time is separated from the text by a tab.
                                sw.WriteLine(msLineTimes(i) + vbTab + line)
                            End If

                        ElseIf fLineNumbers AndAlso Not fTimeStamps Then
                            ' print just the line numbers
                            If fFriendlyPageNumbering Then
                                ' Friendly numbering pads one-digit numbers with a leading space
                                ' so they align in two columns. The other style zero-pads, so 7
                                ' prints as "07".
                                Dim extraSpace As String = ""
                                If currentLine.ToString.Length = 1 Then
                                    extraSpace = " "
                                End If
                                sw.WriteLine(extraSpace + currentLine.ToString + vbTab + line)
                            Else
                                sw.WriteLine(Format(currentLine, "00") + vbTab + line)
                            End If
                        ElseIf fLineNumbers AndAlso fTimeStamps Then
                            ' print both time stamps and line numbers

                            Dim timeFormatEnd As String = ""
                            ' If no times were built, zeros are built now; if even that fails,
                            ' Generate returns False.
                            If msLineTimes(1) Is Nothing Then
                                If Not BuildLineTimes(3, TimestampIncludesMilliseconds) Then Return False  'Timestamp conversion is Blank
                            End If
                            Try
                                ' The first time's last character decides the layout: "M" marks
                                ' the AM/PM strings of the twelve-hour format, which are longer
                                ' than the others.
                                timeFormatEnd = msLineTimes(1).Substring(msLineTimes(1).Length - 1)
                            Catch ex As Exception
                                timeFormatEnd = ""
                            End Try
                            If timeFormatEnd = "M" Then
                                If fFriendlyPageNumbering Then
                                    Dim extraSpace As String = ""
                                    If currentLine.ToString.Length = 1 Then
                                        extraSpace = " "
                                    End If
                                    ' Tabs become single spaces so the character count used for
                                    ' padding matches what is printed.
                                    line = line.Replace(vbTab, " ")
                                    If fRightOrLeft Then
                                        ' The count here includes the line number and its pad
                                        ' space. For example, a pad of 1, the number "7" and 40
                                        ' characters of text total 42, which gives 37 spaces.
                                        Dim trialLength As Integer = extraSpace.Length + currentLine.ToString.Length + line.Length
                                        Dim extraLineLength As String = ""
                                        For lineGoal As Integer = trialLength To 78
                                            extraLineLength = extraLineLength + " "
                                        Next
                                        sw.WriteLine(Format(currentLine, "00") & "   " & line & extraLineLength & msLineTimes(i))
                                    Else
                                        sw.WriteLine(extraSpace + currentLine.ToString + "   " + msLineTimes(i) + "   " + line)
                                    End If
                                Else
                                    If fRightOrLeft Then
                                        line = line.Replace(vbTab, " ")
                                        Dim extraLineLength As String = ""
                                        For lineGoal As Integer = line.Length To 78
                                            extraLineLength = extraLineLength + " "
                                        Next
                                        sw.WriteLine(Format(currentLine, "00") & "   " & line & extraLineLength & msLineTimes(i))
                                    Else
                                        sw.WriteLine(Format(currentLine, "00") & "   " & msLineTimes(i) + "  " + line)
                                    End If
                                End If

                            Else
                                If fFriendlyPageNumbering Then
                                    Dim extraSpace As String = ""
                                    If currentLine.ToString.Length = 1 Then
                                        extraSpace = " "
                                    End If
                                    If fRightOrLeft Then
                                        line = line.Replace(vbTab, " ")
                                        Dim extraLineLength As String = ""
                                        For lineGoal As Integer = line.Length To 78
                                            extraLineLength = extraLineLength + " "
                                        Next
                                        sw.WriteLine(extraSpace + currentLine.ToString + "   " + line & extraLineLength & msLineTimes(i))
                                    Else
                                        sw.WriteLine(extraSpace + currentLine.ToString + "   " + msLineTimes(i) + "   " + line & vbNewLine)
                                    End If

                                Else
                                    If fRightOrLeft Then
                                        line = line.Replace(vbTab, " ")
                                        Dim extraLineLength As String = ""
                                        For lineGoal As Integer = line.Length To 78
                                            extraLineLength = extraLineLength + " "
                                        Next
                                        sw.WriteLine(Format(currentLine, "00") & "   " & line & extraLineLength & msLineTimes(i))
                                    Else
                                        sw.WriteLine((Format(currentLine, "00") + "   " + msLineTimes(i) + "  " + line))
                                    End If
                                End If
                            End If
                        Else
                            ' print just the transcript
                            sw.WriteLine(line)
                        End If
                    End If
                Catch ex As Exception
                    gLogger.WriteException(ex, "AsciiGeneratorScope", "InnerGenerateException")
                End Try
            Next i

            'Add the blank lines to pad the remaining lines to the end of the page.
            If Not exportSRT AndAlso Not exportSCC Then
                If fLimitToLinesPerPage Then
                    For additionalLines As Integer = currentLine + 1 To iLinesPerPage
                        If fLineNumbers Then

                            If fFriendlyPageNumbering Then
                                If currentLine.ToString.Length = 1 Then
                                    sw.WriteLine(" " + additionalLines.ToString())
                                Else
                                    sw.WriteLine(additionalLines.ToString + "   ")
                                End If
                            Else
                                sw.WriteLine(Format(additionalLines, "00") + "   ")
                            End If
                        Else
                            sw.WriteLine("")
                        End If
                    Next
                End If
            End If
            sw.Close()

            ' The status message depends only on the file extension; the content written is the
            ' same text either way.
            If sFileDest.EndsWith(".doc") Then
                RaiseStatus("Finished writing Word Document.")
            Else
                RaiseStatus("Finished writing ASCII text file.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AsciiGeneratorScope", "Generate")
        End Try

    End Function 'Generate

    ''' <summary>
    ''' Builds one SCC caption entry. Characters missing from lookupTable are replaced with a
    ''' backtick, and words are wrapped into up to three rows of at most 32 characters. Each
    ''' character is then turned into its table code, and the rows get fixed prefix codes chosen by
    ''' the number of rows. Words that do not fit in three rows are left out.
    ''' </summary>
    Public Function SCCLineGeneration(ByVal currentTime As String, ByVal line As String, ByVal alteredGeneration As Boolean) As String
        Try
            Dim originalRaw As String = line
            For Each chara As Char In line.ToCharArray
                ' The Nothing check is needed because the unfilled slots at the end of lookupTable
                ' are Nothing.
                If lookupTable.FirstOrDefault(Function(i) i IsNot Nothing AndAlso i.originalCharacter = chara) Is Nothing Then
                    gLogger.Write("illegal char found")
                    originalRaw = originalRaw.Replace(CStr(chara), "`")
                End If
            Next
            line = originalRaw

            Dim row1 As String = ""
            Dim row2 As String = ""
            Dim row3 As String = ""

            Dim crossedThirtyTwoA As Integer = 0
            Dim crossedThirtyTwoB As Integer = 0
            Dim tokens As List(Of String) = line.Split(" "c).ToList
            For b As Integer = 0 To tokens.Count - 1
                ' A word is added with a trailing space while the row stays under 32, or without
                ' the space when it fills the row to exactly 32. Example: at a row length of 28, a
                ' four-letter word reaches 32 and is added bare, while a three-letter word reaches
                ' 31 and moves to the next row.
                If row1.Length + (tokens(b).Length + 1) < 32 Then
                    row1 = row1 & tokens(b) & " "
                ElseIf row1.Length + tokens(b).Length = 32 Then
                    row1 = row1 & tokens(b)
                Else
                    ' The index of the first word that did not fit is where row2 resumes. A value
                    ' of 0 means every word fit; it also results when the first word alone is too
                    ' long, which leaves every row empty.
                    crossedThirtyTwoA = b
                    Exit For
                End If
            Next


            If crossedThirtyTwoA > 0 Then
                For b As Integer = crossedThirtyTwoA To tokens.Count - 1
                    If row2.Length + (tokens(b).Length + 1) < 32 Then
                        row2 = row2 & tokens(b) & " "
                    ElseIf row2.Length + tokens(b).Length = 32 Then
                        row2 = row2 & tokens(b)
                    Else
                        crossedThirtyTwoB = b
                        Exit For
                    End If
                Next
                If crossedThirtyTwoB > 0 Then
                    For b As Integer = crossedThirtyTwoB To tokens.Count - 1
                        If row3.Length + (tokens(b).Length + 1) < 32 Then
                            row3 = row3 & tokens(b) & " "
                        ElseIf row3.Length + tokens(b).Length = 32 Then
                            row3 = row3 & tokens(b)
                        Else
                            Exit For
                        End If
                    Next
                End If
            End If

            Dim line1 As String = ""
            Dim line2 As String = ""
            Dim line3 As String = ""
            Dim SccFinal As String = ""
            ' Codes are written in pairs: a space follows every second character, so two
            ' characters form one group. For example, "Hi" becomes code(H) code(i) followed by a
            ' space.
            For i As Integer = 0 To row1.Length - 1
                If i Mod 2 = 1 Then
                    ' row1 is encoded into line2 and row2 into line1; the assembly below uses them
                    ' in that pairing.
                    line2 += lookupTable.FirstOrDefault(Function(j) j.originalCharacter = row1(i)).replacedCode & " "
                Else
                    line2 += lookupTable.FirstOrDefault(Function(j) j.originalCharacter = row1(i)).replacedCode
                End If
            Next
            ' An odd-length row leaves a group half filled, so 20 is appended to complete it.
            If Not line2.EndsWith(" ") Then
                line2 = line2 & "20 "
            End If
            If row2.Length > 0 Then
                For i As Integer = 0 To row2.Length - 1
                    If i Mod 2 = 1 Then
                        line1 = line1 + lookupTable.FirstOrDefault(Function(j) j.originalCharacter = row2(i)).replacedCode & " "
                    Else
                        line1 = line1 + lookupTable.FirstOrDefault(Function(j) j.originalCharacter = row2(i)).replacedCode
                    End If
                Next
                If Not line1.EndsWith(" ") Then
                    line1 = line1 & "20 "
                End If
            End If
            If row3.Length > 0 Then
                For i As Integer = 0 To row3.Length - 1
                    If i Mod 2 = 1 Then
                        line3 = line3 + lookupTable.FirstOrDefault(Function(j) j.originalCharacter = row3(i)).replacedCode & " "
                    Else
                        line3 = line3 + lookupTable.FirstOrDefault(Function(j) j.originalCharacter = row3(i)).replacedCode
                    End If
                Next
                If Not line3.EndsWith(" ") Then
                    line3 = line3 & "20 "
                End If
            End If


            ' The prefix codes written before each row depend on how many rows there are: three,
            ' two or one.
            If line1.Length > 0 Then
                If line3.Length > 0 Then
                    SccFinal += "1370 1370 " + line2
                    SccFinal += "94d0 94d0 " + line1
                    SccFinal += "9470 8470 " + line3
                Else
                    SccFinal += "94d0 94d0 " + line2
                    SccFinal += "9470 9470 " + line1
                End If
            Else
                SccFinal += "9470 9470 " + line2
            End If

            ' With alteredGeneration only a space separates the time from the codes; otherwise a
            ' tab and the same fixed prefix used by Generate come first. Both forms end with a
            ' blank line.
            If alteredGeneration Then
                SccFinal = currentTime + " " & SccFinal + vbNewLine + vbNewLine

            Else
                SccFinal = currentTime + vbTab + "9426 94ad " & SccFinal + vbNewLine + vbNewLine
            End If
            Return SccFinal

        Catch ex As Exception
            gLogger.WriteException(ex, "AsciiGeneratorScope", "SCCLineGeneration, current time: " + currentTime + ", line: " + line)
            ' On failure a minimal entry with the same time and prefix is returned, so the output
            ' keeps its shape.
            Return currentTime + vbTab + "9426 94ad 9470 2020" + vbNewLine + vbNewLine
        End Try

    End Function

    ''' <summary>
    ''' Wraps a caption line at word boundaries into rows of at most iMaxLength characters, at most
    ''' four rows, joined by new lines; words that don't fit in four rows are left out, as in
    ''' SCCLineGeneration. A single word longer than a row is cut at the row length.
    ''' </summary>
    Private Function AutoBreakLineMax4Lines(ByVal sLine As String, ByVal iMaxLength As Integer) As String
        Dim asRows As New List(Of String)
        Dim sRow As String = ""
        For Each sWord As String In sLine.Split(" "c)
            If sWord.Length = 0 Then Continue For
            If sWord.Length > iMaxLength Then sWord = sWord.Substring(0, iMaxLength)
            If sRow.Length = 0 Then
                sRow = sWord
            ElseIf sRow.Length + 1 + sWord.Length <= iMaxLength Then
                sRow &= " " & sWord
            Else
                asRows.Add(sRow)
                If asRows.Count = 4 Then Exit For
                sRow = sWord
            End If
        Next
        If asRows.Count < 4 AndAlso sRow.Length > 0 Then asRows.Add(sRow)
        Return String.Join(Environment.NewLine, asRows)
    End Function

    ''' <summary>
    ''' A caption's text as SCC codes from lookupTable, two characters a group, the groups
    ''' separated by spaces; an odd last character is completed with 20, as in SCCLineGeneration.
    ''' A character missing from the table is written as sUnknown (dropped when that is "").
    ''' </summary>
    Private Function ToSccText(ByVal sText As String, ByVal sUnknown As String) As String
        Dim sChars As String = ""
        For Each c As Char In sText
            If lookupTable.FirstOrDefault(Function(l) l IsNot Nothing AndAlso l.originalCharacter = c) Is Nothing Then
                sChars &= sUnknown
            Else
                sChars &= c
            End If
        Next
        Dim asGroups As New List(Of String)
        For i As Integer = 0 To sChars.Length - 1 Step 2
            Dim sGroup As String = lookupTable.First(Function(l) l IsNot Nothing AndAlso l.originalCharacter = sChars(i)).replacedCode
            If i + 1 < sChars.Length Then
                sGroup &= lookupTable.First(Function(l) l IsNot Nothing AndAlso l.originalCharacter = sChars(i + 1)).replacedCode
            Else
                sGroup &= "20"
            End If
            asGroups.Add(sGroup)
        Next
        Return String.Join(" ", asGroups)
    End Function

    ''' <summary>
    ''' One lookupTable entry: a character and the code string written for it in SCC output.
    ''' </summary>
    Public Class SCClookup
        Public originalCharacter As Char
        Public replacedCode As String

        Public Sub New(ByVal charac As Char, ByVal code As String)
            originalCharacter = charac
            replacedCode = code
        End Sub
    End Class
    ''' <summary>
    ''' Reads the embedded SCCLookupTable.txt resource into lookupTable, one entry per line. If the
    ''' resource cannot be read or a line cannot be converted, the Catch logs the error and the
    ''' table keeps only the entries set before the failure.
    ''' </summary>
    Public Sub GenerateLookupTable()
        Try
            Dim myAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
            Dim resourceName As String = "SpeechCAT.SCCLookupTable.txt"
            ' Get the lookup table reference
            Dim allOptions(100) As String
            Dim numLines As Integer = 0
            Using myStream As IO.Stream = myAssembly.GetManifestResourceStream(resourceName)
                Using myReader As New IO.StreamReader(myStream, System.Text.Encoding.ASCII)
                    ' Stops after 100 lines so that indexing stays inside allOptions.
                    Do While Not myReader.EndOfStream And Not numLines = 100
                        allOptions(numLines) = myReader.ReadLine
                        numLines += 1

                    Loop
                End Using
            End Using
            For i As Integer = 0 To 100
                ' Each line is split on the "12321" separator. The first field is the character
                ' and the third is its code; the second field is not used.
                Dim lineToSplit() = Split(allOptions(i), "12321")
                ' Reading ends at the first line whose first field is longer than one character.
                If lineToSplit(0).Length > 1 Then
                    Exit For
                End If
                lookupTable(i) = New SCClookup(Convert.ToChar(lineToSplit(0)), lineToSplit(2))
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "AsciiGeneratorScope", "GenerateLookupTable")
        End Try
    End Sub

End Class 'AsciiGeneratorScope
