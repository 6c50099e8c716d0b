Imports System.Globalization
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

''' <summary>
''' Decides which optional job-grid columns to show and lays out the band. Call Reset with one job,
''' then NextJob for each listed job, then InitializeLayout. The flags gathered in between decide
''' whether the Note, Engine, case title and style title columns are visible.
''' </summary>
Public Class JobFieldDisplayInfo


#Region "Members"
    ''' <summary>
    ''' Becomes True once any job passed to NextJob has an engine different from msEngine, the value
    ''' captured by Reset.
    ''' </summary>
    Private mfShowEngine As Boolean
    Private msEngine As String

    ''' <summary>
    ''' Same rule for the case title, compared against msCaseTitle.
    ''' </summary>
    Private mfShowCaseTitle As Boolean
    Private msCaseTitle As String

    ''' <summary>
    ''' msStyleTitle is the reference value that mfShowStyleTitle is compared against, in the same
    ''' way as the engine and the case title.
    ''' </summary>
    Private msStyleTitle As String
    Private mfShowStyleTitle As Boolean

    ''' <summary>
    ''' Becomes True once any job passed to NextJob has a note that is not empty; no reference value
    ''' is involved.
    ''' </summary>
    Private mfShowNote As Boolean
#End Region

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Hides a column only if the band has it. A missing name is logged and skipped instead of
    ''' thrown, so one absent field does not stop the rest of the layout.
    ''' </summary>
    Private Sub HideColumn(ByVal sColumnName As String, ByVal Band As UltraGridBand)
        Try
            With Band.Columns
                If .Exists(sColumnName) Then
                    .Item(sColumnName).Hidden = True
                Else
                    gLogger.Write("Column Not Found: " & sColumnName)
                End If
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobFieldDisplayInfo", "HideColumn")
        End Try
    End Sub

    ''' <summary>
    ''' Columns reached through Columns.Item must exist. A missing one throws, the closing catch
    ''' logs it, and every later step of the layout is left undone. Visible positions run 0 to 9 for
    ''' the fixed columns, 10 to 13 for the login-only columns, and 14 for Speaker.
    ''' </summary>
    Public Sub InitializeLayout(ByVal Band As UltraGridBand, ByVal fShowJobArchivedStatus As Boolean, ByVal fShowAudioArchivedStatus As Boolean, ByVal fDisplayedJob As Boolean)

        Try
            With Band

                ' determine visibility of columns based on options
                With .Columns.Item("Title")
                    .Header.Caption = "Job Title"
                    .Width = 300
                    .Header.VisiblePosition = 0
                End With

                With .Columns.Item("Note")
                    ' Note is visible only if NextJob saw a note that was not empty since the last
                    ' Reset.
                    .Hidden = Not Me.mfShowNote
                    .Header.VisiblePosition = 1
                End With


                With .Columns.Item("CaseTitle")
                    .Hidden = Not Me.mfShowCaseTitle
                    ' The case and style captions come from the user-configurable names in
                    ' gOptions.
                    .Header.Caption = gOptions.CaseIsCalled
                    .Header.VisiblePosition = 2
                    ' AllRowsInBand sizes the column to the widest value across every row of the
                    ' band.
                    .AutoSizeMode = ColumnAutoSizeMode.AllRowsInBand
                    .TabStop = False

                End With
                With .Columns.Item("StyleTitle")
                    .Hidden = Not Me.mfShowStyleTitle
                    .Header.Caption = gOptions.StyleIsCalled
                    .Header.VisiblePosition = 3
                    .AutoSizeMode = ColumnAutoSizeMode.AllRowsInBand
                    .TabStop = False
                End With

                With .Columns.Item("EngineName")
                    ' the engine column is only shown when the jobs use different engines
                    .Hidden = Not Me.mfShowEngine
                    .Header.Caption = "Engine"
                    .Header.VisiblePosition = 4
                    .Width = 55
                    .TabStop = False
                End With

                ' the grid displays the date in the format that windows is looking for (see DateTime.ParseExact in MySortComparer PLEASE DO NOT CHANGE)
                ' the date the task was last modified (Modified column) is no longer shown because it is confusing to 
                ' know which modified date it is. For example, Status, Compressed file(s) and Transcriaberized all have a different modified date, so instead
                ' the Created date shows both the date and the time, without seconds.
                With .Columns.Item("DisplayDate")
                    ' The comparer orders cells by their parsed date and time instead of by the
                    ' displayed text, which would compare character by character.
                    .SortComparer = New MySortComparer()
                    .Header.Caption = "Created"
                    .Width = 150
                    .TabStop = False
                    .Header.VisiblePosition = 5
                    ' ActivateOnly lets a cell be selected but not edited; the same setting is
                    ' used on the other read-only columns below.
                    .CellActivation = Activation.ActivateOnly
                End With

                With .Columns.Item("Status")
                    .Width = 100
                    .Header.VisiblePosition = 6
                    .CellActivation = Activation.ActivateOnly
                End With
                .Columns.Item("Version").CellActivation = Activation.ActivateOnly

                .Columns.Item("RecordTime").CellActivation = Activation.ActivateOnly
                .Columns.Item("tempRichTextFile").Hidden = True

                With .Columns.Item("AudioArchiveStatus")
                    ' The two archive-status columns appear only when the caller asks for them.
                    ' Otherwise they stay hidden and positions 7 and 8 go unused.
                    If fShowAudioArchivedStatus Then
                        .Hidden = False
                        .Header.Caption = "Audio Archived"
                        .Width = 110
                        .TabStop = False
                        .Header.VisiblePosition = 7
                        .CellAppearance().TextHAlign = Infragistics.Win.HAlign.Center
                    Else
                        .Hidden = True
                    End If
                End With

                With .Columns.Item("JobArchiveStatus")
                    If fShowJobArchivedStatus Then
                        .Hidden = False
                        .Header.Caption = "Job Archived"
                        .Width = 110
                        .TabStop = False
                        .Header.VisiblePosition = 8
                        .CellAppearance().TextHAlign = Infragistics.Win.HAlign.Center
                    Else
                        .Hidden = True
                    End If
                End With

                With .Columns.Item("CompressedStatus")
                    .Hidden = False
                    .Header.Caption = "Compressed File(s)"
                    .TabStop = False
                    .Header.VisiblePosition = 9
                    .Hidden = False
                    .CellAppearance().TextHAlign = Infragistics.Win.HAlign.Center
                End With

                .Columns.Item("Pages").CellActivation = Activation.ActivateOnly

                With .Columns.Item("SpeechGateSpeaker")
                    .Hidden = False
                    .Header.Caption = "Speaker"
                    .CellActivation = Activation.ActivateOnly
                    ' Speaker takes position 14, after the four login-only columns at 10 to 13.
                    .Header.VisiblePosition = 14
                    .Width = 110
                    .CellAppearance().TextHAlign = Infragistics.Win.HAlign.Center
                End With


                ' Hide Columns
                Me.HideColumn("NameWithExtension", Band)
                Me.HideColumn("NameOnly", Band)
                Me.HideColumn("Size", Band)
                Me.HideColumn("File", Band)
                Me.HideColumn("Created", Band)
                Me.HideColumn("EngineType", Band)
                Me.HideColumn("Modified", Band)
                Me.HideColumn("ArchivedJob", Band)
                Me.HideColumn("ArchivedAudio", Band)
                Me.HideColumn("UseJobStyleFile", Band)
                Me.HideColumn("JobStyleFile", Band)
                Me.HideColumn("CaseFile", Band)
                Me.HideColumn("StyleFileOriginal", Band)
                Me.HideColumn("StyleFile", Band)
                Me.HideColumn("HasCompressedFiles", Band)

                ' With login enabled, the user, judge, division and room columns fill positions 10
                ' to 13. Otherwise all four are hidden through HideColumn.
                If gOptions.UseLogin Then
                    With .Columns.Item("UserName")
                        .Header.Caption = "User Name"
                        .Header.VisiblePosition = 10
                    End With
                    .Columns.Item("Judge").Header.VisiblePosition = 11
                    .Columns.Item("Division").Header.VisiblePosition = 12
                    .Columns.Item("Room").Header.VisiblePosition = 13

                Else
                    Me.HideColumn("Judge", Band)
                    Me.HideColumn("Room", Band)
                    Me.HideColumn("Division", Band)
                    Me.HideColumn("UserName", Band)
                End If

                .Columns.Item("Version").Hidden = False

                ' When fDisplayedJob is False, a long list of internal job fields is hidden. Any
                ' names not in the band are only logged.
                If Not fDisplayedJob Then
                    ' hide fields for history records
                    Me.HideColumn("IndexFirstPage", Band)
                    Me.HideColumn("LastIndexItemID", Band)
                    Me.HideColumn("IsCaptioningOrCart", Band)
                    Me.HideColumn("HideLineNumbers", Band)
                    Me.HideColumn("HasPrintSet", Band)
                    Me.HideColumn("CloseTicks", Band)
                    Me.HideColumn("LastSendPosition", Band)
                    Me.HideColumn("DidHomework", Band)
                    Me.HideColumn("PlaybackSpeed", Band)
                    Me.HideColumn("FileCount", Band)
                    Me.HideColumn("ScriptFile", Band)
                    Me.HideColumn("IsFinalized", Band)
                    Me.HideColumn("AutoSavedText", Band)
                    Me.HideColumn("AutoSavedStream", Band)
                    Me.HideColumn("VideoSyncedToAudio", Band)
                    Me.HideColumn("IsTooLongForLineNumbers", Band)
                    Me.HideColumn("HasTimeStamps", Band)
                    Me.HideColumn("RemovedTimeStamps", Band)
                    Me.HideColumn("TagFile", Band)
                    Me.HideColumn("MirrorTagFile", Band)
                    Me.HideColumn("UseStream", Band)
                    Me.HideColumn("LastScopeTime", Band)
                    Me.HideColumn("LastScopeChannel", Band)
                    Me.HideColumn("Homework2StreamFile", Band)
                    Me.HideColumn("Homework2RichTextFile", Band)
                    Me.HideColumn("Homework2AWLFile", Band)
                    Me.HideColumn("FirstTimeInScope", Band)
                    Me.HideColumn("AllowSRE", Band)
                    Me.HideColumn("BustOutSecondsStart", Band)
                    Me.HideColumn("TurnedOffStream", Band)
                    Me.HideColumn("VoiceDataFile", Band)
                    Me.HideColumn("PresentFile", Band)
                    Me.HideColumn("RichTextFile", Band)
                    Me.HideColumn("StreamFile", Band)
                    Me.HideColumn("ASWordListFile", Band)
                    Me.HideColumn("File", Band)
                    Me.HideColumn("Presented", Band)
                    Me.HideColumn("HiddenRichTextFileCount", Band)
                    Me.HideColumn("WaveFileCount", Band)
                    Me.HideColumn("ClosedProperly", Band)
                    Me.HideColumn("HomeworkFile", Band)
                    Me.HideColumn("Bookmark", Band)
                    Me.HideColumn("BookmarkChannel", Band)
                    Me.HideColumn("BookmarkPlayTime", Band)
                    Me.HideColumn("LastScopePosition", Band)
                    Me.HideColumn("DisplaySetFile", Band)
                    Me.HideColumn("TotalSizeKb", Band)
                    Me.HideColumn("AudioSizeKb", Band)
                    Me.HideColumn("FilesAreAudioOnly", Band)
                    Me.HideColumn("AcquiredFileCount", Band)
                    Me.HideColumn("OtherFileCount", Band)
                    Me.HideColumn("FromCourtroom", Band)
                    Me.HideColumn("HiddenPresentFileCount", Band)
                    Me.HideColumn("UseJobReplacementFields", Band)
                    Me.HideColumn("QuikCorrected", Band)
                    Me.HideColumn("HasHiddenSoundFile", Band)
                    Me.HideColumn("HiddenSoundFileCount", Band)
                    Me.HideColumn("Client", Band)
                    Me.HideColumn("SpeakerSource", Band)
                    Me.HideColumn("UntransSource", Band)
                    Me.HideColumn("CloudFolderFullPath", Band)
                    Me.HideColumn("CloudFolder", Band)
                    Me.HideColumn("SREHours", Band)
                    Me.HideColumn("SREMinutes", Band)
                    Me.HideColumn("SRESeconds", Band)
                    Me.HideColumn("CondensedFile", Band)
                    Me.HideColumn("BookmarkedFile", Band)
                    Me.HideColumn("PrintableIndexFile", Band)
                    Me.HideColumn("UsesLocalKeyPad", Band)
                    Me.HideColumn("JobUsesCaseSpeakers", Band)
                    Me.HideColumn("JobUpdatesCaseFields", Band)
                End If
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "JobFieldDisplayInfo", "InitializeLayout")
        End Try

    End Sub

#Region "Initialize Methods"
    ''' <summary>
    ''' Stores the given job's engine, style title and case title as reference values and clears all
    ''' four visibility flags. Call it before the NextJob calls.
    ''' </summary>
    Public Sub Reset(ByVal oJob As DisplayedJob)
        msEngine = oJob.EngineName
        msStyleTitle = oJob.StyleTitle
        msCaseTitle = oJob.CaseTitle
        mfShowEngine = False
        mfShowCaseTitle = False
        mfShowStyleTitle = False
        mfShowNote = False

    End Sub


    Public Sub NextJob(ByVal oJob As DisplayedJob)
        ' Each flag only goes from False to True, so it stays set until the next Reset. Example:
        ' with engines X, X, Y and Reset on the first job, mfShowEngine turns True at the third
        ' job.
        If Not mfShowNote AndAlso oJob.Note.Length > 0 Then
            mfShowNote = True
        End If
        If Not mfShowEngine AndAlso oJob.EngineName <> msEngine Then
            mfShowEngine = True
        End If
        If Not mfShowCaseTitle AndAlso oJob.CaseTitle <> msCaseTitle Then
            mfShowCaseTitle = True
        End If
        If Not mfShowStyleTitle AndAlso oJob.StyleTitle <> msStyleTitle Then
            mfShowStyleTitle = True
        End If

    End Sub

#End Region

End Class


''' <summary>
''' Compares two date cells of the job grid by parsing their text; the DisplayDate column uses it as
''' its sort comparer.
''' </summary>
Public Class MySortComparer
    Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Try


            ' en-US with the patterns M/d/yyyy h:mm:ss tt and M/d/yyyy h:mm tt is the fallback used
            ' when the current culture cannot parse both values.
            Dim DateTimeFormater As New CultureInfo("en-US")
            Dim dateFormat As String() = {"M/d/yyyy h:mm:ss tt", "M/d/yyyy h:mm tt"}

            ' The grid passes UltraGridCell objects. Anything else fails the cast and goes to the
            ' outer catch.
            Dim cell1 As UltraGridCell = DirectCast(x, UltraGridCell)
            Dim cell2 As UltraGridCell = DirectCast(y, UltraGridCell)

            ' A cell whose Value is Nothing throws here and is also handled by the outer catch.
            Dim d1Text As String = cell1.Value.ToString
            Dim d2Text As String = cell2.Value.ToString

            Try
                Dim d1 As DateTime
                Dim d2 As DateTime

                ' This branch needs both values to parse under the current culture. If either
                ' fails, both are parsed again with the exact en-US patterns, which allow leading
                ' white space.
                If DateTime.TryParse(d1Text, d1) AndAlso DateTime.TryParse(d2Text, d2) Then
                    ' they are strings and can be parsed
                    Return DateTime.Compare(d1, d2)
                ElseIf DateTime.TryParseExact(d1Text,
                                dateFormat,
                                DateTimeFormater,
                                DateTimeStyles.AllowLeadingWhite,
                                d1) AndAlso DateTime.TryParseExact(d2Text,
                                     dateFormat,
                                     DateTimeFormater,
                                     DateTimeStyles.AllowLeadingWhite,
                                     d2) Then
                    Return DateTime.Compare(d1, d2)
                Else
                    ' If either value fails both ways, the two cells count as equal and their
                    ' relative order is left to the grid.
                    Return 0
                End If

            Catch ex As Exception
                ' Both texts are logged so the failing pair can be found.
                gLogger.Write("ERROR: Bad Date: " & d1Text & ", " & d2Text)
                gLogger.WriteException(ex, "JobFieldDisplayInfo", "Compare")
                Return 0
            End Try

        Catch ex As Exception
            ' The function then ends without a Return, so Visual Basic returns the default 0 and
            ' the pair counts as equal.
            gLogger.WriteException(ex, "JobFieldDisplayInfo", "Compare - Outer")
        End Try

    End Function
End Class
