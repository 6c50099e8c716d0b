Imports System.Text.RegularExpressions
''' <summary>
''' Builds *INDEX(1)* to *INDEX(9)* pairs whose values are tables made from the job's index
''' entries. It also lists the *INDEX(n)* tags in a transcript that have no pair.
''' </summary>
Public Class ReplacementIndexes : Inherits SpeechCAT.Replacement
    ' ************************************************************************************************
    ' *                                    to handle *INDEX(n)* fields                               *
    ' ************************************************************************************************
    Private mJob As Job
    ''' <summary>
    ''' ReDim mIndex(9) makes ten slots, but only slots 0-8 are filled. Slot i holds index
    ''' number i + 1.
    ''' </summary>
    Private mIndex() As Index ' create an instance of index for each index in use

    Public Sub New(ByVal sFile As String)

        'For local tag repsoniisble for handling everything inside a *  *
        mJob = New Job(sFile)
    End Sub

    Public Overrides Sub Populate()
        ' ************************************************************************************************
        ' *                                     Populate names/values                                    *
        ' ************************************************************************************************
        Try

            Dim i As Integer
            Dim j As Integer

            miCount = 9        'assumes that there will always be 9 indexes
            ReDim mNameValue(miCount - 1)
            ReDim mIndex(9) ' create an instance of index for each index in use
            For i = 0 To miCount - 1
                ' Job indexes are numbered from 1 while the arrays start at 0, hence i + 1.
                ' Each Index is sized by that index's item count from the job.
                mIndex(i) = New Index(mJob.IndexCount(i + 1))
                With mIndex(i)
                    For j = 0 To .ItemCount - 1
                        ' Each item pairs an entry name with its page, read by index number
                        ' and by 0-based position.
                        .IndexItem(j) = New IndexItem(mJob.IndexName(i + 1, j), mJob.IndexPage(i + 1, j))
                    Next j
                    ' ItemTable is read only after BuildTable(False) has run over the filled
                    ' items.
                    .BuildTable(False)
                    mNameValue(i) = New MemoryTextPair("*INDEX(" + (i + 1).ToString + ")*", .ItemTable)
                End With
            Next i

        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementIndexes", "Populate")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other prechecks, nothing here is uppercased. The match is case-sensitive, so
    ''' *index(2)* is not found, and names are compared exactly. Example: *INDEX(3)* equals pair
    ''' 2 and is dropped, while *INDEX(12)* has no pair and is returned once per occurrence.
    ''' </summary>
    Public Function missingFieldPrecheck(oTranscript As Transcript) As List(Of String)
        Try
            Dim lsNamesOnReport As New List(Of String)
            Dim lsOnReportInGlobalClientList As New List(Of String)
            Dim regex As New Regex("\*INDEX\([0-9]+\)\*+")

            For Each m As Match In regex.Matches(oTranscript.mtxt.Text)
                lsNamesOnReport.Add(m.Value)
            Next

            'If the name already exists in the global client list, make sure to remove it from the list of those to be added, possibly with a difference case, since we will not be writing this text to the global file in all caps
            For Each tempName As String In lsNamesOnReport
                ' Throws when tags were found but Populate has not allocated mNameValue. The
                ' catch then returns an empty list.
                For index As Integer = 0 To mNameValue.GetUpperBound(0) Step 1
                    If (tempName = mNameValue(index).Text1) AndAlso (Not (lsOnReportInGlobalClientList.Contains(tempName))) Then
                        lsOnReportInGlobalClientList.Add(tempName)
                    End If
                Next
            Next

            'Remove all those fields that are present in both lists because they are not missing and should not be entered
            For Each name As String In lsOnReportInGlobalClientList
                ' Loops because Remove takes out one occurrence per call.
                Do While lsNamesOnReport.Contains(name)
                    lsNamesOnReport.Remove(name)
                Loop
            Next

            Return lsNamesOnReport
        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementIndexes", "missingFieldPrecheck")
            Return New List(Of String)
        End Try
    End Function

End Class
