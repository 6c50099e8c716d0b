Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Environment
Imports System.IO
Imports Sharp
Imports SpeechCAT.Utils


Public Class LinksImport

    ''' <summary>
    ''' The job loaded from the constructor's file argument. It stays Nothing when no existing file
    ''' was passed, and only the job entries (acquire, scope, present, speaker/untrans) read it;
    ''' those entries are added only when the job was loaded.
    ''' </summary>
    Private mJob As Job

    ''' <summary>
    ''' Created in the Load handler and saved in FormClosing, so the window size is kept between
    ''' openings. FormClosing relies on Load having run first.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver

    ''' <summary>
    ''' Builds the menu by calling AddChoice with a label and a handler for each entry, and the
    ''' order of the calls is the order of the entries. Product flags decide which entries appear.
    ''' For example, under MediaController the menu lists only Acquire Files and Speaker/Untrans
    ''' (when a job was given) plus Import Jobs, because everything else sits inside the Not
    ''' MediaController checks.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New()

        Me.InitializeComponent()

        Me.Text = "Import"

        ' A null, empty or nonexistent path quietly leaves out all job entries instead of failing.
        If Not sFile Is Nothing AndAlso sFile.Length > 0 Then
            If System.IO.File.Exists(sFile) Then
                Me.mJob = New Job(sFile)

                AddChoice("Acquire Files For Job: " & Me.mJob.Title, AddressOf AcquireFiles)

                If Not gProduct.MediaController AndAlso Not gProduct.GarrozoLite Then
                    AddChoice("Import Scope File For Job: " & Me.mJob.Title, AddressOf ImportScopeFile)
                    AddChoice("Import Present File For Job: " & Me.mJob.Title, AddressOf ImportPresentFile)
                End If

                AddChoice("Import Speaker/Untrans for Job: " & Me.mJob.Title, AddressOf ImportSpeakerUntrans)
            End If
        End If

        AddChoice("Import Jobs", AddressOf ImportJobs)

        If Not gProduct.MediaController Then
            AddChoice("Import Brief Forms", AddressOf ImportBriefForms)

            If Not gProduct.GarrozoLite Then
                AddChoice("Import Word Swaps", AddressOf ImportWordSwaps)

                ' Conflicts are offered on every product that is not SpeechCATPro, and on
                ' SpeechCATPro only when the court-reporting view is on.
                If Not gProduct.SpeechCATPro OrElse gOptions.ViewIs(Options.View.CourtReporting, True) Then
                    AddChoice("Import Conflicts", AddressOf ImportConflicts)
                End If

                ' The label is built by appending "s" to whatever name the options give styles.
                AddChoice("Import " & gOptions.StyleIsCalled() & "s", AddressOf ImportStyles)

            End If

            If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro Then
                AddChoice("Import Print Sets", AddressOf ImportPrintSets)
            End If

            AddChoice("Restore System", AddressOf RestoreSystem)
            AddChoice("Restore Options", AddressOf RestoreOptions)

        End If

    End Sub

    Private Sub AcquireFiles()
        Main.AcquireFiles(Me, mJob)
    End Sub

    ''' <summary>
    ''' ImportStyles and RestoreSystem follow the same pattern. The wait cursor covers only the
    ''' building of the dialog, and then this menu hides while the modal dialog runs. The inner Try
    ''' logs dialog failures so that Visible = True still runs. A failure while building the dialog
    ''' goes to the outer handler before Visible was changed, so the menu stays shown.
    ''' </summary>
    Private Sub ImportJobs()
        Try
            Cursor = Cursors.WaitCursor
            Dim frmImportJobsExported As New ImportJobsExported
            Cursor = Cursors.Default

            Visible = False
            Try
                frmImportJobsExported.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "LinksImport", "ImportJobs2")
            End Try

            Visible = True

        Catch ex As System.Exception
            gLogger.WriteException(ex, "LinksImport", "ImportJobs")
        End Try
    End Sub

    Private Sub ImportStyles()
        Try
            Cursor = Cursors.WaitCursor
            Dim frmImportStyles As New ImportStyle
            Cursor = Cursors.Default

            Visible = False
            Try
                frmImportStyles.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "LinksImport", "ImportStyles2")
            End Try

            Visible = True

        Catch ex As System.Exception
            gLogger.WriteException(ex, "LinksImport", "ImportStyles2")
        End Try
    End Sub

    Private Sub RestoreSystem()
        Try
            Cursor = Cursors.WaitCursor
            Dim frmImportJobsSystemBackup As New ImportJobsSystemBackup
            Cursor = Cursors.Default

            Visible = False
            Try
                frmImportJobsSystemBackup.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "LinksImport", "RestoreSystem2")
            End Try

            Visible = True

        Catch ex As System.Exception
            gLogger.WriteException(ex, "LinksImport", "RestoreSystem")
        End Try
    End Sub

    Private Sub ImportBriefForms()
        ' sFile starts as the default file in the hard-coded data folder, and it is what gets
        ' imported once the browse returns True. On a False return nothing is imported.
        Dim sFile As String = gProduct.PathHardCodedData & "BriefSwap.txt"
        If Utils.BrowseForTextFile(Me, gProduct.PathHardCodedData, "Brief Forms Text File", sFile, True, False) Then
            BriefForms.Import(sFile)
            MsgBox("The Brief Forms import is complete.", MsgBoxStyle.Information, "Import Complete")
        End If
    End Sub

    Private Sub ImportWordSwaps()
        Dim sFile As String = gProduct.PathHardCodedData & "WordSwap.txt"
        If Utils.BrowseForTextFile(Me, gProduct.PathHardCodedData, "Word Swaps Text File", sFile, True, False) Then
            ' Word swaps and conflicts share WordSwaps.Import, and the second argument tells which
            ' list is being loaded.
            WordSwaps.Import(sFile, "Word Swap")
            MsgBox("The Word Swaps import is complete.", MsgBoxStyle.Information, "Import Complete")
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen file into the text folder under a new unique .rtf name, so the source file
    ''' is left in place. The job is then pointed at the copy.
    ''' </summary>
    Private Sub ImportScopeFile()
        Try
            Dim sFile As String = Nothing
            If Utils.BrowseForFile(Me, Nothing, "Scope File", sFile, True, False, False, "") Then
                Cursor = Cursors.WaitCursor
                ' DoEvents lets the wait cursor paint before the copy blocks the UI thread.
                Application.DoEvents()
                Dim newFile As String = UniqueNewFileName(gProduct.PathText, "rtf", Nothing, "", "", "")
                SafeCopyFile(sFile, newFile, False)

                ' The backup has to run before the text and stream fields below change, so that it
                ' holds the earlier state. After these steps the job works from the imported rich
                ' text alone: stream and SRE are off, and the stream file and word list are
                ' cleared.
                mJob.BackupTextAndStream()
                mJob.ASWordListFile = ""
                mJob.UseStream = False
                gLogger.Write("Stream turned off at ImportScopeFile")
                mJob.AllowSRE = False
                mJob.RichTextFile = newFile
                mJob.StreamFile = ""

                Cursor = Cursors.Default
                MsgBox("Import Complete.", MsgBoxStyle.Information, "Import Complete")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            gLogger.WriteException(ex, "LinksImport", "ImportScopeFile")
            MsgBox("There was a problem importing the scope file.", MsgBoxStyle.Exclamation, "Problem Importing Scope File")
        End Try
    End Sub

    Private Sub ImportPresentFile()
        Try
            Dim sOldFile As String = Nothing
            Dim sNewFile As String = Nothing

            ' Asks before replacing only when the job is already presented. Any answer but Yes
            ' leaves the present file as it is.
            If mJob.Presented Then
                If MsgBoxResult.Yes <> MsgBox("This job has been presented already.  Replace the current Present File?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Replace The Current Present File?") Then
                    Exit Sub
                End If
            End If

            If Utils.BrowseForWordProcessorFile(Me, "Present File", sOldFile) Then
                ' The new name keeps the source's extension without its dot. For example,
                ' "brief.docx" gives "docx", so the copy in the present folder keeps the same file
                ' type.
                sNewFile = UniqueNewFileName(gProduct.PathPresent, Path.GetExtension(sOldFile).Replace(".", ""), Nothing, "", "", "")
                SafeCopyFile(sOldFile, sNewFile, False)

                ' The job is marked presented, and its status changed, only when the copy actually
                ' exists.
                If System.IO.File.Exists(sNewFile) Then
                    mJob.Presented = True
                    mJob.PresentFile = sNewFile
                    mJob.Status = Product.StatusPresented
                    MsgBox("The new present file was imported by copying it to a new file within your data folder, and the renamed file is now this job's presented document.", MsgBoxStyle.Information, "Import Complete")
                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "LinksImport", "ImportPresentFile")
            MsgBox("There was a problem importing the scope file.", MsgBoxStyle.Exclamation, "Problem Importing Scope File")
        End Try
    End Sub

    Private Sub ImportSpeakerUntrans()
        Try
            ' The job and True are passed to the speaker/untrans form. It is shown without an
            ' owner, unlike the other dialogs here, and this menu stays visible behind it.
            Using frmSUIE As New SpeakerUntransImportExport(mJob, True)
                frmSUIE.ShowDialog()
            End Using

        Catch ex As Exception
            gLogger.WriteException(ex, "LinksImport", "ImportSpeakerUntrans")
        End Try
    End Sub

    Private Sub ImportPrintSets()
        'We're actually importing Templates Zip files

        Try
            Dim sFile As String = Nothing
            ' The whole import is the single Extract call on the chosen zip. Unzip is given this
            ' form's window handle, and nothing else is copied or parsed here.
            If Utils.BrowseForPrintSetZipFile(Me, Nothing, "Print Set Zip File", sFile, True) Then
                Cursor = Cursors.WaitCursor
                Dim oUnzip As Unzip = New Unzip(Me.Handle.ToInt32)
                oUnzip.File = sFile
                oUnzip.Extract(False, False, False, False, False)
                Cursor = Cursors.Default
                MsgBox("Import Complete.", MsgBoxStyle.Information, "Import Complete")
            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            gLogger.WriteException(ex, "LinksImport", "ImportPrintSets")
            MsgBox("There was a problem importing the print set.", MsgBoxStyle.Exclamation, "Problem Importing Print Set")
        End Try
    End Sub

    Private Sub LinksImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        mSizeSaver.Save()
    End Sub

    Private Sub LinksImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mSizeSaver = New FormSizeSaver(Me, Nothing, 1)
    End Sub

    Private Sub ImportConflicts()
        Dim sFile As String = gProduct.PathHardCodedData & "Conflicts.txt"
        If Utils.BrowseForTextFile(Me, gProduct.PathHardCodedData, "Conflicts Text File", sFile, True, False) Then
            WordSwaps.Import(sFile, "Conflicts")
            MsgBox("The Conflicts import is complete.", MsgBoxStyle.Information, "Import Complete")
        End If
    End Sub

    Private Sub RestoreOptions()
        Try

            ' Looks for the backup in the SettingsBackup folder under the data root. When that
            ' folder is missing, the method returns before any restore and the application keeps
            ' running.
            If Not Directory.Exists(Main.DataPathRoot() + "SettingsBackup") Then
                MsgBox("The options backup was not found.")
                Exit Sub
            End If

            ' DefaultButton2 makes No the default answer, so pressing Enter does not overwrite
            ' files.
            If MsgBoxResult.Yes = MsgBox("This will overwrite files, are you sure?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Are You Sure You Want To Replace Files?") Then
                Me.Cursor = Cursors.WaitCursor
                Dim oSettingsBackup As New SettingsBackup
                oSettingsBackup.Restore()
                Me.Cursor = Cursors.Default
                MsgBox("Completed Option Restore.  SpeechCAT will now exit.")
                End
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "LinksImport", "RestoreOptions")
        End Try
        ' Reached after a No answer or a failed restore. After a completed restore the bare
        ' End above stops the application at once, so FormClosing and mSizeSaver.Save do not run.
        Me.Cursor = Cursors.Default
    End Sub

End Class
