''' <summary>
''' Lets the user tick the speakers to export and writes them to the given file in the speaker
''' database's own format, so that Import on another machine appends them.
''' </summary>
Public Class SpeakerListExporterPicker

    Private msFile As String
    ''' <summary>
    ''' The speakers in the order of the list's items.
    ''' </summary>
    Private mSpeakers As New List(Of SpeakerInformation)

    Public Sub New(ByVal sFile As String)
        InitializeComponent()
        msFile = sFile
        If gSpeakerInfo.Speakers IsNot Nothing Then
            For Each oSpeaker As SpeakerInformation In gSpeakerInfo.Speakers
                mSpeakers.Add(oSpeaker)
                Dim sName As String = Trim(Join(New String() {oSpeaker.Title, oSpeaker.First, oSpeaker.Middle, oSpeaker.Last}, " ")).Replace("  ", " ")
                lstSpeakers.Items.Add(oSpeaker.ShortName & IIf(sName.Length > 0, " - " & sName, ""))
            Next
        End If
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        For i As Integer = 0 To lstSpeakers.Items.Count - 1
            lstSpeakers.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            If lstSpeakers.CheckedIndices.Count = 0 Then
                MsgBox("Please tick the speakers to export.", MsgBoxStyle.Information, "No Speakers Chosen")
                Exit Sub
            End If
            Dim oChosen As New List(Of SpeakerInformation)
            For Each i As Integer In lstSpeakers.CheckedIndices
                oChosen.Add(mSpeakers(i))
            Next
            ' A database of its own writes the chosen speakers, leaving gSpeakerInfo as it is.
            Dim oExport As New DatabaseSpeakerInformation()
            oExport.Speakers = oChosen.ToArray
            oExport.WriteData(msFile)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerListExporterPicker", "btnExport_Click")
        End Try
    End Sub

End Class
