Public Class SpeakerUntransImportExport

    ''' <summary>
    ''' The job whose speaker and untranslate slots are read for export or written on import.
    ''' </summary>
    Public thisJob As Job
    ''' <summary>
    ''' Set by sizeMe; btnComplete_Click uses it to choose between the import and export paths.
    ''' </summary>
    Public isImport As Boolean

    Public Sub New(ByVal mjob As Job, ByVal import As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        thisJob = mjob

        ' This must come after thisJob is assigned, because the export branch of sizeMe reads the
        ' job's title and slots.
        sizeMe(import)

        Try
            If Not IO.Directory.Exists(gProduct.PathSpeakerUntrans) Then
                IO.Directory.CreateDirectory(gProduct.PathSpeakerUntrans)
            End If
        Catch ex As Exception
            ' A failure to create the folder is only logged, so the dialog still opens.
            gLogger.WriteException(ex, "SpeakerUntransImportExport", "New")
        End Try


        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Scans slots 0 to 249 of both arrays and lists each non-empty one as "index|text". For
    ''' example, Speakers(3) = "Smith" becomes "3|Smith". The index is kept so an import can put the
    ''' name back into the same slot. Each call appends, so a second call would list every entry
    ''' twice.
    ''' </summary>
    Public Sub populateExport()
        Try
            Dim i As Integer
            For i = 0 To 249
                If Not thisJob.Speakers(i) = "" Then
                    ExportSpeakers.Items.Add(CStr(i) & "|" & thisJob.Speakers(i))
                End If
                If Not thisJob.Untranslates(i) = "" Then
                    ExportUntrans.Items.Add(CStr(i) & "|" & thisJob.Untranslates(i))
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerUntransImportExport", "populateExport")
        End Try
    End Sub

    Public Sub sizeMe(ByVal import As Boolean)
        isImport = import

        ' Sets the split at half of the form width minus 4, then shrinks the form to that width so
        ' only one side fits. For example, a width of 640 gives a split and a new width of 318.
        SplitContainer1.SplitterDistance = Math.Round((Me.Width - 4) / 2)
        Me.Width = SplitContainer1.SplitterDistance

        If isImport Then
            Text = "Import Speakers/Untrans"
            SplitContainer1.Panel1Collapsed = True
        Else
            txtExportDetination.Text = thisJob.Title & "_Speaker-Untrans-Export"
            Text = "Export Speakers/Untrans"
            SplitContainer1.Panel2Collapsed = True
            populateExport()
        End If


        ' Re-centres the button in its bottom panel, because the form width has just changed.
        btnComplete.Location = New Point(Math.Round((btnComplete.Parent.Width - btnComplete.Width) / 2), Math.Round((btnComplete.Parent.Height - btnComplete.Height) / 2))
    End Sub

    Private Sub btnComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click

        Try
            If isImport Then
                ' Only the slots of the selected kinds are cleared here. This runs before the lists
                ' are applied, so imported names are not wiped.
                If chkOverwriteExistingEntries.Checked Then
                    Dim i As Integer
                    For i = 0 To 249
                        If (rbtnImportUntransOnly.Checked OrElse rbtnImportSpeakerUntrans.Checked) AndAlso thisJob.Untranslates(i) IsNot Nothing Then
                            If Not thisJob.Untranslates(i) = "" Then thisJob.Untranslates(i) = ""
                        End If
                        If (rbtnImportSpeakersOnly.Checked OrElse rbtnImportSpeakerUntrans.Checked) AndAlso thisJob.Speakers(i) IsNot Nothing Then
                            If Not thisJob.Speakers(i) = "" Then
                                thisJob.Speakers(i) = ""
                            End If
                        End If
                    Next
                End If
                If rbtnImportSpeakersOnly.Checked OrElse rbtnImportSpeakerUntrans.Checked Then
                    For Each s As String In ImportSpeakers.Items
                        ' Items come from the browse handler as "index|text". A non-numeric index
                        ' or one outside the array throws, is logged and reported, and any entries
                        ' written before it stay written.
                        Dim ss() As String = Split(s, "|")
                        thisJob.Speakers(CInt(ss(0))) = ss(1)
                    Next
                End If

                If rbtnImportUntransOnly.Checked OrElse rbtnImportSpeakerUntrans.Checked Then
                    For Each s As String In ImportUntrans.Items
                        Dim ss() As String = Split(s, "|")
                        thisJob.Untranslates(CInt(ss(0))) = ss(1)
                    Next
                End If
                ' The dialog closes only after a successful import. The export path leaves it
                ' open.
                MsgBox("Finished writing to: " & thisJob.Title)
                Me.Close()
            Else

                Dim eFileName As String = txtExportDetination.Text & ".SpUn"
                ' Validation uses the plain name, but the file actually written also gets a
                ' timestamp suffix. Its parts are not zero-padded, so minute 5 is written as "5".
                ' The writer opens in append mode, so a second export in the same second adds to
                ' the same file.
                If IsValidFileNameOrPath(gProduct.PathSpeakerUntrans & eFileName, True) Then
                    Dim myNow As Date = Now
                    Dim eLoc As String = gProduct.PathSpeakerUntrans & txtExportDetination.Text & "_" & myNow.Year.ToString & "-" & myNow.Month.ToString & "-" &
                        myNow.Day & "_" & myNow.Hour & "-" & myNow.Minute.ToString & "-" & myNow.Second.ToString & ".SpUn"
                    Dim diskStream As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(eLoc, True)
                    For Each s In ExportSpeakers.Items
                        ' Each line becomes "Speaker|index|text", the three-field form the browse
                        ' handler accepts.
                        diskStream.WriteLine("Speaker|" + s)
                    Next
                    For Each s In ExportUntrans.Items
                        diskStream.WriteLine("Untrans|" + s)
                    Next
                    diskStream.Close()

                    If MsgBox("Finished writing: " & eFileName & vbCrLf & "Show export?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        System.Diagnostics.Process.Start(gProduct.PathSpeakerUntrans)
                    End If
                Else
                    ' Reports whichever part failed. If neither check fails, no message is shown.
                    If Not IsValidFileNameOrPath(eFileName, False) Then
                        MsgBox("There was an error with the chosen file name: " & eFileName)
                    ElseIf Not IsValidFileNameOrPath(gProduct.PathSpeakerUntrans, True) Then
                        MsgBox("There was an error with the chosen folder name: " & gProduct.PathSpeakerUntrans)
                    End If
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerUntransImportExport", "btnComplete_Click")
            If isImport Then
                MsgBox("The import stopped at an invalid entry. Entries before it were already written to: " & thisJob.Title & vbCrLf & ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Reads every line of the chosen file. It keeps only lines with exactly three fields tagged
    ''' Speaker or Untrans, and drops the tag. Items are appended, so browsing twice lists both
    ''' files' entries.
    ''' </summary>
    Private Sub btnBrowseImportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseImportFile.Click
        Dim mfilePath As String = Nothing
        If BrowseForFile(Me, gProduct.PathSpeakerUntrans, "Browse for Speaker/Untrans file", mfilePath, True, False, False, "Speaker Untrans Backup (*.SpUn)|*.SpUn") Then
            Dim lines() As String = IO.File.ReadAllLines(mfilePath)
            For Each s As String In lines
                ' The path is shown only if the file has at least one line.
                TextBox1.Text = mfilePath
                Dim ss() As String = Split(s, "|")
                If ss.Count = 3 Then
                    If ss(0) = "Speaker" Then
                        ImportSpeakers.Items.Add(ss(1) & "|" & ss(2))
                    ElseIf ss(0) = "Untrans" Then
                        ImportUntrans.Items.Add(ss(1) & "|" & ss(2))
                    End If
                End If
            Next
        End If
    End Sub
End Class
