Imports System.Text.RegularExpressions
''' <summary>
''' Builds *SPEAKER(1)* to *SPEAKER(250)* pairs holding a contact block for each job speaker
''' found in gSpeakerInfo. Where no speaker is found it writes Speaker Info n instead. It also
''' lists the Speaker Info n texts left in a transcript.
''' </summary>
Public Class ReplacementInfos : Inherits SpeechCAT.Replacement
    ' ************************************************************************************************
    ' *               handle the *SI* conditional speaker info field names                    *
    ' ************************************************************************************************
    Private mJob As Job

    ''' <summary>
    ''' A failed Job load is logged and mJob stays Nothing. Populate then throws on its first
    ''' speaker, and that error is logged too.
    ''' </summary>
    Public Sub New(ByVal sFile As String)

        'For local tag repsoniisble for handling everything inside a *  *
        Try
            mJob = New Job(sFile)
        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementInfos", "New")
        End Try

    End Sub

    Public Overrides Sub Populate()
        ' ************************************************************************************************
        ' *                                     Populate names/values                                    *
        ' ************************************************************************************************
        Try
            Dim i As Integer
            Dim sInfo, sInfo2, sName As String

            ' Slot i corresponds to job speaker i and to tag number i + 1.
            miCount = 250 ' maximum
            ReDim mNameValue(miCount - 1)
            With gSpeakerInfo ' fully loads speaker info array in one call to SpeakerInfo.Find
                .MatchComplete = True 'NEVER LEAVE THIS FALSE!!!!!
                For i = 0 To miCount - 1
                    sName = mJob.Speakers(i)
                    ' An unnamed speaker gets the visible text Speaker Info n, numbered from
                    ' 1. The same text is used when the lookup fails, so missingFieldPrecheck
                    ' can find it.
                    If sName.Length = 0 Then
                        sInfo = "Speaker Info " + (i + 1).ToString
                    ElseIf (mJob.SpeakerCreationDates(i).Length = 0 AndAlso .Find(sName, "")) _
                    OrElse (mJob.SpeakerCreationDates(i).Length > 0 AndAlso .Find(sName, mJob.SpeakerCreationDates(i))) Then
                        ' Reached when Find succeeds. Find is passed the job's creation date
                        ' for this speaker when there is one, and an empty date otherwise, and
                        ' .Speaker then holds the matched record.
                        sInfo = ""
                        With .Speaker
                            If .Represents.Length > 0 Then
                                sInfo += "Representing: " + .Represents + vbCrLf
                            End If
                            sInfo2 = ""
                            If .Title.Length > 0 Then
                                sInfo2 += .Title + " "
                            End If
                            If .First.Length > 0 Then
                                sInfo2 += .First + " "
                            End If
                            If .Middle.Length > 0 Then
                                sInfo2 += .Middle + " "
                            End If
                            If .Last.Length > 0 Then
                                sInfo2 += .Last
                            End If
                            ' Name parts are joined with single spaces, so a missing Last
                            ' leaves a trailing space before the line break.
                            If sInfo2.Length > 0 Then
                                sInfo2 += vbCrLf
                            End If
                            sInfo += sInfo2
                            If .JudiciaryFirm.Length > 0 Then
                                sInfo += .JudiciaryFirm + vbCrLf
                            End If
                            sInfo += .Address
                            ' A line break follows whenever anything was collected, even if
                            ' Address is empty. Example: Represents R, Title T and Last L,
                            ' with every other part empty, gives Representing: R, CRLF, T L,
                            ' CRLF, CRLF. If every part is empty, the value stays empty.
                            If sInfo.Length > 0 Then
                                sInfo += vbCrLf
                            End If
                        End With
                    Else
                        sInfo = "Speaker Info " + (i + 1).ToString
                    End If

                    mNameValue(i) = New MemoryTextPair("*SPEAKER(" + (i + 1).ToString + ")*", sInfo)
                Next i
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementInfos", "Populate")
        End Try
    End Sub
    ''' <summary>
    ''' Searches the transcript for the placeholder text that Populate writes, not for tags.
    ''' Each match is uppercased, so Speaker Info 12 becomes SPEAKER INFO 12. Every pair name
    ''' has the form *SPEAKER(n)*, so no match is removed and the result lists every placeholder
    ''' occurrence, duplicates included.
    ''' </summary>
    Public Function missingFieldPrecheck(oTranscript As Transcript) As List(Of String)

        Try
            Dim lsNamesOnReport As New List(Of String)
            Dim lsOnReportInGlobalClientList As New List(Of String)
            ' The match is case-sensitive and takes all following digits, so speaker info 3 is
            ' skipped and Speaker Info 12 is taken whole.
            Dim regex As New Regex("Speaker Info ([0-9])+")

            For Each m As Match In regex.Matches(oTranscript.mtxt.Text)
                lsNamesOnReport.Add(m.Value.ToUpper) 'upper because speaker info text is read from speaker.txt and is case-sensitive
            Next

            'If the name already exists in the global client list, make sure to remove it from the list of those to be added, possibly with a difference case, since we will not be writing this text to the global file in all caps
            For Each tempName As String In lsNamesOnReport
                ' Throws if mNameValue is Nothing or has an unset slot left by a failed
                ' Populate. The catch then returns an empty list.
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
            gLogger.WriteException(ex, "ReplacementInfos", "missingFieldPrecheck")
            Return New List(Of String)
        End Try

    End Function
End Class
