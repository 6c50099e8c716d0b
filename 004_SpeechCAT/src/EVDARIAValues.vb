' used to save values from T4W Settings screen

Public Class EVDARIAValues

    ' reads C:\Users\USERNAME\AppData\Roaming\CyriDex\TranscriptCI\LogFile.txt
    Public LeftHeaderLine1 As String
    Public LeftHeaderLine2 As String
    Public LeftHeaderLine3 As String
    Public LeftFooterLine1 As String
    Public LeftFooterLine2 As String
    Public LeftFooterLine3 As String
    Public RightHeaderLine1 As String
    Public RightHeaderLine2 As String
    Public RightHeaderLine3 As String
    Public RightFooterLine1 As String
    Public RightFooterLine2 As String
    Public RightFooterLine3 As String
    Public HeaderLine1 As String
    Public HeaderLine2 As String
    Public HeaderLine3 As String
    Public FooterLine1 As String
    Public FooterLine2 As String
    Public FooterLine3 As String

    Public AddLineNumbering As Boolean = False
    Public AddPageNumbering As Boolean = False
    Public AddBorders As Boolean = False
    Public PageNumbersOnQAPagesOnly As Boolean = True

    ''' <summary>
    ''' Whole log text; parse searches it from the end, so the newest entry for a field wins when
    ''' the tool has written it more than once.
    ''' </summary>
    Private msText As String

    Public Sub New()
        Try
            ' read log, in the user's roaming application data (C:\Users\USERNAME\AppData\Roaming on Windows)
            msText = TextFileToString(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CYRIDEX", "TranscriptCI", "LogFile.txt"))

            ' parse the file for the relevant values

            LeftHeaderLine1 = parse("LeftHeader 1")
            LeftHeaderLine2 = parse("LeftHeader 2")
            LeftHeaderLine3 = parse("LeftHeader 3")
            LeftFooterLine1 = parse("LeftFooter 1")
            LeftFooterLine2 = parse("LeftFooter 2")
            LeftFooterLine3 = parse("LeftFooter 3")
            RightHeaderLine1 = parse("RightHeader 1")
            RightHeaderLine2 = parse("RightHeader 2")
            RightHeaderLine3 = parse("RightHeader 3")
            RightFooterLine1 = parse("RightFooter 1")
            RightFooterLine2 = parse("RightFooter 2")
            RightFooterLine3 = parse("RightFooter 3")
            HeaderLine1 = parse("Header 1")
            HeaderLine2 = parse("Header 2")
            HeaderLine3 = parse("Header 3")
            FooterLine1 = parse("Footer 1")
            FooterLine2 = parse("Footer 2")
            FooterLine3 = parse("Footer 3")
            ' A value CBool cannot convert throws out to the Catch, so the boolean fields after it
            ' keep their initial values.
            AddLineNumbering = parseBool("Add Line Numbers")
            AddPageNumbering = parseBool("Add Page Numbers")
            PageNumbersOnQAPagesOnly = parseBool("Page Numbers on QA Pages Only")
        Catch ex As Exception
            gLogger.WriteException(ex, "EVDARIAValues", "New")
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a line starting with sField and a colon-space and returns the rest of that line up
    ''' to the next carriage return or the end of text; a missing field gives an empty string.
    ''' </summary>
    Private Function parse(ByVal sField As String) As String
        Dim nPos As Integer
        Dim nEnd As Integer
        parse = ""
        ' The leading line feed anchors the match to a line start, so "Header 1" cannot match
        ' inside "LeftHeader 1"; a field on the very first line is never found.
        sField = vbLf & sField & ": "

        nPos = InStrRev(msText, sField)
        If nPos > 0 Then
            ' Example: in "x" & vbLf & "Header 1: AB" & vbCr the match is at 2, the value starts
            ' at 2 + 11 = 13, the carriage return is at 15, and Mid takes 15 - 13 = 2 characters,
            ' "AB".
            nPos = nPos + sField.Length
            nEnd = InStr(nPos, msText, vbCr)
            If nEnd = 0 Then
                nEnd = msText.Length + 1
            End If
            parse = Mid(msText, nPos, nEnd - nPos)
        End If
    End Function

    Private Function parseBool(ByVal sField As String) As Boolean
        Dim sTemp As String
        sTemp = parse(sField)
        ' An absent field reads as False, which also replaces the True default of
        ' PageNumbersOnQAPagesOnly.
        If sTemp Is Nothing OrElse sTemp = "" Then
            Return False
        End If
        Return CBool(sTemp)
    End Function
End Class
