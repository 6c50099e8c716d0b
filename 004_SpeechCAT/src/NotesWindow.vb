Option Strict On
Option Explicit On

Imports System.IO
Imports System.Text
Imports Infragistics.Win.UltraWinEditors
Imports AxMSCommLib


Public Class NotesWindow

#Region " Class Variables and Declarations "

    Private mioNotesFile As FileStream
    Private mioNotesMirror As FileStream
    Private mJob As Job = Nothing
    Private miSelStart() As Integer
    Private msGarrozoTime As String = "00:00:00" 'Must have a parseable Garrozo Time so never is.
    ''' <summary>The recorder's time, which a SetTime handler gives for the note being added.</summary>
    Public WriteOnly Property GarrozoTime() As String
        Set(ByVal value As String)
            msGarrozoTime = value
        End Set
    End Property
    Private mfHideQA As Boolean
    Private mfReadOnly As Boolean
    Private mBriefForms As BriefForms
    Private msAutoNoteF10 As String
    Private msAutoNoteF11 As String
    Private msAutoNoteF12 As String
    Private mfIgnoreDuplicateNotes As Boolean = True
    Private msLastNoteNoTimeOfDay As String
    Private mTranscript As Transcript

    Public Event PlayingNote(ByVal sStartTime As String, ByVal sStatus As String, ByVal iStartTime As Integer, ByVal iEndTime As Integer, ByVal iSelStart As Integer, ByVal iSelLength As Integer)
    Public Event Attention(ByVal sMessage As String)
    Public Event ErrorMsg(ByVal sMessage As String)
    Public Event Status(ByVal sMessage As String)
    Public Event Warning(ByVal sMessage As String)
    Public Event PedalAction(ByVal sAction As String)
    Public Event SetTime()

    Private mfShowingNotes As Boolean = True

    Private msSpecialFileName As String = ""

    Private msLastNote As String = ""   'Used to make entering similar notes easier.
    Private mfTimeOfDayIsFirst As Boolean

    Private mEncoding As Encoding = Encoding.ASCII

    WithEvents mFootPedal As FootPedal

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property SpecialFileName() As String
        Get
            Return msSpecialFileName
        End Get
        Set(ByVal Value As String)
            msSpecialFileName = Value
        End Set
    End Property


    Public Property IgnoreDuplicateNotes() As Boolean
        Get
            IgnoreDuplicateNotes = mfIgnoreDuplicateNotes
        End Get
        Set(ByVal Value As Boolean)
            mfIgnoreDuplicateNotes = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing this reorders the columns baked into each list entry, so the list is rebuilt from
    ''' the tag file. While the control is hidden or has no job, only the flag changes, and the new
    ''' order applies on the next load.
    ''' </summary>
    Public Property TimeOfDayIsFirst() As Boolean
        Get
            TimeOfDayIsFirst = mfTimeOfDayIsFirst
        End Get
        Set(ByVal Value As Boolean)
            Try
                If Value = mfTimeOfDayIsFirst Then Return
                mfTimeOfDayIsFirst = Value
                If Not Me.Visible OrElse mJob Is Nothing Then Return

                ' The append streams are closed before reading because StreamReader opens the file
                ' allowing only other readers, which fails while a write handle is open.
                If Not mfReadOnly Then
                    mioNotesFile.Close()
                    If mioNotesMirror IsNot Nothing Then mioNotesMirror.Close()
                End If
                LoadTagFile()

                If Not mfReadOnly Then
                    mioNotesFile = New FileStream(mJob.TagFile, FileMode.Append, FileAccess.Write, FileShare.ReadWrite, 4096, False)
                    ' Close does not clear the field, so this check is true whenever a mirror
                    ' stream was open before, and the mirror is reopened.
                    If mioNotesMirror IsNot Nothing Then
                        mioNotesMirror = New FileStream(mJob.MirrorTagFile, FileMode.Append, FileAccess.Write, FileShare.ReadWrite, 4096, False)
                    End If
                End If

            Catch ex As Exception
                gLogger.WriteException(ex, "NotesWindow", "TimeOfDayIsFirst")
            End Try

        End Set
    End Property

    Public Property HideQA() As Boolean
        Get
            HideQA = mfHideQA
        End Get
        Set(ByVal Value As Boolean)
            ' Question and Answer notes stay in the tag file; this flag only filters them out of
            ' the list, so the list is reloaded just as in TimeOfDayIsFirst.
            If Value = mfHideQA Then Return
            mfHideQA = Value
            If Not Me.Visible OrElse mJob Is Nothing Then Return

            If Not mfReadOnly Then
                mioNotesFile.Close()
                If mioNotesMirror IsNot Nothing Then mioNotesMirror.Close()
            End If
            LoadTagFile()

            If Not mfReadOnly Then
                mioNotesFile = New FileStream(mJob.TagFile, FileMode.Append, FileAccess.Write, FileShare.ReadWrite, 4096, False)
                If mioNotesMirror IsNot Nothing Then
                    mioNotesMirror = New FileStream(mJob.MirrorTagFile, FileMode.Append, FileAccess.Write, FileShare.ReadWrite, 4096, False)
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property ShowingNotes() As Boolean
        Get
            Return mfShowingNotes
        End Get
    End Property

    ''' <summary>
    ''' Fills lstNotes, and through AddNoteToList the miSelStart array, from the job's tag file. It
    ''' first creates the tag file when the job has none, and hides the panel in read-only mode when
    ''' no tag file exists. Callers must close the append streams first and reopen them afterwards.
    ''' </summary>
    Private Sub LoadTagFile()
        Dim r As StreamReader = Nothing

        Try
            With mJob
                ' A read-only viewer never creates a tag file; it hides the whole control, and
                ' ShowingNotes then reports False.
                If mfReadOnly AndAlso (.TagFile.Length = 0 OrElse Not IO.File.Exists(.TagFile)) Then
                    mfShowingNotes = False
                    Me.Visible = False
                    Exit Sub

                ' A job with no tag file gets a new one in the notes folder. The name comes from
                ' SpecialFileName when that is set, otherwise from a unique generated name.
                ElseIf .TagFile.Length = 0 Then
                    If msSpecialFileName.Length > 0 Then
                        .TagFile = gProduct.PathNotes & msSpecialFileName & ".tag"
                    Else
                        .TagFile = Utils.UniqueNewFileName(gProduct.PathNotes, "tag", Nothing, "", "", "")
                    End If
                    ' File.Create returns an open FileStream; closing it at once releases the
                    ' handle so the reader below and the later append stream can open the file.
                    IO.File.Create(.TagFile).Close()
                    ' Only the mirror path is set here. The mirror file itself comes into being
                    ' when Initialize opens it with FileMode.Append.
                    If gOptions.MirrorWaveFiles Then
                        If msSpecialFileName.Length > 0 Then
                            .MirrorTagFile = gProduct.PathWaveMirror & msSpecialFileName & ".tag"
                        Else
                            .MirrorTagFile = Utils.UniqueNewFileName(gProduct.PathWaveMirror, "tag", Nothing, "", "", "")
                        End If
                    End If
                    ' Cleared so the special name applies to one newly created tag file only.
                    msSpecialFileName = ""

                ElseIf Not IO.File.Exists(.TagFile) Then
                    IO.File.Create(.TagFile).Close()
                End If

                r = New StreamReader(.TagFile)
            End With

            ' The list is emptied but miSelStart is not; AddNoteToList resizes the array to the
            ' list count on every add, so the two stay in step.
            lstNotes.Items.Clear()

            With r
                Dim sLine As String = .ReadLine

                Dim sSRETime As String = Nothing
                Dim sClockTime As String = Nothing
                Dim sNote As String = Nothing
                Dim iSelStart As Integer

                While sLine IsNot Nothing
                    If sLine = "" Then
                        'Ignore blank lines
                        GoTo next_Line
                    ElseIf ParseNoteLine(sLine, sSRETime, sClockTime, sNote, iSelStart) Then
                        ' And binds tighter than OrElse, so every note is added unless HideQA is
                        ' set and the note text is exactly Question or Answer.
                        If (Not mfHideQA) OrElse _
                           sNote <> "Question" And sNote <> "Answer" Then AddNoteToList(sSRETime, sClockTime, sNote, iSelStart)
                    ElseIf sLine = "[General]" OrElse sLine.StartsWith("TagFile=") Then
                        'Ignore header lines
                    Else
                        ' Loading stops at the first unparseable line; notes read before it stay
                        ' in the list and nothing after it is shown.
                        RaiseEvent ErrorMsg("There was a problem loading the notes.")
                        Exit While
                    End If

next_Line:
                    sLine = .ReadLine
                End While
                .Close()
                .Dispose()
            End With

        Catch ex As Exception
            If r IsNot Nothing Then
                Try
                    r.Close()
                    r.Dispose()
                Catch
                End Try
            End If

            ' A sharing violation is detected by the exception's message text and is only logged;
            ' any other failure also shows a message box to the user.
            If Not ex.Message.Contains("because it is being used by another process.") Then
                gLogger.WriteException(ex, "NotesWindow", "LoadTagFile")
                RaiseEvent ErrorMsg("There was an exception while loading the notes.")
                MsgBox("There was a problem loading the notes file.  Exiting and Restarting SpeechCAT may fix the problem.", MsgBoxStyle.Exclamation, "Problem Loading Tag File")
            Else
                gLogger.WriteException(ex, "NotesWindow", "LoadTagFile - file open")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Must run before notes can be added or played. It binds the job and transcript, loads the tag
    ''' file, and opens the append streams unless read-only. It also loads brief forms and the F10
    ''' to F12 note texts.
    ''' </summary>
    Public Sub Initialize(ByVal sFile As String, ByVal fReadOnly As Boolean, ByVal fIgnoreDuplicateNotes As Boolean, ByVal oTranscript As Transcript)
        Try
            mTranscript = oTranscript
            mJob = New Job(sFile)
            mfReadOnly = fReadOnly
            mfIgnoreDuplicateNotes = fIgnoreDuplicateNotes
            If Not mfShowingNotes Then
                mfShowingNotes = True
                Me.Visible = True
            End If

            ' Streams from a previous job are closed before LoadTagFile reads, for the same
            ' sharing reason as in the property setters.
            If mioNotesFile IsNot Nothing Then mioNotesFile.Close()
            If mioNotesMirror IsNot Nothing Then mioNotesMirror.Close() : mioNotesMirror = Nothing

            LoadTagFile()
            If Not mfReadOnly Then
                txtNote.Visible = True
                ' FileMode.Append creates the file when missing and positions every write at the
                ' end, so new notes never overwrite loaded ones. FileShare.ReadWrite still lets
                ' LoadTagFile read it while it is open.
                mioNotesFile = New FileStream(mJob.TagFile, FileMode.Append, FileAccess.Write, FileShare.ReadWrite, 4096, False)
                If gfLogState Then
                    If mioNotesFile IsNot Nothing Then
                        gLogger.Write("IO Notes created")
                    Else
                        gLogger.Write("IO Notes not created")
                    End If
                End If
                ' The mirror stream opens only when the option is on. AddNoteToFile writes to it
                ' only when it is not Nothing.
                If gOptions.MirrorWaveFiles Then
                    mioNotesMirror = New FileStream(mJob.MirrorTagFile, FileMode.Append, FileAccess.Write, FileShare.ReadWrite, 4096, False)
                End If
            Else
              ' In read-only mode no stream is opened, so AddNoteToFile always returns False and
              ' Add never records anything; the entry box is hidden to match.
              txtNote.Visible = False
            End If

            mBriefForms = New BriefForms(BriefForm.BriefFormType.BriefPlainText)
            SetAutoNotes()

        Catch ex As Exception
          gLogger.WriteException(ex, "NotesWindow", "LoadTagFile")
          RaiseEvent ErrorMsg("There was a problem loading the notes window.")

        End Try
    End Sub

    ''' <summary>
    ''' Splits one tag file line on tabs into record time, note, clock time and transcript offset.
    ''' For example, "00:01:30&lt;tab&gt;Question&lt;tab&gt;clock&lt;tab&gt;120" yields 00:01:30,
    ''' Question, clock and 120. Fewer than two fields, or a non-numeric offset, throws inside the
    ''' Try and returns False.
    ''' </summary>
    Public Shared Function ParseNoteLine(ByVal sLine As String, ByRef sRecordTime As String, ByRef sClockTime As String, _
                                         ByRef sNote As String, ByRef iSelStart As Integer) As Boolean
        Try
            Dim a() As String = Split(sLine, vbTab)
            sRecordTime = a(0)
            sNote = a(1)
            ' Lines from older files with only two fields still parse, using a placeholder clock
            ' time.
            If a.GetUpperBound(0) >= 2 Then
                sClockTime = a(2)
            Else
                sClockTime = "No Clock Time"
            End If
            ' The offset -1 marks a note with no transcript position; Play then leaves the
            ' transcript selection alone.
            If a.GetUpperBound(0) >= 3 Then
                iSelStart = CInt(a(3))
            Else
                iSelStart = -1
            End If
            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "ParseNoteLine")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Records a note at the current playback time, or at dTimeSeconds when that is zero or more.
    ''' The note goes to the file first and reaches the list only if the file write succeeds, so a
    ''' dropped duplicate never shows. Nothing happens while the control is hidden.
    ''' </summary>
    Public Sub Add(ByVal sNote As String, Optional ByVal dTimeSeconds As Double = -1)
        Try
            If Not Me.Visible Then Return

            Dim dtTemp As Date = Now
            Dim sTime As String = dtTemp.ToString

            ' An empty entry repeats the last note added, or the text "Note" when there is none
            ' yet, so pressing Enter on an empty box still marks the moment.
            If sNote.Length = 0 Then
                If msLastNote.Length > 0 Then
                    sNote = msLastNote
                Else
                    sNote = "Note"
                End If
            End If

            ' When the text matches a brief form, its long form is recorded instead. AddNoteToList
            ' then remembers the long form as the last note.
            If mBriefForms IsNot Nothing Then
                Dim bf As BriefForm = mBriefForms.Find(sNote)
                If bf IsNot Nothing Then sNote = bf.LongFormText
            End If

            Dim iSelStart As Integer = -1

            ' The note points at the transcript's current end, meaning the text typed after this
            ' note was taken.
            If mTranscript IsNot Nothing Then iSelStart = mTranscript.TextLength

            Dim sDigiTime As String
            ' SetTime handlers run synchronously before msGarrozoTime is read.
            If dTimeSeconds < 0 Then
                RaiseEvent SetTime()
                sDigiTime = msGarrozoTime
            Else
                sDigiTime = Garrozo.SecondsToGarrozoClock(dTimeSeconds)
            End If

            If AddNoteToFile(sDigiTime, sTime, sNote, iSelStart) Then AddNoteToList(sDigiTime, sTime, sNote, iSelStart)

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "Add")
        End Try

    End Sub

    ''' <summary>
    ''' Appends one line in the form record time, note, clock time and transcript offset, separated
    ''' by tabs and ended with CRLF, to the tag file and the mirror. It returns False when no stream
    ''' is open, when the note is a dropped duplicate, or when the write fails.
    ''' </summary>
    Private Function AddNoteToFile(ByVal sRecordTime As String, ByVal sClockTime As String, ByVal sNote As String, ByVal iSelStart As Integer) As Boolean

        Try
            If mioNotesFile Is Nothing Then Return False

            Dim sNoteToFile As String = sRecordTime & vbTab & sNote & vbTab
            ' The duplicate key leaves out clock time. Two notes "Objection" at 00:05:10 entered a
            ' few seconds apart in wall time count as the same, and the second is dropped. The
            ' same text at 00:05:11 is kept.
            If mfIgnoreDuplicateNotes AndAlso (msLastNoteNoTimeOfDay = sNoteToFile) Then
                If gfLogState Then gLogger.Write("Ignoring duplicate note--Record Time: " & sRecordTime & ", ClockTime: " & sClockTime & ", Note: " & sNote)
                Return False
            End If
            msLastNoteNoTimeOfDay = sNoteToFile

            ' ASCII encoding turns any non-ASCII character in a note into a question mark in the
            ' file.
            Dim aBytes() As Byte = mEncoding.GetBytes(sNoteToFile & sClockTime & vbTab & iSelStart.ToString & vbCrLf)

            If Not aBytes Is Nothing Then
                mioNotesFile.Write(aBytes, 0, aBytes.Length)
                ' Flushing after every note puts each one on disk at once, so notes taken before a
                ' crash survive.
                mioNotesFile.Flush()
                If mioNotesMirror IsNot Nothing Then
                    mioNotesMirror.Write(aBytes, 0, aBytes.Length)
                    mioNotesMirror.Flush()
                End If
            End If

            If gfLogState Then gLogger.Write("Added Note To File: " & sNoteToFile & sClockTime & vbTab & iSelStart.ToString)

            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "AddNoteToFile")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Formats a note into a fixed-layout list entry and records its transcript offset at the same
    ''' index in miSelStart.
    ''' </summary>
    Private Sub AddNoteToList(ByVal sRecordTime As String, ByVal sClockTime As String, ByVal sNote As String, ByVal iSelStart As Integer)
        Try
            msLastNote = sNote  'Set here since it won't be found in the list if it is a brief form.

            Dim sTemp As String
            ' The note is padded to 30 characters so the trailing time starts at a fixed column
            ' for short notes. GarrozoTimeFromNote relies on the record time being the first or
            ' last eight characters of the entry.
            If mfTimeOfDayIsFirst Then
                sTemp = sClockTime & " " & sNote.PadRight(30) & sRecordTime
            Else
                sTemp = sRecordTime & " " & sNote.PadRight(30) & sClockTime
            End If
            With lstNotes
                .Items.Add(sTemp)
                .SelectedIndex = .Items.Count - 1
                ' ReDim Preserve sizes the array to exactly the list count, so index i always
                ' holds the offset for list entry i, including after a reload.
                ReDim Preserve miSelStart(.Items.Count - 1)
                miSelStart(.Items.Count - 1) = iSelStart
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "AddNoteToList")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same line as the four-field overload plus a fifth, tab-separated value.
    ''' ParseNoteLine reads only the first four fields, so lines with the extra value still load.
    ''' </summary>
    Private Function AddNoteToFile(ByVal sRecordTime As String, ByVal sClockTime As String, ByVal sNote As String, ByVal iSelStart As Integer, ByVal sSRETime As String) As Boolean
        Try
            If mioNotesFile Is Nothing Then Return False

            Dim sNoteToFile As String = sRecordTime & vbTab & sNote & vbTab
            If mfIgnoreDuplicateNotes AndAlso (msLastNoteNoTimeOfDay = sNoteToFile) Then
                If gfLogState Then gLogger.Write("Ignoring duplicate note--Record Time: " & sRecordTime & ", ClockTime: " & sClockTime & ", Note: " & sNote)
                Return False
            End If
            msLastNoteNoTimeOfDay = sNoteToFile

            Dim aBytes() As Byte = mEncoding.GetBytes(sNoteToFile & sClockTime & vbTab & iSelStart.ToString & vbTab & sSRETime & vbCrLf)

            If Not aBytes Is Nothing Then
                mioNotesFile.Write(aBytes, 0, aBytes.Length)
                mioNotesFile.Flush()
                If mioNotesMirror IsNot Nothing Then
                    mioNotesMirror.Write(aBytes, 0, aBytes.Length)
                    mioNotesMirror.Flush()
                End If
            End If

            If gfLogState Then gLogger.Write("Added Note To File: " & sNoteToFile & sClockTime & vbTab & iSelStart.ToString)

            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "AddNoteToFile")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Each function-key note goes through Add, so an empty setting falls back to the last note
    ''' like an empty entry box.
    ''' </summary>
    Public Sub AddF10()
        Add(msAutoNoteF10)
    End Sub

    Public Sub AddF11()
        Add(msAutoNoteF11)
    End Sub

    Public Sub AddF12()
        Add(msAutoNoteF12)
    End Sub

    ''' <summary>
    ''' Handled is set so the key does not also reach the editor or the host form.
    ''' </summary>
    Private Sub txtNote_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNote.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                AddCurrent()
            Case Keys.F10 : e.Handled = True : AddF10()
            Case Keys.F11 : e.Handled = True : AddF11()
            Case Keys.F12 : e.Handled = True : AddF12()
        End Select
    End Sub

    ''' <summary>
    ''' Enter here searches instead of adding, while F10 to F12 still add their auto notes from the
    ''' search box.
    ''' </summary>
    Private Sub txtFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFind.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter : e.Handled = True : Find()
            Case Keys.F10 : e.Handled = True : AddF10()
            Case Keys.F11 : e.Handled = True : AddF11()
            Case Keys.F12 : e.Handled = True : AddF12()
        End Select
    End Sub

    ''' <summary>
    ''' After adding, the typed text stays and is selected, so the next keystroke replaces it; an
    ''' unchanged Enter adds the same text again.
    ''' </summary>
    Public Sub AddCurrent()
        Try
            With txtNote
                Add(.Text)
                If .TextLength > 0 Then .SelectAll()
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "AddCurrent")
        End Try
    End Sub

    Private Sub lstNotes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNotes.DoubleClick
        Play()
    End Sub

    ''' <summary>
    ''' Each Move method changes the selection and then calls Play, so playback and the transcript
    ''' follow the chosen note.
    ''' </summary>
    Public Sub MoveFirst()
        With lstNotes
            If .Items.Count > 0 Then
                .SelectedIndex = 0
                Play()
            Else
                RaiseEvent Warning("There are no notes for this job.")
            End If
        End With
    End Sub

    ReadOnly Property Exist() As Boolean
        Get
            Return lstNotes.Items.Count > 0
        End Get
    End Property

    Public Sub MoveLast()
        With lstNotes
            If .Items.Count > 0 Then
                .SelectedIndex = .Items.Count - 1
                Play()
            Else
                RaiseEvent Warning("There are no notes for this job.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' At the last note nothing happens and Play is not called.
    ''' </summary>
    Public Sub MoveNext()
        With lstNotes
            If .Items.Count > 0 Then
                If .SelectedIndex < .Items.Count - 1 Then
                    .SelectedIndex += 1
                    Play()
                End If
            Else
                RaiseEvent Warning("There are no notes for this job.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' At the first note the selection stays at index 0 and the note is replayed.
    ''' </summary>
    Public Sub MovePrevious()
        Try
            Main.gLogger.Write("Move Previous Starts.")

            With lstNotes
                If .Items.Count > 0 Then
                    If .SelectedIndex > 0 Then
                        .SelectedIndex -= 1
                    Else
                        .SelectedIndex = 0
                    End If
                    Play()
                Else
                    RaiseEvent Warning("There are no notes for this job.")
                End If
            End With

            Main.gLogger.Write("Move Previous Ends.")

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "MovePrevious")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the record time back from a list entry's first or last eight characters, depending on
    ''' column order. It returns an empty string for an index outside the list, which callers use to
    ''' mean no such note.
    ''' </summary>
    Private Function GarrozoTimeFromNote(ByVal iIndex As Integer) As String
        Try
            With lstNotes
                If iIndex < 0 OrElse iIndex >= .Items.Count Then Return ""

                If mfTimeOfDayIsFirst Then
                    Return Strings.Right(CStr(.Items.Item(iIndex)), 8)
                Else
                    Return Strings.Left(CStr(.Items.Item(iIndex)), 8)
                End If
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "GarrozoTimeFromNote")
            RaiseEvent ErrorMsg("There was a problem getting a note's time")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Turns the selected note into a playback range and a transcript selection and raises
    ''' PlayingNote. The range runs from this note's record time to the next note's. The selection
    ''' runs from this note's transcript offset to the next note's.
    ''' </summary>
    Public Sub Play()
        Try
            Dim iDFrom, iDTo, iSelStart As Integer
            Dim sDigiTime As String
            iDFrom = -1
            iSelStart = -1

            With lstNotes
                If .SelectedIndex < 0 Then Return
                sDigiTime = GarrozoTimeFromNote(.SelectedIndex)
                ' CDate reads the hh:mm:ss text as a time of day, so its difference from midnight
                ' is the offset. For example, 00:01:30 gives 90 seconds, or 90000 ms.
                iDFrom = CInt(DateDiff(DateInterval.Second, CDate("00:00:00"), CDate(sDigiTime)) * 1000)

                ' For the last note, the end equals the start, so the range has no length.
                If .SelectedIndex + 1 < .Items.Count Then
                    iDTo = CInt(DateDiff(DateInterval.Second, CDate("00:00:00"), CDate(GarrozoTimeFromNote(.SelectedIndex + 1))) * 1000)
                Else
                    iDTo = iDFrom
                End If
                Dim iMarker As Integer
                ' For example, offsets 100 and 160 on consecutive notes select 59 characters from
                ' 100. For the last note, at 160 with transcript length 250, it selects 89
                ' characters.
                If miSelStart(.SelectedIndex) <> -1 Then
                    iSelStart = miSelStart(.SelectedIndex)
                    If mTranscript Is Nothing Then
                        iSelStart = 0
                        iMarker = 0
                    Else
                        If .SelectedIndex < miSelStart.GetUpperBound(0) Then
                            iMarker = miSelStart(.SelectedIndex + 1) - iSelStart - 1
                        Else
                            ' When the transcript is no longer than the stored offset, the
                            ' selection falls back to the start with no length.
                            If mTranscript.TextLength > iSelStart Then
                                iMarker = mTranscript.TextLength - iSelStart - 1
                            Else
                                iSelStart = 0
                                iMarker = 0
                            End If
                        End If
                    End If

                End If

                ' The offset is clamped to the transcript length, and a negative length becomes 0
                ' below, so the values raised stay inside the text.
                If mTranscript IsNot Nothing AndAlso iSelStart > mTranscript.TextLength Then iSelStart = mTranscript.TextLength

                If iMarker < 0 Then iMarker = 0

                RaiseEvent PlayingNote(sDigiTime, "Go To Note @ " & sDigiTime, iDFrom, iDTo, iSelStart, iMarker)
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "Play")
            RaiseEvent ErrorMsg("There was a problem playing from a note.")
        End Try
    End Sub

    Private Sub lstNotes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstNotes.KeyDown
        If e.KeyCode = Keys.Return Then
            e.Handled = True
            Play()
        End If
    End Sub

    Private Sub txtNote_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNote.Enter
        txtNote.SelectAll()
    End Sub

    ''' <summary>
    ''' Flushes and releases both append streams; the fields are set to Nothing so a later
    ''' Initialize starts with no streams.
    ''' </summary>
    Public Sub Terminate()
        Try
            If Not mioNotesFile Is Nothing Then
                Try
                    If mioNotesFile.CanWrite Then
                        mioNotesFile.Flush()
                    End If
                Catch
                End Try
                mioNotesFile.Close()
                mioNotesFile.Dispose()
                mioNotesFile = Nothing
            End If
            If mioNotesMirror IsNot Nothing Then
                ' Flush failures are ignored so Close and Dispose still run and release the file
                ' handle.
                Try
                    If mioNotesMirror.CanWrite Then
                        mioNotesMirror.Flush()
                    End If
                Catch ex As Exception

                End Try
                mioNotesMirror.Close()
                mioNotesMirror.Dispose()
                mioNotesMirror = Nothing
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "Terminate")
            RaiseEvent ErrorMsg("There was a problem closing the note window.")
        End Try
    End Sub

    ReadOnly Property SelectedGarrozoTime() As String
        Get
            Return GarrozoTimeFromNote(lstNotes.SelectedIndex)
        End Get
    End Property

    ''' <summary>
    ''' Empty when the selected note is the last one, or when the list is empty.
    ''' </summary>
    ReadOnly Property TimeAfterSelectedGarrozoTime() As String
        Get
            Return GarrozoTimeFromNote(lstNotes.SelectedIndex + 1)
        End Get
    End Property

    ''' <summary>
    ''' Moves the selection, without playing, to the note whose time range contains sTime. The
    ''' hh:mm:ss strings are compared as text, which orders correctly while both are zero-padded and
    ''' eight characters long. If the selection already brackets sTime, nothing changes.
    ''' </summary>
    Public Sub SyncToPlaybackTime(ByVal sTime As String)
        Try

            'Is SelectedTime < sTime AND TimeAfterSelectedTime > sTime then return
            If SelectedGarrozoTime <= sTime AndAlso (sTime <= TimeAfterSelectedGarrozoTime OrElse TimeAfterSelectedGarrozoTime.Length = 0) Then Return

            With lstNotes
                ' The selection steps back until its time is at or before sTime, stopping at the
                ' first note.
                If SelectedGarrozoTime > sTime Then
                    Do While SelectedGarrozoTime > sTime AndAlso .SelectedIndex > 0
                        .SelectedIndex -= 1
                    Loop
                ElseIf TimeAfterSelectedGarrozoTime < sTime Then
                    ' The selection steps forward while the next note starts before sTime,
                    ' stopping at the last note. With no selection it starts from the first note.
                    Do While TimeAfterSelectedGarrozoTime < sTime AndAlso .SelectedIndex + 1 < .Items.Count
                        .SelectedIndex += 1
                    Loop
                End If

                If gfLogState Then gLogger.Write("Seleted Note: " & .SelectedIndex.ToString)
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "SyncToPlaybackTime")
        End Try
    End Sub

    ''' <summary>
    ''' Switches the foot pedal on or off and returns True when the state actually changed. A new
    ''' pedal object is built from the configured type whenever none exists or the current one is
    ''' off. An unrecognized type leaves gFootPedal as it was. Exceptions are logged and returned as
    ''' True.
    ''' </summary>
    Public Function ToggleFootPedal(ByVal Src As Options.FootPedalOptionSrc, ByVal Comm As AxMSCommLib.AxMSComm) As Boolean
        Try
            Dim sType As String = ""

            If mFootPedal Is Nothing OrElse Not mFootPedal.Enabled Then
                Select Case gOptions.FootPedalType
                    Case "IN-DB9"
                        sType = "IN-DB9 (Comm Port)"
                        gFootPedal = New FootPedalIN_DB9(Src)
                    Case "HDP-2"
                        sType = "HDP-2 (Comm Port)"
                        gFootPedal = New FootPedalHDP2(Src)
                    Case "IN-USB1"
                        sType = "USB"
                        gFootPedal = New FootPedalUSB1(Src)
                End Select
                mFootPedal = gFootPedal
            End If

            ' The serial control is attached only once, so a pedal rebuilt from the options picks
            ' up the passed control.
            If mFootPedal.CommCtl Is Nothing Then mFootPedal.CommCtl = Comm

            Dim fWasEnabled As Boolean = mFootPedal.Enabled
            mFootPedal.Enabled = Not mFootPedal.Enabled

            ' Turning on and staying off warns the user. Turning off and staying on returns False
            ' without a message.
            If Not fWasEnabled AndAlso Not mFootPedal.Enabled Then
                RaiseEvent Warning("Attempted to use the " & sType & " foot pedal, but could not enable.  Please check your foot pedal settings.")
                Return False
            ElseIf fWasEnabled AndAlso mFootPedal.Enabled Then
                Return False
            End If

            Return True

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "ToggleFootPedal")
            Return True
        End Try
    End Function

    Private Sub mFootPedal_Connected() Handles mFootPedal.Connected
        RaiseEvent Attention("Foot pedal is on.")
    End Sub

    Private Sub mFootPedal_Disconnected() Handles mFootPedal.Disconnected
        RaiseEvent Status("Foot pedal is off.")
    End Sub

    ''' <summary>
    ''' Marker actions move between notes here. Every other action except Do Nothing is passed to
    ''' the host through PedalAction. In setup-only mode no action runs and the status is cleared.
    ''' </summary>
    Private Sub mFootPedal_PedalAction(ByVal sAction As String, ByVal iPedal As Integer, ByVal fUp As Boolean) Handles mFootPedal.PedalAction
        If sAction = "Do Nothing" OrElse mFootPedal.SetupOnly Then
            RaiseEvent Status("")
        Else
            RaiseEvent Status(sAction)

            Select Case sAction
                Case "Previous Marker"
                    RaiseEvent Status(sAction)
                    MovePrevious()
                    Exit Sub
                Case "Next Marker"
                    RaiseEvent Status(sAction)
                    MoveNext()
                    Exit Sub
                Case Else
                    RaiseEvent PedalAction(sAction)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Copies the F10 to F12 note texts from the options. Initialize calls it, and it must be
    ''' called again after those options change.
    ''' </summary>
    Public Sub SetAutoNotes()
        With gOptions
            msAutoNoteF10 = .AutoNoteF10
            msAutoNoteF11 = .AutoNoteF11
            msAutoNoteF12 = .AutoNoteF12
        End With
    End Sub

    ''' <summary>
    ''' Searches the list entries case-insensitively for the search text, starting after the
    ''' selection and wrapping to the top. The entry searched from is never matched itself, so
    ''' pressing Enter again moves to the next match.
    ''' </summary>
    Private Sub Find()
        Try
            'Zero out so it will be all selected when cursor moves into the control.
            txtFind.SelectAll()

            With lstNotes
                If .Items.Count = 0 Then
                    RaiseEvent Warning("There are no notes to search.")
                    Return
                ElseIf txtFind.Text.Length = 0 Then
                    RaiseEvent Warning("Please enter text to find in notes.")
                    Return
                End If
                ' With no selection, iStart is -1, so the first loop covers every entry and the
                ' wrap is skipped.
                Dim iStart As Integer = .SelectedIndex

                Dim i As Integer = iStart + 1
                Do While i < .Items.Count
                    If InStr(CStr(.Items(i)), txtFind.Text, CompareMethod.Text) > 0 Then
                        .SelectedIndex = i
                        RaiseEvent Attention("A note was found matching that search.")
                        Return
                    End If
                    i += 1
                Loop

                ' The wrap runs only when iStart is above 0. When index 0 is selected, the first
                ' loop has already covered everything except the selected entry.
                If iStart > 0 Then
                    i = 0
                    Do While i < iStart
                        If InStr(CStr(.Items(i)), txtFind.Text, CompareMethod.Text) > 0 Then
                            .SelectedIndex = i
                            RaiseEvent Attention("A note was found matching that search.")
                            Return
                        End If
                        i += 1
                    Loop
                End If
                RaiseEvent Warning(String.Format("A note containing the text '{0}' was NOT found.", txtFind.Text))
            End With

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "Find")
            RaiseEvent ErrorMsg("There was a problem searching through the notes.")
        End Try
    End Sub

    ''' <summary>
    ''' Only in read-only mode, the list background turns red while the selected entry contains
    ''' Alert. InStr here is case-sensitive.
    ''' </summary>
    Private Sub lstNotes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNotes.SelectedIndexChanged
        Try
            If Not mfReadOnly Then Return
            If lstNotes.SelectedItem IsNot Nothing Then
                If InStr(Convert.ToString(lstNotes.SelectedItem), "Alert") > 0 Then
                    lstNotes.BackColor = Color.Red
                Else
                    lstNotes.BackColor = Color.FromArgb(222, 222, 222)  '#DEDEDE
                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "lstNotes_SelectedIndexChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Holds the most recent note added or loaded, after brief-form expansion; Add reuses it for
    ''' empty entries.
    ''' </summary>
    ReadOnly Property LastNote() As String
        Get
            Return msLastNote
        End Get
    End Property

    ''' <summary>
    ''' Puts the caret in the note entry box so typing and Enter add a note directly.
    ''' </summary>
    Public Sub SetFocusToNotes()
        Try
            txtNote.Select()
        Catch ex As Exception
            gLogger.WriteException(ex, "NotesWindow", "SetFocusToNotes")
        End Try
    End Sub

End Class
