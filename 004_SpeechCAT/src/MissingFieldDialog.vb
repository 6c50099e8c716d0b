''' <summary>
''' Shows the fields of an inserted file that no replacement rule fills, once each with the
''' number of times it appears and where its value is entered, so that the user can fill them in
''' and insert the file again.
''' </summary>
Public Class MissingFieldDialog

    ''' <param name="missing">The fields as the replacement pre-checks return them, such as
    ''' *CLIENT(SSN)*, *INDEX(2)*, *CASE(Docket)* and SPEAKER INFO 3, repeats included.</param>
    ''' <param name="fUseOldIndexes">Index fields are checked only when the job uses the old
    ''' indexes.</param>
    ''' <param name="sFileType">"Cover", "Cert" or "" for a file inserted by other means.</param>
    Public Sub New(ByVal missing As List(Of String), ByVal fUseOldIndexes As Boolean, ByVal sFileType As String)
        InitializeComponent()

        If sFileType.Length > 0 Then Me.Text = "Missing Fields in the " & sFileType & " File"

        Dim oCounts As New Dictionary(Of String, Integer)
        For Each sField As String In missing
            If oCounts.ContainsKey(sField) Then oCounts(sField) += 1 Else oCounts(sField) = 1
        Next
        For Each oField As KeyValuePair(Of String, Integer) In oCounts
            lvwFields.Items.Add(New ListViewItem(New String() {oField.Key, oField.Value.ToString, WhereToFill(oField.Key)}))
        Next

        lblSummary.Text = oCounts.Count.ToString & " field" & IIf(oCounts.Count = 1, " has", "s have") & _
            " no value and will stay in the text as they are."
        If Not fUseOldIndexes Then lblSummary.Text &= "  Index fields were not checked, as this job does not use the old indexes."
    End Sub

    Private Function WhereToFill(ByVal sField As String) As String
        If sField.StartsWith("*CLIENT(") Then
            Return "Client information of the job's client"
        ElseIf sField.StartsWith("*INDEX(") Then
            Return "Indexes of the job"
        ElseIf sField.StartsWith("SPEAKER INFO ") Then
            Return "Speaker information of speaker " & sField.Substring(13) & " of the job"
        Else
            Return "Replacement fields of the style, with values in the case or the job"
        End If
    End Function

End Class
