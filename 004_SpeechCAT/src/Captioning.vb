Imports System.ComponentModel

Public Class Captioning
    ''' <summary>
    ''' Kept as a field so the F10 hotkey registration made in Captioning_Load stays with the form
    ''' for its lifetime.
    ''' </summary>
    Private ghk As KeyHandler

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Created by SetSize and used by SaveSize, so SaveSize depends on SetSize having run first.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver
    ''' <summary>
    ''' If CaptioningSetup throws, the exception is logged and the form is still constructed.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile, "", False)
        InitializeComponent()
        whatForm = FormType.Captioning
        Try
            CaptioningSetup()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Captioning", "New")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The empty override replaces the inherited behaviour, so showing or hiding line numbers does
    ''' nothing on this form.
    ''' </summary>
    Protected Overrides Sub ShowHideLineNumbers(ByVal fShow As Boolean)

    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        CaptioningToolClick(e)
    End Sub

#Region " Send Text to Feed "
    Protected Overrides Sub SendTextToFeed()
        CaptioningSendTextToFeed()
    End Sub
#End Region

#Region " Document Margins "
    Protected Overrides Sub SetDocumentMargins()
        ' Screen sizing is checked first and takes precedence over display-set sizing; with
        ' neither option set, margins are left unchanged.
        If gOptions.SizeDocumentToScreen Then
            CaptioningSetDocumentMargins()
        ElseIf gOptions.SizeDocumentToDisplaySet Then
            setMarginsFromDisplaySet()
        End If
    End Sub

    ''' <summary>
    ''' This handler and the txtScript handler recompute margins only in screen-sizing mode, so
    ''' display-set margins are not recalculated when the controls resize.
    ''' </summary>
    Private Sub txtWords_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWords.Resize
        If gOptions.SizeDocumentToScreen Then
            CaptioningSetDocumentMargins()
        End If
    End Sub

    Private Sub txtScript_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScript.Resize
        If gOptions.SizeDocumentToScreen Then
            CaptioningSetDocumentMargins()
        End If
    End Sub
#End Region

    Protected Overrides Sub NextDisplaySet(ByVal fForward As Boolean)
        CaptioningNextDisplaySet(fForward)
    End Sub

    Protected Overrides Sub OptionsChanged()
        ' The base options are applied before the captioning-specific ones.
        MyBase.OptionsChanged()
        CaptioningOptionsChanged()
    End Sub

    ''' <summary>
    ''' Captioning commands are tried first, and the inherited command handling is consulted only
    ''' when the text is not one of them. The captioning check receives fCaptioningDeleteLast but
    ''' not fDeleteLast.
    ''' </summary>
    Protected Overrides Function IsCommand(ByVal sText As String, ByRef fDeleteLast As Boolean, ByRef fCaptioningDeleteLast As Boolean, ByVal fFirstInUtterance As Boolean, ByRef sExtraText As String) As Boolean
        Dim fIsCommand As Boolean

        fIsCommand = CaptioningIsCommand(sText, fFirstInUtterance, fCaptioningDeleteLast, sExtraText)
        If fIsCommand = False Then
            fIsCommand = MyBase.IsCommand(sText, fDeleteLast, fCaptioningDeleteLast, fFirstInUtterance, sExtraText)
        End If
        Return fIsCommand
    End Function

#Region "Set up size"
    Overrides Sub SetSize()
        Try
            mSizeSaver = New FormSizeSaver(Me, "Captioning", 1)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Captioning", "SetSize")
        End Try
    End Sub
    Public Overrides Sub SaveSize()
        Try
            ' If SetSize failed or never ran, mSizeSaver is Nothing, and the resulting exception
            ' is logged here rather than raised.
            mSizeSaver.Save()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Captioning", "SaveSize")
        End Try
    End Sub
#End Region

    Private Sub Captioning_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Registers F10 against this form, so the WndProc override below can react to the
            ' hotkey message.
            ghk = New KeyHandler(Keys.F10, Me)
            ghk.Register()
            CaptioningLoad()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Captioning", "Captioning_Load")
        End Try
    End Sub

    ' Overrides the WndProc to trap the message from Pressing F10
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg.ToString = WM_HOTKEY Then
            ScriptToCaptioning()
        End If
        ' Every message, including the hotkey, is still passed on to the base handling.
        MyBase.WndProc(m)
    End Sub
End Class

''' <summary>
''' Tracks the start of unsent dictated text and raises events for the owner to read, colour, send
''' or delete that text. It holds only a character position; the text itself is always obtained
''' through RequestBuffer.
''' </summary>
Public Class CaptioningBuffer
    ''' <summary>
    ''' A value of -1 means no buffered text; the next Add then sets the start.
    ''' </summary>
    Private miStart As Integer = -1
    ''' <summary>
    ''' Stays 0 until OptionsChanged is called, so before then any buffer with one or more counted
    ''' words is sent at once.
    ''' </summary>
    Private miMaxWordCount As Integer
    ''' <summary>
    ''' The handler fills sText with the editor text that begins at iStart.
    ''' </summary>
    Public Event RequestBuffer(ByVal iStart As Integer, ByRef sText As String)
    ''' <summary>
    ''' The arguments are the positions where text outside and inside the buffer begin; -1 stands
    ''' for none, as Show and Hide use them.
    ''' </summary>
    Public Event ColorBuffer(ByVal iStartOutside As Integer, ByVal iStartInside As Integer)
    Public Event SendAndColor(ByVal iStartOutside As Integer, ByVal iStartInside As Integer, ByVal sText As String)
    Public Event DeleteBuffer(ByVal iStart As Integer)
    Public Event DeleteLastWord(ByVal iStart As Integer, ByVal fDeleteLastIsFirstInUtterance As Boolean)


    Public Sub OptionsChanged(ByVal iWordCount As Integer)
        miMaxWordCount = iWordCount
    End Sub

    Public Sub Add(ByVal iTextStart As Integer)
        ' add the text to the start of the buffer
        ' send the words if the word count is greater than OCG
        Try
            Dim sBuffer As String = ""
            Dim iWordCount As Integer

            ' The start only ever moves earlier, so text inserted before the current buffer is
            ' included.
            If miStart = -1 OrElse miStart > iTextStart Then
                miStart = iTextStart
            End If
            RaiseEvent RequestBuffer(miStart, sBuffer)
            iWordCount = CountWords(sBuffer)
            ' Example: with a maximum of 10 and 12 counted words, SendWords sends the oldest 2 and
            ' keeps 10 buffered.
            If iWordCount <= miMaxWordCount Then
                RaiseEvent ColorBuffer(-1, miStart)
            Else
                SendWords(iWordCount, sBuffer)
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptioningBuffer", "Add")
        End Try
    End Sub

    Private Sub SendWords(ByVal iWordCount As Integer, ByVal sBuffer As String)
        ' send the given text to the datacaster
        ' change miStart
        Try
            Dim iTextLen As Integer

            ' The result is the number of oldest words to send. Flush passes -1, which makes this
            ' negative, and GetNWords then returns the whole buffer.
            iWordCount -= miMaxWordCount
            iTextLen = GetNWords(iWordCount, sBuffer)
            ' GetNWords has truncated sBuffer through its ByRef parameter, so the event receives
            ' only the text being sent.
            RaiseEvent SendAndColor(miStart, miStart + iTextLen, sBuffer)
            ' The start advances past the sent text. The length is measured with each CR LF pair
            ' collapsed to one character.
            miStart += iTextLen
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptioningBuffer", "SendWords")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the character length of the first iSendCount words, trailing whitespace included,
    ''' and cuts sBuffer down to that text. If an exception is raised, it returns 0.
    ''' </summary>
    Private Function GetNWords(ByVal iSendCount As Integer, ByRef sBuffer As String) As Integer
        Dim iStartNewText As Integer
        Try
            Dim sChar As String
            Dim fInWhiteSpace As Boolean

            ' Line breaks become a single character, so the positions counted here match the
            ' length added to miStart.
            sBuffer = sBuffer.Replace(vbCrLf, vbCr)
            If iSendCount > 0 Then
                Dim iWordsFound As Integer

                sChar = ""
                ' Example: for "ab  cd ef" and one word, the first inner loop stops after the
                ' space at position 3. The second loop reads the second space and also consumes
                ' "c", reaching 5. The final decrement gives 4, which is "ab  ".
                Do While iWordsFound < iSendCount
                    ' read to white space
                    Do
                        sChar = Mid(sBuffer, iStartNewText + 1, 1)
                        If sChar.Length = 0 Then
                            Exit Do
                        End If
                        iStartNewText += 1
                    Loop While TextUtils.IsWhiteSpace(sChar) = False

                    ' read white space
                    fInWhiteSpace = False
                    Do
                        sChar = Mid(sBuffer, iStartNewText + 1, 1)
                        If sChar.Length = 0 Then
                            Exit Do
                        End If
                        iStartNewText += 1
                        fInWhiteSpace = True
                    Loop While TextUtils.IsWhiteSpace(sChar)

                    iWordsFound += 1
                Loop
                If fInWhiteSpace Then
                    iStartNewText -= 1
                End If
            End If

            ' This happens when no words are requested, as from Flush, or when the buffer is
            ' empty; the whole buffer is then sent.
            If iStartNewText = 0 Then
                iStartNewText = sBuffer.Length
            End If
            ' The sent portion keeps its CR LF pairs for the event handler.
            sBuffer = Left(sBuffer, iStartNewText).Replace(vbCr, vbCrLf)
            Return iStartNewText
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Captioning Buffer", "GetNWords")
        End Try
    End Function

    ''' <summary>
    ''' Sends everything from miStart, even within the word limit, by passing a negative count.
    ''' </summary>
    Public Sub Flush()
        ' send all buffered text, possibly out of window
        Try
            Dim sBuffer As String = ""
            RaiseEvent RequestBuffer(miStart, sBuffer)
            SendWords(-1, sBuffer)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptioningBuffer", "Flush")
        End Try
    End Sub

    Private Function CountWords(ByVal sText As String) As Integer
        Try
            ' This counts separators, not words. "one two " gives 2, "one two" gives 1, "a  b"
            ' gives 2, and an empty string gives 0.
            Return Split(sText.Replace(vbCrLf, " ").Replace(vbTab, " "), " ", , CompareMethod.Binary).GetLength(0) - 1
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptioningBuffer", "CountWords")
        End Try
    End Function

    Public Sub Hide()
        ' hide the buffer
        Try
            ' Hide and Show swap the arguments, marking the buffered text as outside or inside the
            ' buffer.
            RaiseEvent ColorBuffer(miStart, -1)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptioningBuffer", "Hide")
        End Try
    End Sub

    Public Sub Show()
        ' show the buffer
        Try
            RaiseEvent ColorBuffer(-1, miStart)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptioningBuffer", "Show")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the buffer holds at least one counted word and DeleteLastWord was
    ''' raised. A lone word with no trailing space counts as 0, so the result is False. An exception
    ''' also yields False.
    ''' </summary>
    Public Function DeleteLastEditorWord(ByVal fDeleteLastIsFirstInUtterance As Boolean) As Boolean
        ' Delete the last word, either from the buffer, or the editor
        Try
            Dim sBuffer As String = ""

            RaiseEvent RequestBuffer(miStart, sBuffer)

            If CountWords(sBuffer) > 0 Then
                RaiseEvent DeleteLastWord(miStart, fDeleteLastIsFirstInUtterance)
                Return True
            End If
            Return False
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptioningBuffer", "DeleteLastEditorWord")
        End Try
    End Function

    Public Sub DeleteAll()
        Try
            RaiseEvent DeleteBuffer(miStart)
            ' The reset makes the next Add take its own position as the new buffer start.
            miStart = -1
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptioningBuffer", "DeleteAll")
        End Try
    End Sub

    Property Start() As Integer
        Get
            Return miStart
        End Get
        Set(ByVal Value As Integer)
            miStart = Value
        End Set
    End Property

End Class

''' <summary>
''' Holds one caption window layout and reads or writes a numbered list of them in the "Captions"
''' section of an ini file.
''' </summary>
Public Class CaptionPosition
    Private miDisplayRow As Integer
    Private miRollupRows As Integer
    Private miCharactersPerLine As Integer
    Private msDataService As String
    Private miNumber As Integer

    ''' <summary>
    ''' Used only to prefix Name; Load does not set it.
    ''' </summary>
    WriteOnly Property Number() As Integer
        Set(ByVal Value As Integer)
            miNumber = Value
        End Set
    End Property

    Property DisplayRow() As Integer
        Get
            Return miDisplayRow
        End Get
        Set(ByVal Value As Integer)
            miDisplayRow = Value
        End Set
    End Property

    Property RollupRows() As Integer
        Get
            Return miRollupRows
        End Get
        Set(ByVal Value As Integer)
            miRollupRows = Value
        End Set
    End Property

    Property CharactersPerLine() As Integer
        Get
            Return miCharactersPerLine
        End Get
        Set(ByVal Value As Integer)
            miCharactersPerLine = Value
        End Set
    End Property

    Property DataService() As String
        Get
            Return msDataService
        End Get
        Set(ByVal Value As String)
            msDataService = Value
        End Set
    End Property
    ReadOnly Property Name() As String
        Get
            Return miNumber.ToString & ". Display: " & miDisplayRow.ToString & ", Rollup: " & miRollupRows.ToString & ", Width: " & miCharactersPerLine.ToString & ", Service: " & msDataService.ToString
        End Get
    End Property


    ''' <summary>
    ''' Returns Nothing when PositionCount is missing or 0, or when reading fails.
    ''' </summary>
    Public Shared Function Load(ByVal sFile As String) As CaptionPosition()
        ' load all positions from ini file
        Try
            Dim aPositions() As CaptionPosition = Nothing
            Dim iCount As Integer
            Dim iIndex As Integer
            Dim ini As New Ini(sFile, "Captions", "PositionCount")

            ini.GetValue(iCount, 0)
            If iCount > 0 Then
                ReDim aPositions(iCount - 1)
                For iIndex = 0 To iCount - 1
                    aPositions(iIndex) = New CaptionPosition
                    With aPositions(iIndex)
                        ' Each field's key is suffixed with its index, such as "DisplayRow2". The
                        ' defaults passed are 32 characters per line, service "C1", row 15 and 3
                        ' rollup rows.
                        ini.Key = "CharactersPerLine" & iIndex.ToString
                        ini.GetValue(.CharactersPerLine, 32)

                        ini.Key = "DataService" & iIndex.ToString
                        ini.GetValue(.DataService, "C1", False)

                        ini.Key = "DisplayRow" & iIndex.ToString
                        ini.GetValue(.DisplayRow, 15)

                        ini.Key = "RollupRows" & iIndex.ToString
                        ini.GetValue(.RollupRows, 3)
                    End With
                Next
            End If
            Return aPositions
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptionPosition", "Load")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Uses the same keys as Load, so a saved list reloads in the same order. Keys with higher
    ''' indexes from an earlier, longer list stay in the file, but Load ignores them because it
    ''' reads only up to PositionCount.
    ''' </summary>
    Public Shared Sub Save(ByVal sFile As String, ByVal cp As CaptionPosition())
        ' Save all positions to the ini file
        Try
            Dim iIndex As Integer
            Dim ini As New Ini(sFile, "Captions", "PositionCount")

            ' A Nothing array writes a count of 0, which makes Load return Nothing.
            If cp Is Nothing Then
                ini.SetValue(0)
            Else
                ini.SetValue(cp.Length)

                For iIndex = 0 To cp.GetUpperBound(0)
                    ini.Key = "CharactersPerLine" & iIndex.ToString
                    ini.SetValue(cp(iIndex).CharactersPerLine)

                    ini.Key = "DataService" & iIndex.ToString
                    ini.SetValue(cp(iIndex).DataService, False)

                    ini.Key = "DisplayRow" & iIndex.ToString
                    ini.SetValue(cp(iIndex).DisplayRow)


                    ini.Key = "RollupRows" & iIndex.ToString
                    ini.SetValue(cp(iIndex).RollupRows)
                Next iIndex
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "CaptionPosition", "Save")
        End Try
    End Sub

End Class
