''' <summary>
''' The rules of Utils and Sharp that the jobs rest on: unique file names, safe copy and delete,
''' file lists, pages and archive sets, word lists, and the realtime rules' phrases, export and
''' import.
''' </summary>
Public Class UtilsTests

    Public Sub New()
        Support.EnsureLogger()
    End Sub

    <Fact>
    Public Sub UniqueNewFileNameAvoidsExistingAndListedNames()
        Dim sFolder As String = Support.NewFolder()
        Dim sFirst As String = Utils.UniqueNewFileName(sFolder)
        IO.File.WriteAllText(sFirst, "")
        Dim sListed As String = Utils.UniqueNewFileName(sFolder, "wav")
        Dim sThird As String = Utils.UniqueNewFileName(sFolder, "wav", New String() {sListed})

        Assert.EndsWith(".job", sFirst)
        ' The stem is the date and time and a counter, as "Reassign Dates From Job File Name" reads it.
        Assert.Matches("^\d{4}_\d{2}_\d{2}_\d{6}\d{4}$", Path.GetFileNameWithoutExtension(sFirst))
        Assert.Equal(sFolder, Path.GetDirectoryName(sFirst))
        Assert.NotEqual(sFirst, Path.ChangeExtension(sListed, "job"))
        Assert.NotEqual(sListed, sThird)
        Assert.False(IO.File.Exists(sThird))
    End Sub

    <Fact>
    Public Sub SafeCopyFileKeepsTheDestinationUnlessTold()
        Dim sFolder As String = Support.NewFolder()
        Dim sSource As String = Path.Combine(sFolder, "a.txt")
        Dim sDestination As String = Path.Combine(sFolder, "sub", "b.txt")
        IO.File.WriteAllText(sSource, "new")

        Assert.True(Utils.SafeCopyFile(sSource, sDestination, False))
        IO.File.WriteAllText(sDestination, "old")
        Assert.False(Utils.SafeCopyFile(sSource, sDestination, False))
        Assert.Equal("old", IO.File.ReadAllText(sDestination))
        IO.File.SetAttributes(sDestination, FileAttributes.ReadOnly)
        Assert.True(Utils.SafeCopyFile(sSource, sDestination, True))
        Assert.Equal("new", IO.File.ReadAllText(sDestination))
        Assert.False(Utils.SafeCopyFile(Path.Combine(sFolder, "missing.txt"), sDestination, True))
    End Sub

    <Fact>
    Public Sub SafeDeleteRemovesReadOnlyFilesAndPassesMissingOnes()
        Dim sFile As String = Path.Combine(Support.NewFolder(), "a.txt")
        IO.File.WriteAllText(sFile, "x")
        IO.File.SetAttributes(sFile, FileAttributes.ReadOnly)

        Assert.True(Utils.SafeDelete(sFile))
        Assert.False(IO.File.Exists(sFile))
        Assert.True(Utils.SafeDelete(sFile))
    End Sub

    <Fact>
    Public Sub PageAndLineOfAnAbsoluteLine()
        Dim iLine, iPage As Integer
        Utils.PageAndLineCalculation(51, 50, iLine, iPage)
        Assert.Equal(2, iPage)
        Assert.Equal(1, iLine)
        Utils.PageAndLineCalculation(50, 50, iLine, iPage)
        Assert.Equal(1, iPage)
        Assert.Equal(50, iLine)
    End Sub

    <Fact>
    Public Sub FileListIsNewestFirstAndLimited()
        Dim sFolder As String = Support.NewFolder()
        For i As Integer = 1 To 3
            Dim sFile As String = Path.Combine(sFolder, i.ToString & ".JOB")
            IO.File.WriteAllText(sFile, "")
            IO.File.SetLastWriteTime(sFile, Now.AddMinutes(i))
        Next
        IO.File.WriteAllText(Path.Combine(sFolder, "x.case"), "")
        Dim asFiles() As String = Nothing

        Assert.True(Sharp.FileUtils.GetFileList(sFolder, "job", asFiles, 2))
        Assert.Equal(New String() {"3.JOB", "2.JOB"}, asFiles.Select(Function(s) Path.GetFileName(s)).ToArray)
        Assert.False(Sharp.FileUtils.GetFileList(sFolder, "style", asFiles, 0))
    End Sub

    ''' <summary>A word list written from text is read back word for word, with its times.</summary>
    <Fact>
    Public Sub AWordListWrittenFromTextIsReadBack()
        Dim faker As New AWLFaker With {.FileName = Path.Combine(Support.NewFolder(), "a.awl"), .Text = "Hi there" & vbCrLf & "you"}
        Assert.True(faker.Create())
        Dim words As AWL.Word() = New AWL(faker.FileName).Utterances.SelectMany(Function(u) u.Words).ToArray
        Assert.Equal({"Hi", " ", "there", vbCrLf, "you"}, words.Select(Function(w) w.sText))
        Assert.Equal({500, 1000, 1500, 2000, 2500}, words.Select(Function(w) w.iTimestamp))
    End Sub

    ''' <summary>
    ''' A file moved into an archive set is known by its ARCHIVE.&lt;set&gt; folder, which the
    ''' archive checks before present and scope ask for the set's disk.
    ''' </summary>
    <Fact>
    Public Sub ArchiveSetOfAFile()
        Dim sSetDir As String = Nothing, sSetName As String = Nothing
        Assert.True(Utils.GetSetName("D:\ARCHIVE.SET1\AUDIO\A.WAV", "C:\Data\Audio\", sSetDir, sSetName))
        Assert.Equal("SET1", sSetName)
        Assert.Equal("D:\", sSetDir)
        Assert.False(Utils.GetSetName("C:\Data\Audio\A.WAV", "C:\Data\Audio\", sSetDir, sSetName))
        Assert.False(Utils.GetSetName("D:\Other\ARCHIVE.SET1.WAV", "C:\Data\Audio\", sSetDir, sSetName))
    End Sub

    ''' <summary>
    ''' A phrase rule applied to dictated words: a shorter replacement said twice in a row is made
    ''' both times, and a phrase that starts the utterance keeps the comma of its last word.
    ''' </summary>
    <Fact>
    Public Sub PhraseRulesReplaceEachOccurrenceAndKeepPunctuation()
        If Main.gProduct Is Nothing Then Main.CreateGlobals(True, False, False, False, False, False)
        Dim sFile As String = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCourt, Nothing, True, Nothing)
        SettingsTests.KeepRulesFile(sFile, Sub(sWord)
            IO.File.WriteAllText(sFile, sWord & " then|OK" & vbCrLf)
            Dim rules As New Translations()
            rules.Load(Nothing, Options.View.CourtReporting)
            Assert.Equal("OK OK go", Said(rules, sWord, "then", sWord, "then", "go"))
            Assert.Equal("OK, go", Said(rules, sWord, "then,", "go"))
        End Sub)
    End Sub

    ''' <summary>A load that found no phrase file lists no phrase rules.</summary>
    <Fact>
    Public Sub PhraseListIsEmptyAfterALoadWithNoPhraseFile()
        If Main.gProduct Is Nothing Then Main.CreateGlobals(True, False, False, False, False, False)
        Dim rules As New Translations()
        rules.Load(Nothing, Options.View.Garrozo)
        Assert.Empty(rules.phraseList())
    End Sub

    ''' <summary>The words as the speech engine hands them, after the phrase rules.</summary>
    Private Shared Function Said(ByVal rules As Translations, ByVal ParamArray asWords() As String) As String
        Dim utterance As Array = asWords.Select(Function(s, i) New SpchGateLib.text_t With {.sWord = s, .lTime = 400 * (i + 1)}).ToArray
        Dim attributes() As WordAttibutes = Nothing
        rules.ReplacePhrases(utterance, attributes, True)
        Return String.Join(" ", utterance.Cast(Of SpchGateLib.text_t).Select(Function(w) w.sWord))
    End Function

    ''' <summary>
    ''' A realtime rules folder exported (Custom Rule Folders' Export) comes back whole from its
    ''' zip when imported, through the maker's zip program beside the program.
    ''' </summary>
    <Fact>
    Public Sub RealtimeRulesExportedComeBackWhenImported()
        If Main.gProduct Is Nothing Then Main.CreateGlobals(True, False, False, False, False, False)
        Dim sName As String = "RulesTest" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim sRules As String = Main.gProduct.PathHardCodedData & "Rules\" & sName
        Dim sDestination As String = Path.Combine(Path.GetTempPath(), "RulesExport" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(sRules)
        IO.Directory.CreateDirectory(sDestination)
        IO.File.WriteAllText(sRules & "\Phrases.txt", "judge" & vbTab & "Judge" & vbCrLf)
        Try
            Dim oZip As New Zip(0)
            Using frm As New Form
                Utils.ExportRealtimeRules(frm, sRules, oZip, sDestination)
            End Using
            ' The zip is built on a thread of its own, whose end the program hears of as WM_ZIP_DONE.
            CType(GetType(Zip).GetField("mThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(oZip), Threading.Thread).Join()
            IO.Directory.Delete(sRules, True)
            Utils.ImportRealtimeRules(Path.Combine(sDestination, sName & ".zip"))
            Assert.Equal("judge" & vbTab & "Judge" & vbCrLf, IO.File.ReadAllText(sRules & "\Phrases.txt"))
        Finally
            If IO.Directory.Exists(sRules) Then IO.Directory.Delete(sRules, True)
        End Try
    End Sub

End Class
