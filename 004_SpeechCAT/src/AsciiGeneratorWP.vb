Imports tx = TXTextControl

''' <summary>
''' AsciiGeneratorWP drives a hidden PerfectScript session to read the source document one line at a
''' time into mLines, then writes those records to a text file. BuildLineTimes separately fills
''' msLineTimes from mtxtWords and the job's utterance stream.
''' </summary>
Public Class AsciiGeneratorWP
    Inherits AsciiGenerator

    ''' <summary>
    ''' iLine is the zero-based line within its page and iPage is the zero-based page index, both
    ''' counted by Generate rather than read directly, and sText has any trailing CRLF removed.
    ''' </summary>
    Private Structure LineData
        Public iLine As Integer
        Public iPage As Integer
        Public sText As String
    End Structure
    ''' <summary>
    ''' Late-bound PerfectScript session, created and closed inside Generate.
    ''' </summary>
    Private mWp As Object
    ''' <summary>
    ''' Indexed by line number starting at 1, matching mtxtWords.Lines, so element 0 is never
    ''' filled.
    ''' </summary>
    Private msLineTimes() As String
    Private mtxtWords As tx.TextControl
    ''' <summary>
    ''' Grown by one element for each line read, so it stays Nothing when no line is read.
    ''' </summary>
    Private mLines() As LineData

    ''' <summary>
    ''' Works in two phases, first reading every line through the word processor and then writing
    ''' the output file. Any exception is logged and swallowed, and only the line-number,
    ''' page-break, start-page and lines-per-page options shape the output.
    ''' </summary>
    Public Overrides Function Generate(ByVal fLineNumbers As Boolean, ByVal sFileSrc As String, _
                                        ByVal sFileDest As String, ByVal iStartPage As Integer, _
                                        ByVal iLinesPerPage As Integer, ByVal fWithPageBreaks As Boolean, _
                                        ByVal fFriendlyPageNumbering As Boolean, ByVal fLimitToLinesPerPage As Boolean, _
                                        ByVal iBeginSingleSpaceCount As Integer, _
                                        ByVal iEndSingleSpaceCount As Integer, _
                                        ByVal fFakeLineNumbering As Boolean, ByVal fLeadWithBlankLine As Boolean, _
                                        ByVal fPageNumberWithPageBreak As Boolean, ByVal fNoLineOrPageNumbers As Boolean, _
                                        ByVal fTimeStamps As Boolean, ByVal fRightOrLeft As Boolean, _
                                        ByVal exportSRT As Boolean, ByVal timestampFormat As Integer, _
                                        ByVal exportSCC As Boolean, ByVal PageNumAlignRight As Boolean, _
                                        ByVal IsAmericanSRT As Boolean, ByVal TimestampIncludesMilliseconds As Boolean) As Boolean

        ' Holds the envLine value from the previous pass and starts at 0.
        Dim iLastLine As UShort
        Dim uLine As UShort
        Dim iLine As Integer
        Dim iPage As Integer
        Dim iLineCount As Integer
        Dim swOut As System.IO.StreamWriter = Nothing
        Dim fWpOpen As Boolean
        Dim iLastPage As Integer
        Dim iCount As Integer
        Dim sPageBreak As String
        Try
            mWp = CreateObject("WordPerfect.PerfectScript")
            mWp.Display(0)

            mWp.FileOpen(sFileSrc)
            fWpOpen = True
            mWp.SetSelEx(0, 0)

            ' Each pass selects one line down and reads the cursor's line number. On the last line
            ' the number does not change while that line is still selected, so the end of the
            ' document is reached when the number stays the same and nothing is selected.
            Do
                mWp.SelectMode(0)
                mWp.SelectLineDown()
                uLine = mWp.envLine
                If uLine.Equals(iLastLine) Then
                    mWp.CopyAndPaste()
                    If GetClipboard().Length = 0 Then Exit Do
                End If
                ReDim Preserve mLines(iLineCount)
                mLines(iLineCount).iLine = iLine
                mLines(iLineCount).iPage = iPage

                uLine = mWp.envLine
                If uLine.CompareTo(iLastLine) < 0 Then
                    iLine = 0
                    iPage += 1
                Else
                    iLine += 1
                End If

                iLastLine = mWp.envLine
                ' The selected line is expected on the clipboard, and its trailing CRLF is removed
                ' so WriteLine does not add a second line break.
                mWp.CopyAndPaste()
                mLines(iLineCount).sText = GetClipboard()
                If Right(mLines(iLineCount).sText, 2) = vbCrLf Then
                    mLines(iLineCount).sText = Left(mLines(iLineCount).sText, mLines(iLineCount).sText.Length - 2)
                End If

                iLineCount += 1
                RaiseStatus("Reading Line: " & iLineCount.ToString)
            Loop
            RaiseStatus("Finished reading the present file.")
            mWp.Close(0)
            fWpOpen = False

            ' False overwrites any existing destination file.
            swOut = New System.IO.StreamWriter(sFileDest, False)
            iLastPage = -1
            ' Form-feed character, used as the page break.
            sPageBreak = vbFormFeed

            ' For an empty document mLines is still Nothing, so this call raises and the exception
            ' is logged with no output lines written.
            For idx As Integer = 0 To mLines.GetUpperBound(0)
                ' Because iLastPage starts at -1, the first line always writes a header.
                If fLineNumbers AndAlso iLastPage <> mLines(idx).iPage + iStartPage Then
                    If idx > 0 Then
                        If iCount < iLinesPerPage Then
                            For iPadLine As Integer = iCount + 1 To iLinesPerPage
                                swOut.WriteLine(Format(iPadLine, "00") & "   ")
                            Next
                        End If
                    End If
                    ' The first page never gets a break before its header.
                    If fWithPageBreaks AndAlso mLines(idx).iPage > 0 Then
                        swOut.WriteLine(sPageBreak)
                    End If
                    ' The page number is padded to five digits, so page index 0 with iStartPage 1
                    ' becomes "00001".
                    swOut.WriteLine(Format(mLines(idx).iPage + iStartPage, "00000"))
                    swOut.Flush()
                    iLastPage = mLines(idx).iPage + iStartPage
                End If
                RaiseStatus("Writing Line: " & idx.ToString)
                If fLineNumbers Then
                    ' The line number is made 1-based and padded to two digits, so iLine 0 becomes
                    ' "01   text".
                    swOut.WriteLine(Format(mLines(idx).iLine + 1, "00") & "   " & mLines(idx).sText)
                Else
                    swOut.WriteLine(mLines(idx).sText)
                End If
                swOut.Flush()
                iCount = mLines(idx).iLine + 1
            Next
            swOut.Close()
            RaiseStatus("Finished generating the ASCII file.")
            Return True
        Catch exExcp As Exception
            gLogger.WriteException(exExcp, "AsciiGeneratorWP", "Generate")
        Finally
            Try
                If fWpOpen Then mWp.Close(0)
                mWp = Nothing
            Catch exClose As Exception
                gLogger.WriteException(exClose, "AsciiGeneratorWP", "Generate")
            End Try
            Try
                If swOut IsNot Nothing Then swOut.Close()
            Catch exClose As Exception
                gLogger.WriteException(exClose, "AsciiGeneratorWP", "Generate")
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns the clipboard's text, or an empty string when no text is present or reading fails.
    ''' </summary>
    Private Function GetClipboard() As String
        Dim dataObjectFromClipboard As System.Windows.Forms.IDataObject
        Try
            dataObjectFromClipboard = System.Windows.Forms.Clipboard.GetDataObject
            If dataObjectFromClipboard IsNot Nothing AndAlso dataObjectFromClipboard.GetDataPresent(System.Windows.Forms.DataFormats.Text) Then
                Return CType(dataObjectFromClipboard.GetData(System.Windows.Forms.DataFormats.Text), String)
            End If
        Catch exExcp As Exception
            gLogger.WriteException(exExcp, "AsciGeneratorWP", "GetClipboard")
        End Try
        Return ""
    End Function

    Private Sub BuildLineTimes(ByVal timestampFormat As Integer)
        Dim oUtteranceStream As UtteranceStreamLib.UtteranceStream
        Dim sTime As String
        Dim iHour, iMinute, iSecond As Integer
        Try
            ' With no lines, msLineTimes keeps its previous contents.
            If mtxtWords.Lines.Count = 0 Then
                Exit Sub
            End If
            ' The array is sized Count + 1 so that indices equal line numbers.
            ReDim msLineTimes(mtxtWords.Lines.Count)
            'create a single instance of the UtteranceStream and keep it open
            'instead of creating hundreds of UtteranceStreams
            oUtteranceStream = New UtteranceStreamLib.UtteranceStream
            'load once here
            oUtteranceStream.Load(mJob.StreamFile, Nothing)

            sTime = ""
            ' A 12-character time is cut to hh:mm:ss. For example, "14:05:09" gives iHr 14 and
            ' becomes "02:05:09 PM", while hour 12 only gets " PM" appended.
            If timestampFormat = 0 Then
                For lineNumber As Integer = 1 To mtxtWords.Lines.Count
                    sTime = oUtteranceStream.PositionToTimeOfDayString(mtxtWords.Lines(lineNumber).Start - 1)
                    If sTime.Length = 12 Then
                        sTime = sTime.Substring(0, 8)
                    End If
                    Dim iHr As Integer
                    Integer.TryParse(sTime.Substring(0, 2), iHr)
                    If iHr < 12 Then
                        If iHr < 10 Then
                            sTime = "0" + iHr.ToString() + sTime.Substring(2, 6) + " AM"
                        ElseIf iHr >= 10 Then
                            sTime = iHr.ToString() + sTime.Substring(2, 6) + " AM"
                        End If
                    Else
                        If iHr > 12 AndAlso iHr < 24 Then
                            iHr = iHr - 12

                            If iHr < 10 Then
                                sTime = "0" + iHr.ToString() + sTime.Substring(2, 6) + " PM"
                            ElseIf iHr >= 10 Then
                                sTime = iHr.ToString() + sTime.Substring(2, 6) + " PM"
                            End If
                        ElseIf iHr = 12 Then
                            sTime += " PM"
                        End If
                    End If
                    msLineTimes(lineNumber) = sTime
                Next
            ElseIf timestampFormat = 1 Then
                For lineNumber As Integer = 1 To mtxtWords.Lines.Count
                    sTime = oUtteranceStream.PositionToTimeOfDayString(mtxtWords.Lines(lineNumber).Start - 1)
                    ' Keeps the first 8 characters unchanged, which is the 24-hour hh:mm:ss part.
                    sTime = sTime.Substring(0, 8)
                    msLineTimes(lineNumber) = sTime
                Next
            ElseIf timestampFormat = 2 Then
                Dim elapsedStart As System.TimeSpan = TimeSpan.Zero
                Dim elapsedTime As System.TimeSpan = TimeSpan.Zero
                Dim totalTime As System.TimeSpan = TimeSpan.Zero
                For lineNumber As Integer = 1 To mtxtWords.Lines.Count
                    ' The string is split at colons into at most four parts, and any fourth part
                    ' is ignored.
                    Dim parts() As String = Split(oUtteranceStream.PositionToTimeOfDayString(mtxtWords.Lines(lineNumber).Start - 1), ":", 4, CompareMethod.Text)
                    Dim hours As String = parts(0)
                    Dim minutes As String = parts(1)
                    Dim seconds As String = parts(2)

                    ' A part that fails to parse counts as zero.
                    Integer.TryParse(hours, iHour)
                    Integer.TryParse(minutes, iMinute)
                    Integer.TryParse(seconds, iSecond)
                    elapsedTime = New TimeSpan(iHour, iMinute, iSecond)

                    If lineNumber = 1 Then
                        elapsedStart = elapsedTime
                    End If
                    totalTime = elapsedTime - elapsedStart
                    msLineTimes(lineNumber) = totalTime.ToString()
                Next
            End If
        Catch exExcp As Exception
            gLogger.WriteException(exExcp, "AsciiGeneratorScope", "BuildLineTimes")
        End Try
    End Sub

End Class
