Public NotInheritable Class CustomRulesFolders
    Private WithEvents mZip As New Zip(CInt(Me.Handle))

    Private TranslationArray() As Translation
    Private PhraseArray() As Phrase

    Private mini As New Ini(gProduct.PathHardCodedData & "translations.ini", "General", "")

    Private TranslationFolderArray() As String
    Private PhraseFolderArray() As String

    Private Delegate Sub MyDelegate(ByVal sender As Object, ByVal args As EventArgs)

    ''' <summary>
    ''' Each time the form loads, the whole layout of rows is built again from the folders now on
    ''' disk.
    ''' </summary>
    Private Sub CustomRulesFolders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowFolders()
    End Sub

    ''' <summary>
    ''' Builds a label that looks like a hyperlink and passes its clicks to onClickFunction. The
    ''' handlers read sTag back through sender.Tag to learn which folder the row belongs to, and
    ''' "Default-Main" marks the main rules kept directly under PathHardCodedData.
    ''' </summary>
    Private Sub AddLink(ByVal x As Integer, ByVal y As Integer, ByVal sText As String, ByVal onClickFunction As EventHandler, Optional ByVal sTag As String = "")
        Dim oLabel As New Label

        oLabel.Cursor = Cursors.Hand
        oLabel.AutoSize = True
        oLabel.Location = New Point(x, y)
        oLabel.Tag = sTag
        oLabel.Text = sText
        oLabel.Font = New Font(oLabel.Font, FontStyle.Underline)
        oLabel.ForeColor = Color.Blue
        AddHandler oLabel.Click, onClickFunction
        Me.Controls.Add(oLabel)
        oLabel.BringToFront()
    End Sub

    ''' <summary>
    ''' Builds an auto-sized checkbox. The handler is attached after Checked is set, so the starting
    ''' value does not raise onClickFunction.
    ''' </summary>
    Private Sub AddCheckbox(ByVal x As Integer, ByVal y As Integer, ByVal sText As String, ByVal fChecked As Boolean, ByVal onClickFunction As EventHandler)
        Dim oCheckBox As New CheckBox

        oCheckBox.Location = New Point(x, y)
        oCheckBox.Text = sText
        oCheckBox.Checked = fChecked
        oCheckBox.AutoSize = True
        AddHandler oCheckBox.CheckedChanged, onClickFunction
        Me.Controls.Add(oCheckBox)
    End Sub

    ''' <summary>
    ''' Removes every control and rebuilds the dialog: a Main row, then one row per folder under
    ''' RULES, then three links for adding, importing and checking conflicts. Every action that
    ''' changes folders calls this again, so the rows always match the disk.
    ''' </summary>
    Private Sub ShowFolders()
        Try
            MyBase.Controls.Clear()
            ' This is the global gTranslations list of folder paths, not the private
            ' UserDefinedFolders function of this class. If it returns Nothing, the dialog is left
            ' with no controls. The Rules folder is made first, so that a data folder without one
            ' lists no folders rather than failing.
            MakeDirs(gProduct.PathHardCodedData & "Rules")
            Dim sFolders As String() = gTranslations.UserDefinedFolders()

            If sFolders Is Nothing Then Return

            ' Rows are 50 pixels apart. With two user folders, Main sits at y=20, the folders at
            ' 70 and 120, and yDef ends at 170. The bottom links then go at 175, 200 and 225, and
            ' the form height becomes 280.
            Dim yDef As Integer = 20
            ' The Main checkbox is bound to gOptions.DefaultRulesLoaded. The Main row has no
            ' Rename or Delete link.
            AddCheckbox(20, yDef, "Main", gOptions.DefaultRulesLoaded, AddressOf chkBoxMainOnClick)
            AddLink(250, yDef, "Edit Phrases", AddressOf linkClicked, "Default-Main")
            AddLink(330, yDef, "Edit Words", AddressOf wordLinkClicked, "Default-Main")
            AddLink(410, yDef, "Add Phrase or Word", AddressOf addPhraseClicked, "Default-Main")
            AddLink(540, yDef, "Export Folder", AddressOf exportClicked, "Default-Main")
            yDef += 50
            For i As Integer = 0 To sFolders.GetUpperBound(0)
                Dim f As String = System.IO.Path.GetFileName(sFolders(i))
                ' The checkbox text is the bare folder name, and chkBoxOnClick uses that text as
                ' the key into gTranslations.
                AddCheckbox(20, yDef, f, gTranslations(f), AddressOf chkBoxOnClick)
                AddLink(250, yDef, "Edit Phrases", AddressOf linkClicked, f)
                AddLink(330, yDef, "Edit Words", AddressOf wordLinkClicked, f)
                AddLink(410, yDef, "Add Phrase or Word", AddressOf addPhraseClicked, f)
                AddLink(540, yDef, "Rename Folder", AddressOf renameClicked, f)
                AddLink(640, yDef, "Delete Folder", AddressOf deleteClicked, f)
                AddLink(740, yDef, "Export Folder", AddressOf exportClicked, f)

                yDef += 50
            Next
            ' The lambdas fit these parameterless methods to the EventHandler signature that
            ' AddLink expects.
            AddLink(20, yDef + 5, "Add New Folder", Sub() addNew(), "")
            AddLink(20, yDef + 30, "Import Existing Folder From .zip", Sub() importClicked(), "")
            AddLink(20, yDef + 55, "Check Rule Conflicts", Sub() CheckruleConflicts(), "")
            Me.Size = New Size(850, yDef + 110)
            Me.BringToFront()


        Catch ex As Exception
            gLogger.WriteException(ex, "CustomRulesFolders", "ShowFolders")
        End Try
    End Sub

    ''' <summary>
    ''' Creates RULES\&lt;name&gt; with empty word and phrase files, each holding one line break, so
    ''' the new folder's Edit links open existing files. If the folder already exists, nothing
    ''' happens and no message is shown.
    ''' </summary>
    Private Sub addNew()
        Try
            Dim oDlg As New PromptText("New Folder", "Realtime Rules Folder", "", True, "Please enter the new folder name.", "OK")
            If oDlg.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                Dim sNewFolder As String = gProduct.PathHardCodedData & "Rules\" & oDlg.LastNewText
                If Not System.IO.Directory.Exists(sNewFolder) Then
                    System.IO.Directory.CreateDirectory(sNewFolder)
                    StringToTextFile(vbCrLf, IO.Path.Combine(sNewFolder, "wordreplacements.txt"))
                    StringToTextFile(vbCrLf, IO.Path.Combine(sNewFolder, "phrasereplacements.txt"))
                    ShowFolders()
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomRulesFolders", "addNew")
        End Try
    End Sub
    ''' <summary>
    ''' The list is refreshed even when the user cancels, because ShowFolders runs outside the OK
    ''' check.
    ''' </summary>
    Private Sub importClicked()
        Try
            OpenFileDialog1.InitialDirectory = "C:\"
            OpenFileDialog1.FileName = ""
            If Me.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Utils.ImportRealtimeRules(OpenFileDialog1.FileName)
            End If
            ShowFolders()
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomRulesFolders", "importClicked")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the folder on disk to the name the user typed. Only user folders get this link, so
    ''' sender.Tag is always a folder name here. If the target already exists, nothing changes.
    ''' </summary>
    Private Sub renameClicked(ByVal sender As Object, ByVal args As EventArgs)
        Try
            Dim oDlg As New PromptText("Renamed Folder", "Realtime Rules Folder", "", True, "Please enter the new folder name.", "OK")
            If oDlg.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                Dim sOldFolder As String = gProduct.PathHardCodedData & "Rules\" & sender.Tag
                Dim sNewFolder As String = gProduct.PathHardCodedData & "Rules\" & oDlg.LastNewText
                If Not System.IO.Directory.Exists(sNewFolder) Then
                    System.IO.Directory.Move(sOldFolder, sNewFolder)
                    ShowFolders()
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomRulesFolders", "addNew")
        End Try
    End Sub
    ''' <summary>
    ''' For Main, the whole PathHardCodedData directory is passed as the export source. For any
    ''' other row, only RULES\&lt;name&gt; is passed.
    ''' </summary>
    Private Sub exportClicked(ByVal sender As Object, ByVal args As EventArgs)
        Try
            Dim sExportName As String = ""
            If Not (sender.Tag = "Default-Main") Then
                sExportName = gProduct.PathHardCodedData & "Rules\" & sender.Tag
            Else
                sExportName = gProduct.PathHardCodedData
            End If
            Dim sPath As String = ""
            ' If the folder browser is cancelled, sPath stays an empty string and
            ' ExportRealtimeRules is still called with it.
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sPath = FolderBrowserDialog1.SelectedPath
            End If
            Utils.ExportRealtimeRules(Me, sExportName, mZip, sPath)
        Catch ex As System.Exception
            gLogger.WriteException(ex, "CustomRulesFolder", "exportClicked")
        End Try
    End Sub

    ''' <summary>
    ''' The confirmation defaults to No (DefaultButton2). On Yes, the folder is sent to the Recycle
    ''' Bin, and only error dialogs are shown.
    ''' </summary>
    Private Sub deleteClicked(ByVal sender As Object, ByVal args As EventArgs)
        Try
            Dim dr As MsgBoxResult = MsgBox("Are you sure you want to delete this folder?", _
                          MsgBoxStyle.YesNo Or _
                          MsgBoxStyle.Question Or _
                          MsgBoxStyle.DefaultButton2)
            If dr = MsgBoxResult.Yes Then
                Microsoft.VisualBasic.FileIO.FileSystem.DeleteDirectory(gProduct.PathHardCodedData & "Rules\" & sender.Tag, _
                                                      Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                                                      Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                ShowFolders()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomRulesFolders", "deleteClicked")
        End Try
    End Sub

    Private Sub chkBoxMainOnClick(ByVal sender As Object, ByVal args As EventArgs)
        Dim oCheckBox As CheckBox = CType(sender, CheckBox)
        gOptions.DefaultRulesLoaded = oCheckBox.Checked
    End Sub
    ''' <summary>
    ''' Writes the on/off state to the gTranslations default property, keyed by the folder name
    ''' shown in the checkbox.
    ''' </summary>
    Private Sub chkBoxOnClick(ByVal sender As Object, ByVal args As EventArgs)
        Dim oCheckBox As CheckBox = CType(sender, CheckBox)
        gTranslations(oCheckBox.Text) = oCheckBox.Checked
    End Sub

    ''' <summary>
    ''' For Main, sDirectory stays Nothing when it is passed to AddRealtimeRules. For any other row,
    ''' it holds the folder name.
    ''' </summary>
    Private Sub addPhraseClicked(ByVal sender As Object, ByVal args As EventArgs)
        Dim sDirectory As String = Nothing
        If sender.Tag <> "Default-Main" Then
            sDirectory = sender.Tag
        End If
        Try

            Dim dlg As New AddRealtimeRules(Nothing, Options.View.All, Nothing, True, sDirectory, False)
            ' This form is hidden while the add dialog is open. The inner Try makes sure it
            ' becomes visible again even if ShowDialog throws.
            Me.Visible = False
            Try
                dlg.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "Realtime Rules", "btnAdd_Click2")
            End Try
            Me.Visible = True


        Catch ex As Exception
            gLogger.WriteException(ex, "Realtime Rules", "btnAdd_Click")
        End Try

    End Sub
    ''' <summary>
    ''' Opens the phrase file with its associated program. Main uses the file at the root of
    ''' PathHardCodedData, and other folders use RULES\&lt;name&gt;\phrasereplacements.txt.
    ''' </summary>
    Private Sub linkClicked(ByVal sender As Object, ByVal args As EventArgs)
        If sender.Tag = "Default-Main" Then
            System.Diagnostics.Process.Start(gProduct.PathHardCodedData & "phrasereplacements.txt")
            Exit Sub
        End If
        System.Diagnostics.Process.Start(gProduct.PathHardCodedData & "Rules\" & sender.Tag & "\phrasereplacements.txt")
    End Sub
    Private Sub wordLinkClicked(ByVal sender As Object, ByVal args As EventArgs)
        If sender.Tag = "Default-Main" Then
            System.Diagnostics.Process.Start(gProduct.PathHardCodedData & "wordreplacements.txt")
            Exit Sub
        End If
        Dim sFileWordReplacements As String = gProduct.PathHardCodedData & "Rules\" & sender.Tag & "\wordreplacements.txt"
        ' Writes a file containing a single line break first, so Process.Start has a file to open
        ' for older folders that lack one.
        If Not IO.File.Exists(sFileWordReplacements) Then
            StringToTextFile(vbCrLf, sFileWordReplacements)
        End If
        System.Diagnostics.Process.Start(sFileWordReplacements)
    End Sub
    Private Sub CheckruleConflicts()
        Try
            Dim dlg As New ConflictDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after the user is done with it.
            dlg.ShowDialog(Me)
            dlg.Dispose()
            GC.Collect()
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomRulesFolders", "CheckruleConflicts")
        End Try
    End Sub
    ''' <summary>
    ''' Appends a phrase together with the name of its source folder. PhraseFolderArray grows in
    ''' step with phraseArray, so index i in both arrays describes the same rule. The method returns
    ''' early when a match is already in the array.
    ''' </summary>
    Private Sub Add(ByVal Phrase As Phrase, ByRef phraseArray() As Phrase, ByVal originalFile As String)
        Try
            If phraseArray IsNot Nothing AndAlso Array.Exists(phraseArray, Function(p) p.CompareTo(Phrase) = 0) Then Exit Sub

            If phraseArray Is Nothing Then
                ' On the first add, both arrays are created with one slot. A folder list left over
                ' from an earlier load is thrown away along with the old phrases.
                ReDim phraseArray(0)
                ReDim PhraseFolderArray(0)
            Else
                ' ReDim Preserve to Length adds exactly one slot, and the new item then goes in at
                ' the last index.
                ReDim Preserve phraseArray(phraseArray.Length)
                ReDim Preserve PhraseFolderArray(PhraseFolderArray.Length)
            End If
            phraseArray(phraseArray.GetUpperBound(0)) = Phrase
            PhraseFolderArray(PhraseFolderArray.GetUpperBound(0)) = originalFile
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomRulesFolders", "Add (Phrase)")
        End Try
    End Sub
    ''' <summary>
    ''' Works the same way as the phrase overload, but fills TranslationFolderArray in parallel with
    ''' arrTranslations.
    ''' </summary>
    Private Sub Add(ByVal Translation As Translation, ByRef arrTranslations() As Translation, ByVal OriginalFolder As String)
        Try
            If arrTranslations IsNot Nothing AndAlso Array.Exists(arrTranslations, Function(t) t.CompareTo(Translation) = 0) Then Exit Sub

            If arrTranslations Is Nothing Then
                ReDim arrTranslations(0)
                ReDim TranslationFolderArray(0)
            Else
                ReDim Preserve arrTranslations(arrTranslations.Length)
                ReDim Preserve TranslationFolderArray(TranslationFolderArray.Length)
            End If
            arrTranslations(arrTranslations.GetUpperBound(0)) = Translation

            ' Take care of the old structure where all realtime rules were loaded at directory t the same level.
            If OriginalFolder.ToLower = "CourtReporter".ToLower OrElse OriginalFolder.ToLower = "Garrozo".ToLower OrElse OriginalFolder.ToLower = "Save".ToLower OrElse OriginalFolder.ToLower = "Transcriptionist".ToLower Then
                OriginalFolder = "MAIN"
            End If
            TranslationFolderArray(TranslationFolderArray.GetUpperBound(0)) = OriginalFolder

        Catch ex As Exception
            gLogger.WriteException(ex, "CustomRulesFolders", "Add (Translation)")
        End Try
    End Sub
    ''' <summary>
    ''' Each line has the form source|replacement|extra|extra... Lines with fewer than two fields,
    ''' or with an empty source or replacement, are skipped. A one-character source is kept only
    ''' when IsAlphaNumeric returns True for it.
    ''' </summary>
    Private Sub LoadPhraseReplacements(ByVal sFilePhraseReplacements As String)
        Try
            If IO.File.Exists(sFilePhraseReplacements) Then

                Dim sContent As String = TextFileToString(sFilePhraseReplacements)
                Dim sRecord() As String = Split(sContent, vbCrLf)

                For i As Integer = 0 To sRecord.GetUpperBound(0)
                    Dim sFields() As String = Split(sRecord(i), "|")
                    If sFields IsNot Nothing AndAlso sFields.GetUpperBound(0) >= 1 Then
                        If sFields(0).Length <> 0 AndAlso sFields(1).Length <> 0 Then
                            If sFields(0).Length <> 1 OrElse IsAlphaNumeric(sFields(0)) Then
                                Dim sl() As String = Nothing
                                ' Fields after the second become the extra list. For example,
                                ' "abc|xyz|p|q" gives sl = {"p","q"}, while "abc|xyz" leaves sl as
                                ' Nothing.
                                If sFields.GetUpperBound(0) > 1 Then
                                    ReDim sl(sFields.GetUpperBound(0) - 2)
                                    For j As Integer = 0 To sl.GetUpperBound(0)
                                        sl(j) = sFields(j + 2)
                                    Next
                                End If

                                ' The "{New Line}" marker in a replacement is turned into a real
                                ' CRLF.
                                sFields(1) = sFields(1).Replace("{New Line}", vbCrLf)
                                Dim oPhrase As New Phrase(sFields(0), sFields(1), sl)
                                ' The folder name is the second-to-last part of the path. For
                                ' example, ...\RULES\Legal\phrasereplacements.txt gives "Legal".
                                Dim sFolder() As String = Split(sFilePhraseReplacements, "\")
                                Add(oPhrase, PhraseArray, sFolder(sFolder.Length - 2))
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomRulesFolders", "LoadPhraseReplacements")
        End Try
    End Sub

    ''' <summary>
    ''' Reads lines of the form source|replacement and ignores any further fields. Lines with an
    ''' empty source or replacement, or without a pipe, are skipped.
    ''' </summary>
    Private Sub LoadWordReplacements(ByVal sFileWordReplacements As String)
        Try
            If IO.File.Exists(sFileWordReplacements) Then

                Dim sContent As String = TextFileToString(sFileWordReplacements)
                Dim sRecord() As String = Split(sContent, vbCrLf)
                For i As Integer = 0 To sRecord.GetUpperBound(0)
                    Dim sFields() As String = Split(sRecord(i), "|")
                    If sFields IsNot Nothing AndAlso sFields.GetUpperBound(0) >= 1 Then
                        If sFields(0).Length <> 0 AndAlso sFields(1).Length <> 0 Then
                            Dim tTranslation As New Translation(sFields(0), sFields(1))
                            Dim sFolder() As String = Split(sFileWordReplacements, "\")
                            Add(tTranslation, TranslationArray, sFolder(sFolder.Length - 2))
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomRulesFolders", "LoadWordReplacements")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the main rule files from PathData, then the files of every user folder whose
    ''' LoadFolder flag is True, into the phrase and translation arrays with their source folders.
    ''' </summary>
    Private Sub GetCurrentRealtimeRulesForComparison()
        Try
            ' A bit flag: 1 means the phrase file is missing and 2 means the word file is missing,
            ' so 3 means both are missing and each case gets its own message.
            Dim iRulesMissing As Integer = 0
            If System.IO.File.Exists(gProduct.PathData & "phrasereplacements.txt") Then
                LoadPhraseReplacements(gProduct.PathData & "phrasereplacements.txt")
            Else
                iRulesMissing += 1
            End If
            If System.IO.File.Exists(gProduct.PathData & "wordreplacements.txt") Then
                LoadWordReplacements(gProduct.PathData & "wordreplacements.txt")
            Else
                iRulesMissing += 2
            End If
            If iRulesMissing = 1 Then
                MsgBox("The phrasereplacements.txt file is missing, check your directories please")
            ElseIf iRulesMissing = 2 Then
                MsgBox("The wordreplacements.txt is missing, check your directories please")
            ElseIf iRulesMissing = 3 Then
                MsgBox("The RealTime Rules files are missing, check your directories please")
            End If
            Dim sFolders As String() = UserDefinedFolders()
            If sFolders Is Nothing Then Exit Sub
            For i As Integer = 0 To sFolders.GetUpperBound(0)
                If LoadFolder(System.IO.Path.GetFileName(sFolders(i))) Then
                    ' The lowercase file names are tried first, then the uppercase ones. The word
                    ' file is passed along without its own existence check, because
                    ' LoadWordReplacements checks that itself.
                    If System.IO.File.Exists(sFolders(i) & "\phrasereplacements.txt") Then
                        LoadPhraseReplacements(sFolders(i) & "\phrasereplacements.txt")
                        LoadWordReplacements(sFolders(i) & "\wordreplacements.txt")
                    ElseIf System.IO.File.Exists(sFolders(i) & "\PHRASEREPLACEMENTS.TXT") Then
                        LoadPhraseReplacements(sFolders(i) & "\PHRASEREPLACEMENTS.TXT")
                        LoadWordReplacements(sFolders(i) & "\WORDREPLACEMENTS.TXT")
                    End If
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "GetCurrentRealtimeRulesForComparison")
        End Try
    End Sub

    ''' <summary>
    ''' The default property reads and writes the boolean stored under the key "Load Folder
    ''' &lt;name&gt;" in the General section of translations.ini. The same key is used for both get
    ''' and set, so a value set here is what later reads return.
    ''' </summary>
    Default Public Property LoadFolder(ByVal sFolder As String) As Boolean
        Get
            mini.Key = "Load Folder " & sFolder
            Dim b As Boolean
            ' GetValue is called with False as its second argument and reads the stored value into
            ' b.
            mini.GetValue(b, False)
            Return b
        End Get
        Set(ByVal value As Boolean)
            mini.Key = "Load Folder " & sFolder
            mini.SetValue(value)
        End Set
    End Property
    ''' <summary>
    ''' Returns the full paths of the subdirectories of Rules, sorted alphabetically. Because no
    ''' value is returned in the Catch, an exception makes the function return Nothing, and callers
    ''' check for that.
    ''' </summary>
    Private Function UserDefinedFolders() As String()
        Try

            Dim sFolders() As String = System.IO.Directory.GetDirectories(gProduct.PathHardCodedData & "Rules\")
            If sFolders IsNot Nothing Then
                System.Array.Sort(sFolders)
            End If
            Return sFolders

        Catch ex As Exception
            gLogger.WriteException(ex, "AddRealtimeRules", "UserDefinedFolders")
        End Try
    End Function
End Class
