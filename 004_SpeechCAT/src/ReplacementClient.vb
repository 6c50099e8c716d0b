Imports System.Text.RegularExpressions
''' <summary>
''' Turns the job's client record into thirty *CLIENT(...)* name/value pairs and reports which
''' *CLIENT(...)* tags in a transcript have no pair. The constructor must find the client before
''' Populate can fill anything, and missingFieldPrecheck reads the pairs that Populate leaves in
''' mNameValue.
''' </summary>
Public Class ReplacementClient : Inherits SpeechCAT.Replacement
    ' ************************************************************************************************
    ' *        class to handle variables between * asterisks in style file (on purple screen)        *
    ' ************************************************************************************************

    Private mJob As Job
    ''' <summary>
    ''' Stays Nothing when gClients is missing, the job names no client, the lookup fails or the
    ''' constructor throws. Populate then exits without building any pairs.
    ''' </summary>
    Private mClient As SpeechCAT.Client

    Public Sub New(ByVal sFile As String)

        Try

            ' Without the global client list there is nothing to look up, so mJob and mClient
            ' both stay Nothing.
            If gClients Is Nothing Then
                Exit Sub
            End If

            'Ensure that client lookups will not be interfered with
            mJob = New Job(sFile)
            gClients.MatchComplete = True 'NEVER LEAVE THIS FALSE!!!!!
            ' Find returns True on a match and leaves the matched record in gClients.Client,
            ' so that property is read only inside this branch. An empty client name skips the
            ' lookup entirely.
            If mJob.Client.Length > 0 AndAlso gClients.Find(mJob.Client, "") Then
                mClient = gClients.Client
            End If
        Catch ex As Exception
            ' Errors are logged rather than rethrown, so a failed lookup shows up only as
            ' missing replacements.
            gLogger.WriteException(ex, "ReplacementClients", "New")
        End Try

    End Sub

    ''' <summary>
    ''' Returns the uppercased *CLIENT(...)* tags in the transcript text that match no pair
    ''' built by Populate, one entry per occurrence. Example: text holding *CLIENT(Legal Name)*
    ''' and *CLIENT(Fax)* gives *CLIENT(LEGAL NAME)* and *CLIENT(FAX)*. The first equals pair 0
    ''' when case is ignored and is dropped, which leaves *CLIENT(FAX)*.
    ''' </summary>
    Public Function missingFieldPrecheck(oTranscript As Transcript) As List(Of String)
        Try
            Dim lsNamesOnReport As New List(Of String)
            Dim lsOnReportInGlobalClientList As New List(Of String)
            ' The word CLIENT must be uppercase. The parentheses may hold letters, digits,
            ' spaces, hyphens, periods and apostrophes, so *CLIENT(Spouse's SSN)* matches. A
            ' tag followed by extra asterisks is captured together with them and so equals no
            ' pair.
            Dim regex As New Regex("\*CLIENT\([A-Za-z-0-9- .\'\-]+\)\*+")

            For Each m As Match In regex.Matches(oTranscript.mtxt.Text)
                lsNamesOnReport.Add(m.Value.ToUpper)
            Next

            'If the name already exists in the global client list, make sure to remove it from the list of those to be added, possibly with a difference case, since we will not be writing this text to the global file in all caps
            For Each tempName As String In lsNamesOnReport
                ' If tags were found but mNameValue is Nothing, this throws, and the catch
                ' below returns an empty list.
                For index As Integer = 0 To mNameValue.GetUpperBound(0) Step 1
                    If (tempName.ToUpper = mNameValue(index).Text1.ToUpper) AndAlso (Not (lsOnReportInGlobalClientList.Contains(tempName))) Then
                        lsOnReportInGlobalClientList.Add(tempName.ToUpper)
                    End If
                Next
            Next

            'Remove all those fields that are present in both lists because they are not missing and should not be entered
            For Each name As String In lsOnReportInGlobalClientList
                ' List.Remove takes out only the first occurrence, so the loop repeats until
                ' every duplicate of the tag is gone.
                Do While lsNamesOnReport.Contains(name)
                    lsNamesOnReport.Remove(name)
                Loop
            Next

            Return lsNamesOnReport
        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementClients", "missingFieldPrecheck")
            ' A failure yields an empty list, which callers cannot tell apart from nothing
            ' missing.
            Return New List(Of String)
        End Try
    End Function

    Public Overrides Sub Populate()
        ' ************************************************************************************************
        ' *                                     Populate names/values                                    *
        ' ************************************************************************************************
        Try

            If (mClient Is Nothing) Then
                'Client is unknown
                Exit Sub
            End If

            Dim i As Integer

            ' The layout is fixed: slots 0-19 are single fields and slots 20-29 hold
            ' Dependants(0) to Dependants(9). The tag text keeps its mixed case, and
            ' missingFieldPrecheck compares it without regard to case.
            miCount = 30
            ReDim mNameValue(miCount - 1)
            mNameValue(0) = New MemoryTextPair("*CLIENT(Legal Name)*", mClient.LegalName)
            mNameValue(1) = New MemoryTextPair("*CLIENT(Birth Date)*", mClient.DateBirth)
            mNameValue(2) = New MemoryTextPair("*CLIENT(SSN)*", mClient.SSN)
            mNameValue(3) = New MemoryTextPair("*CLIENT(Cell Phone)*", mClient.PhoneCell)
            mNameValue(4) = New MemoryTextPair("*CLIENT(Home Phone)*", mClient.PhoneHome)
            mNameValue(5) = New MemoryTextPair("*CLIENT(Work Phone)*", mClient.PhoneWork)
            mNameValue(6) = New MemoryTextPair("*CLIENT(Physical Address)*", mClient.AddressPhysical)
            mNameValue(7) = New MemoryTextPair("*CLIENT(P. O. Box)*", mClient.AddressPostOffice)
            mNameValue(8) = New MemoryTextPair("*CLIENT(City of Residence)*", mClient.City)
            mNameValue(9) = New MemoryTextPair("*CLIENT(Parish of Residence)*", mClient.Parish)
            mNameValue(10) = New MemoryTextPair("*CLIENT(State of Residence)*", mClient.State)
            mNameValue(11) = New MemoryTextPair("*CLIENT(Marital Status)*", mClient.MaritalStatus)
            mNameValue(12) = New MemoryTextPair("*CLIENT(Date of Marriage)*", mClient.DateMarriage)
            mNameValue(13) = New MemoryTextPair("*CLIENT(Place of Marriage)*", mClient.MarriagePlace)
            mNameValue(14) = New MemoryTextPair("*CLIENT(Spouse's Legal Name)*", mClient.LegalNameSpouse)
            mNameValue(15) = New MemoryTextPair("*CLIENT(Spouse's Birth Date)*", mClient.DateBirthSpouse)
            mNameValue(16) = New MemoryTextPair("*CLIENT(Spouse's SSN)*", mClient.SSNSpouse)
            mNameValue(17) = New MemoryTextPair("*CLIENT(Number of Dependants)*", mClient.Dependants.Count(Function(s) s <> "").ToString)
            mNameValue(18) = New MemoryTextPair("*CLIENT(Legal Needs)*", mClient.LegalNeeds)
            mNameValue(19) = New MemoryTextPair("*CLIENT(Additional Needs)*", mClient.LegalNeedsAdditional)

            ' Dependant entries are read by position. If any read throws, the catch logs it,
            ' every later slot is left unset and the blank-value pass below never runs.
            mNameValue(20) = New MemoryTextPair("*CLIENT(Dependant 1)*", mClient.Dependants(0))
            mNameValue(21) = New MemoryTextPair("*CLIENT(Dependant 2)*", mClient.Dependants(1))
            mNameValue(22) = New MemoryTextPair("*CLIENT(Dependant 3)*", mClient.Dependants(2))
            mNameValue(23) = New MemoryTextPair("*CLIENT(Dependant 4)*", mClient.Dependants(3))
            mNameValue(24) = New MemoryTextPair("*CLIENT(Dependant 5)*", mClient.Dependants(4))
            mNameValue(25) = New MemoryTextPair("*CLIENT(Dependant 6)*", mClient.Dependants(5))
            mNameValue(26) = New MemoryTextPair("*CLIENT(Dependant 7)*", mClient.Dependants(6))
            mNameValue(27) = New MemoryTextPair("*CLIENT(Dependant 8)*", mClient.Dependants(7))
            mNameValue(28) = New MemoryTextPair("*CLIENT(Dependant 9)*", mClient.Dependants(8))
            mNameValue(29) = New MemoryTextPair("*CLIENT(Dependant 10)*", mClient.Dependants(9))

            'Any pair with a blank Text2 should have the same value as Text1
            For i = 0 To 16
                ' Only slots 0-16 get this fallback, so a blank value leaves the tag itself in
                ' the output, while slots 18-29 can stay empty. Example: an empty PhoneCell
                ' makes slot 3 map *CLIENT(Cell Phone)* to *CLIENT(Cell Phone)*.
                If mNameValue(i).Text2.Length = 0 Then
                    mNameValue(i).SetText2(mNameValue(i).Text1)
                End If
            Next

        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementClients", "Populate")
        End Try
    End Sub

End Class
