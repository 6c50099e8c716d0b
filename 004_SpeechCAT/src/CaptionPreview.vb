''' <summary>
''' Keeps a rolling buffer of caption lines, wraps incoming dictation to a character width and
''' paints each non-empty line as white bold monospace text on a black strip. AddText is the entry
''' point: AddToLastLine appends text at the current line index miLastLine and reflows overlong
''' lines, PushUpALine scrolls the buffer while that index runs past LineCount, and
''' AddEndingMusicNote closes finished music lines with a note. msLine and mfMusicModeWasOn run in
''' parallel, one music flag per line. LineCount must be set to a positive value before any text is
''' added, because that setter is what allocates both arrays.
''' </summary>
Public Class CaptionPreview

#Region " Properties "
    ''' <summary>
    ''' When set, MusicMode always reads False and AddToLastLine neither moves past full lines nor
    ''' reflows overlong ones.
    ''' </summary>
    Private mfIsEncoder As Boolean
    Public Property IsEncoder() As Boolean
        Get
            Return mfIsEncoder
        End Get
        Set(ByVal Value As Boolean)
            mfIsEncoder = Value
        End Set
    End Property

    Private mfMusicMode As Boolean
    Public Property MusicMode() As Boolean
        Get
            Return (Not mfIsEncoder AndAlso mfMusicMode)
        End Get
        Set(ByVal Value As Boolean)
            ' An encoder never enters music mode. The offset shrinks the usable width by one
            ' column, so with CharactersPerLine 32 and music on, a line counts as full at 31
            ' characters.
            If mfIsEncoder Then
                mfMusicMode = False
            Else
                mfMusicMode = Value
            End If
            If mfMusicMode Then
                miMusicModeOffset = 1
            Else
                miMusicModeOffset = 0
            End If
        End Set
    End Property

    Public Property LineCount() As Integer
        Get
            Return miLineCount
        End Get
        Set(ByVal Value As Integer)
            Try
                ' Zero or negative values are ignored, so the arrays stay unallocated until a
                ' positive count arrives. The 150 spare slots leave room for line indices past
                ' LineCount while one AddText call is still wrapping, before PushUpALine scrolls
                ' them off; for example, LineCount 3 allocates indices 0 to 153.
                If Value > 0 Then
                    miLineCount = Value
                    'We need the number/count
                    'Plus also an extra buffer of 150 lines
                    ReDim Preserve msLine(Value + 150)
                    'Need to inialise text lines to ""
                    Dim i As Integer
                    ' Preserve keeps existing text, but new slots start as Nothing; blanking them
                    ' lets the rest of the class read Length without null checks.
                    For i = 0 To msLine.GetUpperBound(0)
                        If msLine(i) Is Nothing Then
                            msLine(i) = ""
                        End If
                    Next
                    ' Reallocated without Preserve, so every music flag resets to False whenever
                    ' LineCount changes.
                    ReDim mfMusicModeWasOn(Value + 150)
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "CaptionPreview", "LineCount")
            End Try
        End Set
    End Property

    Private miCharactersPerLine As Integer
    Public Property CharactersPerLine() As Integer
        Get
            Return miCharactersPerLine
        End Get
        Set(ByVal Value As Integer)
            miCharactersPerLine = Value
        End Set
    End Property
#End Region

#Region " Public Subs "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Double buffering with user paint avoids flicker on the frequent Invalidate calls, and
        ' ResizeRedraw repaints the whole control on every resize.
        Me.SetStyle(Windows.Forms.ControlStyles.DoubleBuffer, True)
        Me.SetStyle(Windows.Forms.ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(Windows.Forms.ControlStyles.ResizeRedraw, True)
        Me.SetStyle(Windows.Forms.ControlStyles.UserPaint, True)

    End Sub

    Private msLine() As String
    Private mfMusicModeWasOn() As Boolean
    Private miLineCount As Integer
    ''' <summary>
    ''' Index of the line currently receiving text; it may briefly exceed LineCount - 1 until
    ''' PushUpALine brings it back.
    ''' </summary>
    Private miLastLine As Integer
    Private miMusicModeOffset As Integer
    Private miPendingNewLines As Integer
    Public Sub AddText(ByVal sText As String)
        Try
            ' A hidden preview skips all work, so text sent while it is hidden is never shown
            ' later.
            If Not Me.Visible Then
                Exit Sub
            End If
            ' A bare line break on an empty box is dropped, so the display never starts with blank
            ' rows.
            If sText = vbCrLf Then
                If BoxIsEmpty() Then Exit Sub
            End If

            'Convert back to music since it goes thru the reply window which cleans up unprintables!
            sText = sText.Replace(ChrW(17) & "7", "♩")

            'Put new text into the bottom most empty line
            'Then, while there are too many lines
            'Push up a line (out the top line)
            AddToLastLine(sText)
            ' Each push drops the top line and lowers miLastLine by one, so this repeats until the
            ' current index is back within LineCount; for example, LineCount 3 with miLastLine 4
            ' takes two pushes.
            While BoxHasTooManyLines()
                PushUpALine()
            End While
            'End of Phrase has opportunity to add ending music note
            AddEndingMusicNote()
            ' Only marks the control dirty; the lines are drawn by the Paint handler.
            Me.Invalidate()
        Catch ex As Exception
            'Don't show the user this, especially if this is being done from a reply window.
            gLogger.WriteException(ex, "CaptionPreviewCtrl", "AddText")
        End Try
    End Sub
    ''' <summary>
    ''' Appends " ♩" to every music-mode line above the current one that does not already end with a
    ''' note, leaving the current line open for more text. A line holding only "♩ " is skipped, and
    ''' "♩ la" becomes "♩ la ♩". Errors here are swallowed without logging.
    ''' </summary>
    Private Sub AddEndingMusicNote()
        Try
            Dim iLastLine As Integer
            iLastLine = miLastLine - 1
            Dim sLastChar As String
            Dim iRow As Integer
            For iRow = 0 To iLastLine
                sLastChar = Microsoft.VisualBasic.Right(msLine(iRow), 1)
                If sLastChar <> "♩" Then
                    If mfMusicModeWasOn(iRow) AndAlso msLine(iRow) <> "♩ " Then
                        If sLastChar <> " " Then msLine(iRow) &= " "
                        msLine(iRow) &= "♩"
                    End If
                End If
            Next
        Catch ex As Exception


        End Try
    End Sub
    ''' <summary>
    ''' Scrolls the whole buffer, spare slots included, up by one. The top line is lost, and the new
    ''' bottom slot gets an empty line flagged with the current music mode.
    ''' </summary>
    Private Sub PushUpALine()
        Try
            'Delete the top line, push up all the lines in the array
            Dim iLine As Integer
            For iLine = 0 To (msLine.GetUpperBound(0) - 1)
                msLine(iLine) = msLine(iLine + 1)
                mfMusicModeWasOn(iLine) = mfMusicModeWasOn(iLine + 1)
            Next
            msLine(msLine.GetUpperBound(0)) = ""
            mfMusicModeWasOn(mfMusicModeWasOn.GetUpperBound(0)) = mfMusicMode
            'Blank the new bottom line
            If miLastLine > 0 Then
                miLastLine -= 1
            End If
            ' After the shift, if the line now at miLastLine is already full and a visible row
            ' remains below it, the next text starts on the following row.
            If miLastLine + 1 < miLineCount Then
                If msLine(miLastLine).Length >= miCharactersPerLine Then
                    miLastLine += 1
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreviewCtrl", "PushUpALine")
        End Try
    End Sub
    ''' <summary>
    ''' Splits the text at each CRLF, appends each piece to the current line, and moves the index
    ''' down after any piece that ended in CRLF. For "a" &amp; vbCrLf &amp; "b" the loop runs twice:
    ''' "a" goes onto the current line, the index advances, and "b" starts the next line.
    ''' </summary>
    Private Sub AddToLastLine(ByVal sText As String)
        Dim iIndex As Integer
        Dim fNewLine As Boolean
        Dim sPartOfLine As String
        ' Records the last stage reached, so the log shows whether an exception came before or
        ' after the append.
        Dim msg As String = ""

        Try
            Do
                'Add to current text
                iIndex = InStr(sText, vbCrLf)
                If iIndex > 0 Then
                    sPartOfLine = Microsoft.VisualBasic.Left(sText, iIndex - 1)
                    sText = Microsoft.VisualBasic.Mid(sText, iIndex + 2)
                    fNewLine = True
                Else
                    sPartOfLine = sText
                    sText = ""
                    fNewLine = False
                End If
                'If there is already a line, add fitting text to it

                msg = "Before Add"
                'If current line is full, then go to next line first
                If Not mfIsEncoder AndAlso msLine(miLastLine).Length >= (miCharactersPerLine - miMusicModeOffset) AndAlso miLastLine + 1 < miLineCount Then
                    ' Advancing happens only while a visible row remains below. On the last row
                    ' the text is appended anyway, and the reflow below wraps the overflow into a
                    ' spare slot that AddText then scrolls up.
                    miLastLine += 1
                End If
                'First character in caption window should be music note if music mode is active
                If mfMusicMode AndAlso msLine(miLastLine).Length = 0 Then
                    sPartOfLine = "♩ " & sPartOfLine
                End If
                'Add the new text to the caption line, and set music mode for this line
                msLine(miLastLine) = msLine(miLastLine) & sPartOfLine
                ' AddEndingMusicNote later reads this flag to decide whether to close the line
                ' with a note.
                mfMusicModeWasOn(miLastLine) = mfMusicMode

                msg = "After Add"

                'Now, break the text (that's already on the end of the current line),
                'but see if the last line with too much text on it can break into 2 lines
                If mfIsEncoder = False Then
                    Dim iFirstLine As Integer
                    ' Reflow starts at the first overlong visible line, which may sit above the
                    ' current one.
                    iFirstLine = GetFirstTooLongLine()
                    If iFirstLine >= 0 Then
                        ReformatFromLine(iFirstLine)
                    End If
                End If


                ' Only a CRLF split moves to a fresh line; a piece that ends without one leaves
                ' later text joining the same line.
                If fNewLine Then
                    miLastLine += 1
                End If
            Loop While sText.Length > 0
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreviewCtrl", "AddToLastLine")
            gLogger.Write(msg)
        End Try
    End Sub
    ''' <summary>
    ''' Blanks every slot and clears every music flag, spare slots included, then restarts at the
    ''' top row.
    ''' </summary>
    Public Sub EraseCtrl()
        Try
            Dim iLine As Integer
            For iLine = 0 To msLine.GetUpperBound(0)
                msLine(iLine) = ""
                mfMusicModeWasOn(iLine) = False
            Next
            miLastLine = 0
            Me.Invalidate()
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreviewCtrl", "EraseCtrl")
        End Try
    End Sub
    ''' <summary>
    ''' Lines ending in "¶" are exempt from the width check, and lines past LineCount are never
    ''' examined; returns -1 when every visible line fits.
    ''' </summary>
    Private Function GetFirstTooLongLine() As Integer
        Try
            'Find the first line that's too long to fit in the width
            Dim iLine As Integer
            For iLine = 0 To miLineCount - 1
                If Microsoft.VisualBasic.Right(msLine(iLine), 1) = "¶" Then
                    'Skip newline indicator
                ElseIf msLine(iLine).Length > miCharactersPerLine - miMusicModeOffset Then
                    Return iLine 'Return the 0-indexed line #
                End If
            Next
            Return -1   'No too long lines
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreviewCtrl", "GetFirstTooLongLine")
        End Try
    End Function

    ''' <summary>
    ''' For each overlong line from iLine down, searches backward from column CharactersPerLine - 1
    ''' for a space or tab. It keeps the line up to and including that space and writes the
    ''' remainder as the whole text of the next slot, stopping at the first line that fits. With
    ''' width 10, "the quick brown" keeps "the " (the space at column 10 is not considered) and
    ''' moves "quick brown" down, which is then split into "quick " and "brown".
    ''' </summary>
    Private Sub ReformatFromLine(ByVal iLine As Integer)
        Try
            'Starting from the line indicated by iLine, 
            'try to push the last word to the start of the next line
            'until a line can actually fit
            Dim iIndex As Integer
            For iIndex = iLine To msLine.GetUpperBound(0)
                If msLine(iIndex).Length <= (miCharactersPerLine - miMusicModeOffset) Then
                    Continue For
                End If

                Dim sCharacter As String
                Dim sLastWord As String = ""

                For iChar As Integer = miCharactersPerLine - 1 To 1 Step -1
                    sCharacter = Microsoft.VisualBasic.Mid(msLine(iIndex), iChar, 1)
                    'Find the last space
                    '(If the space is on the last character of the line 
                    'then the next line doesn't start with a space)
                    If sCharacter = " " OrElse sCharacter = vbTab Then
                        'Get everything after it
                        sLastWord = Microsoft.VisualBasic.Mid(msLine(iIndex), iChar + 1)
                        'And put it at the start of the next line
                        msLine(iIndex) = Microsoft.VisualBasic.Left(msLine(iIndex), iChar)
                        'Set last line used
                        miLastLine = iIndex
                        sCharacter = Microsoft.VisualBasic.Left(sLastWord, 1)
                        ' A tab right after the break space is dropped, so the carried word does
                        ' not start indented.
                        If sCharacter = vbTab Then
                            sLastWord = Microsoft.VisualBasic.Mid(sLastWord, 2)
                        End If
                        Exit For
                    End If
                Next

                ' A line with no space in the scanned range keeps its full length and nothing is
                ' carried. The final slot of the array is never written, and in music mode the
                ' carried text is prefixed with "¶ ".
                If sLastWord.Length > 0 AndAlso iIndex + 1 < msLine.GetUpperBound(0) Then
                    If mfMusicMode Then sLastWord = "¶ " & sLastWord
                    msLine(iIndex + 1) = sLastWord
                    mfMusicModeWasOn(iIndex + 1) = mfMusicMode
                    miLastLine = iIndex + 1
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreview", "ReformatFromLine")
        End Try
    End Sub


    ''' <summary>
    ''' True once the current line index reaches LineCount, meaning the text has run past the last
    ''' visible row.
    ''' </summary>
    Private Function BoxHasTooManyLines() As Boolean
        Try
            Return miLastLine + 1 > miLineCount
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreview", "BoxHasTooManyLines")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Removes the last iLength characters of the current line and leaves a shorter line untouched.
    ''' It does not repaint, so the change only shows on the next Invalidate.
    ''' </summary>
    Public Sub TrimEnd(ByVal iLength As Integer)
        Try
            If Not Me.Visible Then Exit Sub

            If miLastLine >= 0 AndAlso miLastLine < msLine.GetLength(0) Then
                If msLine(miLastLine).Length >= iLength Then
                    msLine(miLastLine) = Microsoft.VisualBasic.Left(msLine(miLastLine), msLine(miLastLine).Length - iLength)
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreview", "TrimEnd")
        End Try
    End Sub


    ''' <summary>
    ''' Checks every slot, including the spare ones.
    ''' </summary>
    Private Function BoxIsEmpty() As Boolean
        Dim iLine As Integer
        For iLine = 0 To msLine.GetUpperBound(0)
            If msLine(iLine).Length > 0 Then
                Return False
            End If
        Next
        Return True
    End Function
#End Region

#Region " Painting "
    Private Sub CaptionPreview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            If msLine Is Nothing Then
                Exit Sub
            End If
            Dim dCurrY As Double
            dCurrY = 0
            Dim iLineHeight As Integer
            iLineHeight = 16
            Dim iLine As Integer
            ' Empty slots still advance Y by the fixed 16 pixels, so each line keeps its own row
            ' position.
            For iLine = 0 To msLine.GetUpperBound(0)
                If msLine(iLine).Length > 0 Then
                    DrawRow(dCurrY, e.Graphics, msLine(iLine))
                End If
                dCurrY += iLineHeight
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreviewCtrl", "Paint")
        End Try
    End Sub
    ''' <summary>
    ''' Measures the text in bold 12-point Courier New, fills a black box of exactly that size at
    ''' the left edge, then draws the text in white on it, so the background shows only behind text.
    ''' </summary>
    Private Sub DrawRow(ByVal dY As Double, ByVal g As Graphics, ByVal sText As String)
        Try
            Dim fCaptionFont As Font
            Dim oCaptionBrush As Brush
            fCaptionFont = New System.Drawing.Font("Courier New", 12, FontStyle.Bold, GraphicsUnit.Point)
            oCaptionBrush = Brushes.White
            Dim FontSize As SizeF
            Dim RectText As RectangleF
            FontSize = g.MeasureString(sText, fCaptionFont)
            RectText.Y = dY
            RectText.Width = FontSize.Width
            RectText.Height = FontSize.Height
            g.FillRectangle(Brushes.Black, RectText)
            g.DrawString(sText, fCaptionFont, oCaptionBrush, RectText.X, dY)
            fCaptionFont.Dispose()

        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreviewWindow", "DrawCaption")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Steps the current line index back one row only when that row is already empty, never below
    ''' 0, and then repaints; no characters are removed here.
    ''' </summary>
    Public Sub EraseCharacters(ByVal iCount As Integer)
        If miLastLine >= 0 AndAlso msLine IsNot Nothing AndAlso msLine.Length > miLastLine AndAlso msLine(miLastLine).Length = 0 Then
            miLastLine -= 1
            If miLastLine < 0 Then
                miLastLine = 0
            End If
        End If
        Me.Invalidate()
    End Sub
End Class
