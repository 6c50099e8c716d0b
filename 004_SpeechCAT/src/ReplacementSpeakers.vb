Imports System.Text.RegularExpressions
''' <summary>
''' Builds *&lt;TERM&gt;(Speaker n)* pairs for n = 1 to 250, with speaker names read from the
''' Speaker section of an ini file. It also lists the *CASE(...)* tags in a transcript that
''' match none of them.
''' </summary>
Public Class ReplacementSpeakers : Inherits SpeechCAT.Replacement
    ' handles "*CASE(SPEAKER 1)*" 'global tag, not used because *CASE is now deemed local tag. Its information was moved to ReplacementFields under *CASE*
    Private mIni As Ini

    ''' <summary>
    ''' Only connects the Ini object to the file and the Speaker section; the values are read in
    ''' Populate.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        'used for global tags. Global tags appear everywhwere they exist in the transcritp
        mIni = New Ini(sFile, "Speaker", "")


    End Sub

    Public Overrides Sub Populate()
        ' ************************************************************************************************
        ' *                                     Populate names/values                                    *
        ' ************************************************************************************************
        Try
            Dim i As Integer
            Dim sCaseName As String = Nothing

            miCount = 250 ' maximum
            ReDim mNameValue(miCount - 1)
            With mIni
                For i = 0 To miCount - 1
                    ' Keys are 0-based while tags are 1-based. Example: the key Speaker0 fills
                    ' *CASE(Speaker 1)* when msCaseIsCalled is Case.
                    .Key = "Speaker" + i.ToString

                    .GetValue(sCaseName, "", False)
                    ' An absent or empty key falls back to Speaker n, so every slot gets a
                    ' non-empty name.
                    If sCaseName.Length = 0 Then
                        sCaseName = "Speaker " + (i + 1).ToString
                    End If

                    ' Only the term is uppercased, and the Speaker n part keeps its case. This
                    ' does not affect matching, because the precheck compares both sides
                    ' uppercased.
                    mNameValue(i) = New MemoryTextPair("*" + msCaseIsCalled.ToUpper + "(Speaker " + (i + 1).ToString + ")*", sCaseName)
                Next i
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementSpeakers", "Populate")
        End Try
    End Sub

    Public Function missingFieldPrecheck(otranscript As Transcript) As List(Of String)

        'This checking method is for missingEntryList Scenario press ctrl + m in report.
        'Scanning for Case (x) instances

        Try
            Dim lsNamesOnReport As New List(Of String)
            Dim lsOnReportInGlobalClientList As New List(Of String)
            ' Matches *CASE( or *Case( followed by the shortest text up to )*, plus any
            ' further asterisks. Other casings such as *case( are not found.
            Dim regex As New Regex("\*(CASE|Case)\((.*?)\)\*+")
            For Each m As Match In regex.Matches(otranscript.mtxt.Text)
                ' Example with the term CASE: *Case(Speaker 2)* becomes *CASE(SPEAKER 2)*,
                ' equals pair 1 and is dropped. *CASE(Docket)* stays in the list, in the
                ' uppercase form that ReplacementFields.missingFieldPrecheck compares against.
                lsNamesOnReport.Add(m.Value.ToUpper)
            Next

            'If the name already exists in the global client list, make sure to remove it from the list of those to be added, possibly with a difference case, since we will not be writing this text to the global file in all caps
            For Each tempName As String In lsNamesOnReport
                ' Throws when tags were found but Populate has not allocated mNameValue. The
                ' catch then returns an empty list.
                For index As Integer = 0 To mNameValue.GetUpperBound(0) Step 1
                    If (tempName.ToUpper = mNameValue(index).Text1.ToUpper) AndAlso (Not (lsOnReportInGlobalClientList.Contains(tempName))) Then
                        lsOnReportInGlobalClientList.Add(tempName.ToUpper)
                    End If
                Next
            Next

            'Remove all those fields that are present in both lists because they are not missing and should not be entered
            For Each name As String In lsOnReportInGlobalClientList
                Do While lsNamesOnReport.Contains(name)
                    lsNamesOnReport.Remove(name)
                Loop
            Next

            Return lsNamesOnReport
        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementSpeakers", "missingFieldPrecheck")
            Return New List(Of String)
        End Try

    End Function
End Class
