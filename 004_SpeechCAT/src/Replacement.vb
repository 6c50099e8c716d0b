Option Compare Text
''' <summary>
''' Subclasses implement Populate. The Replace overloads apply the stored text pairs, then the
''' optional date and time fields, to an MsRTF, a Transcript or a string.
''' </summary>
Public MustInherit Class Replacement
    Protected mNameValue() As MemoryTextPair
    Protected miCount As Integer
    ''' <summary>
    ''' Copied once from gOptions at construction, so later option changes do not reach an existing
    ''' object.
    ''' </summary>
    Protected msCaseIsCalled As String

    Public MustOverride Sub Populate()

    Protected Sub New()
        msCaseIsCalled = gOptions.CaseIsCalled
    End Sub

    Public Sub Replace(ByVal oMsRTF As MsRTF, ByVal fDoCommonFields As Boolean)
        Dim i As Integer
        Dim dNow As Date
        Try
            ' Does nothing until mNameValue exists and miCount is above zero; only the first
            ' miCount entries are used.
            If mNameValue Is Nothing OrElse miCount = 0 Then Exit Sub
            For i = 0 To miCount - 1
                ' Each pair restarts from the top, so pairs apply in order, and text inserted by
                ' an earlier pair can be matched by a later pair's Text1.
                oMsRTF.SelectionStart = 0
                With mNameValue(i)
                    Do While oMsRTF.FindTextEx(.Text1, True, False) 'Changed the Text Find to a Boolean value
                        oMsRTF.SelectedText = .Text2
                    Loop
                End With
            Next i

            ' One timestamp serves every field, so the time and date fields always agree, even
            ' across midnight.
            dNow = Now
            ' Pairs run first, so a pair whose Text2 is "*DATELONG*" is expanded to the date in
            ' the same call.
            If fDoCommonFields Then
                DoCommonField("*TIME12*", Format(dNow, "Short Time"), oMsRTF)
                DoCommonField("*TIME24*", Format(dNow, "HH:mm:ss"), oMsRTF)
                DoCommonField("*DATESHORT*", Format(dNow, "Short Date"), oMsRTF)
                DoCommonField("*DATEMEDIUM*", Format(dNow, "MMMM d, yyyy"), oMsRTF)
                DoCommonField("*DATELONG*", Format(dNow, "Long Date"), oMsRTF)
                ' Appends hundredths of a second, giving for example "14:05:09 37".
                DoCommonField("*TIMENOW*", Format(dNow, "HH:mm:ss ff"), oMsRTF)
            End If
        Catch oException As Exception
            gLogger.WriteException(oException, "Replacement", "Replace MsRTF")
        End Try
    End Sub

    Public Sub Replace(ByVal oTranscript As Transcript, ByVal fDoCommonFields As Boolean)
        Dim i As Integer
        Dim dNow As Date
        Try
            If mNameValue Is Nothing OrElse miCount = 0 Then Exit Sub
            For i = 0 To miCount - 1
                oTranscript.SelectionStart = 0
                With mNameValue(i)
                    Do While oTranscript.FindTextEx(.Text1, True, False)
                        ' Stops when a match leaves no selection, so the loop cannot keep
                        ' overwriting an empty spot.
                        If oTranscript.SelectionLength = 0 Then Exit Do
                        oTranscript.SelectedText = .Text2
                    Loop
                End With
            Next i

            dNow = Now
            If fDoCommonFields Then
                DoCommonField("*TIME12*", Format(dNow, "Short Time"), oTranscript)
                DoCommonField("*TIME24*", Format(dNow, "HH:mm:ss"), oTranscript)
                DoCommonField("*DATESHORT*", Format(dNow, "Short Date"), oTranscript)
                DoCommonField("*DATEMEDIUM*", Format(dNow, "MMMM d, yyyy"), oTranscript)
                DoCommonField("*DATELONG*", Format(dNow, "Long Date"), oTranscript)
                DoCommonField("*TIMENOW*", Format(dNow, "HH:mm:ss ff"), oTranscript)
            End If
        Catch oException As Exception
            gLogger.WriteException(oException, "Replacement", "Replace Transcription")
        End Try
    End Sub

    ''' <summary>
    ''' The string is replaced in place through ByRef. Under the file's Option Compare Text, these
    ''' Strings.Replace calls match without regard to case.
    ''' </summary>
    Public Sub Replace(ByRef sText As String, ByVal fDoCommonFields As Boolean)
        Dim i As Integer
        Dim dNow As Date
        Try
            If mNameValue Is Nothing OrElse miCount = 0 Then Exit Sub
            For i = 0 To miCount - 1
                sText = Strings.Replace(sText, mNameValue(i).Text1, mNameValue(i).Text2)
            Next i

            dNow = Now
            If fDoCommonFields Then
                DoCommonField("*TIME12*", Format(dNow, "Short Time"), sText)
                DoCommonField("*TIME24*", Format(dNow, "HH:mm:ss"), sText)
                DoCommonField("*DATESHORT*", Format(dNow, "Short Date"), sText)
                DoCommonField("*DATEMEDIUM*", Format(dNow, "MMMM d, yyyy"), sText)
                DoCommonField("*DATELONG*", Format(dNow, "Long Date"), sText)
                DoCommonField("*TIMENOW*", Format(dNow, "HH:mm:ss ff"), sText)
            End If
        Catch oException As Exception
            gLogger.WriteException(oException, "Replacement", "Replace Text")
        End Try
    End Sub


    ''' <summary>
    ''' Each field has its own handler, so an error in one field is logged and the remaining fields
    ''' still run.
    ''' </summary>
    Private Sub DoCommonField(ByVal sReplace1 As String, ByVal sReplace2 As String, ByVal oTranscript As Transcript)
        Try
            oTranscript.SelectionStart = 0
            Do While oTranscript.FindTextEx(sReplace1, True, False)
                ' Don't do a replace if the replace field was not found
                If oTranscript.SelectionLength = 0 Then Exit Do
                oTranscript.SelectedText = sReplace2
            Loop
        Catch oException As Exception
            gLogger.WriteException(oException, "Replacement", "DoCommonField Transcript")
        End Try
    End Sub

    Private Sub DoCommonField(ByVal sReplace1 As String, ByVal sReplace2 As String, ByVal oMsRTF As MsRTF)
        Try
            oMsRTF.SelectionStart = 0
            ' Replaces matches until FindTextEx returns False, starting again from position 0.
            Do While oMsRTF.FindTextEx(sReplace1, True, False)
                oMsRTF.SelectedText = sReplace2
            Loop
        Catch oException As Exception
            gLogger.WriteException(oException, "Replacement", "DoCommonField MsRTF")
        End Try
    End Sub

    Private Sub DoCommonField(ByVal sReplace1 As String, ByVal sReplace2 As String, ByRef sText As String)
        Try
            sText = Strings.Replace(sText, sReplace1, sReplace2)
        Catch oException As Exception
            gLogger.WriteException(oException, "Replacement", "DoCommonField Text")
        End Try
    End Sub

End Class
