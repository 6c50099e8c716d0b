''' <summary>
''' Export menu built on Links: the constructor picks which export and backup links appear from the
''' product edition, the view and whether a job file was given, and each link's handler either opens
''' a dialog or runs the export directly.
''' </summary>
Public Class LinksExport

  Private mfFromCourtroom As Boolean
  Private msFile As String
  Private mJob As Job

  Private mSizeSaver As FormSizeSaver

  Public Sub New(ByVal sFile As String, ByVal fFromCourtroom As Boolean)
    Call MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    Me.Text = "Export"

    ' Choices are added in display order; Links appends the close link after all of these when the
    ' form loads.
    Call AddChoice("Export Jobs", AddressOf Me.ExportJobs)

    ' The Lite edition gets no style, print set, word swap or conflict exports.
    If Not gProduct.GarrozoLite Then
      Call AddChoice("Export " & gOptions.StyleIsCalled() & "s", AddressOf Me.ExportStyles)
      Call AddChoice("Export Print Sets", AddressOf Me.ExportPrintSets)
    End If

    ' Job-specific links are added only when a file is given, so mJob is set whenever the
    ' speaker/untranslate, rough draft or client media handlers can run.
    If (Not sFile Is Nothing) Then
      ' Add the file specific choices.
      ' Create the job object.
      mJob = New Job(sFile)

      Call AddChoice("Export Speaker/Untrans for Job: " & mJob.Title, AddressOf Me.ExportSpeakerUntrans)

      ' A rough draft needs the job's rich text file on disk, and for the Pro edition it also
      ' needs the court reporting view.
      If IO.File.Exists(mJob.RichTextFile) Then
        If Not gProduct.SpeechCATPro OrElse gOptions.ViewIs(Options.View.CourtReporting, True) Then
          Call AddChoice("Export Rough Draft For Job: " & mJob.Title, AddressOf Me.ExportRoughDraft)
        End If
      End If
      ' Client media is offered to the Pro edition only in the court reporting view, and to
      ' GarrozoPro in any view.
      If (gProduct.SpeechCATPro AndAlso gOptions.ViewIs(Options.View.CourtReporting, True)) OrElse gProduct.GarrozoPro Then
        Call AddChoice("Create Client Media For Job: " & mJob.Title, AddressOf Me.ClientMedia)
      End If
    End If

    Call AddChoice("Export Brief Forms", AddressOf Me.ExportBriefForms)
    If Not gProduct.GarrozoLite Then
      Call AddChoice("Export Word Swaps", AddressOf Me.ExportWordSwaps)

      If Not gProduct.SpeechCATPro OrElse gOptions.ViewIs(Options.View.CourtReporting, True) Then
        Call AddChoice("Export Conflicts", AddressOf Me.ExportConflicts)
      End If
    End If

    Call AddChoice("Backup System", AddressOf Me.BackupSystem)
    Call AddChoice("Backup Options", AddressOf Me.BackupOptions)

    ' Storing these after the links are added is enough because the handlers run only on a click,
    ' once construction has finished.
    msFile = sFile
    mfFromCourtroom = fFromCourtroom
  End Sub

  Private Sub ExportJobs()
    ' The wait cursor covers building the dialog; it is reset before the dialog is shown, and
    ' again at the end in case construction threw.
    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    Try
      Dim oExport As New ExportExportJob(mfFromCourtroom)
      Me.Cursor = System.Windows.Forms.Cursors.Default
      ' This menu is hidden while the modal dialog is open; the inner Try makes sure it is shown
      ' again even if the dialog fails.
      Me.Visible = False
      Try
        oExport.ShowDialog(Me)
        oExport.Dispose()
        oExport = Nothing
      Catch eError As Exception
        gLogger.WriteException(eError, "LinksExport2", "ExportJobs")
      End Try
      Me.Visible = True
      GC.Collect()
    Catch eError As Exception
      gLogger.WriteException(eError, "LinksExport", "ExportJobs")
    End Try
    Me.Cursor = System.Windows.Forms.Cursors.Default
  End Sub

  Private Sub ExportSpeakerUntrans()
    Try
      ' Unlike the other dialogs, this one is shown without an owner and without hiding this menu.
      Using oTemp As SpeakerUntransImportExport = New SpeakerUntransImportExport(mJob, False)
        oTemp.ShowDialog()
      End Using
    Catch eError As Exception
      gLogger.WriteException(eError, "LinksExport", "ExportSpeakerUntrans")
    End Try
  End Sub

  ''' <summary>
  ''' Follows the same cursor, hide and restore steps as ExportJobs.
  ''' </summary>
  Private Sub ExportPrintSets()
    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    Try
      Dim oExport As New ExportPrintSet()
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Visible = False
      Try
        oExport.ShowDialog(Me)
        oExport.Dispose()
        oExport = Nothing
      Catch eError As Exception
        gLogger.WriteException(eError, "LinksExport", "ExportPrintSets2")
      End Try
      Me.Visible = True
      GC.Collect()
    Catch eError As Exception
      gLogger.WriteException(eError, "LinksExport", "ExportPrintSets")
    End Try
    Me.Cursor = System.Windows.Forms.Cursors.Default
  End Sub

  Private Sub ExportStyles()
    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    Try
      Dim oExport As New ExportStyle()
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Visible = False
      Try
        oExport.ShowDialog(Me)
        oExport.Dispose()
        oExport = Nothing
      Catch eError As Exception
        gLogger.WriteException(eError, "LinksExport", "ExportStyles2")
      End Try
      Me.Visible = True
      GC.Collect()
    Catch eError As Exception
      gLogger.WriteException(eError, "LinksExport", "ExportStyles")
    End Try
    Me.Cursor = System.Windows.Forms.Cursors.Default
  End Sub

  Private Sub BackupSystem()
    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    Try
      Dim oBackup As New Backup
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Visible = False
      Try
        oBackup.ShowDialog(Me)
        oBackup.Dispose()
        oBackup = Nothing
      Catch eError As Exception
        gLogger.WriteException(eError, "LinksExport", "BackupSystem2")
      End Try
      Me.Visible = True
      GC.Collect()
    Catch eError As Exception
      gLogger.WriteException(eError, "LinksExport", "BackupSystem")
    End Try
    Me.Cursor = System.Windows.Forms.Cursors.Default
  End Sub

  Private Sub ExportRoughDraft()
    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    Try
      ' The rough draft dialog works from the file path given to the constructor rather than from
      ' mJob.
      Dim oExport As New ExportRoughDraft(msFile)
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Visible = False
      Try
        oExport.ShowDialog(Me)
        oExport.Dispose()
        oExport = Nothing
      Catch eError As Exception
        gLogger.WriteException(eError, "LinksExport", "ExportRoughDraft2")
      End Try
      Me.Visible = True
    Catch eError As Exception
      gLogger.WriteException(eError, "LinksExport", "ExportRoughDraft")
    End Try
    Me.Cursor = System.Windows.Forms.Cursors.Default
  End Sub

  Private Sub ExportBriefForms()
    Try
      ' The default path is a fixed name in the hard-coded data folder; the export and the
      ' completion message happen only when BrowseForTextFile returns True, so cancelling writes
      ' nothing.
      Dim sFile As String = gProduct.PathHardCodedData & "BriefSwap.txt"

      ' Ask them where they want to save it.
      If BrowseForTextFile(Me, gProduct.PathHardCodedData, "Brief Forms File", sFile, False, False) Then
        ' Export the brief forms.
        BriefForms.Export(sFile)
        MsgBox("The Brief Forms export is complete.", MsgBoxStyle.Information, "Export Complete")
      End If
    Catch eError As Exception
      gLogger.WriteException(eError, "LinksExport", "ExportBriefForms")
    End Try
  End Sub

  Private Sub ExportWordSwaps()
    Try
      ' Word swaps and conflicts both go through WordSwaps.Export and are told apart only by its
      ' second argument.
      Dim sFile As String = gProduct.PathHardCodedData & "WordSwap.txt"

      ' Ask them where they want to save it.
      If BrowseForTextFile(Me, gProduct.PathHardCodedData, "Word Swaps File", sFile, False, False) Then
        ' Export the Word Swaps.
        WordSwaps.Export(sFile, "Word Swap")
        MsgBox("The Word Swaps export is complete.", MsgBoxStyle.Information, "Export Complete")
      End If
    Catch eError As Exception
      gLogger.WriteException(eError, "LinksExport", "ExportWordSwaps")
    End Try
  End Sub

  Private Sub ExportConflicts()
    Try
      Dim sFile As String = gProduct.PathHardCodedData & "Conflicts.txt"

      ' Ask them where they want to save it.
      If BrowseForTextFile(Me, gProduct.PathHardCodedData, "Conflicts File", sFile, False, False) Then
        ' Export the Conflicts.
        WordSwaps.Export(sFile, "Conflicts")
        MsgBox("The Conflicts export is complete.", MsgBoxStyle.Information, "Export Complete")
      End If
    Catch eError As Exception
      gLogger.WriteException(eError, "LinksExport", "ExportConflicts")
    End Try
  End Sub

  Private Sub ClientMedia()

    ' Archived jobs are turned away before the cursor changes or the menu is hidden, so nothing
    ' needs restoring on this exit.
    If mJob.ArchivedAudio OrElse mJob.ArchivedJob Then
      MsgBox("This job has been archived.  Client Media should be created prior to archiving.", MsgBoxStyle.Information, "Job Has Been Archived Already")
      Exit Sub
    End If

    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    Try
      Dim oClientMedia As New ClientMediaCreator(msFile)
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Visible = False
      Try
        oClientMedia.ShowDialog(Me)
        oClientMedia.Dispose()
        oClientMedia = Nothing
      Catch eError As Exception
        gLogger.WriteException(eError, "LinksExport", "ExportClientMedia2")
      End Try
      Me.Visible = True
    Catch eError As Exception
      gLogger.WriteException(eError, "LinksExport", "ExportClientMedia")
    End Try
    Me.Cursor = System.Windows.Forms.Cursors.Default
  End Sub

  Private Sub LinksExport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Relies on Load having created mSizeSaver, so the size saved here is the one the form was
    ' given when it opened.
    mSizeSaver.Save()
  End Sub

  Private Sub LinksExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    mSizeSaver = New FormSizeSaver(Me, Nothing, 1)
  End Sub

  Private Sub BackupOptions()
    Try
      Dim iResult As Integer = MsgBox("This backs up settings but is NOT a System Backup.  This process may take a few minutes, are you sure?", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Are You Sure?")
      ' Only a Yes answer runs the backup; Create runs on this thread with the wait cursor
      ' showing, and the cursor is reset after the Try whatever the outcome.
      If iResult = MsgBoxResult.Yes Then
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim oSettingsBackup As New SettingsBackup()
        oSettingsBackup.Create()
        MsgBox("Completed Options Backup.")
      Else
        MsgBox("Options Backup process cancelled.")
      End If

    Catch eError As Exception
      gLogger.WriteException(eError, "LinksImport", "RestoreOptions")
      MsgBox("There was an error performing the Options Backup process.")
    End Try
    Me.Cursor = System.Windows.Forms.Cursors.Default
  End Sub

End Class
