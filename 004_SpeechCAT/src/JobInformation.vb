''' <summary>
''' Runs the job information dialog. The constructor loads a Job from a file, or creates a new one,
''' and fills the speaker and untranslate grids from the job file. It also sets up the case editor
''' and shows one of the Open, Record or Acquire buttons depending on the product. The Load handler
''' then fills the case combo from the case folder; choosing a case points the case editor at it,
''' and the lists are reloaded whenever a radio makes Case or Style their source. Apply writes the
''' title, note and case back to the job, saves the editor, speakers and untranslates, and records
''' whether the job keeps its own style file. mfIsLoad is set during construction and Load so that
''' showing the saved sources does not overwrite the lists. Toolbar keys drive clearing and copying
''' between job, case, style and a text file.
''' </summary>
Public Class JobInformation
    Inherits Form

    ''' <summary>
    ''' Wraps the status bar's "Msg" panel. Apply, the case editor and the list loaders put their
    ''' errors here, and Reset is called after each successful step.
    ''' </summary>
    Protected mStatus As StatusWrapper
    ''' <summary>
    ''' The job being edited, set once in the constructor. Apply writes to it, and the radio
    ''' handlers store SpeakerSource and UntransSource in it.
    ''' </summary>
    Protected mJob As SpeechCAT.Job
    ''' <summary>
    ''' Title/path pairs bound to cboCase, where Text1 is shown and Text2 holds the case file path.
    ''' CheckCreateCase grows it by one entry when a new case is made.
    ''' </summary>
    Protected mCases As MemoryTextPair()
    Protected mUltraToolBarHelper As UltraToolbarHelper
    ''' <summary>
    ''' When True, Open is captioned Edit or Scope instead of Dictate, Realtime, Captioning or CART.
    ''' </summary>
    Protected mfOpenInScope As Boolean
    ''' <summary>
    ''' CheckCreateCase compares this with cboCase.Text and returns False without prompting when
    ''' they match. It starts empty, so an empty combo text returns early.
    ''' </summary>
    Private msLastCheckCase As String = ""
    ''' <summary>
    ''' Set by OK, Open, Record, Acquire and Cancel so that the Closing handler does not call Cancel
    ''' again. Closing any other way leaves it False.
    ''' </summary>
    Private mfNotCancel As Boolean
    ''' <summary>
    ''' Created in Load and saved in Closing, so the Closing handler relies on Load having run.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver
    ''' <summary>
    ''' Holds the constructor's read-only flag so that cboCase_ValueChanged never enables the style
    ''' field when case and style are read-only.
    ''' </summary>
    Private mfCaseStyleReadonly As Boolean
    ''' <summary>
    ''' Re-entry guard: a message box inside CheckCreateCase takes focus away from the combo, which
    ''' would otherwise start the check again.
    ''' </summary>
    Private mfInCheckCreateCase As Boolean
    ''' <summary>
    ''' True while the constructor and Load run. The radio handlers skip reloading while it is set,
    ''' so checking the saved source radio does not replace the lists just read from the job file.
    ''' </summary>
    Private mfIsLoad As Boolean
    ''' <summary>
    ''' The last non-null combo text seen by cboCase_ValueChanged. CheckCreateCase restores it when
    ''' the user declines to create a new case.
    ''' </summary>
    Private msOldCase As String

    ''' <summary>
    ''' Builds only the designer controls and leaves mJob, mStatus and the toolbar helper unset. The
    ''' other members assume the five-argument constructor was used.
    ''' </summary>
    Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' sFile opens an existing job; when it is Nothing, a new Job is built from fFromCourtroom.
    ''' fAllowOpen enables Open, fOpenInScope changes its caption, and fCaseStyleReadonly locks the
    ''' case combo and its label.
    ''' </summary>
    Sub New(ByVal sFile As String, ByVal fAllowOpen As Boolean, ByVal fFromCourtroom As Boolean, ByVal fOpenInScope As Boolean, ByVal fCaseStyleReadonly As Boolean)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            Dim newStatus As StatusWrapper

            ' Raised before any control is filled so that UpdateSpeakers and UpdateUntrans, near
            ' the end, only check radios and do not reload lists. The Finally clears it even after
            ' an error.
            mfIsLoad = True

            ' Add any initialization after the InitializeComponent() call.
            newStatus = New StatusWrapper(Me.Status)
            mStatus = newStatus

            mUltraToolBarHelper = New UltraToolbarHelper(Me.UltraToolbarsManager)

            ' In SpeechCAT Pro outside the court-reporting view, the Speaker Information button is
            ' hidden from the toolbar.
            If Main.gProduct.SpeechCATPro = True AndAlso Not Main.gOptions.ViewIs(Options.View.CourtReporting, True) Then
                Me.UltraToolbarsManager.Tools("Speaker Information").SharedProps.Visible = False
            End If

            'If a filename is specified, use that...
            If sFile IsNot Nothing Then
                mJob = New Job(sFile)
            Else
                'Otherwise, create a new job.
                mJob = New Job(fFromCourtroom)
            End If

            'Load the style
            Dim whichStyle As Style
            ' The style comes from the job's own style file when the job is flagged to use one,
            ' otherwise from the style named in the job's case. Apply sets that flag when the
            ' editor's Show field is disabled.
            If mJob.UseJobStyleFile() Then
                whichStyle = New Style(mJob.JobStyleFile)
            Else
                Dim whichCase As New ASCase(mJob.CaseFile)
                whichStyle = New Style(whichCase.StyleFile)
            End If

            'Load up the speaker information
            With Me.ucSpeakers
                ' Speaker slots 0 and 1 take the style's two config names.
                ' ucCaseEditor_StyleChanged sets the same two slots when the style changes.
                Me.ucSpeakers(0) = whichStyle.SpeakerConfigName1
                Me.ucSpeakers(1) = whichStyle.SpeakerConfigName2
                .Color1 = Main.gAppAppearance.ColorGrid1
                .Color2 = Main.gAppAppearance.ColorGrid2
                ' Fills the speaker grid from the job file's "Speaker" entries. The Reset that
                ' follows comes after every bulk change to a grid in this class.
                .Populate(mJob.File, "Speaker")
                .Reset()
            End With

            With Me.ucUntrans
                'Set the untrans colors
                .Color1 = Main.gAppAppearance.ColorCourtroom1
                .Color2 = Main.gAppAppearance.ColorCourtroom2
                'Fill the untranslate list
                .Populate(mJob.File, "Untranslate")
                .Reset()
            End With


            ' Splitter positions come from the options; FormClosing writes them back for the next
            ' time.
            Me.splitJobInfo.SplitPosition = Main.gOptions.splitJobInfo
            Me.splitJobInfoSpeakUntrans.SplitPosition = Main.gOptions.splitJobInfoSpeakUntrans

            'Start with the case dropdown and style editor subcontrols
            lblCase.Enabled = Not fCaseStyleReadonly
            ' Read-only mode disables the case combo so the loaded case cannot be changed here.
            cboCase.Enabled = Not fCaseStyleReadonly
            mfCaseStyleReadonly = fCaseStyleReadonly

            ' The editor gets both the job file and the current case file, and its title field is
            ' locked. InitializeReplacementFields runs only after both paths are set.
            With Me.ucCaseEditor
                .JobFile = mJob.File
                .CaseFile = mJob.CaseFile
                .AllowEditTitle = False
                .InitializeReplacementFields()
            End With

            'Set the Case is called
            Me.lblCase.Text = Main.gOptions.CaseIsCalled() & ":"
            Me.txtTitle.Text = mJob.Title
            Me.txtNote.Text = mJob.Note

            ' Record and Acquire start hidden, disabled and behind Open, because all three share
            ' the top-right spot in the layout.
            Me.btnRecord.Visible = False
            Me.btnRecord.Enabled = False
            Me.btnRecord.SendToBack()
            Me.btnAcquire.Visible = False
            Me.btnAcquire.Enabled = False
            Me.btnAcquire.SendToBack()
            ' Garrozo Pro and Lite hide Open and show Record; Transcriptionist hides Open and
            ' shows Acquire. The Garrozo check comes first, so only one of the three buttons is
            ' ever visible.
            If Main.gProduct.GarrozoPro OrElse Main.gProduct.GarrozoLite OrElse Main.gProduct.Transcriptionist Then

                Me.btnOpen.Visible = False
                Me.btnOpen.Enabled = False
                Me.btnOpen.SendToBack()
                If Main.gProduct.GarrozoPro = True OrElse Main.gProduct.GarrozoLite = True Then
                    Me.btnRecord.Visible = True
                    Me.btnRecord.Enabled = True
                Else
                    If Main.gProduct.Transcriptionist = True Then
                        Me.btnAcquire.Visible = True
                        Me.btnAcquire.Enabled = True
                    End If

                End If
            Else
                ' For other products Open stays in front and is enabled by fAllowOpen. Its caption
                ' depends on product and view; for example, not in scope, not Transcriptionist, in
                ' the Captioning view gives "Captioning". Captioning is tested before CART.
                Me.btnOpen.BringToFront()

                Me.btnOpen.Enabled = fAllowOpen
                mfOpenInScope = fOpenInScope
                If mfOpenInScope Then
                    If Main.gProduct.Transcriptionist = True Then
                        Me.btnOpen.Text = "Edit"
                    Else
                        Me.btnOpen.Text = "Scope"
                    End If
                Else
                    If Main.gProduct.Transcriptionist = True Then
                        Me.btnOpen.Text = "Dictate"
                    Else
                        Me.btnOpen.Text = "Realtime"
                        If Main.gOptions.ViewIs(Options.View.Captioning, False) Then
                            Me.btnOpen.Text = "Captioning"
                        ElseIf Main.gOptions.ViewIs(Options.View.CART, False) Then
                            Me.btnOpen.Text = "CART"
                        End If
                    End If
                End If
            End If

            'Hide the client combo and move the case combo and editor up a row
            Me.cboClient.Visible = False
            ' The client row is hidden and its space reused. With the designer layout, the editor
            ' moves from 207 to 164, the case combo from 164 to 132, and the editor grows from 279
            ' to 301.
            Me.lblClient.Visible = False
            ' Must run before the combo moves, because it reads the combo's old top.
            ucCaseEditor.Top = Me.cboCase.Top
            Me.cboCase.Top = Me.cboClient.Top
            Me.lblCase.Top = Me.lblClient.Top
            'Adjust the height...
            ucCaseEditor.Height += Me.cboCase.Height

            ' Radio captions use the configurable names for case and style, the same names used in
            ' the copy menu captions below.
            rdbCase.Text = Main.gOptions.CaseIsCalled()
            rdbUnCase.Text = Main.gOptions.CaseIsCalled()
            rdbStyle.Text = Main.gOptions.StyleIsCalled()
            rdbUnStyle.Text = Main.gOptions.StyleIsCalled()

            ' Checks the radios that match the job's saved sources while mfIsLoad is still True,
            ' so the grids keep what Populate read. A source other than "Style" or "Case" leaves
            ' both radios unchecked.
            UpdateSpeakers()
            UpdateUntrans(True)

            ' The copy menu exists only in SpeechCAT Pro and Garrozo Pro. Keys are fixed strings
            ' that ToolClick matches, and captions swap in the case and style names entry by
            ' entry. The two arrays must therefore keep the same order and length, and the third
            ' list names the five combined entries.
            If Main.gProduct.SpeechCATPro OrElse Main.gProduct.GarrozoPro Then
                Dim lLongListOfKeys() As String = {"Speakers and Untrans to Text File", _
                                            "Speakers to Text File", _
                                            "Untrans to Text File", _
                                             "Speakers and Untrans from Job to Case", _
                                             "Speakers from Job to Case", _
                                             "Untrans from Job to Case", _
                                             "Speakers and Untrans from Case to Job", _
                                             "Speakers from Case to Job", _
                                             "Untrans from Case to Job", _
                                             "Speakers and Untrans from Job to Style", _
                                             "Speakers from Job to Style", _
                                             "Untrans from Job to Style", _
                                             "Speakers and Untrans from Style to Job", _
                                             "Speakers from Style to Job", _
                                             "Untrans from Style to Job"}
                Dim lLongCaption() As String = {"Speakers and Untrans to Text File", _
                                            "Speakers to Text File", _
                                            "Untrans to Text File", _
                                            String.Format("Speakers and Untrans from Job to {0}", Main.gOptions.CaseIsCalled()), _
                                            String.Format("Speakers from Job to {0}", Main.gOptions.CaseIsCalled()), _
                                            String.Format("Untrans from Job to {0}", Main.gOptions.CaseIsCalled()), _
                                            String.Format("Speakers and Untrans from {0} to Job", Main.gOptions.CaseIsCalled()), _
                                            String.Format("Speakers from {0} to Job", Main.gOptions.CaseIsCalled()), _
                                            String.Format("Untrans from {0} to Job", Main.gOptions.CaseIsCalled()), _
                                            String.Format("Speakers and Untrans from Job to {0}", Main.gOptions.StyleIsCalled()), _
                                            String.Format("Speakers from Job to {0}", Main.gOptions.StyleIsCalled()), _
                                            String.Format("Untrans from Job to {0}", Main.gOptions.StyleIsCalled()), _
                                            String.Format("Speakers and Untrans from {0} to Job", Main.gOptions.StyleIsCalled()), _
                                            String.Format("Speakers from {0} to Job", Main.gOptions.StyleIsCalled()), _
                                            String.Format("Untrans from {0} to Job", Main.gOptions.StyleIsCalled())}

                Dim lSmallListOfKeys() As String = {"Speakers and Untrans to Text File", _
                                            "Speakers and Untrans from Job to Case", _
                                             "Speakers and Untrans from Case to Job", _
                                             "Speakers and Untrans from Job to Style", _
                                             "Speakers and Untrans from Style to Job"}

                mUltraToolBarHelper.CreateMenu("Copy Speakers and / or Untrans", lLongListOfKeys, lLongCaption, lSmallListOfKeys)
            End If

        Catch ex As Exception
            ' A failure is logged and the dialog still opens with whatever was set up before it.
            Main.gLogger.WriteException(ex, "JobInformation", "Load")
        Finally
            mfIsLoad = False
        End Try

    End Sub

    ''' <summary>
    ''' Reads every "case" file in the case folder and binds title/path pairs to cboCase, using each
    ''' file's General/Title as the title. The job's current case is found by path and selected; if
    ''' none matches, the first row is selected. If GetFileList returns False, the combo stays
    ''' unbound and mCases keeps its previous value.
    ''' </summary>
    Private Sub PopulateCases()
        Try
            Dim sFiles() As String = Nothing
            Dim sTitle As String = Nothing
            Dim i As Integer
            Dim iniFile As New Ini("", "", "")
            Dim iSelected As Integer = -1

            If Sharp.FileUtils.GetFileList(Main.gProduct.PathCase, "case", sFiles, 0) Then
                ReDim mCases(sFiles.GetLength(0) - 1)
                With iniFile
                    .Section = "General"
                    .Key = "Title"
                    For i = 0 To sFiles.GetLength(0) - 1
                        .File = sFiles(i)
                        .GetValue(sTitle, "", False)
                        ' The paths are compared uppercased, so "C:\Cases\a.case" matches
                        ' "c:\cases\A.CASE".
                        If sFiles(i).ToUpper() = mJob.CaseFile.ToUpper() Then
                            iSelected = i
                        End If
                        mCases(i) = New MemoryTextPair(sTitle, sFiles(i))
                    Next
                End With
                With cboCase
                    .DataSource = mCases
                    If iSelected >= 0 Then
                        .SelectedRow = .Rows(iSelected)
                    Else
                        .SelectedRow = .Rows(0)
                    End If
                    ' Marks the title column as sorted ascending after the selection has been
                    ' made.
                    .DisplayLayout.Bands(0).Columns("Text1").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                End With
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "PopulateCases")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the splitter positions that the constructor restores next time.
    ''' </summary>
    Private Sub JobInformation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Main.gOptions.splitJobInfo = splitJobInfo.SplitPosition
        Main.gOptions.splitJobInfoSpeakUntrans = splitJobInfoSpeakUntrans.SplitPosition
    End Sub

    ''' <summary>
    ''' Runs after the constructor, so the case list and size saver exist only once the form is
    ''' shown. mfIsLoad is raised again because selecting a row in PopulateCases fires
    ''' cboCase_ValueChanged, which would otherwise reload the Case-sourced lists.
    ''' </summary>
    Private Sub JobInformation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mfIsLoad = True
        Try
            mSizeSaver = New FormSizeSaver(Me, Nothing, 1)
            PopulateCases()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "Load")
        Finally
            mfIsLoad = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows only the Text1 title, with no headers and the Text2 path hidden. The title column is 5
    ''' pixels narrower than the combo.
    ''' </summary>
    Private Sub cbo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCase.InitializeLayout
        cboCase.DisplayMember = "Text1"
        With e.Layout
            .Bands(0).ColHeadersVisible = False
            .Bands(0).Columns("Text2").Hidden = True
            .Bands(0).Columns("Text1").Width = cboCase.Width - 5
        End With
    End Sub

    ''' <summary>
    ''' Points the case editor at the selected row's file. cboCase_ValueChanged does the same with
    ''' an uppercased path.
    ''' </summary>
    Private Sub cboCase_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cboCase.RowSelected
        If e.Row IsNot Nothing Then
            ucCaseEditor.CaseFile = e.Row.Cells("Text2").Text
            mStatus.Reset()
        End If
    End Sub

    ''' <summary>
    ''' If Apply fails, DialogResult is set to None so the form stays open with the status error. On
    ''' success it is put back to OK, because an earlier failure may have cleared it.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not Apply() Then
            btnOK.DialogResult = DialogResult.None
            Exit Sub
        End If
        mfNotCancel = True
        btnOK.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Apply()
    End Sub

    ''' <summary>
    ''' Open, Acquire and Record share this handler. The form closes with Yes only after a
    ''' successful Apply, which lets the caller tell these buttons apart from OK.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click, btnAcquire.Click, btnRecord.Click
        Dim btn As Infragistics.Win.Misc.UltraButton = CType(sender, Infragistics.Win.Misc.UltraButton)
        If Not Apply() Then
            btn.DialogResult = DialogResult.None
            Exit Sub
        End If
        mfNotCancel = True
        btn.DialogResult = DialogResult.Yes
    End Sub

    ''' <summary>
    ''' Calls Cancel and then sets mfNotCancel so the Closing handler does not call it a second
    ''' time. The button's Cancel result closes the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Cancel()
        mfNotCancel = True
    End Sub

    ''' <summary>
    ''' Writes title, note and the selected case path into mJob, applies the editor, then saves the
    ''' job's speakers and untranslates together with that case through Main.SaveSpeakersUntrans. On
    ''' any exception it logs, shows a status error and returns False; OK and Open use that to keep
    ''' the dialog open. Derived forms can override it.
    ''' </summary>
    Public Overridable Function Apply() As Boolean
        Try
            Dim whichCase As ASCase
            With mJob
                .Title = txtTitle.Text
                .Note = txtNote.Text
                ' Needs a selected row. With none, reading Cells throws, and Apply returns False
                ' with the status error.
                .CaseFile = cboCase.SelectedRow.Cells("Text2").Text
                ' The constructor hides cboClient, so this form does not write the client.
                If cboClient.Visible Then
                    .Client = cboClient.Text
                End If
            End With
            ucCaseEditor.Apply()
            ' The case is opened from mJob.CaseFile only after the editor's Apply, so it reads
            ' whatever that call wrote.
            whichCase = New ASCase(mJob.CaseFile)
            Main.gLogger.Write("Saving Speakers from Job Information")
            Main.SaveSpeakersUntrans(mJob, whichCase, True, False, False)
            ' With the case named "NONE", Show is disabled (see cboCase_ValueChanged) and the job
            ' keeps the case's style file as its own. Otherwise the job uses its case's style,
            ' which matches the constructor's style lookup.
            If Not ucCaseEditor.ShowEnabled Then
                mJob.UseJobStyleFile = True
                mJob.JobStyleFile = whichCase.StyleFile
            Else
                mJob.UseJobStyleFile = False
            End If
            mStatus.Reset()
            Return True
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "Apply")
            mStatus.ErrorMsg("There was a problem applying those changes.")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Does nothing here. The Cancel button calls it, and Closing calls it when no button handled
    ''' the close; derived forms can override it.
    ''' </summary>
    Public Overridable Sub Cancel()
    End Sub

    ''' <summary>
    ''' Checks for a newly typed case name each time the combo loses focus, unless a check is
    ''' already running.
    ''' </summary>
    Private Sub cboCase_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCase.LostFocus
        If Not mfInCheckCreateCase Then
            CheckCreateCase()
        End If
    End Sub

    ''' <summary>
    ''' Handles a typed case name that matches no row. If prompting is on and the user cancels, the
    ''' text goes back to msOldCase (or the first row) and the editor follows. An empty name is
    ''' refused with a message. Otherwise Main.CreateCase makes the case, which is appended,
    ''' rebound, selected, and its style field is enabled and focused; with prompting off this
    ''' happens without asking.
    ''' </summary>
    Protected Function CheckCreateCase() As Boolean
        Try
            mfInCheckCreateCase = True
            If msLastCheckCase = cboCase.Text Then
                Return False
            End If
            With cboCase
                If .SelectedRow Is Nothing Then
                    If Main.gOptions.PromptForNewCase AndAlso MsgBox("The " & Main.gOptions.CaseIsCalled() & ": " & .Text & " does not exist.  Would you like to create this new " & Main.gProduct.CaseIsCalled & "?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Create New " & Main.gProduct.CaseIsCalled & "?") = MsgBoxResult.Cancel Then
                        .Text = msOldCase
                        If .SelectedRow Is Nothing AndAlso .Rows.Count > 0 Then
                            .SelectedRow = .Rows(0)
                        End If
                        If .SelectedRow IsNot Nothing Then
                            ucCaseEditor.CaseFile = .SelectedRow.Cells("Text2").Text
                            mStatus.Reset()
                        End If
                        Return False
                    End If
                    If .Text.Length = 0 Then
                        MsgBox("A Job must be associated with a " & Main.gOptions.CaseIsCalled() & "!  Please make sure a " & Main.gProduct.CaseIsCalled & " exists for this Job!", MsgBoxStyle.Information, "A Job Must Belong To A " & Main.gProduct.CaseIsCalled)
                        Return False
                    End If
                    Dim sCaseFile As String
                    Dim i As Integer
                    ' Grows mCases by one and keeps the existing pairs. For example, 3 cases
                    ' (bounds 0-2) become bounds 0-3, and the new pair goes at index 3.
                    If mCases Is Nothing Then
                        ReDim Preserve mCases(0)
                    Else
                        ReDim Preserve mCases(mCases.GetLength(0))
                    End If
                    ' The returned path is kept as it is and compared uppercased below.
                    sCaseFile = Main.CreateCase(True, .Text)
                    mCases(mCases.GetUpperBound(0)) = New MemoryTextPair(.Text, sCaseFile)
                    .DataSource = mCases
                    ' Scans the rows from last to first and stops at the first row whose path
                    ' matches.
                    For i = .Rows.Count - 1 To 0 Step -1
                        If .Rows(i).Cells("Text2").Text.ToUpper() = sCaseFile.ToUpper() Then
                            .SelectedRow = .Rows(i)
                            ucCaseEditor.CaseFile = .Rows(i).Cells("Text2").Text
                            mStatus.Reset()
                            Exit For
                        End If
                    Next
                    ucCaseEditor.StyleEnabled = True
                    ucCaseEditor.SetFocusToStyle()
                End If
            End With
            Return True
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "CheckCreateCase")
        Finally
            ' Clears the re-entry flag on every exit, including the early Returns.
            mfInCheckCreateCase = False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Fires for both radios, once for the one being unchecked and once for the one being checked.
    ''' Each call reloads from whichever radio is checked now and stores "Case" or "Style", the
    ''' strings UpdateSpeakers matches. cboCase_ValueChanged and StyleChanged also call it directly.
    ''' </summary>
    Private Sub RadioSpeakers_checkedChanged() Handles rdbStyle.CheckedChanged, rdbCase.CheckedChanged
        If Not mfIsLoad Then
            Me.Cursor = Cursors.WaitCursor
            Try
                If rdbCase.Checked Then
                    GetSpeakersFromCase()
                    mJob.SpeakerSource = "Case"
                ElseIf rdbStyle.Checked Then
                    GetSpeakersFromStyle()
                    mJob.SpeakerSource = "Style"
                End If
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "JobInformation", "RadioSpeakers_checkedChanged")
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Handles untranslates the same way and stores the strings that UpdateUntrans matches.
    ''' </summary>
    Private Sub RadioUntrans_checkedChanged() Handles rdbUnStyle.CheckedChanged, rdbUnCase.CheckedChanged
        If Not mfIsLoad Then
            Me.Cursor = Cursors.WaitCursor
            Try
                If rdbUnCase.Checked Then
                    GetUntranslatesFromCase()
                    mJob.UntransSource = "Case"
                ElseIf rdbUnStyle.Checked Then
                    GetUntranslatesFromStyle()
                    mJob.UntransSource = "Style"
                End If
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "JobInformation", "RadioUntrans_checkedChanged")
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Records the combo text for CheckCreateCase and sets the editor's fields. "NONE" (trimmed,
    ''' any letter case, e.g. " none ") enables the style field unless read-only and disables Show;
    ''' any other text does the opposite. When a row is selected, the editor gets its uppercased
    ''' path and any Case-sourced list is reloaded from the new case.
    ''' </summary>
    Private Sub cboCase_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCase.ValueChanged
        Try
            If cboCase.Text IsNot Nothing Then
                msOldCase = cboCase.Text
                If cboCase.Text.ToUpper().Trim() = "NONE" Then
                    ucCaseEditor.StyleEnabled = Not mfCaseStyleReadonly
                    ucCaseEditor.ShowEnabled = False
                Else
                    ucCaseEditor.StyleEnabled = False
                    ucCaseEditor.ShowEnabled = True
                End If
                ' Typed text that matches no row leaves SelectedRow Nothing. Handling it waits for
                ' CheckCreateCase when the combo loses focus.
                If cboCase.SelectedRow Is Nothing Then
                    Exit Sub
                End If
                ucCaseEditor.CaseFile = cboCase.SelectedRow.Cells("Text2").Value.ToString().ToUpper()
                mStatus.Reset()
                If rdbCase.Checked Then
                    RadioSpeakers_checkedChanged()
                End If
                If rdbUnCase.Checked Then
                    RadioUntrans_checkedChanged()
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "cboCase_ValueChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the editor's error text to the status bar.
    ''' </summary>
    Private Sub ucCaseEditor_ErrorMsg(ByVal sMsg As String) Handles ucCaseEditor.ErrorMsg
        mStatus.ErrorMsg(sMsg)
    End Sub

    ''' <summary>
    ''' Saves the window size using the saver created in Load. It calls Cancel only when no button
    ''' handled the close, for example when the title bar closes the form.
    ''' </summary>
    Private Sub JobInformation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        mSizeSaver.Save()
        If Not mfNotCancel Then
            Me.Cancel()
        End If
    End Sub

    ''' <summary>
    ''' A plain Enter in the title, note or case combo moves to the next control by sending Tab;
    ''' Enter with Alt, Shift or Ctrl is left alone. Leaving the case combo this way also runs its
    ''' LostFocus check.
    ''' </summary>
    Private Sub txtNote_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNote.KeyUp, txtTitle.KeyUp, cboCase.KeyUp
        Try
            If e.KeyCode = Keys.Return AndAlso Not e.Alt AndAlso Not e.Shift AndAlso Not e.Control Then
                e.Handled = True
                SendKeys.SendWait("{TAB}")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "KeyUp")
        End Try
    End Sub

    ''' <summary>
    ''' Arranges the client combo's columns by name: Short Name first at 200, Legal Name second at
    ''' 500, all others hidden. If a named column is missing, the exception is logged and the
    ''' remaining columns are left as they were.
    ''' </summary>
    Private Sub cboClient_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboClient.InitializeLayout
        Try
            With e.Layout.Bands(0)
                With .Columns("ShortName")
                    With .Header
                        .VisiblePosition = 0
                        .Caption = "Short Name"
                    End With
                    .Width = 200
                End With
                With .Columns("LegalName")
                    With .Header
                        .VisiblePosition = 1
                        .Caption = "Legal Name"
                    End With
                    .Width = 500
                End With
                .Columns("PhoneCell").Hidden = True
                .Columns("PhoneHome").Hidden = True
                .Columns("PhoneWork").Hidden = True
                .Columns("AddressPhysical").Hidden = True
                .Columns("AddressPostOffice").Hidden = True
                .Columns("City").Hidden = True
                .Columns("Parish").Hidden = True
                .Columns("State").Hidden = True
                .Columns("Dependants").Hidden = True
                .Columns("DateBirth").Hidden = True
                .Columns("SSN").Hidden = True
                .Columns("LegalNameSpouse").Hidden = True
                .Columns("DateMarriage").Hidden = True
                .Columns("DateBirthSpouse").Hidden = True
                .Columns("MarriagePlace").Hidden = True
                .Columns("MaritalStatus").Hidden = True
                .Columns("Created").Hidden = True
                .Columns("SSNSpouse").Hidden = True
                .Columns("LegalNeeds").Hidden = True
                .Columns("LegalNeedsAdditional").Hidden = True
            End With
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "cboClient_InitializeLayout")
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches toolbar and copy-menu clicks by key. Keys must match the toolbar's and the
    ''' constructor's key list exactly, and an unknown key does nothing.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            Select Case e.Tool.Key
                Case "Speaker Information"
                    ucSpeakers.ShowSpeakerInfo()
                Case "Clear Speakers"
                    ClearSpeakers()
                Case "Clear Untranslates"
                    ClearUntranslates()
                Case "Speakers and Untrans from Job to Case"
                    CopyFromJobToCase(True, True)
                Case "Speakers from Job to Case"
                    CopyFromJobToCase(True, False)
                Case "Untrans from Job to Case"
                    CopyFromJobToCase(False, True)
                Case "Speakers and Untrans from Case to Job"
                    CopyFromCaseToJob(True, True)
                Case "Speakers from Case to Job"
                    CopyFromCaseToJob(True, False)
                Case "Untrans from Case to Job"
                    CopyFromCaseToJob(False, True)
                Case "Speakers and Untrans from Job to Style"
                    CopyFromJobToStyle(True, True)
                Case "Speakers from Job to Style"
                    CopyFromJobToStyle(True, False)
                Case "Untrans from Job to Style"
                    CopyFromJobToStyle(False, True)
                Case "Speakers and Untrans from Style to Job"
                    CopyFromStyleToJob(True, True)
                Case "Speakers from Style to Job"
                    CopyFromStyleToJob(True, False)
                Case "Untrans from Style to Job"
                    CopyFromStyleToJob(False, True)
                Case "Speakers and Untrans to Text File"
                    CopyToTextFile(True, True)
                Case "Speakers to Text File"
                    CopyToTextFile(True, False)
                Case "Untrans to Text File"
                    CopyToTextFile(False, True)
            End Select
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "ToolClick")
        End Try
    End Sub

    ''' <summary>
    ''' Loads all 250 speaker slots (0 to 249) and their configs from the editor's case file into
    ''' the grid. If that file does not exist, nothing changes and no message is shown. setPop runs
    ''' before Reset.
    ''' </summary>
    Private Sub GetSpeakersFromCase()
        Try
            If IO.File.Exists(ucCaseEditor.CaseFile) Then
                Dim whichCase As New ASCase(ucCaseEditor.CaseFile)
                For i As Integer = 0 To 249
                    ucSpeakers.Item(i) = whichCase.Speakers(i)
                    ucSpeakers.Config(i) = whichCase.Config(i)
                Next
                ucSpeakers.setPop()
                ucSpeakers.Reset()
                mStatus.Reset()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "GetSpeakers")
            mStatus.ErrorMsg("There was a problem getting the speakers from the Case.")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the case's 250 untranslate slots the same way, without configs, and also does nothing
    ''' when the file is missing.
    ''' </summary>
    Private Sub GetUntranslatesFromCase()
        Try
            If IO.File.Exists(ucCaseEditor.CaseFile) Then
                Dim whichCase As New ASCase(ucCaseEditor.CaseFile)
                For i As Integer = 0 To 249
                    ucUntrans(i) = whichCase.Untranslates(i)
                Next
                ucUntrans.Reset()
                mStatus.Reset()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "GetSpeakers")
            mStatus.ErrorMsg("There was a problem getting the speakers from the Case.")
        End Try
    End Sub

    ''' <summary>
    ''' Reads from the editor's thisStyle object, with no existence check like the case loaders
    ''' have. If thisStyle is Nothing, the error is logged and shown in the status bar.
    ''' </summary>
    Private Sub GetSpeakersFromStyle()
        Try
            For i As Integer = 0 To 249
                ucSpeakers.Item(i) = ucCaseEditor.thisStyle.Speakers(i)
                ucSpeakers.Config(i) = ucCaseEditor.thisStyle.Config(i)
            Next
            ucSpeakers.setPop()
            ucSpeakers.Reset()
            mStatus.Reset()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "GetSpeakers")
            mStatus.ErrorMsg("There was a problem getting the speakers from the Case.")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the 250 untranslate slots from the editor's thisStyle object.
    ''' </summary>
    Private Sub GetUntranslatesFromStyle()
        Try
            For i As Integer = 0 To 249
                ucUntrans(i) = ucCaseEditor.thisStyle.Untranslates(i)
            Next
            ucUntrans.Reset()
            mStatus.Reset()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "GetSpeakers")
            mStatus.ErrorMsg("There was a problem getting the speakers from the Case.")
        End Try
    End Sub

    ''' <summary>
    ''' Blanks all 250 speaker slots. Configs are left as they are.
    ''' </summary>
    Private Sub ClearSpeakers()
        Try
            For i As Integer = 0 To 249
                ucSpeakers.Item(i) = ""
            Next
            ucSpeakers.Reset()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "ClearSpeakers")
        End Try
    End Sub

    ''' <summary>
    ''' Blanks all 250 untranslate slots in the grid.
    ''' </summary>
    Private Sub ClearUntranslates()
        Try
            For i As Integer = 0 To 249
                ucUntrans(i) = ""
            Next
            ucUntrans.Reset()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "ClearUntranslates")
        End Try
    End Sub

    ''' <summary>
    ''' When the editor's style changes, slots 0 and 1 take the new config names and
    ''' UseSpeakerConfig follows the style. Each list reloads only when its own Style radio
    ''' (rdbStyle or rdbUnStyle) is checked.
    ''' </summary>
    Private Sub ucCaseEditor_StyleChanged() Handles ucCaseEditor.StyleChanged
        Try
            If ucCaseEditor.thisStyle IsNot Nothing Then
                ucSpeakers(0) = ucCaseEditor.thisStyle.SpeakerConfigName1
                ucSpeakers(1) = ucCaseEditor.thisStyle.SpeakerConfigName2
                ucSpeakers.UseSpeakerConfig = ucCaseEditor.thisStyle.UseSpeaker2Configuration
                If rdbStyle.Checked Then
                    RadioSpeakers_checkedChanged()
                End If
                If rdbUnStyle.Checked Then
                    RadioUntrans_checkedChanged()
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "OnlyCaseEditor", "StyleChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Maps the job's SpeakerSource to a radio. Setting Checked raises CheckedChanged, which loads
    ''' the list unless mfIsLoad is set.
    ''' </summary>
    Protected Sub UpdateSpeakers()
        Select Case mJob.SpeakerSource
            Case "Style"
                rdbStyle.Checked = True
            Case "Case"
                rdbCase.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Maps the job's UntransSource to the untranslate radios the same way.
    ''' </summary>
    Protected Sub UpdateUntrans(Optional ByVal fUpdate As Boolean = True)
        Select Case mJob.UntransSource
            Case "Style"
                rdbUnStyle.Checked = True
            Case "Case"
                rdbUnCase.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Copies mJob's speakers with configs, and/or its untranslates, into a case object opened from
    ''' the editor's case file, according to the two flags.
    ''' </summary>
    Private Sub CopyFromJobToCase(ByVal fSpeakers As Boolean, ByVal fUntrans As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim whichCase As New ASCase(ucCaseEditor.CaseFile)
            For i As Integer = 0 To 249
                If fSpeakers Then
                    whichCase.Speakers(i) = mJob.Speakers(i)
                    whichCase.Config(i) = mJob.Config(i)
                End If
                If fUntrans Then
                    whichCase.Untranslates(i) = mJob.Untranslates(i)
                End If
            Next
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "CopyFromJobToCase")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reuses the case loaders, so it needs the editor's case file to exist. Nothing changes when
    ''' it does not.
    ''' </summary>
    Private Sub CopyFromCaseToJob(ByVal fSpeakers As Boolean, ByVal fUntrans As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor
            If fSpeakers Then
                GetSpeakersFromCase()
            End If
            If fUntrans Then
                GetUntranslatesFromCase()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "CopyFromCaseToJob")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes mJob's slots into the editor's thisStyle object in place, according to the flags.
    ''' </summary>
    Private Sub CopyFromJobToStyle(ByVal fSpeakers As Boolean, ByVal fUntrans As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor
            For i As Integer = 0 To 249
                If fSpeakers Then
                    ucCaseEditor.thisStyle.Speakers(i) = mJob.Speakers(i)
                    ucCaseEditor.thisStyle.Config(i) = mJob.Config(i)
                End If
                If fUntrans Then
                    ucCaseEditor.thisStyle.Untranslates(i) = mJob.Untranslates(i)
                End If
            Next
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "CopyFromJobToStyle")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reuses the style loaders, so the grids take whatever the editor's thisStyle holds.
    ''' </summary>
    Private Sub CopyFromStyleToJob(ByVal fSpeakers As Boolean, ByVal fUntrans As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor
            If fSpeakers Then
                GetSpeakersFromStyle()
            End If
            If fUntrans Then
                GetUntranslatesFromStyle()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "CopyFromStyleToJob")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a default name from the flags (both True gives "Speakers and Untrans Word List ") and
    ''' opens the file picker on the Desktop; cancelling returns without writing. Words come from
    ''' mJob's speaker and/or untranslate slots in first-seen order and are written to the file
    ''' named by sFile.
    ''' </summary>
    Private Sub CopyToTextFile(ByVal fSpeakers As Boolean, ByVal fUntrans As Boolean)
        Try
            Dim sFile As String = String.Empty
            If fSpeakers Then
                sFile &= "Speakers"
            End If
            If fUntrans Then
                If fSpeakers Then
                    sFile &= " and "
                End If
                sFile &= "Untrans"
            End If
            sFile &= " Word List "
            Dim sDesktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            Dim words As List(Of String)
            If Not Utils.BrowseForTextFile(Me, sDesktop, "Text File for Word List", sFile, False, False) Then
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            words = New List(Of String)
            If fSpeakers Then
                For i As Integer = 0 To 249
                    Dim sWord As String = mJob.Speakers(i).Trim()
                    ' Any() is True for one or more characters, so entries that are only spaces,
                    ' trimmed to "", are dropped. Contains is case-sensitive, so "Smith" and
                    ' "SMITH" both stay.
                    If sWord.Any() AndAlso Not words.Contains(sWord) Then
                        words.Add(sWord)
                    End If
                Next
            End If
            If fUntrans Then
                For i As Integer = 0 To 249
                    Dim sWord As String = mJob.Untranslates(i).Trim()
                    If sWord.Any() AndAlso Not words.Contains(sWord) Then
                        words.Add(sWord)
                    End If
                Next
            End If
            ' Each word ends in CRLF, so {"A","B"} becomes "A" CRLF "B" CRLF, and an empty list
            ' writes an empty string.
            Utils.StringToTextFile(String.Join(String.Empty, words.Select(Function(word As String) word & vbCrLf)), sFile)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "CopyToTextFile")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
