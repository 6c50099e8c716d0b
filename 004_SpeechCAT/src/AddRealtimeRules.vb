''' <summary>
''' Dialog that collects a replace/with pair plus optional unless entries in the rrp panel and
''' writes the rule to a chosen location through rrp.Add. The chosen location is one of Main, a
''' view, the job's style, the job's case or the job itself. While the user types, the left-hand
''' text is checked against rule lists that GetCurrentRealtimeRulesForComparison loads from the main
''' data folder and from enabled user folders. After each add, the rules can be reloaded, the job
''' editor brought forward and AddedRealtimeRule raised.
''' </summary>
Public Class AddRealtimeRules

#Region " Declarations "
    'Added Realtime Rules report back to the Job Editor
    Public Event AddedRealtimeRule(ByVal sLHS As String, ByVal sRHS As String)

    'This class allows the Locking and Saving of the Size and positon of this particular form
    Private mSizeSaver As FormSizeSaver

    'Are we adding rules for a job?
    Private mJob As Job

    'The ASCase for the Job
    Private mCase As ASCase

    'The Style for the Job
    Private mStyle As Style

    ''' <summary>
    ''' Wraps the Status bar; good, warning and error messages are written to its "Msg" panel.
    ''' </summary>
    Private mStatus As StatusWrapper

    'This variable will hold the information about what has been viewed at the time of editing
    'the job
    Private mView As Options.View

    'Parent Form calling it for passing items
    Private mfrmJobEditor As Form

    ''' <summary>
    ''' Simple mode hides the location combo, the toolbar and the return checkbox, and AddToLocation
    ''' then always targets Main.
    ''' </summary>
    Private mfSimpleMode As Boolean
    ''' <summary>
    ''' Folder passed to rrp.Add with every rule; in simple mode Load also shows it in
    ''' lblDestination, and Nothing there reads as the Main location.
    ''' </summary>
    Private msFolder As String

    'flag to indicate return after adding a rule
    Private mfReturnAfterAdd As Boolean


    ''' <summary>
    ''' Reads and writes the "General" section of translations.ini in the hard-coded data path;
    ''' LoadFolder changes its Key before every read or write.
    ''' </summary>
    Private mini As New Ini(gProduct.PathHardCodedData & "translations.ini", "General", "")
    'This variable holds all translations
    Private TranslationArray() As Translation

    'This variable holds the phrase array
    Private PhraseArray() As Phrase
#End Region

#Region " Constructors "
    'Main Constructor Used
    Public Sub New(ByVal job As Job, ByVal view As Options.View, _
        ByVal frmJobEditor As Form, Optional ByVal fSimpleMode As Boolean = False, Optional ByVal sFolder As String = Nothing, _
        Optional ByVal fReturnAfterAdd As Boolean = False)

        ' The outer Try also covers InitializeComponent, and its log tag "New2" tells failures
        ' there apart from those in the setup below ("New").
        Try
            'Required for Windows Form Designer support
            InitializeComponent()

            Try

                'Add Status Wrapper
                mStatus = New StatusWrapper(Status)

                ' Size and position are restored here and written back in FormClosing.
                mSizeSaver = New FormSizeSaver(Me, Nothing, 1)

                'Store the Currents Job passed from the Editor
                mJob = job
                mView = view

                ' Case and style are only built when a job is given, so mCase and mStyle stay
                ' Nothing otherwise and AddToLocation then passes no file for those locations.
                If Not mJob Is Nothing Then
                    mCase = New ASCase(mJob.CaseFile)
                    mStyle = New Style(mJob.JobStyleFile)
                End If

                'Store the frmJobEditor so we can pass it back the
                'new current job in case we add a span rule
                mfrmJobEditor = frmJobEditor

                mfSimpleMode = fSimpleMode
                msFolder = sFolder
                mfReturnAfterAdd = fReturnAfterAdd

                GetCurrentRealtimeRulesForComparison()

                ' chkReturn is forced on here, but Load runs after the constructor and turns it
                ' off again when there is no job.
                If mfSimpleMode Then
                    chkReturn.Visible = False
                    chkReturn.Checked = True
                    UltraToolbarsManager.Toolbars(0).Visible = False
                    cboDestination.Visible = False
                End If

            Catch ex As Exception
                gLogger.WriteException(ex, "AddRealtimeRules", "New")
            End Try
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "New2")
        End Try
    End Sub
#End Region

#Region " Form Load/Close Events "
    Private Sub AddRealtimeRules_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Without a job there is no editor to go back to, so reloading and returning after an
            ' add is switched off and locked.
            If mJob Is Nothing Then
                'If we are adding from New Job or Edit Job Menu, then we don't want to allow the locations for any other work than Main.
                chkReturn.Checked = False
                chkReturn.Enabled = False
            End If

            ' In simple mode the location label doubles as a bold heading that names the target,
            ' since the combo is hidden.
            If mfSimpleMode Then
                lblDestination.AutoSize = False
                lblDestination.TextAlign = ContentAlignment.TopLeft
                lblDestination.Size = New Size(200, lblDestination.Height)
                lblDestination.BringToFront()
                lblDestination.Font = New Font(lblDestination.Font, FontStyle.Bold)
                If msFolder Is Nothing Then
                    lblDestination.Text = "Adding to Main Location."
                Else
                    lblDestination.Text = "Adding to Folder: " & msFolder
                End If
            Else
                ' Fills the combo with the locations that apply to mJob; AddToLocation and
                ' GetFileNameFromLocation later match its text by name.
                RealtimeRulesPanel.SetDestinations(cboDestination, mJob)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "Load")
        End Try
    End Sub

    ''' <summary>
    ''' Lets a caller preload the text to replace; setting Text raises txtLHS_TextChanged, so the
    ''' overlap checks run at once.
    ''' </summary>
    Public Property LHS() As String
        Get
            Return txtLHS.Text
        End Get

        Set(ByVal Value As String)
            txtLHS.Text = Value
            ' With the left side already filled, focus moves to the replacement box so the user
            ' types the replacement next.
            If txtLHS.Text.Length > 0 Then
                txtRHS.Select()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clears only the replacement and unless entries, so several rules for the same text can be
    ''' added in a row.
    ''' </summary>
    Public Sub ClearForAdd()
        Try
            'Do not clear LHS
            txtRHS.Text = ""
            txtUnless.Text = ""
            rrp.UnlessClause = ""
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "ClearForAdd")
        End Try
    End Sub

    Private Sub AddRealtimeRules_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            mSizeSaver.Save()
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "FormClosing")
        End Try
    End Sub

    ''' <summary>
    ''' txtUnless is also handled by txtUnless_GotFocus, so for that box both handlers run on each
    ''' focus.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRHS.GotFocus, txtUnless.GotFocus, txtLHS.GotFocus
        Try
            CType(sender, TextBox).SelectAll()

        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "txt_GotFocus")
        End Try
    End Sub

#End Region

#Region " Text Tests "
    ''' <summary>
    ''' Checks the new left side against TranslationArray and PhraseArray, which the constructor
    ''' fills and each Add Rule click loads again. For
    ''' each entry, a longer rule that starts with this text gives an overlap warning and an exact
    ''' match gives a duplicate error. For example, typing "the" warns about a rule for "there" and
    ''' errors on a rule for "the".
    ''' </summary>
    Private Sub txtLHS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLHS.TextChanged
        Try
            Dim nSpanRule As Integer
            Dim n As Integer

            ' Emptying the box leaves rrp.LHS at its last non-empty value, since only non-empty
            ' text is passed on.
            If Not txtLHS.Text = "" Then
                rrp.LHS = txtLHS.Text
                ' Clears any earlier message before the checks below set a new one.
                mStatus.GoodMsg("", "Msg")
                'Check to see if a Translation already exists for this LHS
                If TranslationArray IsNot Nothing Then
                    'Check Translations
                    For nSpanRule = 0 To TranslationArray.GetUpperBound(0)
                        ' StartsWith is case-sensitive here, so "The" does not count as
                        ' overlapping "there".
                        If TranslationArray(nSpanRule).Source.StartsWith(txtLHS.Text) AndAlso txtLHS.Text <> "" AndAlso txtLHS.Text <> TranslationArray(nSpanRule).Source Then
                            mStatus.WarningMsg(txtLHS.Text & " overlaps " & TranslationArray(nSpanRule).Source & " and may conflict during translation, please include " & txtLHS.Text & " in the Unless Clause of the " & TranslationArray(nSpanRule).Source & " rule")
                        ElseIf txtLHS.Text = TranslationArray(nSpanRule).Source Then
                            mStatus.ErrorMsg("A translation rule already exists for " & txtLHS.Text)
                        End If
                    Next nSpanRule
                End If

                'Check to see if a Phrase already exists for this LHS
                If PhraseArray IsNot Nothing Then
                    'Check u&r Phrase Replacements
                    For n = 0 To PhraseArray.GetUpperBound(0)
                        If PhraseArray(n).PhraseText.StartsWith(txtLHS.Text) AndAlso txtLHS.Text <> "" AndAlso txtLHS.Text <> PhraseArray(n).PhraseText Then
                            mStatus.WarningMsg(txtLHS.Text & " overlaps " & PhraseArray(n).PhraseText & " and may conflict during translation, please include " & txtLHS.Text & " in the Unless Clause of the " & PhraseArray(n).PhraseText & " rule")
                        ElseIf txtLHS.Text = PhraseArray(n).PhraseText Then
                            mStatus.ErrorMsg("A phrase replacement rule already exists for " & txtLHS.Text)
                        End If
                    Next n
                End If

                ' Compared case-insensitively, so "dr" replaced with "DR" is flagged as a rule
                ' that can match its own output.
                If txtLHS.Text.ToUpper = txtRHS.Text.ToUpper Then
                    mStatus.WarningMsg("This rule can conflict with itself, consider revising")
                End If

            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "txtLHS_TextChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the replacement into rrp and repeats the self-conflict test, since either side may
    ''' be typed last.
    ''' </summary>
    Private Sub txtRHS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRHS.TextChanged
        If Not txtRHS.Text = "" Then
            rrp.RHS = txtRHS.Text
            If txtLHS.Text.ToUpper = txtRHS.Text.ToUpper Then
                mStatus.WarningMsg("This rule can conflict with itself, consider revising")
            End If
        End If
    End Sub

#End Region

#Region " Unless Clause Code "

    ''' <summary>
    ''' Splits the box on "|" so one entry can add several unless words. For example, "a|b||c" gives
    ''' "a", "b", "" and "c"; the empty piece is skipped, and words rrp already holds get a warning
    ''' instead of being added again.
    ''' </summary>
    Private Sub btnAddUnless_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUnless.Click
        Try
            Dim i As Integer
            mStatus.Reset()
            'Here we look at how many potential unless options clause List has Received
            Dim unlessArray() As String = txtUnless.Text.Split(CType("|", Char))
            If unlessArray IsNot Nothing Then
                For i = 0 To unlessArray.GetUpperBound(0)
                    If unlessArray(i).Length > 0 Then
                        ' rrp's default property reports whether the word is already in the unless
                        ' clause.
                        If Not rrp(unlessArray(i)) Then
                            rrp.AddUnless(unlessArray(i), True)
                        Else
                            mStatus.WarningMsg("The status: " & unlessArray(i) & " already exists.")
                        End If
                    End If
                Next i
            End If
            ' The text is kept but selected, so the next typing replaces it; the white background
            ' then marks it as added.
            txtUnless.SelectAll()
            ClearUnlessColor()
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "btnAddUnless_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the most recent unless entry; rrp keeps the order entries were added in.
    ''' </summary>
    Private Sub btnRemoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveLast.Click
        Try
            mStatus.Reset()
            If rrp.HasUnlessClause Then
                rrp.RemoveLastUnless()
            Else
                mStatus.WarningMsg("This rule does not have an unless clause.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "btnRemoveLast_Click")
        End Try
    End Sub


    ''' <summary>
    ''' Opens the whole clause for free editing while this form is hidden, and copies it back only
    ''' on OK.
    ''' </summary>
    Private Sub btnEditUnlessText_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnEditUnlessText.LinkClicked
        Try
            Dim euc As New EditUnlessClause()
            euc.UnlessClause = rrp.UnlessClause
            Visible = False
            Try
                If euc.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    rrp.UnlessClause = euc.UnlessClause
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "AddRealtimeRules", "btnEditUnlessText_LinkClicked")
            End Try
            ' Placed outside the inner Try so the form is shown again even if the editor throws.
            Visible = True
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "btnEditUnlessText_LinkClicked")
        End Try

    End Sub

    ''' <summary>
    ''' txtUnless has AcceptsReturn off, so Enter there presses the AcceptButton.
    ''' </summary>
    Private Sub txtUnless_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnless.GotFocus
        Try
            'While this box has the focus, btnAddUnless is the default button;
            'btnAddRule is the default button otherwise.
            Me.AcceptButton = Me.btnAddUnless
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "txtUnless_GotFocus")
        End Try

    End Sub

    ''' <summary>
    ''' Restores Add Rule as the Enter target once focus leaves the unless box.
    ''' </summary>
    Private Sub txtUnless_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnless.LostFocus
        Try
            Me.AcceptButton = Me.btnAddRule
        Catch ex As Exception
            gLogger.WriteException(ex, "Unless", "txtUnless_LostFocus")
        End Try
    End Sub

    Private Sub txtUnless_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnless.TextChanged
        Try
            SetUnlessColor()
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "txtUnless_TextChanged")
        End Try
    End Sub


    ''' <summary>
    ''' Pink marks unless text that has been typed but not yet added with btnAddUnless.
    ''' </summary>
    Private Sub SetUnlessColor()
        Try
            If txtUnless.Text <> "" Then
                txtUnless.BackColor = Color.LightPink
            Else
                txtUnless.BackColor = Color.White
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "SetUnlessColor")
        End Try
    End Sub

    Private Sub ClearUnlessColor()
        Try
            txtUnless.BackColor = Color.White
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "ClearUnlessColor")
        End Try
    End Sub


#End Region

#Region " Add Rules "
    'Code below adds a span Rule
    Protected Overridable Sub btnAddRule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRule.Click
        Try
            mStatus.Reset()
            'check that we have the minimum requirements to add a Translation

            If txtLHS.Text.Length = 0 Then
                mStatus.WarningMsg("Enter some text to replace!")
            Else
                ' AddToLocation logs its own exceptions and does not rethrow, so the steps below
                ' run even if the add failed.
                AddToLocation()

                If chkReturn.Checked Then
                    'reload the rules before returning to dictation.
                    If Not mfReturnAfterAdd Then
                        gTranslations.Load(mJob, mView)
                        mStatus.GoodMsg("Reloaded Rules (" & Now.TimeOfDay.ToString & ").", "Msg")
                    End If
                    If Not mfrmJobEditor Is Nothing AndAlso Not mfrmJobEditor.IsDisposed Then
                        mfrmJobEditor.BringToFront()
                    End If
                    ' Raised before ClearForAdd so txtRHS still holds the replacement being
                    ' reported.
                    RaiseEvent AddedRealtimeRule(txtLHS.Text, txtRHS.Text)
                    If mfReturnAfterAdd Then
                        Me.Close()
                        Exit Sub
                    End If
                End If
                ClearForAdd()
            End If
            If Not chkReturn.Checked Then
                txtLHS.Select() 'position to LHS
                txtLHS.Focus()
            End If

            ' Loads both comparison lists again without clearing them first, so repeated adds keep
            ' adding to the same arrays.
            GetCurrentRealtimeRulesForComparison()

        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "btnAddRule_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Turns the combo's display text into a RuleLocation plus, for style, case and job, the file
    ''' of that object, then hands both and msFolder to rrp.Add. "Station" and "Consumer" map like
    ''' "Style", and "Program" and "Subject" like "Case". Text matching no case leaves loc at the
    ''' enum's default value and the file at Nothing.
    ''' </summary>
    Private Sub AddToLocation()
        Try
            Dim loc As RealtimeRulesPanel.RuleLocation
            Dim msCurrentFile As String = Nothing

            If mfSimpleMode Then
                loc = RealtimeRulesPanel.RuleLocation.Main
            Else
                Select Case cboDestination.Text
                    Case "Main"
                        loc = RealtimeRulesPanel.RuleLocation.Main
                    Case "Court Reporting"
                        loc = RealtimeRulesPanel.RuleLocation.ViewCourt
                    Case "Captioning"
                        loc = RealtimeRulesPanel.RuleLocation.ViewCaptioning
                    Case "CART"
                        loc = RealtimeRulesPanel.RuleLocation.ViewCART
                    Case "Style", "Station", "Consumer"
                        loc = RealtimeRulesPanel.RuleLocation.Style
                        If Not mStyle Is Nothing Then
                            msCurrentFile = mStyle.File
                        End If
                    Case "Case", "Program", "Subject"
                        loc = RealtimeRulesPanel.RuleLocation.ASCase
                        If Not mCase Is Nothing Then
                            msCurrentFile = mCase.File
                        End If
                    Case "Job"
                        loc = RealtimeRulesPanel.RuleLocation.Job
                        If Not mJob Is Nothing Then
                            msCurrentFile = mJob.File
                        End If
                End Select
            End If
            rrp.Add(loc, msCurrentFile, msFolder)
            mStatus.GoodMsg("Added Rule. (" & Now.TimeOfDay.ToString & ").", "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "AddToLocation")
        End Try
    End Sub
#End Region

#Region " Toolbar Items "
    'ToolBar
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            Select Case e.Tool.Key
                Case "Reload Realtime Rules"
                    ReloadRealtimeRules()
                Case "Optimize"
                    Optimize()
                Case "Open Phrase Replacements File For Location"
                    OpenFileForLocation(True)
                Case "Open Word Replacements File For Location"
                    OpenFileForLocation(False)
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "UltraToolbarsManager_ToolClick")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same name-to-location mapping as AddToLocation but passes Nothing as the folder and
    ''' ignores simple mode. It returns "" if GenerateFileName throws.
    ''' </summary>
    Private Function GetFileNameFromLocation(ByVal fPhrase As Boolean) As String
        Try
            Dim loc As RealtimeRulesPanel.RuleLocation
            Dim msCurrentFile As String = Nothing
            Select Case cboDestination.Text
                Case "Main"
                    loc = RealtimeRulesPanel.RuleLocation.Main
                Case "Court Reporting"
                    loc = RealtimeRulesPanel.RuleLocation.ViewCourt
                Case "Captioning"
                    loc = RealtimeRulesPanel.RuleLocation.ViewCaptioning
                Case "CART"
                    loc = RealtimeRulesPanel.RuleLocation.ViewCART
                Case "Style", "Station", "Consumer"
                    loc = RealtimeRulesPanel.RuleLocation.Style
                    If Not mStyle Is Nothing Then
                        msCurrentFile = mStyle.File
                    End If
                Case "Case", "Program", "Subject"
                    loc = RealtimeRulesPanel.RuleLocation.ASCase
                    If Not mCase Is Nothing Then
                        msCurrentFile = mCase.File
                    End If
                Case "Job"
                    loc = RealtimeRulesPanel.RuleLocation.Job
                    If Not mJob Is Nothing Then
                        msCurrentFile = mJob.File
                    End If
            End Select
            Return RealtimeRulesPanel.GenerateFileName(loc, msCurrentFile, fPhrase, Nothing)
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "GetFileNameFromLocation")
        End Try
        Return ""
    End Function

    Private Sub OpenFileForLocation(ByVal fPhrase As Boolean)
        Try
            Dim fileName As String = GetFileNameFromLocation(fPhrase)
            ' A missing file is created holding one line break so the editor opens an existing
            ' file the user can fill.
            If Not IO.File.Exists(fileName) Then
                Utils.StringToTextFile(vbCrLf, fileName)
            End If
            Utils.ShowInNotepad(fileName, mStatus)
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "OpenFileForLocation")
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when gTranslations has not been created.
    ''' </summary>
    Private Sub ReloadRealtimeRules()
        Try
            If Not gTranslations Is Nothing Then
                gTranslations.Load(mJob, mView)
                mStatus.GoodMsg("Reloaded Rules (" & Now.TimeOfDay.ToString & ").", "Msg")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Dictation", "ReloadRealtimeRules")
        End Try
    End Sub

    Private Sub Optimize()
        Try
            ' Both files come from the same location, and RealtimeRulesPanel.Optimize takes them
            ' phrases first, then words.
            Dim sWords As String = GetFileNameFromLocation(False)
            Dim sPhrases As String = GetFileNameFromLocation(True)
            RealtimeRulesPanel.Optimize(sPhrases, sWords, mStatus)
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "Optimize")
        End Try
    End Sub
#End Region

#Region " Cancel Button "
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "btnCancel_Click")
        End Try
    End Sub
#End Region

#Region " Load Custom Options "
    ''' <summary>
    ''' Default property, so Me(sFolder) reads the ini flag that says whether a user rules folder is
    ''' loaded. For example, folder "Medical" uses the key "Load Folder Medical", and a missing key
    ''' reads as False.
    ''' </summary>
    Default Public Property LoadFolder(ByVal sFolder As String) As Boolean
        Get
            mini.Key = "Load Folder " & sFolder
            Dim bValue As Boolean
            mini.GetValue(bValue, False)
            Return bValue
        End Get
        Set(ByVal Value As Boolean)
            mini.Key = "Load Folder " & sFolder
            mini.SetValue(Value)
        End Set
    End Property

    ''' <summary>
    ''' Returns every subfolder of the hard-coded Rules folder sorted by full path, which, sharing
    ''' one prefix, orders them by folder name. It returns Nothing if the listing throws, for
    ''' example when Rules does not exist.
    ''' </summary>
    Private Function UserDefinedFolders() As String()
        'These are the Folders accordingly to each User
        Try
            Dim sFolders() As String = System.IO.Directory.GetDirectories(gProduct.PathHardCodedData & "Rules\")
            If Not sFolders Is Nothing Then
                Array.Sort(sFolders) 'sort it by filename
            End If
            Return sFolders
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "UserDefinedFolders")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads one rule per CRLF-separated line in the form "key|value". Lines with a blank key or
    ''' value are skipped, and fields after the second are ignored; for example, "teh|the" becomes
    ''' Translation("teh", "the").
    ''' </summary>
    Private Sub LoadWordReplacements(ByVal sFileWordReplacements As String)
        Try
            If IO.File.Exists(sFileWordReplacements) Then
                'Get the Text File
                Dim strArray() As String = Split(Utils.TextFileToString(sFileWordReplacements), vbCrLf)
                For i As Integer = 0 To strArray.GetUpperBound(0)
                    Dim sRule() As String = Split(strArray(i), "|")
                    If sRule IsNot Nothing AndAlso sRule.GetUpperBound(0) >= 1 Then 'Make sure we've got a Key & Value
                        If sRule(0).Length = 0 Then Continue For 'Check first element is not blank
                        If sRule(1).Length = 0 Then Continue For 'Check second element is not blank
                        'New Realtime Rule
                        Dim Translation As New Translation(sRule(0), sRule(1))
                        Add(Translation, TranslationArray)
                    End If
                Next
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "LoadWordReplacements")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the array sorted after every insert so BinarySearch can reject an entry that is
    ''' already present. Both calls rely on Translation supplying its own ordering.
    ''' </summary>
    Private Sub Add(ByVal Translation As Translation, ByRef arrTranslations() As Translation)
        Try
            If Not arrTranslations Is Nothing AndAlso Array.BinarySearch(arrTranslations, Translation) >= 0 Then Exit Sub
            If arrTranslations Is Nothing Then
                ReDim arrTranslations(0)
            Else
                ' Grows the array by one: length 3 becomes indices 0 to 3, and the new entry goes
                ' in the last slot.
                ReDim Preserve arrTranslations(arrTranslations.Length)
            End If
            arrTranslations(arrTranslations.GetUpperBound(0)) = Translation
            Array.Sort(arrTranslations)
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "Add")
        End Try
    End Sub


    ''' <summary>
    ''' Parses "key|value|p1|p2..." lines, where fields from the third on become the phrase list.
    ''' For example, four fields give an upper bound of 3 and so Phrases(0..1). Single-character
    ''' keys are kept only if alphanumeric, so "a" loads and "," is skipped.
    ''' </summary>
    Private Sub LoadPhraseReplacements(ByVal sFilePhraseReplacements As String)
        Try
            If IO.File.Exists(sFilePhraseReplacements) Then
                'Get the Text File
                Dim strArray() As String = Split(Utils.TextFileToString(sFilePhraseReplacements), vbCrLf)
                For i As Integer = 0 To strArray.GetUpperBound(0)
                    Dim sRule() As String = Split(strArray(i), "|")
                    If sRule IsNot Nothing AndAlso sRule.GetUpperBound(0) >= 1 Then 'Make sure we've got a Key & Value
                        If sRule(0).Length = 0 Then Continue For 'Check first element is not blank
                        If sRule(1).Length = 0 Then Continue For 'Check second element is not blank
                        'Make sure that word phrase replacements of length 1 are not punctuation
                        If sRule(0).Length = 1 Then
                            'See if this is alphanumeric
                            If Not TextUtils.IsAlphaNumeric(sRule(0)) Then
                                Continue For
                            End If
                        End If
                        'New Phrase
                        Dim Phrases() As String = Nothing
                        ' With exactly two fields Phrases stays Nothing rather than becoming an
                        ' empty array.
                        If sRule.GetUpperBound(0) > 1 Then
                            ReDim Phrases(sRule.GetUpperBound(0) - 2)
                            For j As Integer = 0 To Phrases.GetUpperBound(0)
                                Phrases(j) = sRule(j + 2)
                            Next j
                        End If

                        'Fix for change page 1 realtime punctuation files problem.
                        sRule(1) = sRule(1).Replace("{New Line}", vbCrLf)

                        ' The replacement text has "{New Line}" turned into CRLF just above,
                        ' before the Phrase is built.
                        Dim Phrase As New Phrase(sRule(0), sRule(1), Phrases)
                        Add(Phrase, PhraseArray)
                    End If
                Next
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "LoadPhraseReplacements")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the Translation overload, this one neither sorts nor checks for duplicates, so
    ''' phrases keep file order and are scanned one by one in txtLHS_TextChanged.
    ''' </summary>
    Private Sub Add(ByVal Phrase As Phrase, ByRef arrPhrases() As Phrase)
        Try
            If arrPhrases Is Nothing Then
                ReDim arrPhrases(0)
            Else
                ReDim Preserve arrPhrases(arrPhrases.Length)
            End If
            arrPhrases(arrPhrases.GetUpperBound(0)) = Phrase
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "Add (Phrase)")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the main rule files first and then those of each enabled user folder, in sorted folder
    ''' order, into TranslationArray and PhraseArray.
    ''' </summary>
    Private Sub GetCurrentRealtimeRulesForComparison()
        Try
            Dim i As Integer
            ' Bit flags: 1 means the phrase file is missing and 2 the word file, so 3 means both
            ' are missing.
            Dim nFileNotExists As Integer = 0
            If IO.File.Exists(gProduct.PathData & "phrasereplacements.txt") Then
                LoadPhraseReplacements(gProduct.PathData & "phrasereplacements.txt")
            Else
                nFileNotExists += 1
            End If

            If IO.File.Exists(gProduct.PathData & "wordreplacements.txt") Then
                LoadWordReplacements(gProduct.PathData & "wordreplacements.txt")
            Else
                nFileNotExists += 2
            End If

            If nFileNotExists = 1 Then
                mStatus.ErrorMsg("The phrasereplacements.txt file is missing, check your directories please")
            ElseIf nFileNotExists = 2 Then
                mStatus.ErrorMsg("The wordreplacements.txt is missing, check your directories please")
            ElseIf nFileNotExists = 3 Then
                mStatus.ErrorMsg("The RealTime Rules files are missing, check your directories please")
            End If

            Dim sSources() As String = UserDefinedFolders()
            ' Exit Try skips the folder loop but still leaves the missing-file message already
            ' shown.
            If sSources Is Nothing Then Exit Try
            For i = 0 To sSources.GetUpperBound(0)
                Dim sFolder As String = System.IO.Path.GetFileName(sSources(i))
                'If this folder is loaded then add it
                If LoadFolder(sFolder) Then
                    'Load the Files
                    If IO.File.Exists(sSources(i) & "\phrasereplacements.txt") Then
                        ' Only the phrase file's presence picks the branch; the word file is
                        ' checked inside LoadWordReplacements, which skips it quietly if absent.
                        LoadPhraseReplacements(sSources(i) & "\phrasereplacements.txt")
                        LoadWordReplacements(sSources(i) & "\wordreplacements.txt")
                    ElseIf IO.File.Exists(sSources(i) & "\PHRASEREPLACEMENTS.TXT") Then
                        LoadPhraseReplacements(sSources(i) & "\PHRASEREPLACEMENTS.TXT")
                        LoadWordReplacements(sSources(i) & "\WORDREPLACEMENTS.TXT")
                    End If
                End If
            Next i
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "GetCurrentRealtimeRulesForComparison")
        End Try
    End Sub
#End Region

End Class
