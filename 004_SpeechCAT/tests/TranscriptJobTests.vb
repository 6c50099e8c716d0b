Imports System.Reflection

''' <summary>
''' The transcript and dictation jobs, each run as the Job Manager runs it: the program started
''' behind the licence gate, a new job made and selected in the grid, and the tool's key handed to
''' JobMgr's toolbar handler. Every window the job opens is noted and then closed.
''' </summary>
Public Class TranscriptJobTests

    Public Sub New()
        Support.EnsureLogger()
        Main.TermApp = True
        Main.ShowRegForm = False
    End Sub

    ''' <summary>
    ''' Open and Realtime: the dictation window on the job, and the text of the file handed to the
    ''' speech engine (as Transcribe hands it) in its transcript.
    ''' </summary>
    <Theory>
    <InlineData("Open")>
    <InlineData("Realtime")>
    Public Sub OpenDictatesIntoTheJob(ByVal sKey As String)
        Dim sText As String = Path.Combine(Support.NewFolder(), "words.txt")
        IO.File.WriteAllText(sText, "the witness was sworn" & vbCrLf & "good morning" & vbCrLf)
        Dim sSeen As String = ""
        Dim iTracks As Integer
        Dim run As JobRun = TranscriptJobs.RunTool(sKey,
            Sub(sJob, mgr)
                TranscriptJobs.SetField(mgr, "msTranscribeFile", sText)
                iTracks = New GarrozoBase().TrackCount
                ' One recording track, as Sound Setup leaves it for a single microphone.
                Dim g As New GarrozoBase With {.TrackCount = 1}
            End Sub,
            Function(f)
                If Not TypeOf f Is Dictation Then Return True
                sSeen = CType(f, JobEditor).txtWords.Text
                Return sSeen.Contains("morning")
            End Function)

        Dim g2 As New GarrozoBase With {.TrackCount = iTracks}
        Assert.True(run.Forms.FirstOrDefault = "Dictation", run.Describe)
        Assert.Contains("the witness was sworn", sSeen, StringComparison.OrdinalIgnoreCase)
        Assert.Contains("good morning", sSeen, StringComparison.OrdinalIgnoreCase)
    End Sub

    ''' <summary>
    ''' Scope and Dictate open the engine's editor on a job with no audio; with the engine not to be
    ''' loaded when scoping, Scope opens the plain editor. The job is scoped after.
    ''' </summary>
    <Theory>
    <InlineData("Scope", False, "Dictation")>
    <InlineData("Scope2", True, "JobEditor")>
    <InlineData("Dictate", True, "Dictation")>
    Public Sub ScopeOpensTheEditorForTheEngineOption(ByVal sKey As String, ByVal fNeverLoad As Boolean, ByVal sForm As String)
        Dim fWas As Boolean
        Dim run As JobRun = TranscriptJobs.RunTool(sKey,
            Sub(sJob, mgr)
                fWas = Main.gOptions.NeverLoadSpeechEngineWhenScoping
                Main.gOptions.NeverLoadSpeechEngineWhenScoping = fNeverLoad
            End Sub)
        Main.gOptions.NeverLoadSpeechEngineWhenScoping = fWas

        Assert.True(run.Forms.FirstOrDefault = sForm, run.Describe)
        Assert.Equal(Main.gProduct.Scoped, New Job(run.File).Status)
    End Sub

    ''' <summary>
    ''' A transcript typed, a word made bold and saved through the editor's tools comes back with its
    ''' text and bold when the job is opened again; there the spell check stops at the misspelt word
    ''' and not at the words before it.
    ''' </summary>
    <Fact>
    Public Sub TranscriptIsSavedReopenedAndSpellChecked()
        Dim run As JobRun = TranscriptJobs.RunScope(Nothing,
            Function(f)
                Dim ed As JobEditor = TryCast(f, JobEditor)
                If ed Is Nothing Then Return True
                If Not TranscriptJobs.Ready(ed) Then Return False
                ed.txtWords.SelectedText = "The witness was swron."
                ed.txtWords.Select(4, 7)
                TranscriptJobs.ClickTool(ed, "Bold")
                TranscriptJobs.ClickTool(ed, "Save")
                Return True
            End Function)
        Dim sText As String = Nothing, sFound As String = Nothing
        Dim fBold, fPlain As Boolean
        Dim run2 As JobRun = TranscriptJobs.RunScope(Nothing,
            Function(f)
                Dim ed As JobEditor = TryCast(f, JobEditor)
                If ed Is Nothing Then
                    ' The spelling dialog, on the word it stopped at.
                    sFound = Application.OpenForms.OfType(Of JobEditor).First.txtWords.SelectedText
                    Return True
                End If
                If sText Is Nothing Then
                    If Not TranscriptJobs.Ready(ed) Then Return False
                    sText = ed.txtWords.Text
                    ed.txtWords.Select(4, 7)
                    fBold = ed.txtWords.Selection.Bold
                    ed.txtWords.Select(0, 3)
                    fPlain = Not ed.txtWords.Selection.Bold
                    ed.txtWords.Select(0, 0)
                    ed.BeginInvoke(New Action(Sub() TranscriptJobs.ClickTool(ed, "Entire Document")))
                End If
                Return sFound IsNot Nothing
            End Function, run.File)

        Assert.True(sText IsNot Nothing AndAlso sText.StartsWith("The witness was swron."), run2.Describe & " / " & sText)
        Assert.True(fBold AndAlso fPlain)
        Assert.Equal("swron", sFound)
    End Sub

    ''' <summary>
    ''' Right Indent gives the paragraph the right indent of the job's style and leaves its left
    ''' indent as it was.
    ''' </summary>
    <Fact>
    Public Sub RightIndentSetsTheStylesRightIndent()
        Dim sStyle As String = Path.Combine(Support.NewFolder(), "indent.sty")
        Dim oStyle As New Style(sStyle) With {.IndentRight = 720}
        Dim iLeft As Integer = -1, iRight As Integer = -1
        Dim run As JobRun = TranscriptJobs.RunScope(
            Sub(sJob, mgr)
                Dim oJob As New Job(sJob) With {.JobStyleFile = sStyle, .UseJobStyleFile = True}
            End Sub,
            Function(f)
                Dim ed As JobEditor = TryCast(f, JobEditor)
                If ed Is Nothing Then Return True
                If Not TranscriptJobs.Ready(ed) Then Return False
                ed.txtWords.SelectedText = "The witness was sworn."
                TranscriptJobs.ClickTool(ed, "Right Indent")
                iLeft = ed.txtWords.Selection.ParagraphFormat.LeftIndent
                iRight = ed.txtWords.Selection.ParagraphFormat.RightIndent
                Return True
            End Function)

        Assert.True(iRight = 720, run.Describe & " / " & iRight)
        Assert.Equal(0, iLeft)
    End Sub

    ''' <summary>
    ''' On a job dictated through Open and saved as its window closed: Create Homework Files copies
    ''' its word list, voice data, transcript and stream; Homework and Open In Scratch Pad open the
    ''' dictated text in their correction windows.
    ''' </summary>
    <Theory>
    <InlineData("Create Homework Files", Nothing)>
    <InlineData("Homework", "Homework2")>
    <InlineData("Open In Scratch Pad", "ScratchPad")>
    Public Sub VoiceDataJobsOpenTheDictatedJob(ByVal sKey As String, ByVal sForm As String)
        Dim sJob As String = TranscriptJobs.DictatedJob()
        Dim sSeen As String = ""
        Dim run As JobRun = TranscriptJobs.RunTool(sKey, Nothing,
            Function(f)
                Dim ed As JobEditor = TryCast(f, JobEditor)
                If ed Is Nothing Then Return True
                sSeen = ed.txtWords.Text
                Return sSeen.Contains("sworn")
            End Function, sJob)

        Dim oJob As New Job(sJob)
        If sForm Is Nothing Then
            Assert.True({oJob.Homework2AWLFile, IO.Path.ChangeExtension(oJob.Homework2AWLFile, ".DRA"), oJob.Homework2RichTextFile, oJob.Homework2StreamFile}.All(Function(s) IO.File.Exists(s)), run.Describe)
        Else
            Assert.True(run.Forms.FirstOrDefault = sForm, run.Describe)
            Assert.StartsWith("the witness was sworn", sSeen, StringComparison.OrdinalIgnoreCase)
        End If
    End Sub

    ''' <summary>
    ''' Transcribe on a job with a recorded track: the dialog offers the track's WAV file, and the
    ''' engine's editor hands it to the engine, which tells that the transcription is complete.
    ''' </summary>
    <Fact>
    Public Sub TranscribeHandsTheTrackToTheEngine()
        Dim sWave As String = Path.Combine(Support.NewFolder(), "voice.wav")
        Audio.WriteWave(sWave, 8000, 1, 1, False)
        Dim sOffered As String = Nothing
        Dim fDone As Boolean
        Dim run As JobRun = TranscriptJobs.RunTool("Transcribe",
            Sub(sJob, mgr)
                Dim oJob As New Job(sJob)
                oJob.WaveFileCount = 1
                oJob(0) = sWave
                oJob.TrackName(0) = "Voice"
            End Sub,
            Function(f)
                If TypeOf f Is Transcribe Then
                    sOffered = CType(f, Transcribe).WaveFile
                    f.DialogResult = DialogResult.OK
                ElseIf TypeOf f Is JobEditor Then
                    Return fDone
                Else
                    fDone = fDone OrElse f.Text = "TranscriptionComplete"
                End If
                Return True
            End Function)

        Assert.Equal(sWave, sOffered)
        Assert.True(fDone, run.Describe)
    End Sub

    ''' <summary>
    ''' The editing rules of the editor, its keys pressed on its text past the ends of its lines: a
    ''' brief form typed with Brief Forms on is expanded at the space after it, each word that the
    ''' typing moves onto the next line keeps its place, Word Swap exchanges the word at the caret for
    ''' the next of its list, Replace All in the Find and Replace window replaces each match, and Undo
    ''' (OK on its warning) gives back the text as it stood before the replacement, and Undo until
    ''' nothing changes gives back the transcript that the job held, saved without a final break. The
    ''' brief form and the swap list are added to the program's lists for the run and taken out after.
    ''' </summary>
    <Fact>
    Public Sub EditorExpandsBriefFormsSwapsWordsAndReplaces()
        Dim sLong As String = String.Concat(Enumerable.Repeat("the meeting is now open and the witness was sworn ", 3))
        Dim sHeld As String = "Good morning." & vbLf & "We are on the record."
        Dim sTyped As String = Nothing, sSwapped As String = Nothing, sReplaced As String = Nothing, sUndone As String = Nothing, sFirst As String = Nothing
        Dim fWas As Boolean
        Dim run As JobRun = TranscriptJobs.RunScope(
            Sub(sJob, mgr)
                fWas = Main.gOptions.HideSpeakersAndUntranslates
                Main.gOptions.HideSpeakersAndUntranslates = False
                Dim oJob As New Job(sJob) With {.RichTextFile = Path.ChangeExtension(sJob, "rtf")}
                IO.File.WriteAllText(oJob.RichTextFile, "{\rtf1\ansi Good morning.\par We are on the record.}")
                Dim forms As New BriefForms(BriefForm.BriefFormType.BriefBoth)
                forms.Add("zpt", False, "patient", False)
                forms.Persist()
                Dim swaps As New WordSwaps("Word Swap")
                swaps.Add({"thare", "thear"})
                swaps.Persist()
            End Sub,
            Function(f)
                Dim ed As JobEditor = Application.OpenForms.OfType(Of JobEditor).FirstOrDefault
                If TypeOf f Is FindReplace Then
                    Dim fr As FindReplace = CType(f, FindReplace)
                    If sReplaced IsNot Nothing Then Return True
                    fr.cboFindWhat.Text = "patient"
                    fr.cboReplaceWith.Text = "witness"
                    fr.BeginInvoke(New Action(Sub() fr.btnReplaceAll.PerformClick()))
                    sReplaced = ""
                    Return False
                ElseIf f IsNot ed Then
                    JobManagerSupport.PressButton(f, If(f.Text = "Undo Will Disallow SRE Correction", "OK", "No"))
                    Return False
                ElseIf sTyped Is Nothing Then
                    If Not TranscriptJobs.Ready(ed) Then Return False
                    CType(ed.UltraToolbarsManager.Tools("Brief Forms"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    TranscriptJobs.PressKeys(ed.txtWords, ("zpt " & sLong & "thare ").ToUpper.Select(Function(c) CType(AscW(c), Keys)).ToArray)
                    sTyped = ""
                ElseIf sTyped = "" Then
                    ' The keys reach the editor through its message loop after this tick.
                    If Not ed.txtWords.Text.Contains("thare ") Then Return False
                    sTyped = ed.txtWords.Text
                    ed.txtWords.Select(sTyped.IndexOf("thare") + 2, 0)
                    TranscriptJobs.ClickTool(ed, "Word Swap")
                    sSwapped = ed.txtWords.Text
                    TranscriptJobs.ClickTool(ed, "Replace")
                ElseIf sReplaced = "" AndAlso ed.txtWords.Text.StartsWith("witness") Then
                    sReplaced = ed.txtWords.Text
                    ed.BeginInvoke(New Action(Sub()
                                                  TranscriptJobs.ClickTool(ed, "Undo")
                                                  sUndone = ed.txtWords.Text
                                                  Dim sWas As String
                                                  Do
                                                      sWas = ed.txtWords.Text
                                                      TranscriptJobs.ClickTool(ed, "Undo")
                                                  Loop Until ed.txtWords.Text = sWas
                                                  sFirst = sWas
                                              End Sub))
                End If
                Return sFirst IsNot Nothing
            End Function)
        Main.gOptions.HideSpeakersAndUntranslates = fWas
        Dim forms2 As New BriefForms(BriefForm.BriefFormType.BriefBoth)
        forms2.Delete("zpt")
        forms2.Persist()
        Dim swaps2 As New WordSwaps("Word Swap")
        If swaps2.Find("thare", True) Then swaps2.Delete(swaps2.DataSource(swaps2.Row).ManagerIndex) : swaps2.Persist()

        Assert.True(sTyped = "patient " & sLong & "thare " & sHeld, run.Describe & " / " & sTyped)
        Assert.EndsWith("thear " & sHeld, sSwapped)
        Assert.StartsWith("witness ", sReplaced)
        Assert.Equal(sSwapped, sUndone)
        Assert.Equal(sHeld, sFirst)
    End Sub

    ''' <summary>
    ''' Find in the brief forms finds a brief form again after the row that it found last was
    ''' deleted, as the Brief Form Manager's Find and Delete do.
    ''' </summary>
    <Fact>
    Public Sub BriefFormsFindAfterTheRowFoundLastIsDeleted()
        Dim forms As New BriefForms(BriefForm.BriefFormType.BriefBoth) With {.DataSource = {
            New BriefForm("zqa", BriefForm.BriefFormType.BriefPlainText, "counsel", False),
            New BriefForm("zqb", BriefForm.BriefFormType.BriefPlainText, "witness", False)}}
        Assert.True(forms.FindAny("witness"))
        forms.Delete("zqb")
        Assert.True(forms.FindAny("counsel"))
        Assert.Equal(0, forms.Row)
    End Sub

    ''' <summary>
    ''' A steno dictionary entry whose word is edited keeps its steno: the selection follows the
    ''' entry when the dictionary is sorted again.
    ''' </summary>
    <Fact>
    Public Sub StenoEntryKeepsItsStenoWhenItsWordIsEdited()
        If Main.gProduct Is Nothing Then Main.CreateGlobals(True, False, False, False, False, False)
        IO.File.WriteAllText(Main.gProduct.StenoFile, "KAT  =  cat" & vbCrLf & "TKOG  =  dog" & vbCrLf)
        Dim oSteno As New StenoProducer
        IO.File.Delete(Main.gProduct.StenoFile)
        Assert.True(oSteno.Find("cat"))
        oSteno.SelectedText = "zebra"
        Assert.Equal("KAT", oSteno.SelectedSteno)
    End Sub

    ''' <summary>
    ''' Replace All of a find text typed after another search, whose replacement holds it: the run
    ''' ends at the document's end and leaves the text it put in alone.
    ''' </summary>
    <Fact>
    Public Sub ReplaceAllOfANewFindTextLeavesItsReplacementsAlone()
        Dim sReplaced As String = Nothing
        Dim iStep As Integer
        Dim run As JobRun = TranscriptJobs.RunScope(
            Sub(sJob, mgr)
                Dim oJob As New Job(sJob) With {.RichTextFile = Path.ChangeExtension(sJob, "rtf")}
                IO.File.WriteAllText(oJob.RichTextFile, "{\rtf1\ansi Good morning. Good night.}")
            End Sub,
            Function(f)
                Dim ed As JobEditor = Application.OpenForms.OfType(Of JobEditor).FirstOrDefault
                If TypeOf f Is FindReplace Then
                    Dim fr As FindReplace = CType(f, FindReplace)
                    If iStep <> 1 AndAlso iStep <> 4 Then Return sReplaced IsNot Nothing
                    iStep += 1
                    ' First a search for another text, then, in the box opened again, Replace All.
                    fr.BeginInvoke(New Action(Sub()
                                                  fr.cboFindWhat.Text = If(iStep = 2, "morning", "good")
                                                  fr.cboReplaceWith.Text = "very good"
                                                  If iStep = 2 Then fr.btnFindNext.PerformClick() Else fr.btnReplaceAll.PerformClick()
                                                  iStep += 1
                                              End Sub))
                ElseIf f IsNot ed Then
                    JobManagerSupport.PressButton(f, "No")
                ElseIf (iStep = 0 AndAlso TranscriptJobs.Ready(ed)) OrElse iStep = 3 Then
                    iStep += 1
                    TranscriptJobs.ClickTool(ed, "Replace")
                ElseIf iStep = 6 Then
                    ' The replacements reach the editor's text through its message loop.
                    iStep = 7
                ElseIf iStep = 7 Then
                    sReplaced = ed.txtWords.Text
                End If
                Return f Is ed AndAlso sReplaced IsNot Nothing
            End Function)

        Assert.True("good morning. very good night." = sReplaced?.ToLower, run.Describe & " / " & sReplaced)
    End Sub

    ''' <summary>
    ''' Speaker Macro inserts the name that the editor's speaker list holds for the number given
    ''' (the third here: the list's own default is the two speaker configurations' names).
    ''' </summary>
    <Fact>
    Public Sub SpeakerMacroInsertsTheSpeakersName()
        Dim sText As String = Nothing
        Dim run As JobRun = TranscriptJobs.RunScope(Nothing,
            Function(f)
                Dim ed As JobEditor = Application.OpenForms.OfType(Of JobEditor).FirstOrDefault
                If TypeOf f Is PromptNumber Then
                    CType(f, PromptNumber).txtPrompt.Text = "3"
                    CType(f, PromptNumber).btnAdd.PerformClick()
                ElseIf sText Is Nothing Then
                    If Not TranscriptJobs.Ready(ed) Then Return False
                    ' The name as the seating chart writes it into the list.
                    ed.ucSpeakers.Item(2) = "THE WITNESS"
                    sText = ""
                    ed.BeginInvoke(New Action(Sub() TranscriptJobs.ClickTool(ed, "Speaker Macro")))
                ElseIf ed.txtWords.TextLength > 0 Then
                    sText = ed.txtWords.Text
                    Return True
                End If
                Return False
            End Function)

        Assert.True(sText IsNot Nothing AndAlso sText.Contains("THE WITNESS"), run.Describe & " / " & sText)
    End Sub

    ''' <summary>
    ''' Speaker Macro with a number out of range: its message follows the prompt, the editor, made
    ''' active as it opens and again under the message (as the window manager does once the prompt
    ''' has gone), takes the mouse once the message is closed: Mono's window layer has it enabled.
    ''' </summary>
    <Fact>
    Public Sub EditorTakesTheMouseAfterAMacroNumberOutOfRange()
        Dim iStep As Integer
        Dim fEnabled As Boolean
        Dim run As JobRun = TranscriptJobs.RunScope(Nothing,
            Function(f)
                Dim ed As JobEditor = Application.OpenForms.OfType(Of JobEditor).FirstOrDefault
                If TypeOf f Is PromptNumber Then
                    CType(f, PromptNumber).txtPrompt.Text = "0"
                    CType(f, PromptNumber).btnAdd.PerformClick()
                ElseIf f IsNot ed Then
                    ' The message: the editor made active under it, then OK.
                    If iStep = 2 Then JobManagerSupport.PressButton(f, "OK")
                    If iStep = 1 Then TranscriptJobs.Post(ed, &H6, 1, 0) : iStep = 2
                ElseIf iStep = 0 AndAlso TranscriptJobs.Ready(ed) Then
                    iStep = 1
                    TranscriptJobs.Post(ed, &H6, 1, 0)
                    ed.BeginInvoke(New Action(Sub() TranscriptJobs.ClickTool(ed, "Speaker Macro")))
                ElseIf iStep = 2 AndAlso ed.Enabled Then
                    fEnabled = CBool(GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("IsEnabled", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {ed.Handle}))
                    Return True
                End If
                Return False
            End Function)

        Assert.True(fEnabled, run.Describe)
    End Sub

    ''' <summary>
    ''' A name typed into a cell of the speaker list: a click on the text then gives the text the
    ''' keyboard, and after Speaker Macro's prompt, the editor made active again, the list has it back.
    ''' </summary>
    <Fact>
    Public Sub SpeakerListGivesBackTheKeyboard()
        Dim iStep As Integer
        Dim fText, fList As Boolean
        Dim run As JobRun = TranscriptJobs.RunScope(Nothing,
            Function(f)
                Dim ed As JobEditor = Application.OpenForms.OfType(Of JobEditor).FirstOrDefault
                If TypeOf f Is PromptNumber Then
                    CType(f, PromptNumber).txtPrompt.Text = "1"
                    CType(f, PromptNumber).btnAdd.PerformClick()
                    Return False
                End If
                If ed Is Nothing OrElse Not TranscriptJobs.Ready(ed) Then Return False
                Dim grd As DataGridView = CType(ed.ucSpeakers.Controls.Find("grd", True)(0), DataGridView)
                Select Case iStep
                    Case 0, 3
                        If iStep = 3 Then fText = ed.txtWords.Focused
                        TranscriptJobs.ClickAt(grd, grd.GetCellDisplayRectangle(1, iStep \ 3, True).Location + New Drawing.Size(5, 5))
                    Case 1, 4
                        If Not grd.IsCurrentCellInEditMode Then Return False
                        TranscriptJobs.PressKeys(grd.EditingControl, Keys.W, Keys.I, Keys.T)
                    Case 2
                        If Not grd.EditingControl.Text.Contains("wit") Then Return False
                        TranscriptJobs.ClickAt(ed.txtWords, New Drawing.Point(5, 5))
                    Case 5
                        If Not grd.EditingControl.Text.Contains("wit") Then Return False
                        ed.BeginInvoke(New Action(Sub() TranscriptJobs.ClickTool(ed, "Speaker Macro")))
                    Case 6
                        If ed.txtWords.TextLength = 0 Then Return False
                        ' The window manager makes the editor active again.
                        TranscriptJobs.Post(ed, &H6, 1, 0)
                    Case 7
                        fList = grd.ContainsFocus
                        Return True
                End Select
                iStep += 1
                Return False
            End Function)

        Assert.True(fText, run.Describe)
        Assert.True(fList, run.Describe)
    End Sub

    ''' <summary>
    ''' View Notes and Record hand the job to programs outside this one: the job's notes file to the
    ''' system's text editor (which Mono's shell-open refuses here, as the file isn't a program), and
    ''' the job to the recorder, Garrozo.exe in the program's Garrozo folder, which isn't on this
    ''' machine, so its start fails and is logged.
    ''' </summary>
    <Theory>
    <InlineData("View Notes")>
    <InlineData("Record")>
    Public Sub ToolsHandTheJobToOutsidePrograms(ByVal sKey As String)
        Dim sLog As String = Path.Combine(Support.NewFolder(), "run.log")
        Dim programLog As LoggerWithDependencies = Nothing
        Dim run As JobRun = TranscriptJobs.RunTool(sKey,
            Sub(sJob, mgr)
                IO.File.WriteAllText(New Job(sJob).TagFile, "10:02 exhibit 4")
                programLog = Main.gLogger
                Main.gLogger = New LoggerWithDependencies(sLog, True)
                mgr.Status.Panels(0).Text = "before"
            End Sub)
        ' The program's own log goes on, so that a later start finds it open.
        Main.gLogger = programLog

        If sKey = "View Notes" Then
            Assert.True(run.Status <> "before" AndAlso Not run.Status.Contains("notes file"), run.Describe)
        Else
            Assert.Contains("In Class: Record2", IO.File.ReadAllText(sLog))
        End If
    End Sub

    ''' <summary>
    ''' Create SRE User, Tools (SpeechGATE) and SpeechGATE Options open windows of the speech engine
    ''' itself (its new user wizard, its accuracy tools, its options), which the engine stand-in
    ''' doesn't show: it tells that the user was made or the window asked for.
    ''' </summary>
    <Theory>
    <InlineData("Create SRE User")>
    <InlineData("Tools (SpeechGATE)")>
    <InlineData("SpeechGATE Options")>
    Public Sub EngineToolsAskTheEngineForItsWindows(ByVal sKey As String)
        Dim iAsked As Integer
        Dim run As JobRun = TranscriptJobs.RunTool(sKey,
            Sub(sJob, mgr)
                AddHandler Main.gSpchGate.OpenDialog, Sub() iAsked += 1
                AddHandler Main.gSpchGate.AfterDragonOpenUserCreate, Sub() iAsked += 1
            End Sub)
        Assert.True(iAsked = 1, run.Describe)
    End Sub

    ''' <summary>
    ''' A correction in the dictation window: with Correction Mode on, a dictated word typed over
    ''' and Perform Single Correction hands the new text to the engine, whose session, saved as the
    ''' window closes, then holds it.
    ''' </summary>
    <Fact>
    Public Sub DictationHandsATypedCorrectionToTheEngine()
        Dim sText As String = Path.Combine(Support.NewFolder(), "words.txt")
        IO.File.WriteAllText(sText, "the witness was sworn" & vbCrLf)
        Dim iStep As Integer, iTracks As Integer
        Dim sSeen As String = ""
        Dim run As JobRun = TranscriptJobs.RunTool("Open",
            Sub(sJob, mgr)
                TranscriptJobs.SetField(mgr, "msTranscribeFile", sText)
                iTracks = New GarrozoBase().TrackCount
                Dim g As New GarrozoBase With {.TrackCount = 1}
            End Sub,
            Function(f)
                Dim ed As Dictation = TryCast(f, Dictation)
                If ed Is Nothing Then
                    JobManagerSupport.PressButton(f, "OK")
                    Return False
                End If
                sSeen = ed.txtWords.Text
                If iStep = 0 AndAlso sSeen.Contains("sworn") Then
                    iStep = 1
                    ed.BeginInvoke(New Action(Sub() CType(ed.UltraToolbarsManager.Tools("Correction Mode"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True))
                ElseIf iStep = 1 Then
                    iStep = 2
                    ed.txtWords.Select(sSeen.IndexOf("witness"), 7)
                    For Each k As Keys In {Keys.W, Keys.I, Keys.T, Keys.N, Keys.E, Keys.S, Keys.S, Keys.E, Keys.S}
                        ed.KeyStroke(New KeyEventArgs(k))
                    Next
                    ed.txtWords.Select(sSeen.IndexOf("witness") + 2, 0)
                    ed.BeginInvoke(New Action(
                        Sub()
                            TranscriptJobs.ClickTool(ed, "Perform Single Correction")
                            iStep = 3
                        End Sub))
                End If
                Return iStep = 3
            End Function)
        Dim g2 As New GarrozoBase With {.TrackCount = iTracks}

        Assert.True(iStep = 3, run.Describe)
        Assert.Contains("the witnesses was sworn", sSeen, StringComparison.OrdinalIgnoreCase)
        ' The saved word list: a header, then five lines a word, the spaces between words as <s>.
        Dim asWords = IO.File.ReadAllLines(New Job(run.File).ASWordListFile).Skip(1).Where(Function(s, i) i Mod 5 = 0 AndAlso s <> "<s>")
        Assert.Equal("the witnesses was sworn", String.Join(" ", asWords))
    End Sub

    ''' <summary>
    ''' Scratch Pad opens ready on its own: keys pressed on its text reach it, and Save writes the
    ''' text to the file its save dialog names.
    ''' </summary>
    <Fact>
    Public Sub ScratchPadSavesTheTypedText()
        Dim sSaved As String = Nothing
        Dim iStep As Integer
        Dim run As JobRun = TranscriptJobs.RunTool("Scratch Pad", Nothing,
            Function(f)
                Dim ed As ScratchPad = TryCast(f, ScratchPad)
                If ed Is Nothing Then
                    ' The save dialog, the new file's name given: Save, once its buttons are there.
                    If Not JobManagerSupport.AllControls(f).OfType(Of Button).Any(Function(b) b.Text.Replace("&", "") = "Save") Then Return False
                    JobManagerSupport.PressButton(f, "Save")
                    Return False
                ElseIf iStep = 0 AndAlso TranscriptJobs.Ready(ed) Then
                    TranscriptJobs.PressKeys(ed.txtWords, Keys.N, Keys.O, Keys.T, Keys.E, Keys.S)
                    iStep = 1
                ElseIf iStep = 1 AndAlso ed.txtWords.Text = "notes" Then
                    iStep = 2
                    ed.BeginInvoke(New Action(Sub() TranscriptJobs.ClickTool(ed, "Save")))
                ElseIf iStep = 2 AndAlso ed.Text.EndsWith(".txt") Then
                    ' The saved file's name is the window's caption.
                    sSaved = ed.Text
                    Return True
                End If
                Return False
            End Function)

        Assert.True(sSaved IsNot Nothing, run.Describe)
        Assert.Equal("notes", IO.File.ReadAllText(sSaved).Trim(ChrW(&HFEFF)))
    End Sub

    ''' <summary>
    ''' Saved onto a file that is there, not over it but as a new version: the text goes to the name's
    ''' first version, and the versions of another name that holds it (OldNotes-7) count for nothing.
    ''' </summary>
    <Fact>
    Public Sub ScratchPadSavesANewVersionOfAFileThatIsThere()
        Dim sName As String = "Notes" & Guid.NewGuid.ToString("N").Substring(0, 6), sFolder As String = Nothing
        Dim iStep As Integer
        Dim run As JobRun = TranscriptJobs.RunTool("Scratch Pad",
            Sub(sJob, mgr)
                sFolder = Main.gProduct.PathScratchPad
                IO.File.WriteAllText(sFolder & sName & ".txt", "old")
                IO.File.WriteAllText(sFolder & "Old" & sName & "-7.txt", "old")
            End Sub,
            Function(f)
                Dim ed As ScratchPad = TryCast(f, ScratchPad)
                If ed Is Nothing Then
                    ' Not overwritten (No), but saved as a new version (Yes); the save dialog names the file.
                    Dim btn As Button = JobManagerSupport.AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) {"Yes", "OK"}.Contains(b.Text.Replace("&", "")))
                    If f.Text = "Save File" Then
                        JobManagerSupport.PressButton(f, "No")
                    ElseIf btn IsNot Nothing Then
                        btn.PerformClick()
                    ElseIf iStep = 2 AndAlso JobManagerSupport.AllControls(f).OfType(Of Button).Any(Function(b) b.Text.Replace("&", "") = "Save") Then
                        iStep = 3
                        JobManagerSupport.AllControls(f).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".txt")).Text = sName & ".txt"
                        f.BeginInvoke(New Action(Sub() JobManagerSupport.PressButton(f, "Save")))
                    End If
                    Return False
                ElseIf iStep = 0 AndAlso TranscriptJobs.Ready(ed) Then
                    TranscriptJobs.PressKeys(ed.txtWords, Keys.N, Keys.E, Keys.W)
                    iStep = 1
                ElseIf iStep = 1 AndAlso ed.txtWords.Text = "new" Then
                    iStep = 2
                    ed.BeginInvoke(New Action(Sub() TranscriptJobs.ClickTool(ed, "Save")))
                End If
                Return iStep = 3 AndAlso ed.Text.EndsWith(".txt")
            End Function)

        Assert.True(IO.File.Exists(sFolder & sName & "-1.txt"), run.Describe)
        Assert.Equal("new", IO.File.ReadAllText(sFolder & sName & "-1.txt").Trim(ChrW(&HFEFF)))
    End Sub

    ''' <summary>
    ''' Merge Transcripts on a new job: a dictated job, double-clicked in its list and merged, has
    ''' its text and its word times put into the new job, whose status names it.
    ''' </summary>
    <Fact>
    Public Sub MergeTranscriptsPutsTheSourceIntoTheDestination()
        Dim sSource As String = TranscriptJobs.DictatedJob()
        Dim sStatus As String = Nothing
        Dim run As JobRun = TranscriptJobs.RunTool("Merge Transcripts", Nothing,
            Function(f)
                If Not TypeOf f Is MergeTranscripts Then Return True
                If sStatus Is Nothing Then
                    Dim grd As Infragistics.Win.UltraWinGrid.UltraGrid = CType(f.Controls.Find("grdAvailable", True)(0), Infragistics.Win.UltraWinGrid.UltraGrid)
                    JobManagerSupport.ClickRow(grd, sSource)
                    GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grd, {EventArgs.Empty})
                    JobManagerSupport.PressButton(f, "Merge")
                    sStatus = CType(f, MergeTranscripts).Status.Panels("Msg").Text
                End If
                Return True
            End Function)

        Dim dest As New Job(run.File)
        Assert.True(sStatus = "Merge Transcripts is complete.", run.Describe & " / " & sStatus)
        Assert.Contains("the witness was sworn", New RichTextBox With {.Rtf = IO.File.ReadAllText(dest.RichTextFile)}.Text, StringComparison.OrdinalIgnoreCase)
        Assert.True(dest.UseStream AndAlso IO.File.Exists(dest.StreamFile))
        Assert.Equal("Merged From " & New Job(sSource).Title, dest.Status)
    End Sub

    <Theory>
    <InlineData("Bust Out", "BustOut")>
    Public Sub ToolOpensItsWindowOnTheJob(ByVal sKey As String, ByVal sForm As String)
        Dim run As JobRun = TranscriptJobs.RunTool(sKey)
        Assert.True(run.Forms.Contains(sForm), run.Describe)
    End Sub

End Class

''' <summary>What one run of a tool saw: the job, and the windows it opened (type name, and caption).</summary>
Friend Class JobRun
    Public File As String
    Public Status As String
    Public Forms As New List(Of String)
    Public Captions As New List(Of String)
    Public Trace As New List(Of String)
    Public Failure As Exception
    Public Function Describe() As String
        Return String.Join(" | ", Forms.Zip(Captions, Function(a, b) a & ": " & b)) & " / " & String.Join(", ", Trace)
    End Function
End Class

Friend Module TranscriptJobs

    ''' <summary>
    ''' The one runner of the tests: starts sEdition behind the gate, makes a job (or takes sJob; ""
    ''' for none) and selects it, runs prepare, and clicks the tool through the Job Manager's toolbar
    ''' handler (no key, no click). Each window but the Job Manager and the cloud companion is handed
    ''' to onForm on each tick and closed when it returns True (at once with no onForm), until the
    ''' tool has returned and done holds; then every window closes, dialogs first. A prompt of the
    ''' start is closed. Nothing waits more than 30 s (a window handed on, 25 s) from the start and
    ''' again from the Job Manager's showing.
    ''' </summary>
    Public Function RunTool(ByVal sKey As String, Optional ByVal prepare As Action(Of String, JobMgr) = Nothing,
                            Optional ByVal onForm As Func(Of Form, Boolean) = Nothing, Optional ByVal sJob As String = Nothing,
                            Optional ByVal done As Func(Of Boolean) = Nothing, Optional ByVal sEdition As String = "SpeechCATPro") As JobRun
        Dim run As New JobRun
        Dim iState As Integer = 0
        Dim seen As New HashSet(Of Form)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim timer As New Timer With {.Interval = 150}
        AddHandler timer.Tick,
            Sub()
                Dim mgr As JobMgr = Application.OpenForms.OfType(Of JobMgr).FirstOrDefault
                If iState = 0 AndAlso mgr IsNot Nothing AndAlso mgr.Visible Then
                    iState = 1
                    run.Trace.Add("manager " & watch.ElapsedMilliseconds)
                    ' The job's time counts from here: a start slowed by the machine's load takes none of it.
                    watch.Restart()
                    If sJob Is Nothing OrElse sJob <> "" Then run.File = NewJob(mgr, sJob)
                    If prepare IsNot Nothing Then prepare(run.File, mgr)
                    If sKey Is Nothing Then
                        iState = 2
                    Else
                        mgr.BeginInvoke(New Action(
                            Sub()
                                Try
                                    If sKey = "Open" OrElse sKey = "Realtime" Then
                                        ' FileMgr's toolbar handler takes these two keys itself.
                                        GetType(FileMgr).GetMethod("UltraToolbarsManager_ToolClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(mgr,
                                            New Object() {mgr.UltraToolbarsManager, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(mgr.UltraToolbarsManager.Tools(sKey))})
                                    Else
                                        GetType(JobMgr).GetMethod("OnToolbarClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(mgr, New Object() {sKey})
                                    End If
                                Catch ex As Exception When Failed(run, ex)
                                Finally
                                    run.Status = mgr.Status.Panels(0).Text
                                    run.Trace.Add("tool done " & watch.ElapsedMilliseconds & " " & run.Status)
                                    iState = 2
                                End Try
                            End Sub))
                    End If
                ElseIf iState = 0 Then
                    ' A prompt of the start itself is noted and answered by closing it.
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                        If TypeOf f Is JobMgr OrElse Not f.Visible OrElse f.Text = "SpeechCAT Cloud" Then Continue For
                        run.Trace.Add("start: " & f.GetType.Name & " " & f.Text)
                        f.Close()
                    Next
                ElseIf iState = 1 OrElse done IsNot Nothing Then
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                        If TypeOf f Is JobMgr OrElse Not f.Visible OrElse f.Text = "SpeechCAT Cloud" Then Continue For
                        If seen.Add(f) Then
                            run.Forms.Add(f.GetType.Name)
                            run.Captions.Add(f.Text)
                            run.Trace.Add(f.GetType.Name & " " & watch.ElapsedMilliseconds)
                        End If
                        If onForm Is Nothing OrElse onForm(f) OrElse watch.Elapsed.TotalSeconds > 25 Then f.Close()
                    Next
                End If
                If (iState = 2 AndAlso (done Is Nothing OrElse done())) OrElse watch.Elapsed.TotalSeconds > 30 Then
                    ' Open dialogs close first: the Job Manager, closed while a dialog runs, would
                    ' leave the program's run going under Mono.
                    Dim forms As Form() = Application.OpenForms.Cast(Of Form).Reverse.ToArray
                    For Each f As Form In If(forms.Any(Function(x) x.Modal), forms.Where(Function(x) x.Modal).ToArray, forms)
                        f.Close()
                    Next
                End If
            End Sub
        timer.Start()
        Main.TermApp = True
        Main.ShowRegForm = False
        Try
            Main.StartProgram(sEdition = "SpeechCATPro", sEdition = "RemoteScopist", sEdition = "Transcriptionist",
                              sEdition = "GarrozoPro", sEdition = "MediaController", sEdition = "GarrozoLite", New CmdLineArgs(Nothing))
        Finally
            timer.Dispose()
        End Try
        Return run
    End Function

    ''' <summary>Notes what the tool threw, and lets it go on to the program's own handler.</summary>
    Private Function Failed(ByVal run As JobRun, ByVal ex As Exception) As Boolean
        run.Failure = ex
        Return False
    End Function

    ''' <summary>A job dictated through Open, its text given to the engine, and saved as the dictation window closes.</summary>
    Public Function DictatedJob(Optional ByVal fAgain As Boolean = False) As String
        Dim sText As String = Path.Combine(Support.NewFolder(), "words.txt")
        IO.File.WriteAllText(sText, "the witness was sworn" & vbCrLf)
        Dim iTracks As Integer
        Dim fDone As Boolean
        Dim run As JobRun = RunTool("Open",
            Sub(sJob, mgr)
                SetField(mgr, "msTranscribeFile", sText)
                iTracks = New GarrozoBase().TrackCount
                Dim g As New GarrozoBase With {.TrackCount = 1}
            End Sub,
            Function(f)
                ' The window is closed once the engine has told that the transcription is complete.
                fDone = fDone OrElse f.Text = "TranscriptionComplete"
                If Not TypeOf f Is Dictation Then Return True
                Return fDone
            End Function)
        Dim g2 As New GarrozoBase With {.TrackCount = iTracks}
        ' The first start in a test process (its code compiled as it runs) can outlast the runner's limit
        ' before the transcription has ended, and the window is closed unsaved: once more then.
        If Not fAgain AndAlso Not IO.File.Exists(New Job(run.File).ASWordListFile) Then Return DictatedJob(True)
        Return run.File
    End Function

    ''' <summary>The editor has loaded its job and, where it has an engine, opened it: its tools are taken.</summary>
    Public Function Ready(ByVal ed As JobEditor) As Boolean
        Return CBool(GetType(JobEditor).GetField("mfReadyForEditing", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ed))
    End Function

    ''' <summary>
    ''' Keys pressed on a control as the keyboard presses them: each key's down, character and up
    ''' posted to the control's window, for the program's message loop to take.
    ''' </summary>
    Public Sub PressKeys(ByVal ctl As Control, ByVal ParamArray keys() As Keys)
        For Each k As Keys In keys
            ' WM_KEYDOWN with the key, WM_CHAR with its character (a letter in lower case), WM_KEYUP.
            For Each m As KeyValuePair(Of Integer, Integer) In {New KeyValuePair(Of Integer, Integer)(&H100, k), New KeyValuePair(Of Integer, Integer)(&H102, AscW(Char.ToLower(ChrW(k)))), New KeyValuePair(Of Integer, Integer)(&H101, k)}
                Post(ctl, m.Key, m.Value, 0)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Scope run with the engine not loaded when scoping, so that it opens the plain editor; the option
    ''' is put back after.
    ''' </summary>
    Public Function RunScope(ByVal prepare As Action(Of String, JobMgr), ByVal onForm As Func(Of Form, Boolean), Optional ByVal sJob As String = Nothing) As JobRun
        Dim fWas As Boolean
        Dim run As JobRun = RunTool("Scope",
            Sub(sJobFile, mgr)
                fWas = Main.gOptions.NeverLoadSpeechEngineWhenScoping
                Main.gOptions.NeverLoadSpeechEngineWhenScoping = True
                If prepare IsNot Nothing Then prepare(sJobFile, mgr)
            End Sub, onForm, sJob)
        Main.gOptions.NeverLoadSpeechEngineWhenScoping = fWas
        Return run
    End Function

    ''' <summary>A message posted to a control's window, for the program's message loop to take.</summary>
    Public Sub Post(ByVal ctl As Control, ByVal iMsg As Integer, ByVal iWParam As Integer, ByVal iLParam As Integer)
        Dim xplat As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI")
        Dim msg As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.Msg")
        xplat.GetMethod("PostMessage", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing).Invoke(Nothing,
            New Object() {ctl.Handle, [Enum].ToObject(msg, iMsg), New IntPtr(iWParam), New IntPtr(iLParam)})
    End Sub

    ''' <summary>The left button pressed and let go at a point of a control, as the mouse does.</summary>
    Public Sub ClickAt(ByVal ctl As Control, ByVal pt As Drawing.Point)
        Post(ctl, &H201, 1, pt.Y << 16 Or pt.X)
        Post(ctl, &H202, 0, pt.Y << 16 Or pt.X)
    End Sub

    ''' <summary>The editor's tool clicked: each of the editor's ToolClick handlers called, as its toolbar or menu does.</summary>
    Public Sub ClickTool(ByVal ed As JobEditor, ByVal sKey As String)
        Dim handlers As [Delegate] = CType(GetType(Infragistics.Win.UltraWinToolbars.UltraToolbarsManager).GetField("ToolClick", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ed.UltraToolbarsManager), [Delegate])
        handlers.DynamicInvoke(ed.UltraToolbarsManager, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(ed.UltraToolbarsManager.Tools(sKey)))
    End Sub

    Public Sub SetField(ByVal o As Object, ByVal sName As String, ByVal value As Object)
        Dim t As Type = o.GetType
        Do Until t.GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public) IsNot Nothing
            t = t.BaseType
        Loop
        t.GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(o, value)
    End Sub

    ''' <summary>A new job on the last case (or the job given), in the Job Manager's grid and selected there.</summary>
    Private Function NewJob(ByVal mgr As JobMgr, ByVal sJob As String) As String
        Dim oJob As Job
        If sJob IsNot Nothing Then
            oJob = New Job(sJob)
        Else
            oJob = New Job(False)
            ' A case, as the New Job dialog asks for one.
            oJob.CaseFile = If(Main.gOptions.LastCaseFile <> "", Main.gOptions.LastCaseFile, Main.gProduct.PathCase & "TranscriptTests.case")
            oJob.DisplaySetFile = DisplaySet.GetValidDisplaySetFile(Main.gOptions.LastDisplaySetFile)
            oJob.TagFile = Utils.UniqueNewFileName(Main.gProduct.PathNotes, "tag", Nothing, "", "", "")
            oJob.EngineType = CType(Main.gOptions.EngineDefault, DisplayedJob.jEngineType)
            oJob.Status = Product.StatusNew
        End If
        ListJob(mgr, oJob.File)
        Return oJob.File
    End Function

    ''' <summary>The job file added to the Job Manager's grid and its row made the active one.</summary>
    Public Sub ListJob(ByVal mgr As JobMgr, ByVal sFile As String)
        GetType(FileMgr).GetMethod("AddFile", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(mgr, New Object() {sFile})
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In mgr.grdFiles.Rows
            If String.Equals(CStr(row.Cells("File").Value), sFile, StringComparison.OrdinalIgnoreCase) Then mgr.grdFiles.ActiveRow = row
        Next
    End Sub

End Module
