Imports System.Text

''' <summary>
''' The rules of Utils, Win32API and Sharp that the jobs rest on: unique file names, safe copy and
''' delete, the path helpers, file lists and the profile (INI) files the options live in.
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
    Public Sub PathHelpers()
        Assert.Equal("C:\Data\", Utils.AddTrailingSlash("C:\Data"))
        Assert.Equal("C:\Data\", Utils.AddTrailingSlash("C:\Data\"))
        Assert.Equal("/tmp/Data/", Utils.AddTrailingSlash("/tmp/Data"))
        Assert.Equal("", Utils.AddTrailingSlash(""))
        Assert.Equal("C:\Data", Utils.RemoveLastSlash("C:\Data\\"))
        Assert.Equal("Job", Utils.GetLastFolder("C:\Data\Job\a.job"))
        Assert.Equal("Job", Utils.GetLastFolder("C:\Data\Job\"))
        Assert.Equal("JOB", Utils.GetFirstFolder("JOB\a.job"))
        Assert.Equal("a.job", Utils.GetFirstFolder("a.job"))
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

    ''' <summary>
    ''' The options and every INI of the program are read and written through these two calls.
    ''' </summary>
    <Fact>
    Public Sub ProfileStringsRoundTrip()
        Dim sFile As String = Path.Combine(Support.NewFolder(), "Application.ini")
        Dim sb As New StringBuilder(1024)

        Assert.True(Win32API.WritePrivateProfileString("General", "LogState", "True", sFile))
        Assert.True(Win32API.WritePrivateProfileString("Other", "LogState", "False", sFile))
        Assert.True(Win32API.WritePrivateProfileString("general", "logstate", "False", sFile))
        Win32API.GetPrivateProfileString("General", "LogState", "x", sb, sb.Capacity, sFile)
        Assert.Equal("False", sb.ToString)
        Win32API.GetPrivateProfileString("General", "Missing", "default", sb, sb.Capacity, sFile)
        Assert.Equal("default", sb.ToString)

        Win32API.WritePrivateProfileString("Other", "LogState", Nothing, sFile)
        Win32API.GetPrivateProfileString("Other", "LogState", "gone", sb, sb.Capacity, sFile)
        Assert.Equal("gone", sb.ToString)
        Win32API.GetPrivateProfileString("General", "LogState", "x", sb, 3, sFile)
        Assert.Equal("Fa", sb.ToString)
    End Sub

    ''' <summary>
    ''' The rich text boxes' messages (Rtf, MsRTF) go through the control's own members.
    ''' </summary>
    <Fact>
    Public Sub TextBoxMessagesWorkThroughTheControl()
        Using frm As New Form, rtb As New RichTextBox With {.Text = "one" & vbLf & "two words" & vbLf & "three"}
            frm.Controls.Add(rtb)
            Dim h As Integer = rtb.Handle.ToInt32
            Assert.Equal(3, Win32API.SendMessageByVal(h, Win32API.EM_GETLINECOUNT, 0, 0))
            Assert.Equal(14, Win32API.SendMessageByVal(h, Win32API.EM_LINEINDEX, 2, 0))
            Assert.Equal(1, Win32API.SendMessageByVal(h, Win32API.EM_EXLINEFROMCHAR, 0, 5))

            Dim ft As Win32API.STRUCT_FINDTEXTEX
            ft.chrg.cpMin = 0
            ft.chrg.cpMax = rtb.TextLength - 1
            ft.lpstrText = "WORDS"
            Win32API.SendMessageFindTextEx(h, Win32API.EM_FINDTEXTEX, Win32API.FR_DOWN, ft)
            Assert.Equal(8, ft.chrgText.cpMin)
            Assert.Equal(13, ft.chrgText.cpMax)
            Win32API.SendMessageFindTextEx(h, Win32API.EM_FINDTEXTEX, Win32API.FR_DOWN Or Win32API.FR_MATCHCASE, ft)
            Assert.Equal(-1, ft.chrgText.cpMin)

            Win32API.SendMessageByVal(h, Win32API.EM_SETOPTIONS, Win32API.ECOOP_OR, Win32API.ECO_READONLY)
            Assert.True(rtb.ReadOnly)
        End Using
    End Sub

    ''' <summary>
    ''' A message posted to a window of this program reaches its WndProc once the loop runs, as
    ''' the editors' speaker and untranslate inserts rely on; one to an unknown window fails.
    ''' </summary>
    <Fact>
    Public Sub PostedMessagesReachTheProgramsWindows()
        Using frm As New MessageCatcher
            frm.Show()
            Assert.True(Win32API.PostMessage(frm.Handle, &H8001, New IntPtr(7), New IntPtr(9)))
            Dim watch As Stopwatch = Stopwatch.StartNew()
            Do While frm.Received Is Nothing AndAlso watch.ElapsedMilliseconds < 5000
                Application.DoEvents()
            Loop
            Assert.Equal("32769,7,9", frm.Received)
        End Using
        Assert.False(Win32API.PostMessage(New IntPtr(&H7FFFFF0), &H8001, 0, 0))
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

    Private Class MessageCatcher
        Inherits Form
        Public Received As String
        Protected Overrides Sub WndProc(ByRef m As Global.System.Windows.Forms.Message)
            If m.Msg = &H8001 Then Received = m.Msg & "," & m.WParam.ToInt32 & "," & m.LParam.ToInt32
            MyBase.WndProc(m)
        End Sub
    End Class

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
            ' The program names the zip as Windows does; its rules folder is taken from that name.
            Utils.ImportRealtimeRules(Path.Combine(sDestination, sName & ".zip").Replace("/", "\"))
            Assert.Equal("judge" & vbTab & "Judge" & vbCrLf, IO.File.ReadAllText(sRules & "\Phrases.txt"))
        Finally
            If IO.Directory.Exists(sRules) Then IO.Directory.Delete(sRules, True)
        End Try
    End Sub

End Class
