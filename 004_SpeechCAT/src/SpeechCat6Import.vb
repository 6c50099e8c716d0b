Imports System.IO
Imports System.Resources

Public Class SpeechCat6Import
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Wraps the Status bar. Every import reports through it, and the Import click calls Reset on
    ''' it first so each run starts with a clear bar.
    ''' </summary>
    Private mStatus As StatusWrapper
    ''' <summary>
    ''' Jet OLE DB connection to the version 6 Access database and its workgroup security file.
    ''' Every Query in this class opens with it, and the Load handler checks that these same two
    ''' files exist.
    ''' </summary>
    Private Const mksConnect As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
    "Password="""";User ID=Admin;Data Source=C:\BririZo\SpeechCAT\SpeechCatDB35.mdb;" & _
    "Jet OLEDB:system database=C:\bririzo\speechcat\ZENREMEX35.MDW;"

    Private mScat6Style As SCAT6Style
    Private mqryCase As New Query("SELECT * FROM [Case]", mksConnect)
    Private mqryHistory As New Query("SELECT * FROM [History Case]", mksConnect)
    Private iInvalidCount As Integer
    ''' <summary>
    ''' Field initializers run before the constructor body, so both queries have already run against
    ''' the database when the form is created, before Load checks that the files exist.
    ''' </summary>
    Private iHistoryRowCount As Integer = mqryHistory.RowCount
    Private iCaseRowCount As Integer = mqryCase.RowCount
    ''' <summary>
    ''' Each import sets it to False when it fails. The Import click reads it to choose between the
    ''' completion and failure message boxes.
    ''' </summary>
    Private fSuccess As Boolean = True

    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent, because Status is only created there.
        mStatus = New StatusWrapper(Me.Status)
    End Sub

    ''' <summary>
    ''' Runs the checked imports in a fixed order: brief forms, word swaps, layouts and includes,
    ''' then options.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            mStatus.Reset()
            fSuccess = True
            ' With nothing ticked, the user is prompted and no import runs.
            If chkBriefForms.Checked = False And _
               chkWordSwaps.Checked = False And _
               chkLayoutsAndIncludes.Checked = False And _
               chkDefaultOptions.Checked = False Then
                MsgBox("Please select at least one option.", _
                        MsgBoxStyle.Information, _
                        "Please Select An Option")
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' Each import catches and logs its own exceptions and posts a warning, so one failing
            ' import does not stop the ones after it.
            If chkBriefForms.Checked = True Then ImportBriefForms()
            If chkWordSwaps.Checked = True Then ImportWordSwap()
            If chkLayoutsAndIncludes.Checked = True Then ImportIncludes()
            If chkDefaultOptions.Checked = True Then ImportOptions()
            Me.Cursor = Cursors.Default
            If fSuccess = True Then
                mStatus.AttentionMsg("Conversion Complete")
                MsgBox("Conversion complete", MsgBoxStyle.Information, "Conversion Complete")
            Else
                MsgBox("Conversion was not sucessful", MsgBoxStyle.Information, "Conversion Unsucessful")
            End If

        Catch ex As Exception
            ' Only failures outside the individual imports reach here, such as in the checks or
            ' the message boxes.
            gLogger.WriteException(ex, "SpeechCat6Import", "ImportClick")
            mStatus.ErrorMsg("There was a problem converting.")
        End Try
    End Sub

    Private Sub SpeechCat6Import_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Both the database and the workgroup file must exist. If either is missing, Default
            ' Options is unticked and disabled, because ImportOptions is the import that reads the
            ' database; brief forms, word swaps and includes read plain files and stay available.
            If IO.File.Exists("C:\BririZo\SpeechCAT\SpeechCatDB35.mdb") = True And _
                    IO.File.Exists("C:\bririzo\speechcat\ZENREMEX35.MDW") = True Then
                Exit Sub
            End If
            mStatus.WarningMsg("Could not open database.")
            chkDefaultOptions.Checked = False
            chkDefaultOptions.Enabled = False

        Catch ex As Exception
            gLogger.WriteException(ex, "SpeechCat6Import", "Load")
            mStatus.ErrorMsg("There was a problem checking for the SpeechCAT 6 Database.")
        End Try
    End Sub

    Private Sub ImportOptions()
        Try
            Dim i As Integer
            'create and save the standard set
            Dim ds As New DisplaySet(gProduct.PathDisplaySet & "standard.set")
            ' The older product kept its settings in the registry under the VB program settings
            ' key. A missing EngineUsed defaults to Dragon, and any other stored value selects
            ' ViaVoice.
            Dim s As String = GetSetting("SpeechCAT PRO", "Settings", "EngineUsed", "Dragon")
            If s = "Dragon" Then
                gOptions.EngineDefault = SpchGateLib.eEngineType.EngineType_DragonNaturallySpeaking
            Else
                gOptions.EngineDefault = SpchGateLib.eEngineType.EngineType_IBMViaVoice
            End If
            With ds
                .FontName = GetSetting("SpeechCAT PRO", "Settings", "ScopeFont", "Courier New")
                ' GetSetting returns strings, so the numeric defaults and stored values are
                ' converted when assigned to these properties.
                .FontSize = GetSetting("SpeechCAT PRO", "Settings", "ScopeSize", 12)
                .LineSpacing = GetSetting("SpeechCAT PRO", "Settings", "ScopeLine", 480)
            End With
            'save styles
            Dim qryStyle As New Query("Select * From [RTFCodes]", mksConnect)
            Dim qryParam As New Query("Select * From [Parameters]", mksConnect)
            Dim iStyleCount As Integer = qryStyle.RowCount
            ' Sized from the row count. With zero rows the array is empty and the loop below never
            ' runs.
            Dim aStyles(iStyleCount - 1) As Style
            Dim oRtfCodeEditor As New RTFCodeEditor
            Dim sRtfIntro As String = Nothing
            Dim sRtfCodes As String = Nothing
            Dim sRtfCodeStart As String = Nothing
            Dim sRtfCodeStop As String = Nothing
            ' sRtfCodes and the start/stop strings are declared outside the loop, so on a later
            ' row they still hold the previous row's values until reassigned.
            For i = 0 To iStyleCount - 1
                'save style as style
                aStyles(i) = New Style(UniqueNewFileName(gProduct.PathStyle, "style"))
                With aStyles(i)
                    .Title = "SCAT6 Style-" & qryStyle.Item(i, "Name")
                    ' Fields 0 to 20 take their labels from registry values under Database,
                    ' defaulting to the label itself. Fields 21 to 25 come from the custom names
                    ' in the first Parameters row, and all 26 are then switched on.
                    .ReplacementFieldCount = 26
                    .ReplacementField(0) = GetSetting("SpeechCAT PRO", "Database", "Case Name", "Case Name")
                    .ReplacementField(1) = GetSetting("SpeechCAT PRO", "Database", "Description", "Description")
                    .ReplacementField(2) = GetSetting("SpeechCAT PRO", "Database", "Date", "Date")
                    .ReplacementField(3) = GetSetting("SpeechCAT PRO", "Database", "Witness", "Witness")
                    .ReplacementField(4) = GetSetting("SpeechCAT PRO", "Database", "Location", "Location")
                    .ReplacementField(5) = GetSetting("SpeechCAT PRO", "Database", "Also Present", "Also Present")
                    .ReplacementField(6) = GetSetting("SpeechCAT PRO", "Database", "Appearances Waived", "Appearances Waived")
                    .ReplacementField(7) = GetSetting("SpeechCAT PRO", "Database", "Start Time", "Start Time")
                    .ReplacementField(8) = GetSetting("SpeechCAT PRO", "Database", "End Time", "End Time")
                    .ReplacementField(9) = GetSetting("SpeechCAT PRO", "Database", "Due Date", "Due Date")
                    .ReplacementField(10) = GetSetting("SpeechCAT PRO", "Database", "Trial Date", "Trial Date")
                    .ReplacementField(11) = GetSetting("SpeechCAT PRO", "Database", "Purposes", "Purposes")
                    .ReplacementField(12) = GetSetting("SpeechCAT PRO", "Database", "Read and Sign", "Read and Sign")
                    .ReplacementField(13) = GetSetting("SpeechCAT PRO", "Database", "Witness Type", "Witness Type")
                    .ReplacementField(14) = GetSetting("SpeechCAT PRO", "Database", "Docket Number", "Docket Number")
                    .ReplacementField(15) = GetSetting("SpeechCAT PRO", "Database", "Court", "Court")
                    .ReplacementField(16) = GetSetting("SpeechCAT PRO", "Database", "Delivery Date", "Delivery Date")
                    .ReplacementField(17) = GetSetting("SpeechCAT PRO", "Database", "Pages of Exhibits", "Pages of Exhibits")
                    .ReplacementField(18) = GetSetting("SpeechCAT PRO", "Database", "Travel Miles", "Travel Miles")
                    .ReplacementField(19) = GetSetting("SpeechCAT PRO", "Database", "Transcript Pages", "Transcript Pages")
                    .ReplacementField(20) = GetSetting("SpeechCAT PRO", "Database", "Exhibits", "Exhibits")
                    .ReplacementField(21) = qryParam.Item(0, "Custom Name 1")
                    .ReplacementField(22) = qryParam.Item(0, "Custom Name 2")
                    .ReplacementField(23) = qryParam.Item(0, "Custom Name 3")
                    .ReplacementField(24) = qryParam.Item(0, "Custom Name 4")
                    .ReplacementField(25) = qryParam.Item(0, "Custom Name 5")
                    Dim spot As Integer
                    For spot = 0 To 25
                        .UseReplacementField(spot) = True
                    Next
                End With
                'get the speaker start and end codes
                sRtfCodeStart = qryStyle.Item(i, "Speaker Codes Start")
                sRtfCodeStop = qryStyle.Item(i, "Speaker Codes Stop")
                If sRtfCodeStart <> "" AndAlso sRtfCodeStop <> "" AndAlso _
                        InStr(sRtfCodeStart & sRtfCodeStop, "{") > 0 AndAlso _
                        InStr(sRtfCodeStart & sRtfCodeStop, "}") > 0 Then
                    'parse the codes for the style
                    ParseRtfCodes(sRtfCodeStart, sRtfCodeStop, aStyles(i), Style.SCATRtfType.Speaker)
                    ' Points the RTF code editor at this style's file and its Speaker section,
                    ' then Apply(True) writes the values parsed into the Style.
                    With oRtfCodeEditor
                        .File = aStyles(i).File
                        .Section = "Speaker"
                        .Apply(True)
                    End With
                End If
                'get the q and a start and end codes
                sRtfCodes = qryStyle.Item(i, "Q Codes")
                If sRtfCodes <> "" AndAlso _
                        InStr(sRtfCodes, "Q") > 0 AndAlso _
                        InStr(sRtfCodes, "{") > 0 AndAlso _
                        InStr(sRtfCodes, "}") > 0 Then
                    ' Right keeps Length minus the 1-based Q position characters, which is
                    ' everything after the Q.
                    sRtfCodeStop = Microsoft.VisualBasic.Right(sRtfCodes, sRtfCodes.Length() - _
                                    InStr(sRtfCodes, "Q"))
                    ' Remove starts at the 0-based index of the Q and drops it and everything
                    ' after, leaving the text before the Q.
                    sRtfCodes = sRtfCodes.Remove(InStr(sRtfCodes, "Q") - 1, _
                                sRtfCodes.Length() - InStr(sRtfCodes, "Q") + 1)
                    ParseRtfCodes(sRtfCodes, sRtfCodeStop, aStyles(i), Style.SCATRtfType.QA)
                    ' Same write as for speakers, but into the style file's Q And A section.
                    With oRtfCodeEditor
                        .File = aStyles(i).File
                        .Section = "Q And A"
                        .Apply(True)
                    End With
                End If
            Next i
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeechCat6Import", "ImportOptions")
            mStatus.WarningMsg("There was a problem importing options.")
            fSuccess = False
        End Try

    End Sub
    Private Sub ImportBriefForms()
        Try
            Dim sPath As String = ""
            ' The copy in the SpeechCAT folder takes precedence over the one in the Scopist
            ' folder, and only the first found is imported.
            If IO.File.Exists("C:\BririZo\SpeechCAT\BriefSwap.txt") Then
                sPath = "C:\BririZo\SpeechCAT\BriefSwap.txt"
            ElseIf IO.File.Exists("C:\BririZo\Scopist\BriefSwap.txt") Then
                sPath = "C:\BririZo\Scopist\BriefSwap.txt"
            End If
            If sPath.Length > 0 Then
                BriefForms.Import(sPath)
                mStatus.GoodMsg("Brief Forms imported.", "Msg")
            Else
                ' A missing file is reported as an error in the status bar but does not throw, so
                ' later imports still run.
                mStatus.ErrorMsg("No Brief Forms were found to import.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeechCat6Import", "ImportBriefForms")
            mStatus.WarningMsg("There was a problem importing brief forms.")
            fSuccess = False
        End Try

    End Sub

    Private Sub ImportWordSwap()
        Try
            Dim sPath As String = ""
            If IO.File.Exists("C:\BririZo\SpeechCAT\WordSwap.txt") Then
                sPath = "C:\BririZo\SpeechCAT\WordSwap.txt"
            ElseIf IO.File.Exists("C:\BririZo\Scopist\WordSwap.txt") Then
                sPath = "C:\BririZo\Scopist\WordSwap.txt"
            End If
            If sPath.Length > 0 Then
                ' Uses the same lookup order as brief forms; the second argument passes a label to
                ' WordSwaps.Import.
                WordSwaps.Import(sPath, "Word Swap")
                mStatus.GoodMsg("Word Swaps imported.", "Msg")
            Else
                mStatus.ErrorMsg("No Word Swaps were found to import.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeechCat6Import", "ImportWordSwap")
            mStatus.WarningMsg("There was a problem importing word swaps.")
            fSuccess = False
        End Try

    End Sub
    Private Sub ImportIncludes()
        Try
            Dim sPathArray() As String
            Dim i As Integer
            ' Directory.GetFiles throws when the folder is missing, so a missing Include folder
            ' is skipped and the Layout folder is still copied.
            sPathArray = Nothing
            If Directory.Exists("C:\BririZo\SpeechCAT\Include") Then
                sPathArray = Directory.GetFiles("C:\BririZo\SpeechCAT\Include")
            End If
            If Not sPathArray Is Nothing Then
                For i = 0 To sPathArray.GetUpperBound(0)
                    ' Each file keeps its name in the product's include folder, with True passed
                    ' to SafeCopyFile; the layout loop below copies the same way.
                    SafeCopyFile(sPathArray(i), gProduct.PathInclude() & Path.GetFileName(sPathArray(i)), True)
                Next
            End If
            sPathArray = Directory.GetFiles("C:\BririZo\SpeechCAT\Layout")
            If Not sPathArray Is Nothing Then
                For i = 0 To sPathArray.GetUpperBound(0)
                    SafeCopyFile(sPathArray(i), gProduct.PathLayout() & Path.GetFileName(sPathArray(i)), True)
                Next
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeechCat6Import", "ImportWordSwap")
            mStatus.WarningMsg("There was a problem importing includes.")
            fSuccess = False
        End Try


    End Sub
    ''' <summary>
    ''' Turns a start/stop RTF code pair into the Style's formatting flags and values for the given
    ''' SCATRtfType. Both strings are stripped of structural characters and split on backslashes
    ''' into control words, and each setting is read from which words appear.
    ''' </summary>
    Private Sub ParseRtfCodes(ByVal sRtfCodeStart As String, ByVal sRtfCodeStop As String, _
                              ByVal oStyle As Style, ByVal SCATRtfType As Style.SCATRtfType)
        Dim sSubRtfCodeStart() As String
        Dim sSubRtfCodeStop() As String
        Dim sModifiedRtfCodeStop As String
        ' Characters removed from the start codes before splitting. The stop codes lose "}" and
        ' "Q" here, and later their trailing spaces.
        Dim sCodeAllowedBefore(3) As String
        Dim sCodeAllowedAfter(1) As String

        sCodeAllowedBefore(0) = "\par\"
        sCodeAllowedBefore(1) = " "
        sCodeAllowedBefore(2) = "{"
        sCodeAllowedBefore(3) = "Q"
        sCodeAllowedAfter(0) = "}"
        sCodeAllowedAfter(1) = "Q"
        'reduce RTF codes to only the major types allowed
        sRtfCodeStart = TrimRtfCode(sRtfCodeStart, sCodeAllowedBefore)
        sRtfCodeStop = TrimRtfCode(sRtfCodeStop, sCodeAllowedAfter)
        ' Drops the final character of the trimmed stop codes, the one extra trailing character
        ' left once braces and Q are gone. Stop codes of only a brace leave nothing to drop.
        If sRtfCodeStop.Length > 0 Then sRtfCodeStop = sRtfCodeStop.Remove(sRtfCodeStop.Length - 1, 1)
        'determine formatting from remaining rtf codes
        sSubRtfCodeStart = Split(sRtfCodeStart, "\")
        sSubRtfCodeStop = Split(sRtfCodeStop, "\")

        'determine bold and underline
        oStyle.UseBoldByType(SCATRtfType) = Array.IndexOf(sSubRtfCodeStart, "b") >= 0
        oStyle.UseUnderlineByType(SCATRtfType) = Array.IndexOf(sSubRtfCodeStart, "ul") >= 0

        'determine tabs before
        oStyle.TabsBeforeByType(SCATRtfType) = CountArrayElem(sSubRtfCodeStart, "tab")
        oStyle.UseTabsBeforeByType(SCATRtfType) = oStyle.TabsBeforeByType(SCATRtfType) > 0

        'determine indent
        oStyle.IndentByType(SCATRtfType) = ParseIndentRtf(sSubRtfCodeStart, "li")
        oStyle.UseIndentByType(SCATRtfType) = oStyle.IndentByType(SCATRtfType) > 0

        'determine hanging indent
        oStyle.IndentHangingByType(SCATRtfType) = ParseIndentRtf(sSubRtfCodeStart, "fi-")
        oStyle.UseIndentHangingByType(SCATRtfType) = oStyle.IndentHangingByType(SCATRtfType) > 0

        'determine right indent
        oStyle.IndentRightByType(SCATRtfType) = ParseIndentRtf(sSubRtfCodeStart, "ri")
        oStyle.UseIndentRightByType(SCATRtfType) = oStyle.IndentRightByType(SCATRtfType) > 0

        'determine spaces after last code
        sModifiedRtfCodeStop = sSubRtfCodeStop(sSubRtfCodeStop.Length - 1)
        If InStr(sModifiedRtfCodeStop, " ") = 0 Then
            oStyle.SpacesAfterByType(SCATRtfType) = 0
        ElseIf InStr(sModifiedRtfCodeStop, " ") = InStrRev(sModifiedRtfCodeStop, " ") Then
            oStyle.SpacesAfterByType(SCATRtfType) = 1
        Else
            ' Counts every space in the element, whether or not they are contiguous.
            oStyle.SpacesAfterByType(SCATRtfType) = Len(sModifiedRtfCodeStop) - _
                                        Len(Replace(sModifiedRtfCodeStop, " ", ""))
        End If
        oStyle.UseSpacesAfterByType(SCATRtfType) = oStyle.SpacesAfterByType(SCATRtfType) > 0

        'remove spaces after last code
        If oStyle.UseSpacesAfterByType(SCATRtfType) Then
            ' Reuses the after-delimiter array with " " in place of "}", so this trim removes
            ' spaces and any Q from the last element only. In the example, "par  " becomes "par".
            sCodeAllowedAfter(0) = " "
            sModifiedRtfCodeStop = TrimRtfCode(sModifiedRtfCodeStop, sCodeAllowedAfter)
            sSubRtfCodeStop(sSubRtfCodeStop.Length - 1) = sModifiedRtfCodeStop
        End If

        'determine if symbol follows
        oStyle.UseSymbolFollowingByType(SCATRtfType) = Array.IndexOf(sSubRtfCodeStop, "") = -1
        If oStyle.UseSymbolFollowingByType(SCATRtfType) Then
            oStyle.SymbolFollowingByType(SCATRtfType) = sSubRtfCodeStop(0)
        End If

        'determine newline after
        oStyle.UseNewLineAfterByType(SCATRtfType) = Array.IndexOf(sSubRtfCodeStop, "par") > 0

        'determine tabs after
        oStyle.TabsAfterByType(SCATRtfType) = CountArrayElem(sSubRtfCodeStop, "tab")
        oStyle.UseTabsAfterByType(SCATRtfType) = oStyle.TabsAfterByType(SCATRtfType) > 0


    End Sub

    ''' <summary>
    ''' Removes every occurrence of each delimiter, in array order, and returns the result; a
    ''' delimiter absent from the string leaves it unchanged. Each removal joins its neighbours, so
    ''' a later delimiter can match text created by an earlier removal.
    ''' </summary>
    Private Function TrimRtfCode(ByVal sSubRtfCode As String, ByVal sDelim() As String) As String
        Dim iSpot As Integer
        For iSpot = 0 To sDelim.Length() - 1
            ' InStr is 1-based and Remove is 0-based, hence the minus one.
            Do While InStr(sSubRtfCode, sDelim(iSpot)) > 0
                sSubRtfCode = sSubRtfCode.Remove(InStr(sSubRtfCode, _
                            sDelim(iSpot)) - 1, Len(sDelim(iSpot)))
            Loop
        Next
        Return sSubRtfCode
    End Function
    ''' <summary>
    ''' Counts exact, case-sensitive matches only; elements that merely contain sDelim are not
    ''' counted.
    ''' </summary>
    Private Function CountArrayElem(ByVal sArray() As String, ByVal sDelim As String) As Integer
        Dim iSpot As Integer
        Dim iReturnValue As Integer = 0
        For iSpot = 0 To sArray.Length - 1
            If sArray(iSpot) = sDelim Then iReturnValue += 1
        Next
        Return iReturnValue
    End Function
    ''' <summary>
    ''' Returns the number left after removing sDelim from the first element that contains it,
    ''' divided by 1500, or 0 when no element matches. Example: "li720" gives 720 / 1500 = 0.48, and
    ''' "fi-360" gives 0.24. If the remaining text does not convert with CDbl, this throws.
    ''' </summary>
    Private Function ParseIndentRtf(ByVal sIndentRtfCode() As String, ByVal sDelim As String) As Double
        Dim iSpot As Integer
        For iSpot = 0 To sIndentRtfCode.Length - 1
            If InStr(sIndentRtfCode(iSpot), sDelim) > 0 Then
                Return CDbl(sIndentRtfCode(iSpot).Remove(InStr(sIndentRtfCode(iSpot), sDelim) - 1, Len(sDelim))) / 1500
            End If
        Next
        Return 0.0
    End Function

    ''' <summary>
    ''' Fills a Job from the file rows of one case. Unarchived files are copied to new unique names
    ''' in the product folder for their type, archived files keep their current path, and each path
    ''' is then assigned to the Job field for its type.
    ''' </summary>
    Private Sub CopyCaseFiles(ByVal oJob As Job, ByVal qryFileInfo As Query, ByVal fFromHistory As Boolean)
        Dim i As Integer
        Dim iCount As Integer = qryFileInfo.RowCount
        Dim sFileType As String
        Dim fArchived As Boolean
        Dim sCaseKey As String
        Dim sNewFilePath As String
        Dim sOldFilePath As String
        Dim fHasScope As Boolean
        Dim i2 As Integer
        ' First pass: if any row is a Scope file, Dictate rows are neither copied nor assigned, so
        ' the scope file becomes the job's rich text file.
        For i = 0 To iCount - 1
            If qryFileInfo.Item(i, "Type") = "Scope" Then fHasScope = True
        Next
        For i = 0 To iCount - 1
            sFileType = qryFileInfo.Item(i, "Type")
            fArchived = qryFileInfo.Item(i, "Archived")
            sCaseKey = qryFileInfo.Item(i, "CaseKey")
            ' Only a key that IsDate accepts is passed on to UniqueNewFileName; anything else
            ' becomes an empty string.
            If Not IsDate(sCaseKey) Then sCaseKey = ""
            sOldFilePath = qryFileInfo.Item(i, "File Location") & qryFileInfo.Item(i, "File Name")
            ' archived files are located where they are, just change extension
            ' for unarchived, copy the active file to a case-based directory, and use that name
            If Not fArchived Then
                ' Types with no case below, such as Speaker, leave this empty, so nothing is
                ' copied for them.
                sNewFilePath = ""
                Select Case sFileType
                    Case "Notes"
                        sNewFilePath = UniqueNewFileName(gProduct.PathNotes(), "tag",, sCaseKey)
                    Case "Sound"
                        sNewFilePath = UniqueNewFileName(gProduct.PathAudio(), "wav",, sCaseKey)
                    Case "AWL"
                        sNewFilePath = UniqueNewFileName(gProduct.PathVoice(), "awl",, sCaseKey)
                    Case "DRA"
                        sNewFilePath = UniqueNewFileName(gProduct.PathVoice(), "dra",, sCaseKey)
                    Case "Present"
                        sNewFilePath = UniqueNewFileName(gProduct.PathLayout(), "rtf",, sCaseKey)
                    Case "Scope"
                        'only copy the old scope file once - later editions rewrite 
                        '  the old scope file then copy it to other new names
                        sNewFilePath = UniqueNewFileName(gProduct.PathText(), "rtf",, sCaseKey)
                    Case "Dictate"
                        If Not fHasScope Then 'do not copy speaker and mask files
                            sNewFilePath = UniqueNewFileName(gProduct.PathText(), "rtf",, sCaseKey)
                        End If
                End Select
                If sNewFilePath.Length > 0 AndAlso IO.File.Exists(sOldFilePath) Then
                    SafeCopyFile(sOldFilePath, sNewFilePath, False)
                End If
            Else   'copy archived files 
                ' Archived rows keep their original location.
                sNewFilePath = sOldFilePath
                'flag that job has an archived audio file
                If sFileType = "Sound" Then oJob.ArchivedAudio = True
            End If
            'assign old or newly copied file names to jobs
            Select Case sFileType
                Case "Notes"
                    oJob.TagFile = sNewFilePath
                Case "Sound"
                    ' Appends: WaveFileCount is the next free slot and goes up by one after each
                    ' Sound row, so several sound files build up in row order.
                    oJob.WaveFile(oJob.WaveFileCount) = sNewFilePath
                    oJob.WaveFileCount += 1
                Case "AWL"
                    oJob.ASWordListFile = sNewFilePath
                Case "DRA"
                    'NOTE: Speech engine cannot be determined in SC5x just the DRA type.
                    '  This code is from version 3.57 and assumes Dragon is default in SC5x
                    If Path.GetExtension(sNewFilePath).ToUpper = ".DRA" Then
                        oJob.EngineType = DisplayedJob.jEngineType.EngineType_DragonNaturallySpeaking
                    Else
                        oJob.EngineType = DisplayedJob.jEngineType.EngineType_IBMViaVoice
                    End If
                Case "Present"
                    'flag that job has a present file
                    oJob.PresentFile = sNewFilePath
                    oJob.Presented = True
                Case "Scope"
                    oJob.RichTextFile = sNewFilePath
                Case "Dictate"
                    If Not fHasScope Then oJob.RichTextFile = sNewFilePath
                Case "Speaker"
                    ' Speaker files are read for every row of an active case, and for history rows
                    ' only when they are not archived.
                    If Not fFromHistory OrElse Not fArchived Then
                        'get data out of speaker Files
                        If IO.File.Exists(sOldFilePath) = True Then
                            Dim aSpkUtrans() As String
                            aSpkUtrans = Split(TextFileToString(sOldFilePath), vbCrLf)
                            ParseSpkUtrans(aSpkUtrans)
                            For i2 = 10 To 59
                                oJob.Speakers(i2) = aSpkUtrans(i2 - 10)
                            Next
                            For i2 = 0 To 129
                                oJob.Untranslates(i2) = aSpkUtrans(i2 + 50)
                            Next
                        End If
                    End If
            End Select
        Next i


    End Sub

    ''' <summary>
    ''' Reads every Case Speakers row into a new SpeakerInformation list, then replaces the whole
    ''' speaker list in gSpeakerInfo, marks it dirty and saves it.
    ''' </summary>
    Private Sub ImportSpeakerInfo()
        ' Get speaker information from the database and update SC speaker database
        Dim qrySpkInfo As Query = New Query("SELECT * FROM [Case Speakers]", mksConnect)
        Dim SpeakerInformationList() As SpeakerInformation = Nothing
        Dim sFullName As String
        Dim sSubName() As String
        Dim spot As Integer
        For spot = 0 To qrySpkInfo.RowCount - 1
            ' Grows the array by one for each row. With no rows it stays Nothing, and Nothing is
            ' what gets saved.
            ReDim Preserve SpeakerInformationList(spot)
            SpeakerInformationList(spot) = New SpeakerInformation
            sFullName = qrySpkInfo.Item(spot, "Name")
            ' Get the parts of the speaker's name
            sSubName = Split(sFullName, " ")
            If sSubName.Length = 1 Then
                SpeakerInformationList(spot).First = sSubName(0)
            ElseIf sSubName.Length = 2 Then
                If InStr(sSubName(0), ".") > 0 Then
                    SpeakerInformationList(spot).Title = sSubName(0) : SpeakerInformationList(spot).First = sSubName(1)
                Else
                    SpeakerInformationList(spot).First = sSubName(0) : SpeakerInformationList(spot).Last = sSubName(1)
                End If
            ElseIf sSubName.Length = 3 Then
                If InStr(sSubName(0), ".") > 0 Then
                    SpeakerInformationList(spot).Title = sSubName(0) : SpeakerInformationList(spot).First = sSubName(1)
                    SpeakerInformationList(spot).Last = sSubName(2)
                Else
                    SpeakerInformationList(spot).First = sSubName(0) : SpeakerInformationList(spot).Middle = sSubName(1)
                    SpeakerInformationList(spot).Last = sSubName(2)
                End If
            ElseIf sSubName.Length = 4 Then
                SpeakerInformationList(spot).Title = sSubName(0) : SpeakerInformationList(spot).First = sSubName(1)
                SpeakerInformationList(spot).Middle = sSubName(2) : SpeakerInformationList(spot).Last = sSubName(3)
            End If
            ' Set the remaining speaker information
            SpeakerInformationList(spot).Address = qrySpkInfo.Item(spot, "Address")
            SpeakerInformationList(spot).Represents = qrySpkInfo.Item(spot, "Represents")
            SpeakerInformationList(spot).Ascii = qrySpkInfo.Item(spot, "Ascii")
            SpeakerInformationList(spot).Condensed = qrySpkInfo.Item(spot, "Condensed")
            SpeakerInformationList(spot).Copy = qrySpkInfo.Item(spot, "Copy")
            SpeakerInformationList(spot).Notes = qrySpkInfo.Item(spot, "Notes")
            SpeakerInformationList(spot).ShortName = qrySpkInfo.Item(spot, "AbvName")
        Next
        ' Save new speaker information in SC speakers.dat file
        gSpeakerInfo.Dirty = True
        gSpeakerInfo.Speakers = SpeakerInformationList
        gSpeakerInfo.Save()
    End Sub
    ''' <summary>
    ''' Rewrites the array in place, keeping the text after the first "=" on each line. A line with
    ''' no "=" gives InStr 0 and is kept whole; for example "Speaker1=MR. SMITH" becomes "MR.
    ''' SMITH".
    ''' </summary>
    Private Sub ParseSpkUtrans(ByVal sSpkUtrans() As String)
        Dim iSpot As Integer
        For iSpot = 0 To UBound(sSpkUtrans)
            sSpkUtrans(iSpot) = Microsoft.VisualBasic.Right(sSpkUtrans(iSpot), sSpkUtrans(iSpot).Length() - _
                                InStr(sSpkUtrans(iSpot), "="))
        Next iSpot
    End Sub

   
End Class
