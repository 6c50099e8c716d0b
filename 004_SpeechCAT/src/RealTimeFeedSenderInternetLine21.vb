Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Caption encoder sender that turns plain text into line-21 command strings. Each caption line
''' begins with the start-of-line sequence built from CaptionPosition, text is word-wrapped to
''' CharactersPerLine, CRLFs become queued new lines, and strings starting with character 3 or 1
''' pass through untouched.
''' </summary>
Public Class RealTimeFeedSenderInternetLine21
    Inherits RealTimeFeedSenderInternet

    ''' <summary>
    ''' Fixed prefix set in the constructor; L21EncodingStartOfLine appends the roll-up and row
    ''' codes to it.
    ''' </summary>
    Private msL21StartOfLineBase As String
    ''' <summary>
    ''' Full sequence sent at the start of every caption line; stays unset until a CaptionPosition
    ''' exists.
    ''' </summary>
    Private msL21StartOfLine As String
    ''' <summary>
    ''' Cleared by AfterConnect so the first text after each connect opens a line without the
    ''' trailing music sequence.
    ''' </summary>
    Private mfSentFirstStartOfLine As Boolean
    ''' <summary>
    ''' Columns already used on the current line; set to miLineCharacterMax to force the next text
    ''' onto a new line.
    ''' </summary>
    Private miLineCharacterCount As Integer
    Private miLineCharacterMax As Integer
    Private mfClearScreen As Boolean
    Private mfMusicMode As Boolean
    ''' <summary>
    ''' 1 in music mode, else 0; subtracted from the usable line width in SendLine21.
    ''' </summary>
    Private miMusicModeOffset As Integer
    ''' <summary>
    ''' Line breaks seen in Send but not yet emitted; SendLine21 opens one line per count before its
    ''' next text, so trailing breaks wait for more text.
    ''' </summary>
    Private miPendingNewLines As Integer

    Private mCaptionPosition As CaptionPosition

    ''' <summary>
    ''' Setting it also sets miMusicModeOffset, so each music-mode line holds one fewer text column,
    ''' leaving room for the sequence CaptionsBeginLine adds before the next line start.
    ''' </summary>
    Public Property MusicMode() As Boolean
        Get
            Return mfMusicMode
        End Get
        Set(ByVal value As Boolean)
            mfMusicMode = value
            If mfMusicMode Then
                miMusicModeOffset = 1
            Else
                miMusicModeOffset = 0
            End If
        End Set
    End Property

    Public Property ClearScreen() As Boolean
        Get
            Return mfClearScreen
        End Get
        Set(ByVal value As Boolean)
            mfClearScreen = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning rebuilds the start-of-line and line width at once and flags a clear screen, which
    ''' the next non-command Send performs before its text.
    ''' </summary>
    Public Property CaptionPostion() As CaptionPosition
        Get
            Return mCaptionPosition
        End Get
        Set(ByVal value As CaptionPosition)
            mCaptionPosition = value
            SetStartOfLine()
            ClearScreen = True
        End Set
    End Property

    ''' <summary>
    ''' Sends the clear command and empties the preview only when connected, but always drops
    ''' pending new lines and marks the line full so the next text starts a fresh line; returns
    ''' False when disconnected or on error.
    ''' </summary>
    Public Function SendClearScreen() As Boolean
        Try
            Dim fSuccess As Boolean = False
            If Me.mfConnected Then
                Me.Send(Char.ConvertFromUtf32(20) & Char.ConvertFromUtf32(44))
                ErasePreviewWindow()
                fSuccess = True
            End If
            miPendingNewLines = 0
            miLineCharacterCount = miLineCharacterMax
            Return fSuccess

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "SendClearScreen")
        End Try

        Return False
    End Function


    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)
        msL21StartOfLineBase = Char.ConvertFromUtf32(20) & "-" & Char.ConvertFromUtf32(3) & Char.ConvertFromUtf32(1) & "3" & Char.ConvertFromUtf32(13)
        miPendingNewLines = 0

        If mStyle.ForceAsciiEncoding Then
            mEncoding = Encoding.ASCII
        Else
            mEncoding = Encoding.UTF8
        End If

        SetCaptionPositionFromStyle()
    End Sub

    ''' <summary>
    ''' Copies row, width, roll-up rows and data service from the style only when the viewer is
    ''' "Caption Encoder"; for any other viewer the position stays Nothing.
    ''' </summary>
    Private Sub SetCaptionPositionFromStyle()
        Try
            If mStyle.Viewer = "Caption Encoder" Then
                mCaptionPosition = New CaptionPosition
                With mCaptionPosition
                    .DisplayRow = mStyle.DisplayRow
                    .CharactersPerLine = mStyle.CharactersPerLine
                    .RollupRows = mStyle.RollupRows
                    .DataService = mStyle.DataService
                End With

                SetStartOfLine()
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "SetCaptionPositionFromStyle")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the start-of-line string: base prefix, a roll-up code, then a row code chosen by data
    ''' service and DisplayRow. Returns an empty string when there is no position.
    ''' </summary>
    Private Function L21EncodingStartOfLine() As String
        If mCaptionPosition Is Nothing Then
            Return ""
        End If

        ' The roll-up code is character 35 plus RollupRows; for example 2 rows gives Chr(37), the
        ' percent sign.
        Dim sL21StartOfLine As String = msL21StartOfLineBase & Char.ConvertFromUtf32(20) & Microsoft.VisualBasic.Chr(35 + mCaptionPosition.RollupRows).ToString

        ' Each row maps to a leading character followed by P or p. Rows 1 to 10, 12 to 13 and 14
        ' to 15 share a character in pairs, row 11 alone uses 16, and a DisplayRow outside 1 to 15
        ' adds no row code.
        If mCaptionPosition.DataService = "C1" Then '1st field
            Select Case mCaptionPosition.DisplayRow
                Case 1
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(17) & "P"
                Case 2
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(17) & "p"
                Case 3
                    sL21StartOfLine = sL21StartOfLine & Chr(18) & "P"
                Case 4
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(18) & "p"
                Case 5
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(21) & "P"
                Case 6
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(21) & "p"
                Case 7
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(22) & "P"
                Case 8
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(22) & "p"
                Case 9
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(23) & "P"
                Case 10
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(23) & "p"
                Case 11
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(16) & "P"
                Case 12
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(19) & "P"
                Case 13
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(19) & "p"
                Case 14
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(20) & "P"
                Case 15
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(20) & "p"
            End Select

        Else ' 2nd field
            ' Any data service other than C1 uses the same row table with every leading character
            ' raised by 8; for example row 1 uses 25 instead of 17.
            Select Case mCaptionPosition.DisplayRow
                Case 1
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(25) & "P"
                Case 2
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(25) & "p"
                Case 3
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(26) & "P"
                Case 4
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(26) & "p"
                Case 5
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(29) & "P"
                Case 6
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(29) & "p"
                Case 7
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(30) & "P"
                Case 8
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(30) & "p"
                Case 9
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(31) & "P"
                Case 10
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(31) & "p"
                Case 11
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(24) & "P"
                Case 12
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(27) & "P"
                Case 13
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(27) & "p"
                Case 14
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(28) & "P"
                Case 15
                    sL21StartOfLine = sL21StartOfLine & Char.ConvertFromUtf32(28) & "p"
            End Select
        End If

        Return sL21StartOfLine
    End Function


    ''' <summary>
    ''' Returns the connection state after AfterConnect; exceptions from the base connect are logged
    ''' and the result is False.
    ''' </summary>
    Public Overrides Function Connect() As Boolean
        Try
            MyBase.Connect()
            AfterConnect()
            Return mfConnected
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "Connect")
        End Try
    End Function


    Protected Sub AfterConnect()

        If mfConnected Then
            SetOptions()
        Else
            Main.gLogger.Write("NOT CONNECTED.")
        End If
        ' Reset on every connect, whether it succeeded or not, so the first Send afterwards begins
        ' a fresh caption line.
        mfSentFirstStartOfLine = False

    End Sub

    Protected Overridable Sub DisconnectLine21()
        ' Sends character 6 twice; Disconnect calls this before the base disconnect so the
        ' characters go out first.
        MyBase.Send(Char.ConvertFromUtf32(6) & Char.ConvertFromUtf32(6))
    End Sub

    Public Overrides Sub Disconnect()
        Try
            DisconnectLine21()

            MyBase.Disconnect()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "Disconnect")
        End Try
    End Sub


    Private Sub SetStartOfLine()
        Try
            If mCaptionPosition Is Nothing Then
                Return
            End If
            msL21StartOfLine = L21EncodingStartOfLine()

            ' Takes the new line width and marks the line full, so the next text opens a line with
            ' the new start-of-line.
            miLineCharacterMax = mCaptionPosition.CharactersPerLine

            miLineCharacterCount = miLineCharacterMax

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "SetStartOfLine")
        End Try
    End Sub

    Public Overrides Sub SetOptions()
        Try
            SetStartOfLine()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "SetOptions")
        End Try

        MyBase.SetOptions()

    End Sub

    ''' <summary>
    ''' Keeps the column count in step with removed characters, but only when no more are removed than
    ''' the count; for example a count of 5 and an iCount of 5 leave it at 0.
    ''' </summary>
    Public Overrides Sub TrimEnd(ByVal iCount As Integer)
        Try
            If iCount <= miLineCharacterCount Then
                miLineCharacterCount -= iCount
            End If

            MyBase.TrimEnd(iCount)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "TrimEnd")
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for caption text. Returns True once handled, False on error, and exits without
    ''' sending when not connected.
    ''' </summary>
    Public Overrides Function Send(ByVal sText As String, Optional ByVal iIndex As Integer = -1) As Boolean
        Try
            If Not mfConnected Then Exit Function

            If Main.gfLogState Then
                Main.gLogger.Write("Send: " & sText)
            End If

            ' Strings starting with character 3 or 1 go out as they are, with no line setup,
            ' wrapping or clear screen.
            If IsEncoderCommand(sText) Then
                MyBase.Send(sText, iIndex)
                Return True
            End If

            ' The first text after a connect opens the line without the trailing music sequence
            ' and discards any queued breaks.
            If Not mfSentFirstStartOfLine Then
                miPendingNewLines = 0
                CaptionsBeginLine(False)
                mfSentFirstStartOfLine = True
            End If
            If mfClearScreen Then
                mfClearScreen = False
                SendClearScreen()
            End If

            ' A pilcrow becomes the two-character sequence that music mode sends, and is counted
            ' as two columns when wrapping.
            sText = sText.Replace("¶", Char.ConvertFromUtf32(17) + "7")

            Dim iNewLineLocation As Integer

            Dim sUnSent As String = sText 'The current text left to send
            Dim sLeftOver As String = "" 'The optional left over after a newline

            ' Splits on CRLF: text before each break goes to SendLine21 and each break adds one
            ' pending new line. For "A"+CRLF+CRLF+"B", A is sent, pending reaches 2, the empty
            ' middle part is skipped, and B then opens two new lines before it is sent.
            Do
                iNewLineLocation = InStr(sUnSent, vbCrLf)
                If iNewLineLocation > 0 Then
                    sLeftOver = Mid(sUnSent, iNewLineLocation + 2)
                    sUnSent = Left(sUnSent, iNewLineLocation - 1)
                    If sUnSent.Length > 0 Then
                        SendLine21(sUnSent)
                    End If
                    sUnSent = sLeftOver
                    miPendingNewLines += 1
                Else
                    SendLine21(sUnSent)
                    sLeftOver = ""
                End If

            Loop Until sLeftOver.Length = 0

            Return True
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "Send")
            Return False
        End Try

    End Function

    Private Function HasMoreThanNewLines(ByVal sLine As String) As Boolean
        Try
            Return sLine.Replace(vbCrLf, "").Length > 0

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "HasMoreThanNewLines")
        End Try
    End Function

    ''' <summary>
    ''' Wraps one piece of text into the remaining columns, breaking at the last space that fits and
    ''' opening new lines with CaptionsBeginLine as needed.
    ''' </summary>
    Private Sub SendLine21(ByVal sText As String)
        'This takes an input line without a newline in it and outputs it as proper preambled text
        Dim nLength As Integer
        Dim nInsertLocation As Integer
        Dim sBuffer As String = Nothing

        Try

            ' Text starting with character 20 passes through untouched and is not counted against
            ' the line.
            If Left(sText, 1) = Char.ConvertFromUtf32(20) Then 'Escape code
                MyBase.Send(sText)
                Exit Sub
            End If

            ' With a 32-column line, a count of 0 and no music mode, 40 characters whose last
            ' space within 32 is at 28: 28 characters are sent and the line marked full, then the
            ' next pass opens a new line, left-trims the 12 remaining characters and counts the 11
            ' sent.
            Do While sText.Length > 0

                Dim runOutOfSpaceOnLine = False

                ' Queued breaks from Send become line starts here, each appending the trailing
                ' music sequence when music mode is on.
                While miPendingNewLines > 0
                    Me.CaptionsBeginLine(True)
                    miPendingNewLines -= 1
                End While

                ' Opens a new line when no usable column remains, for example width 32 in music
                ' mode with a count of 31 or more.
                If miLineCharacterMax - miMusicModeOffset <= miLineCharacterCount Then
                    CaptionsBeginLine(True)
                End If

                nLength = miLineCharacterMax - miLineCharacterCount - miMusicModeOffset

                ' A remainder that fits is sent whole; otherwise, including an exact fit, the line
                ' counts as full and a break point is sought.
                If nLength > sText.Length Then
                    nLength = sText.Length
                Else
                    runOutOfSpaceOnLine = True
                End If

                nInsertLocation = nLength

                ' Backs up from the last column that fits to the nearest space, so the break falls
                ' after that space; if none is found, nothing is sent this pass and the line is
                ' marked full, unless the line is still empty, when the text is cut at the line
                ' end, or sent whole when the line has no usable width.
                If runOutOfSpaceOnLine Then
                    Do While nInsertLocation > 0
                        If Mid(sText, nInsertLocation, 1) = " " Then Exit Do
                        nInsertLocation -= 1

                        If Mid(sText, nInsertLocation + 1) = vbCr Then
                            Exit Do
                        End If
                    Loop
                    If nInsertLocation <= 0 AndAlso (miLineCharacterCount = 0 OrElse (mfMusicMode AndAlso miLineCharacterCount = 2)) Then
                        If nLength > 0 Then nInsertLocation = nLength Else nInsertLocation = sText.Length
                    End If
                End If

                If nInsertLocation > 0 Then
                    sBuffer = Microsoft.VisualBasic.Left(sText, nInsertLocation)
                    sText = Microsoft.VisualBasic.Mid(sText, nInsertLocation + 1)
                    If miLineCharacterCount = 0 Then 'If at beginning, trim all leading spaces
                        sBuffer = Microsoft.VisualBasic.LTrim(sBuffer)
                    End If
                    MyBase.Send(sBuffer)
                End If

                ' A partial line adds the sent length, taken after any leading-space trim; a
                ' wrapped line is marked full so the next pass opens a new line.
                If Not runOutOfSpaceOnLine Then
                    If sBuffer IsNot Nothing Then
                        miLineCharacterCount += sBuffer.Length
                    End If
                Else
                    miLineCharacterCount = miLineCharacterMax
                End If

            Loop

            Exit Sub
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "SendLine21")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the message from the first receiver address and port and states whether user
    ''' credentials are enabled.
    ''' </summary>
    Public Overrides Function ErrorMsg() As String
        ErrorMsg = String.Format("Make sure your Ip Address: {0}, and Port: {1} are correct.", mStyle.ReceiversIPAddress(0), mStyle.ReceiversIPPort(0))

        If mStyle.RealtimeHasUserPass Then
            ErrorMsg = ErrorMsg & "  Username and Password are enabled and will be sent if possible."
        Else
            ErrorMsg = ErrorMsg & "  Username and Password are not enabled and were not sent."
        End If
    End Function

    Public Overrides Function IsSerial() As Boolean
        Return False
    End Function

    Public Overrides Sub MicIsOn()
        Try
            ' Starts a new caption line and resets the column count, without the music prefix or
            ' the pending-break handling that CaptionsBeginLine applies.
            MyBase.Send(msL21StartOfLine)
            Me.SendPreviewNewLine()

            miLineCharacterCount = 0

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "MicIsOn")
        End Try
    End Sub

    ''' <summary>
    ''' Starts a caption line: an optional trailing music sequence on the old line, the
    ''' start-of-line sequence, a preview new line, and in music mode the leading sequence plus a
    ''' space.
    ''' </summary>
    Private Sub CaptionsBeginLine(Optional ByVal fDoTrailingMusicMode As Boolean = True)
        Try
            If mfMusicMode Then
                If fDoTrailingMusicMode Then MyBase.Send(Char.ConvertFromUtf32(17) & "7")
            End If

            MyBase.Send(msL21StartOfLine)

            miLineCharacterCount = 0

            SendPreviewNewLine()

            If mfMusicMode Then
                MyBase.Send(Char.ConvertFromUtf32(17) & Char.ConvertFromUtf32(55) & " ")
                miLineCharacterCount = 2
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "CaptionsBeginLine")
        End Try
    End Sub

    ''' <summary>
    ''' True when the first character is 3 or 1; an empty string yields False.
    ''' </summary>
    Private Function IsEncoderCommand(ByVal sText As String) As Boolean
        Try

            Select Case Microsoft.VisualBasic.Left(sText, 1)
                Case Char.ConvertFromUtf32(3), Char.ConvertFromUtf32(1)
                    Return True

                Case Else
                    'send out as normal text or control commands
            End Select

            Return False

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "IsEncoderCommand")
        End Try

    End Function

End Class
