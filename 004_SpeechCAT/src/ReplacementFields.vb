Imports System.Text.RegularExpressions
''' <summary>
''' Builds one pair for each style replacement field that is switched on, tagged
''' *&lt;msCaseIsCalled&gt;(&lt;abbreviation&gt;)*. Each value comes from the job, or else from
''' the case. It also prunes a missing-tag list against those pairs.
''' </summary>
Public Class ReplacementFields : Inherits SpeechCAT.Replacement
    ' displays values for *Show this where you read back specifics*
    Private mJob As Job
    Private mCase As ASCase
    ''' <summary>
    ''' Nothing when no style file could be found. Populate then fails on its first access, logs
    ''' the error and builds no pairs.
    ''' </summary>
    Private mStyle As Style

    Public Sub New(ByVal sJobFile As String, ByVal sCaseFile As String)
        'For Fields
        mJob = New Job(sJobFile)
        mCase = New ASCase(sCaseFile)
        mStyle = Nothing
        If System.IO.File.Exists(mCase.StyleFile) Then
            mStyle = New Style(mCase.StyleFile)
        ElseIf Not (mCase.StyleFile Is Nothing OrElse mCase.StyleFile = "") Then
            Dim checkingStyleFile As String = mCase.StyleFile.ToUpper
            Dim listOfStyleTypes As New List(Of String)
            listOfStyleTypes.Add("CourtReporter")
            listOfStyleTypes.Add("Garrozo")
            listOfStyleTypes.Add("Transcriptionist")
            Dim altStyleFileToCheck As String = ""
            For Each metaStyle As String In listOfStyleTypes
                Try
                    ' The value 13 is the length of \AudioScribe\, so the prefix ends just
                    ' after that folder. Example: C:\DATA\AUDIOSCRIBE\OLD\STYLE\X.STY becomes
                    ' C:\DATA\AUDIOSCRIBE\ + CourtReporter + \STYLE\X.STY. If \STYLE is
                    ' absent, Substring receives -1 and throws, which is logged before the
                    ' next type is tried.
                    altStyleFileToCheck = checkingStyleFile.Substring(0, checkingStyleFile.IndexOf("\AudioScribe\".ToUpper) + 13) + metaStyle + checkingStyleFile.Substring(checkingStyleFile.IndexOf("\style".ToUpper), checkingStyleFile.Length - checkingStyleFile.IndexOf("\Style".ToUpper))
                    If System.IO.File.Exists(altStyleFileToCheck) Then
                        mStyle = New Style(altStyleFileToCheck)
                        If gfLogState Then gLogger.Write("Style file: " + altStyleFileToCheck + " found")
                        ' The first existing candidate wins, checked in the order
                        ' CourtReporter, Garrozo, Transcriptionist.
                        Exit For
                    End If
                Catch ex As Exception
                    gLogger.WriteException(ex, "ReplacementFields", "New")
                    gLogger.Write("Missing file: " + metaStyle)
                End Try
            Next metaStyle
        End If
        If mStyle Is Nothing Then
            gLogger.Write("Style File: " + mCase.StyleFile + " was not found")
        End If
    End Sub

    Public Overrides Sub Populate()
        ' ************************************************************************************************
        ' *                    for replacement fields from case, using style                             *
        ' ************************************************************************************************
        Try
            Dim listAbbreviations() As String = Nothing
            Dim sValue As String
            Dim i As Integer
            With mStyle ' this is still a non-secure case
                miCount = 0
                Try
                    ' A style with no fields is given one enabled PLACEHOLDER field in the
                    ' loaded Style object itself. This keeps the pairs from ever being empty,
                    ' and Populate then yields *<term>(PLACEHOLDER)*.
                    If .ReplacementFieldCount = 0 Then
                        .ReplacementFieldCount = 1
                        .ReplacementField(0) = "PLACEHOLDER"
                        .UseReplacementField(0) = True
                    End If
                Catch ex As Exception
                    gLogger.WriteException(ex, "ReplacementFields", "Populate")
                End Try
                For i = 0 To .ReplacementFieldCount - 1
                    If .UseReplacementField(i) Then
                        ' The array grows by one for each enabled field, so disabled fields
                        ' leave no gaps and miCount ends as the number of enabled fields.
                        ReDim Preserve listAbbreviations(miCount)
                        listAbbreviations(miCount) = .ReplacementField(i)
                        miCount += 1
                    End If
                Next i

                gLogger.Write("miCount: " + miCount.ToString)
                gLogger.Write("mJob: " + mJob.File)
                gLogger.Write("mCase: " + mCase.File)
                gLogger.Write("mstyle: " + mCase.StyleFile)

                ' Allocates miCount + 1 slots. The last slot is never filled, which is why
                ' missingFieldPrecheck skips Nothing entries.
                ReDim mNameValue(miCount)
                For i = 0 To miCount - 1 Step 1
                    ' i counts enabled fields, not style positions. Example: if style field 0
                    ' is off and field 1 is on, field 1's pair takes ReplacementFieldValue(0)
                    ' or Field(0). A non-empty job value overrides the case value.
                    If mJob.ReplacementFieldValue(i).Length > 0 Then
                        sValue = mJob.ReplacementFieldValue(i)
                    Else
                        sValue = mCase.ReplacementFieldValue(i)
                    End If
                    ' msCaseIsCalled keeps its case here. With CASE and the abbreviation
                    ' Docket, the tag is *CASE(Docket)*.
                    mNameValue(i) = New MemoryTextPair("*" + msCaseIsCalled + "(" + listAbbreviations(i) + ")*", sValue)
                Next i
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementFields", "Populate")
        End Try
    End Sub

    ''' <summary>
    ''' Expects uppercased tags, like those the other classes' prechecks return, and removes
    ''' every entry equal to an uppercased pair name. The list passed in is the one that is
    ''' edited and returned, so the caller's list changes too. On error, that same list comes
    ''' back, possibly half-pruned.
    ''' </summary>
    Public Function missingFieldPrecheck(missingEntryList As List(Of String)) As List(Of String)
        'Code here to scan through items in the customized style file that are missing a value and need to be filled by the user
        'This lsit will then be checked against what is in the style file, and if they match, it will be removed from the list to be manually filled
        '   Note these are case-sensitive
        Try
            Dim lsMissing As List(Of String) = missingEntryList

            If Not (mNameValue Is Nothing) Then
                For index As Integer = 0 To mNameValue.GetUpperBound(0) Step 1
                    If Not (mNameValue(index) Is Nothing OrElse mNameValue(index).Text1 Is Nothing) Then
                        If lsMissing.Contains(mNameValue(index).Text1.ToUpper) Then
                            ' Remove drops one occurrence per call, so the loop clears
                            ' duplicates.
                            Do While lsMissing.Contains(mNameValue(index).Text1.ToUpper)
                                lsMissing.Remove(mNameValue(index).Text1.ToUpper)
                            Loop
                        End If
                    End If
                Next
            End If

            Return lsMissing
        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementFields", "missingFieldPrecheck")
            Return missingEntryList
        End Try
    End Function

End Class
