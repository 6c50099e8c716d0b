''' <summary>
''' Formats and writes live caption text to a serial port, choosing on every write between the
''' mComPortNew and mComPortOld wrappers according to UseNewComPort. Connect opens the port,
''' optionally dials a modem, then calls SetOptions, which decides whether Caption Encoder
''' formatting applies. Send then either passes text through with music-note markers or, in encoder
''' mode, splits it at newlines and wraps it into rows through SendLine21 and CaptionsBeginLine.
''' miLineCharacterCount and miPendingNewLines carry the current row state from one call to the
''' next, so Send only does work after a successful Connect. Modem replies arrive through the
''' ReceivedData handlers, are buffered until a line ends, and are parsed by ProcessData into
''' events.
''' </summary>
Public Class RealTimeFeedSenderComPort
    Inherits RealTimeFeedSender

    Private WithEvents mComPortNew As New ComPortNew
    Private WithEvents mComPortOld As New ComPortOld
    ''' <summary>
    ''' Used only by the original port wrapper, which receives it in Connect; the new wrapper
    ''' ignores it.
    ''' </summary>
    Private mComm As AxMSCommLib.AxMSComm
    ''' <summary>
    ''' Fixed prefix of every encoder start-of-line sequence; L21EncodingStartOfLine adds the
    ''' roll-up and row codes to it.
    ''' </summary>
    Private msL21StartOfLineBase As String = Chr(&H14) + "-" + Chr(&H3) + Chr(&H1) + "3" + Chr(&HD)
    ''' <summary>
    ''' Built from the current caption position by SetStartOfLine; it stays Nothing until a position
    ''' exists.
    ''' </summary>
    Private msL21StartOfLine As String
    ''' <summary>
    ''' Reset by Connect so the first encoder Send opens a caption line without a leading music
    ''' close.
    ''' </summary>
    Private mfSentFirstStartOfLine As Boolean
    Private mfL21 As Boolean
    ''' <summary>
    ''' Characters already on the current caption row. Setting it to miLineCharacterMax forces
    ''' SendLine21 to start a new row before the next text.
    ''' </summary>
    Private miLineCharacterCount As Integer
    Private miLineCharacterMax As Integer
    Private mfUseNewComPort As Boolean
    Private mfClearScreen As Boolean
    Private mfMusicMode As Boolean
    ''' <summary>
    ''' Set to 1 in music mode so that each row holds one character less for text.
    ''' </summary>
    Private miMusicModeOffset As Integer
    ''' <summary>
    ''' Newlines seen by Send but not yet turned into rows; SendLine21 consumes them just before it
    ''' writes text, so a trailing newline takes effect only with the next text.
    ''' </summary>
    Private miPendingNewLines As Integer = 0
    ''' <summary>
    ''' Holds partial modem replies across ReceivedData events until a carriage return or line feed
    ''' ends the line.
    ''' </summary>
    Private msData As String = ""

    Private mCaptionPosition As CaptionPosition
    Private mfIsFirstLineOfMusicMode As Boolean = True
    Private mfPreviousLineWasMusic As Boolean = False

    ''' <summary>
    ''' True only when a number was dialed successfully; Disconnect hangs up only in that case.
    ''' </summary>
    Private mfModem As Boolean

    Private msPhoneNumber As String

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

    Public Property PhoneNumber() As String
        Get
            Return msPhoneNumber
        End Get
        Set(ByVal value As String)
            msPhoneNumber = value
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

    Public Property CaptionPostion() As CaptionPosition
        Get
            Return mCaptionPosition
        End Get
        Set(ByVal value As CaptionPosition)
            mCaptionPosition = value
            ' A new position needs a rebuilt start-of-line sequence and row width, and the screen
            ' is flagged so the next encoder Send clears it first.
            SetStartOfLine()
            ClearScreen = True
        End Set
    End Property

    Public Function SendClearScreen() As Boolean
        Try
            Dim bResult As Boolean = False
            ' Nothing is written unless encoder mode is on and the port is open, but the counters
            ' below are reset either way.
            If mfL21 AndAlso mfConnected Then
                Send(Chr(&H14) + ",", -1)
                ErasePreviewWindow()
                bResult = True
            End If
            miPendingNewLines = 0
            ' With the count at the maximum, the next SendLine21 starts a fresh row before
            ' writing.
            miLineCharacterCount = miLineCharacterMax
            Return bResult
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComport", "SendClearScreen")
        End Try
        Return False
    End Function

    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)
        ' Runs after MyBase.New, so it reads the style the base class holds; for any viewer other
        ' than "Caption Encoder", mCaptionPosition stays Nothing.
        SetCaptionPositionFromStyle()
    End Sub

    Public Property UseNewComPort() As Boolean
        Get
            Return mfUseNewComPort
        End Get
        Set(ByVal value As Boolean)
            mfUseNewComPort = value
        End Set
    End Property

    Public Property CommPort() As AxMSCommLib.AxMSComm
        Get
            Return mComm
        End Get
        Set(ByVal value As AxMSCommLib.AxMSComm)
            mComm = value
        End Set
    End Property
    Public Property SerialPort() As System.IO.Ports.SerialPort
        Get
            Return mComPortNew.SerialPort
        End Get
        Set(ByVal value As System.IO.Ports.SerialPort)
            mComPortNew.SerialPort = value
        End Set
    End Property

    ''' <summary>
    ''' Copies row, width, roll-up and data service settings from the style into a new
    ''' CaptionPosition and builds the start-of-line sequence from them.
    ''' </summary>
    Private Sub SetCaptionPositionFromStyle()
        Try
            With mStyle
                If .Viewer = "Caption Encoder" Then
                    mCaptionPosition = New CaptionPosition
                    With mCaptionPosition
                        .DisplayRow = mStyle.DisplayRow
                        .CharactersPerLine = mStyle.CharactersPerLine
                        .RollupRows = mStyle.RollupRows
                        .DataService = mStyle.DataService
                    End With
                    'Set variables based on CP
                    SetStartOfLine()
                End If
            End With
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "SetCaptionPositionFromStyle")
        End Try
    End Sub

    Public Property Parent() As System.Windows.Forms.Form
        Get
            ' Forwards to the new port wrapper only; the original wrapper is never given a parent
            ' form.
            Return mComPortNew.Parent
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            mComPortNew.Parent = value
        End Set
    End Property

    ''' <summary>
    ''' Appends to the fixed base a roll-up character, Chr(35 + RollupRows), so that 2 rows gives
    ''' Chr(37), then a two-character row code chosen by DisplayRow. Service "C1" uses the first
    ''' table and every other service uses the second. A row outside 1 to 15 gets no row code, and
    ''' with no position the result is an empty string.
    ''' </summary>
    Private Function L21EncodingStartOfLine() As String
        If mCaptionPosition Is Nothing Then Return ""
        Dim sResult As String = msL21StartOfLineBase + Chr(&H14) + Chr(35 + mCaptionPosition.RollupRows)
        If (mCaptionPosition.DataService = "C1") Then
            Select Case (mCaptionPosition.DisplayRow)
                Case 1
                    sResult += Chr(&H11) + "P"
                Case 2
                    sResult += Chr(&H11) + "p"
                Case 3
                    sResult += Chr(&H12) + "P"
                Case 4
                    sResult += Chr(&H12) + "p"
                Case 5
                    sResult += Chr(&H15) + "P"
                Case 6
                    sResult += Chr(&H15) + "p"
                Case 7
                    sResult += Chr(&H16) + "P"
                Case 8
                    sResult += Chr(&H16) + "p"
                Case 9
                    sResult += Chr(&H17) + "P"
                Case 10
                    sResult += Chr(&H17) + "p"
                Case 11
                    sResult += Chr(&H10) + "P"
                Case 12
                    sResult += Chr(&H13) + "P"
                Case 13
                    sResult += Chr(&H13) + "p"
                Case 14
                    sResult += Chr(&H14) + "P"
                Case 15
                    sResult += Chr(&H14) + "p"
            End Select
            Return sResult
        End If

        Select Case mCaptionPosition.DisplayRow
            Case 1 : sResult += Chr(&H19) + "P"
            Case 2 : sResult += Chr(&H19) + "p"
            Case 3 : sResult += Chr(&H1A) + "P"
            Case 4 : sResult += Chr(&H1A) + "p"
            Case 5 : sResult += Chr(&H1D) + "P"
            Case 6 : sResult += Chr(&H1D) + "p"
            Case 7 : sResult += Chr(&H1E) + "P"
            Case 8 : sResult += Chr(&H1E) + "p"
            Case 9 : sResult += Chr(&H1F) + "P"
            Case 10 : sResult += Chr(&H1F) + "p"
            Case 11 : sResult += Chr(&H18) + "P"
            Case 12 : sResult += Chr(&H1B) + "P"
            Case 13 : sResult += Chr(&H1B) + "p"
            Case 14 : sResult += Chr(&H1C) + "P"
            Case 15 : sResult += Chr(&H1C) + "p"
        End Select

        Return sResult

    End Function

    Public Overrides Function Connect() As Boolean
        Try
            msData = ""
            Dim sNumberToDail As String = ""
            mfModem = False
            Dim boolDiallNumer As Boolean
            With mStyle

                ' Logs the port settings before opening so that a failed open can be traced to its
                ' configuration.
                Main.gLogger.Write("Realtime Feed Sender Comm Port, Connect Starts using: COMM " & .CommPortSender.ToString & _
                        ", " & .LineSpeedSender.ToString & ", " & .ParitySender & ", " & _
                        .DataBitSender.ToString & ", " & .StopBitSender.ToString & ", " & _
                        .HandShakingSender.ToString)

                If Not mfUseNewComPort Then
                    mfConnected = mComPortOld.Open(.CommPortSender, .LineSpeedSender, .ParitySender, _
                                                   .DataBitSender, .StopBitSender, .HandShakingSender, mComm)
                    If gfLogState Then
                        Main.gLogger.Write("Using ORIGINAL comm code.")
                    End If
                Else
                    mfConnected = mComPortNew.Open(.CommPortSender, .LineSpeedSender, .ParitySender, _
                                                   .DataBitSender, .StopBitSender, .HandShakingSender, _
                                                   (mStyle.Viewer <> "SpeechCAT"))
                    If gfLogState Then
                        Main.gLogger.Write("Using NEW comm code.")
                    End If
                End If

                'Display Modem diagnostic  - only when a phone number is present
                'Dial out
                'Use phone number in style file - see PhoneNumber property
                If msPhoneNumber Is Nothing OrElse msPhoneNumber.Length = 0 Then
                    msPhoneNumber = .PhoneNumber     'From Style File
                End If
                ' Dashes, parentheses and spaces are removed, so "(12) 3-4" is dialed as "1234";
                ' an empty result means a direct cable with no dialing.
                sNumberToDail = msPhoneNumber.Replace("-", "").Replace("(", "").Replace(")", "").Replace(" ", "")
                Main.gLogger.Write("Phone Number is: " & sNumberToDail & ".")

                If mfConnected AndAlso sNumberToDail.Length > 0 Then
                    If mfUseNewComPort Then
                        boolDiallNumer = mComPortNew.DialNumber(sNumberToDail)
                    Else
                        boolDiallNumer = mComPortOld.DialNumber(sNumberToDail)
                    End If
                    If boolDiallNumer Then
                        mfModem = True
                        Main.gLogger.Write("Dialed Number: " & sNumberToDail)
                    Else
                        Main.gLogger.Write("Could Not Dial Number: " & sNumberToDail)
                    End If
                End If
            End With
            ' SetOptions runs only once the port is open, so encoder mode and the row width are
            ' fixed here for the session.
            If mfConnected Then
                SetOptions()
                ' With a count of zero the local row count is left as it is and only the base
                ' TrimEnd takes effect.
                If mfSpeechCAT Then TrimEnd(0)
            Else
                Main.gLogger.Write("NOT CONNECTED.")
            End If
            mfSentFirstStartOfLine = False

            ' With no number, an open port counts as connected at once; with a number, the
            ' connection is reported later when ProcessData sees a CONNECT reply.
            If mfConnected AndAlso sNumberToDail.Length = 0 Then
                RaiseDirectCommConnection()
            End If

            Return mfConnected
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "Connect")
        End Try
    End Function

    Public Overrides Sub Disconnect()
        ' Any closing encoder sequence is sent before hang-up and close, because nothing can be
        ' written once the port is shut.
        If mfUseNewComPort Then
            If Not mComPortNew Is Nothing Then
                If mfL21 Then mComPortNew.Send(Chr(&H6) + Chr(&H6))
                If mfModem Then mComPortNew.HangUp()
                mComPortNew.Close()
            End If
        Else
            If Not mComPortOld Is Nothing Then
                If mfL21 Then mComPortOld.Send(Chr(&H6) + Chr(&H6))
                If mfModem Then mComPortOld.HangUp()
                mComPortOld.Close()
            End If
        End If
    End Sub

    Private Sub SetStartOfLine()
        Try
            ' Without a caption position there is no width, so the previous sequence and counts
            ' stay as they were.
            If mCaptionPosition Is Nothing Then Exit Sub
            msL21StartOfLine = L21EncodingStartOfLine()
            miLineCharacterMax = mCaptionPosition.CharactersPerLine
            ' Starting full makes the first text open a row with the new sequence.
            miLineCharacterCount = miLineCharacterMax
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "SetStartOfLine")
        End Try
    End Sub

    Public Overrides Sub SetOptions()
        Try
            ' Encoder mode depends only on the style's viewer name, and the start-of-line is
            ' rebuilt each time it is on.
            mfL21 = mStyle.Viewer = "Caption Encoder"
            If mfL21 Then SetStartOfLine()
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "SetOptions")
        End Try


        MyBase.SetOptions()

    End Sub

    Public Overrides Sub TrimEnd(ByVal iCount As Integer)
        Try
            If mfL21 Then
                ' The count shrinks only when at least iCount characters are already on the row.
                ' For example, a count of 10 trimmed by 3 becomes 7, a trim of 10 leaves 0, while a
                ' trim of 12 leaves it at 10.
                If iCount <= miLineCharacterCount Then
                    miLineCharacterCount -= iCount
                End If
            End If
            MyBase.TrimEnd(iCount)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "TrimEnd")
        End Try
    End Sub

    Public Overrides Function Send(ByVal sText As String, _
                          Optional ByVal iIndex As Integer = -1) As Boolean
        Try
            ' When not connected, the function ends with its default result of False.
            If Not mfConnected Then Exit Function

            If gfLogState Then Main.gLogger.Write("Send: " & sText)

            If mfL21 Then
                ' Text starting with Chr(3) or Chr(1) bypasses wrapping, row counting and the base
                ' Send.
                If IsEncoderCommand(sText) Then
                    If mfUseNewComPort Then
                        mComPortNew.Send(sText)
                    Else
                        mComPortOld.Send(sText)
                    End If
                    Return True
                End If

                ' The first row after Connect is opened without the trailing music close, because
                ' no music row is open yet.
                If Not mfSentFirstStartOfLine Then
                    miPendingNewLines = 0
                    CaptionsBeginLine(False)
                    mfSentFirstStartOfLine = True
                End If

                If mfClearScreen Then
                    mfClearScreen = False
                    SendClearScreen()
                End If

                'Replace Music Symbol
                sText = sText.Replace("¶", Chr(&H11) + "7")
                Dim iPosition As Integer
                Dim sCopy As String = sText
                Dim sRemainder As String = ""

                ' Splits on CR+LF. For "\r\n\r\nx" the two empty pieces only add pending newlines,
                ' and then "x" is sent after two new rows. For "abc\r\n", "abc" is sent and one
                ' newline stays pending for the next call.
                Do
                    iPosition = InStr(sCopy, vbNewLine)

                    If iPosition > 0 Then
                        sRemainder = Mid(sCopy, iPosition + 2)
                        sCopy = Left(sCopy, iPosition - 1)
                        If sCopy.Length > 0 Then
                            SendLine21(sCopy)
                        End If
                        sCopy = sRemainder
                        miPendingNewLines += 1
                    Else
                        SendLine21(sCopy)
                        sRemainder = ""
                    End If
                Loop While sRemainder.Length > 0

                ' Encoder output returns here without reaching the base Send.
                Return True
            Else
                'Handle music mode here.
                'If text contains new line and music mode is on
                If MusicMode Then
                    If sText.Contains(vbNewLine) Then
                        'Append a musical note after EACH line -BUT EXCEPT FOR THE FIRST LINE
                        If mfIsFirstLineOfMusicMode Then
                            ' For example, "a\r\nb" becomes "a\r\n¶b" on the first call.
                            sText = sText.Replace(vbNewLine, vbNewLine + "¶") 'Put note on next line
                            mfIsFirstLineOfMusicMode = False
                        Else
                            ' For example, "c\r\nd" on a later call becomes "c¶\r\n¶d".
                            sText = sText.Replace(vbNewLine, "¶" + vbNewLine + "¶") 'Put note before AND after the vbNewLine
                            mfPreviousLineWasMusic = True
                        End If
                    End If
                Else
                    'OK...music is off...this line is not music.
                    'reset is first line...
                    mfIsFirstLineOfMusicMode = True

                    'If the previous line was music and this line is not...close the music line with a note.
                    If mfPreviousLineWasMusic AndAlso sText.Contains(vbNewLine) Then
                        ' For example, "e\r\nf" after music ends becomes "e¶\r\nf", closing the
                        ' last music row.
                        sText = sText.Replace(vbNewLine, "¶" + vbNewLine)
                        mfPreviousLineWasMusic = False
                    End If
                End If

                If mfUseNewComPort Then
                    mComPortNew.Send(sText)
                Else
                    mComPortOld.Send(sText)
                End If
            End If
            ' Reached only in the non-encoder path, after the port write.
            Return MyBase.Send(sText, -1)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "Send")
        End Try
    End Function

    Private Function HasMoreThanNewLines(ByVal sLine As String) As Boolean
        Try
            ' Returns True when anything other than CR+LF pairs remains.
            Return (sLine.Replace(vbNewLine, "").Length > 0)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "HasMoreThanNewLines")
        End Try
    End Function
    Private Sub SendLine21(ByVal sText As String)
        Dim iLength As Integer
        Dim i As Integer
        Dim sSplit As String = Nothing
        Dim bFullLine As Boolean

        ' Text that starts with Chr(&H14) is written whole and never counted toward the row width.
        If Left(sText, 1) = Chr(&H14) Then
            'We don't know the length of control commands.
            'We do not need to worry about a LineFeed or a CarriageReturn
            If mfUseNewComPort Then
                mComPortNew.Send(sText)
            Else
                mComPortOld.Send(sText)
            End If
            Exit Sub
        End If

        Do While sText.Length > 0
            bFullLine = False
            ' Each pending newline opens its own row, so blank rows are produced in order before
            ' the text.
            While miPendingNewLines > 0
                CaptionsBeginLine()
                miPendingNewLines -= 1
            End While

            ' Starts a new row once no room is left. With a maximum of 32 in music mode, a new row
            ' starts at a count of 31.
            If miLineCharacterMax - miMusicModeOffset <= miLineCharacterCount Then
                CaptionsBeginLine()
            End If
            ' Room left on the row. For example, with a maximum of 32, a music-mode count of 2 and
            ' an offset of 1, the room is 29.
            iLength = miLineCharacterMax - miLineCharacterCount - miMusicModeOffset
            If iLength > sText.Length Then
                iLength = sText.Length
            Else
                bFullLine = True
            End If
            i = iLength

            ' When the text fills the row, the split moves back to the last space within the room,
            ' so words are not cut.
            If bFullLine Then
                'Search backwards for a space
                'Stop on a CarriageReturn

                While i > 0
                    If Mid(sText, i, 1) = " " Then
                        Exit While
                    End If
                    i -= 1
                    If Mid(sText, i + 1) = Chr(13) Then
                        Exit While
                    End If
                End While
                ' A word longer than a whole fresh row is cut at the row width.
                ' With no usable width, as with a width of 0, the text is sent whole.
                If i <= 0 AndAlso (miLineCharacterCount = 0 OrElse (mfMusicMode AndAlso miLineCharacterCount = 2)) Then
                    If iLength > 0 Then i = iLength Else i = sText.Length
                End If

            End If
            ' If no split point is found on a partly filled row, i is 0 and nothing is written in
            ' this pass.
            If i > 0 Then
                sSplit = Left(sText, i)
                sText = Mid(sText, i + 1)


                ' Leading spaces are dropped only at the start of a row.
                If miLineCharacterCount = 0 Then sSplit = LTrim(sSplit)
                If mfUseNewComPort Then
                    mComPortNew.Send(sSplit)
                Else
                    mComPortOld.Send(sSplit)
                End If
                RaisePreivewEvent(sSplit)
            End If


            ' A partial row adds its length to the count. A full row sets the count to the
            ' maximum, so the next pass opens a new row. For example, with room 32 and 40
            ' characters of text with a space at 28, 28 characters are sent and the remaining 12
            ' go on the next row.
            If Not bFullLine Then
                If Not sSplit Is Nothing Then
                    miLineCharacterCount += sSplit.Length
                End If
            Else
                miLineCharacterCount = miLineCharacterMax
            End If
        Loop

    End Sub

    Public Overrides Function ErrorMsg() As String
        Return "Make sure your COM port settings are correct and the serial cable is attached."
    End Function

    Public Overrides Function IsSerial() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Opens a fresh encoder row without the music close and prefix that CaptionsBeginLine adds.
    ''' </summary>
    Public Overrides Sub MicIsOn()
        Try
            If mfL21 Then
                If mfUseNewComPort Then
                    mComPortNew.Send(msL21StartOfLine)
                Else
                    mComPortOld.Send(msL21StartOfLine)
                End If

                SendPreviewNewLine()
                miLineCharacterCount = 0
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "MicIsOn")
        End Try
    End Sub

    ''' <summary>
    ''' Appends incoming bytes and parses only once the buffered text ends with CR or LF. It shares
    ''' msData with the original port's handler.
    ''' </summary>
    Private Sub mComPortNew_ReceivedData(ByVal sData As String) Handles mComPortNew.ReceivedData
        Try
            msData += sData
            Dim sRight As String = Right(msData, 1)
            'Test for Carrier Return or NewLine
            If sRight = vbCr OrElse sRight = vbLf Then
                ProcessData(msData)
                msData = ""
            End If

            If gfLogState Then Main.gLogger.Write("OnRecievedData ends")


        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "OnReceivedData")
        End Try
    End Sub

    Private Sub OnRecievedData(ByVal sData As String) Handles mComPortOld.ReceivedData
        Try
            If gfLogState Then Main.gLogger.Write("OnRecievedData starts")

            msData += sData

            Dim sRight As String = Right(msData, 1)
            'Test for Carrier Return or NewLine
            If sRight = vbCr OrElse sRight = vbLf Then
                ProcessData(msData)
                msData = ""
            End If

            If gfLogState Then Main.gLogger.Write("OnRecievedData ends")
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "OnReceivedData")
        End Try
    End Sub

    Private Sub ProcessData(ByVal sData As String)
        Try
            ' Line endings are removed and the text is upper-cased, so matching ignores case.
            sData = sData.Replace(vbCr, "").Replace(vbLf, "").ToUpper

            If sData.Length = 0 Then Exit Sub

            ' Replies that do not start with a letter are ignored.
            If Not Char.IsLetter(sData, 0) Then Exit Sub

            If sData.Contains("CONNECT") Then
                Main.gLogger.Write("MODEM DIAG, connection line: " & sData & ".")
                ' Takes text from the ninth character on, which is after "CONNECT ", then removes
                ' the error-control suffixes and cuts at the first space. For example, "CONNECT
                ' 9600 NOEC" yields 9600 and "CONNECT 2400/NONE" yields 2400.
                Dim sRate As String = Mid(sData, 9).Replace(" NOEC", "").Replace("/NONE", "")
                Dim iLoc As Integer = sRate.IndexOf(" ")
                If iLoc > 0 Then
                    sRate = sRate.Substring(0, iLoc)
                End If
                Dim nRate As Integer = SafeCInt(sRate, False)
                RaiseModemConnected(nRate)
            ElseIf Left(sData, 11) = "NO DIALTONE" Then
                RaiseErrorMsg("There is no dialtone.")
            ElseIf Left(sData, "MESSAGE-WAITING".Length) = "MESSAGE-WAITING" Then
                RaiseMessageWaiting()
            ElseIf sData.Contains("NO CARRIER") Then
                Main.gLogger.Write("MODEM DIAG, NO CARRIER")
                RaiseModemDisconnected()
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "ProcessData")
        End Try
    End Sub

    Private Sub CaptionsBeginLine(Optional ByVal fDoTrailingMusicMode As Boolean = True)
        'If in music mode send MusicMode off, start of line with Blank and a MusicMode on
        Try
            If mfMusicMode Then
                'Turn Music Mode Off
                If fDoTrailingMusicMode Then
                    If mfUseNewComPort Then
                        mComPortNew.Send(Chr(&H11) + "7")
                    Else
                        mComPortOld.Send(Chr(&H11) + "7")
                    End If
                    RaisePreivewEvent(Chr(&H11) + "7")
                End If
            End If

            If mfUseNewComPort Then
                mComPortNew.Send(msL21StartOfLine)
            Else
                mComPortOld.Send(msL21StartOfLine)
            End If

            SendPreviewNewLine()
            ' The new row starts empty, before any music prefix.
            miLineCharacterCount = 0

            If mfMusicMode Then
                If mfUseNewComPort Then
                    mComPortNew.Send(Chr(&H11) + "7" + " ")
                Else
                    mComPortOld.Send(Chr(&H11) + "7" + " ")
                End If
                RaisePreivewEvent(Chr(&H11) + "7" + " ")
                ' The note sequence plus a space is counted as 2 characters already on the row.
                miLineCharacterCount = 2
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "CaptionsBeginLine")
        End Try
    End Sub

    Private Function IsEncoderCommand(ByVal sText As String) As Boolean
        Try
            Dim sHeader As String = Left(sText, 1)

            ' Only the first character decides, and an empty string gives False.
            If sHeader = Chr(3) OrElse sHeader = Chr(1) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderComPort", "IsEncoderCommand")
        End Try
    End Function
    Public Overrides Function SendBytes(ByVal bytes() As Byte) As Boolean
        ' Raw bytes are not sent on this port; the call always returns False.
        Return False
    End Function
End Class
