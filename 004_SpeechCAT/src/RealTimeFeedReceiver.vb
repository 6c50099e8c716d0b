' Splits a real-time feed that arrives in arbitrary chunks into plain text and command sequences,
' and reports each one as an event for a form to act on. Allocate picks a subclass by connection
' method; that subclass passes raw chunks to SendText and calls SetConnectionEstablished. A
' command is msCommandChar followed by one character, and the trim, file, key and modify-text
' commands end only after further command characters. When a chunk ends before all of them arrive,
' the partial text is held in msReceiveText with a flag and a delimiter count, so the next call
' can finish the command. Each Process method parses one complete command and cuts it from the
' front of the text by reference, so SendText's loop continues with whatever follows.
Imports System.IO.Ports
Imports System.Windows.Forms
Imports System.IO


Public MustInherit Class RealTimeFeedReceiver
    Inherits RealtimeFeed

    ''' <summary>
    ''' Any value other than "Internet" gives a serial-port receiver, which is the only kind that
    ''' gets the port and parent form.
    ''' </summary>
    Public Shared Function Allocate(ByVal SerialPort As SerialPort, ByVal Parent As Form, ByVal sConnectionMethodReceiver As String, ByVal sStyleFile As String) As RealTimeFeedReceiver
        If sConnectionMethodReceiver = "Internet" Then
            Return New RealtimeFeedReceiverInternet(sStyleFile)
        End If

        Dim oFeedReceiver As New RealTimeFeedReceiverComPort(sStyleFile)
        oFeedReceiver.SerialPort = SerialPort
        oFeedReceiver.Parent = Parent

        Return oFeedReceiver
    End Function

    Public MustOverride Sub Cancel()

    ''' <summary>
    ''' Subclasses raise this one through SetConnectionEstablished, because Visual Basic lets only
    ''' the declaring class raise an event.
    ''' </summary>
    Public Event ConnectionEstablished()
    ''' <summary>
    ''' The key and modify-text events carry the overwrite flag, selection start and selection
    ''' length parsed from the command, followed by the key code or replacement text.
    ''' </summary>
    Public Event ReceivedKey(ByVal fOverwrite As Boolean, ByVal iSelStart As Integer, ByVal iSelLength As Integer, ByVal iKeyCode As Integer)
    Public Event ReceivedModifiedText(ByVal fOverwrite As Boolean, ByVal iSelStart As Integer, ByVal iSelLength As Integer, ByVal sModifiedText As String)
    Public Event ReceivedFile(ByVal sFilename As String)
    Public Event ReceivedText(ByVal sText As String)
    Public Event ReceivedTrimEnd(ByVal iCount As Integer)
    Public Event UpdateLineNumber()

    Public Event AllowSave()
    Public Event ShowToolbars(ByVal fVisible As Boolean)
    Public Event BlackenScreen(ByVal fBlacken As Boolean)

    Public Event BrokenConnectionSender()

    ''' <summary>
    ''' At most one of these flags is meant to be set at a time; each marks a command that was cut
    ''' off at the end of the previous chunk.
    ''' </summary>
    Private mfReceivingCommand As Boolean
    Private mfReceivingTrimSpaces As Boolean
    Private mfReceivingModifyText As Boolean
    Private mfReceivingKey As Boolean
    Private mfReceivingFile As Boolean

    ''' <summary>
    ''' Number of command characters seen so far in the buffered partial command, compared with 2
    ''' for trim and 3 for file, key and modify text.
    ''' </summary>
    Private miDelimeterCount As Integer

    ''' <summary>
    ''' Holds the partial command text until enough delimiters arrive to complete it.
    ''' </summary>
    Private msReceiveText As String = ""

    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)
    End Sub

    ''' <summary>
    ''' Takes one incoming chunk, finishes any command left pending by the previous chunk, then
    ''' raises events for everything complete in the chunk. It ends with UpdateLineNumber, which is
    ''' skipped only if an exception reaches the outer handler.
    ''' </summary>
    Protected Sub SendText(ByVal sText As String)
        Try
            If gfLogState Then gLogger.Write("Received: " & sText)

            ' The previous chunk ended with a bare command character, so it is put back in front
            ' of this chunk and the command letter is read normally.
            If mfReceivingCommand Then
                mfReceivingCommand = False
                sText = msCommandChar & sText
            ElseIf mfReceivingTrimSpaces Then
                Dim iCount As Integer

                ' The count covers every command character in the new chunk, including ones from
                ' later commands, so the test is >= rather than =. For example, with <c> as the
                ' command character, a buffered "<c>T1" (count 1) plus "2<c>abc" (count 1) gives
                ' "<c>T12<c>abc", which the loop below handles as a trim of 12 followed by the
                ' text "abc".
                iCount = CountCharacter(sText, msCommandChar)
                If Me.miDelimeterCount + iCount >= 2 Then
                    sText = Me.msReceiveText & sText

                    mfReceivingTrimSpaces = False
                    miDelimeterCount = 0
                    Me.msReceiveText = ""
                Else
                    miDelimeterCount += iCount
                    msReceiveText &= sText
                    sText = ""
                End If
            ElseIf mfReceivingFile Then
                Dim iCount As Integer

                iCount = CountCharacter(sText, msCommandChar)
                ' A file command needs three command characters in total: the opening one, one
                ' after the name and one after the content.
                If Me.miDelimeterCount + iCount >= 3 Then
                    sText = Me.msReceiveText & sText
                    ' Unlike the trim case, the joined text is parsed here, and ProcessFile leaves
                    ' only the text after the command for the loop below.
                    ProcessFile(sText)

                    mfReceivingFile = False
                    Me.miDelimeterCount = 0
                    Me.msReceiveText = ""
                Else
                    miDelimeterCount += iCount
                    msReceiveText &= sText
                    sText = ""
                    If gfLogState Then gLogger.Write("Receiving File, Buffer: " & msReceiveText)
                End If
            ElseIf mfReceivingKey Then
                Dim iCount As Integer

                ' The buffered count for a key command excludes its opening command character, so
                ' three more are needed here: after SelStart, after SelLength and after the key
                ' code.
                iCount = CountCharacter(sText, msCommandChar)
                If Me.miDelimeterCount + iCount >= 3 Then
                    sText = Me.msReceiveText & sText
                    ProcessKey(sText)

                    mfReceivingKey = False
                    Me.miDelimeterCount = 0
                    Me.msReceiveText = ""
                Else
                    miDelimeterCount += iCount
                    msReceiveText &= sText
                    sText = ""
                    If gfLogState Then gLogger.Write("Receiving Key, Buffer: " & msReceiveText)
                End If
            ElseIf mfReceivingModifyText Then
                Dim iCount As Integer

                ' Counted in the same way as the key command: three command characters after the
                ' opening one.
                iCount = CountCharacter(sText, msCommandChar)
                If Me.miDelimeterCount + iCount >= 3 Then
                    sText = Me.msReceiveText & sText
                    ProcessModifyText(sText)

                    mfReceivingModifyText = False
                    Me.miDelimeterCount = 0
                    Me.msReceiveText = ""
                Else
                    miDelimeterCount += iCount
                    msReceiveText &= sText
                    sText = ""
                    If gfLogState Then gLogger.Write("Receiving Modify Text, Buffer: " & msReceiveText)
                End If
            End If

            ' Each pass handles any run of commands at the front of the text, then raises one
            ' plain-text event for the text before the next command character.
            Do While sText.Length > 0
                While Left(sText, 1) = Me.msCommandChar
                    ' A single character after the command character picks the command; the
                    ' one-character commands E, f, S, B, 0 and 1 just remove the two characters
                    ' they use.
                    Select Case Mid(sText, 2, 1)
                        Case "E"
                            RaiseEvent ShowToolbars(True)
                            sText = Mid(sText, 3)
                        Case "f"
                            RaiseEvent ShowToolbars(False)
                            sText = Mid(sText, 3)
                        Case "S"
                            RaiseEvent AllowSave()
                            sText = Mid(sText, 3)
                        Case "T"
                            Dim iCount As Integer

                            ' If the closing delimiter is not in this chunk yet, the whole rest of
                            ' the chunk is buffered and no more of it is processed in this call.
                            iCount = CountCharacter(sText, msCommandChar)
                            If iCount < 2 Then
                                miDelimeterCount = iCount
                                mfReceivingTrimSpaces = True
                                msReceiveText = sText
                                sText = ""
                                Exit While
                            Else
                                ' ProcessTrimSpaces removes the command from sText, so the While
                                ' loop goes on with the text after it.
                                ProcessTrimSpaces(sText)
                            End If
                        Case "B"
                            RaiseEvent BrokenConnectionSender()
                            sText = Mid(sText, 3)
                        Case "F"
                            Dim iCount As Integer

                            iCount = CountCharacter(sText, msCommandChar)
                            If iCount < 3 Then
                                miDelimeterCount = iCount
                                mfReceivingFile = True
                                msReceiveText = sText
                                sText = ""
                                Exit While
                            Else
                                ProcessFile(sText)
                                mfReceivingFile = False
                            End If
                        Case "K"
                            Dim iCount As Integer

                            ' Counting starts after the command letter, so the opening command
                            ' character is not included and three delimiters must follow it.
                            iCount = CountCharacter(Mid(sText, 3), msCommandChar)       ' Was Mid(sText, 2), but line above it was modified and this is the equivalent in the original setup.
                            If iCount < 3 Then
                                miDelimeterCount = iCount
                                mfReceivingKey = True
                                msReceiveText = sText
                                sText = ""
                                Exit While
                            Else
                                ProcessKey(sText)
                                mfReceivingKey = False
                            End If
                        Case "M"
                            Dim iCount As Integer

                            iCount = CountCharacter(Mid(sText, 3), msCommandChar)
                            If iCount < 3 Then
                                miDelimeterCount = iCount
                                mfReceivingModifyText = True
                                msReceiveText = sText
                                sText = ""
                                Exit While
                            Else
                                ProcessModifyText(sText)
                                mfReceivingModifyText = False
                            End If
                        ' Mid returns an empty string when the command character is the last
                        ' character of the chunk; the next chunk completes the command.
                        Case ""
                            mfReceivingCommand = True
                            sText = ""
                            Exit While
                        Case "0"
                            RaiseEvent BlackenScreen(True)
                            sText = Mid(sText, 3)
                        Case "1"
                            RaiseEvent BlackenScreen(False)
                            sText = Mid(sText, 3)
                        ' An unknown command throws away the rest of the chunk, because no length
                        ' can be found to skip.
                        Case Else
                            gLogger.Write("Unrecognized Command: " & sText)
                            sText = ""
                    End Select
                End While

                If sText.Length > 0 Then
                    Dim iPos As Integer
                    Dim sTempText As String

                    ' Text up to the next command character is plain text, and the remainder goes
                    ' back to the command loop. If no command character is found, the whole
                    ' remainder is text.
                    iPos = InStr(sText, Me.msCommandChar)
                    If iPos <= 0 Then
                        sTempText = sText
                        sText = ""
                    Else
                        sTempText = Left(sText, iPos - 1)
                        sText = Mid(sText, iPos)
                    End If

                    If sTempText.Length > 0 Then
                        RaiseEvent ReceivedText(sTempText)
                    End If
                End If
            Loop

            RaiseEvent UpdateLineNumber()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedReceiver", "ReceivedText")
        End Try
    End Sub

    ''' <summary>
    ''' Expects "&lt;c&gt;T&lt;count&gt;&lt;c&gt;". It raises ReceivedTrimEnd with the number
    ''' between the letter and the closing delimiter, then removes the command from sText. An empty
    ''' number (delimiter at position 3) raises nothing and only skips the command.
    ''' </summary>
    Private Sub ProcessTrimSpaces(ByRef sText As String)
        Dim iPos As Integer

        Try
            iPos = InStr(3, sText, Me.msCommandChar)
            If iPos > 3 Then
                Dim iSpaces As Integer

                iSpaces = SafeCInt(Mid(sText, 3, iPos - 3))
                RaiseEvent ReceivedTrimEnd(iSpaces)
            End If

            sText = Mid(sText, iPos + 1)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedReceiver", "ProcessTrimSpaces")
        End Try
    End Sub

    ''' <summary>
    ''' Expects "&lt;c&gt;F&lt;name&gt;&lt;c&gt;&lt;content&gt;&lt;c&gt;". It writes the content to
    ''' a file under the upper-cased name, in which one substring is replaced, and then raises
    ''' ReceivedFile.
    ''' </summary>
    Private Sub ProcessFile(ByRef sText As String)
        Try
            Dim iStart As Integer
            Dim iPos As Integer
            Dim sFileName As String

            iStart = InStr(3, sText, Me.msCommandChar)
            If iStart > 0 Then
                sFileName = Mid(sText, 3, iStart - 3).ToUpper.Replace("COURTREPORTER", "SCVIEWER")

                iPos = InStr(iStart + 1, sText, Me.msCommandChar)
                If iPos > 0 Then
                    Try
                        ' A write failure is logged here, so the command is still removed from
                        ' sText below and parsing can go on.
                        StringToTextFile(Mid(sText, iStart + 1, iPos - iStart - 1), sFileName)
                        RaiseEvent ReceivedFile(sFileName)
                    Catch ex As Exception
                        gLogger.WriteException(ex, "RealTimeFeedReceiver", "ProcessFile")
                    End Try
                End If

                sText = Mid(sText, iPos + 1)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedReceiver", "ProcessFile")
        End Try
    End Sub

    ''' <summary>
    ''' Expects
    ''' "&lt;c&gt;K&lt;overwrite&gt;&lt;SelStart&gt;&lt;c&gt;&lt;SelLength&gt;&lt;c&gt;&lt;key
    ''' code&gt;&lt;c&gt;", where overwrite is the single character at position 3 and "1" means
    ''' true. For example, "&lt;c&gt;K110&lt;c&gt;0&lt;c&gt;65&lt;c&gt;rest" gives overwrite True,
    ''' SelStart 10, SelLength 0 and key code 65, and leaves sText as "rest".
    ''' </summary>
    Private Sub ProcessKey(ByRef sText As String)
        Try
            Dim iStart As Integer

            If gfLogState Then gLogger.Write("Receiveing Key, Text is '" & sText & "', Overwrite is: " & Mid(sText, 3, 1))
            Dim fOverwrite As Boolean = "1" = Mid(sText, 3, 1)
            Dim iSelStart As Integer
            Dim iSelLength As Integer
            Dim sModifiedText As String

            iStart = InStr(4, sText, Me.msCommandChar)
            If iStart > 0 Then
                If gfLogState Then gLogger.Write("SelStart is: " & Mid(sText, 4, iStart - 4))

                iSelStart = SafeCInt(Mid(sText, 4, iStart - 4))
                Dim iLastStart As Integer = iStart
                iStart = InStr(iStart + 1, sText, Me.msCommandChar)
                If iStart > 0 Then
                    If gfLogState Then gLogger.Write("i1: " & (iLastStart + 1).ToString & ", i2: " & (iStart - iLastStart - 1).ToString & ", SelLength is: " & Mid(sText, iLastStart + 1, iStart - iLastStart - 1))

                    ' SelLength is trimmed before conversion here. The modify-text parser below
                    ' does not trim it.
                    iSelLength = SafeCInt(Trim(Mid(sText, iLastStart + 1, iStart - iLastStart - 1)))
                    iLastStart = iStart
                    iStart = InStr(iStart + 1, sText, Me.msCommandChar)
                    If iStart > 0 Then
                        If gfLogState Then gLogger.Write("Key is: '" & Mid(sText, iLastStart + 1, iStart - iLastStart - 1) & "'")

                        sModifiedText = Mid(sText, iLastStart + 1, iStart - iLastStart - 1)

                        RaiseEvent ReceivedKey(fOverwrite, iSelStart, iSelLength, SafeCInt(sModifiedText))
                        If gfLogState Then gLogger.Write("Fired Event: Received Key.")
                    Else
                        If gfLogState Then gLogger.Write("MISSED COMMAND: " & sText & ", " & (iLastStart + 1).ToString & ", " & (iStart - iLastStart - 1).ToString)
                    End If
                End If

                ' Cuts the parsed command from the caller's text, which is passed by reference, so
                ' the caller's loop continues after it.
                sText = Mid(sText, iStart + 1)

                If gfLogState Then gLogger.Write("Text is: " & sText.ToString())
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedReceiver", "ProcessKey")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same layout and parsing as ProcessKey, except that the last field is passed on as
    ''' text instead of being converted to a key code.
    ''' </summary>
    Private Sub ProcessModifyText(ByRef sText As String)
        Try
            Dim iStart As Integer

            If gfLogState Then gLogger.Write("ProcessModifyText Starts, sText is: '" & sText & "'")
            Dim fOverwrite As Boolean = "1" = Mid(sText, 3, 1)
            If gfLogState Then gLogger.Write("Overwrite is: " & Mid(sText, 3, 1))
            Dim iSelStart As Integer
            Dim iSelLength As Integer
            Dim sModifiedText As String

            iStart = InStr(4, sText, Me.msCommandChar)
            If iStart > 0 Then
                If gfLogState Then gLogger.Write("SelStart: " & Mid(sText, 4, iStart - 4))

                iSelStart = SafeCInt(Mid(sText, 4, iStart - 4))
                Dim iLastStart As Integer = iStart
                iStart = InStr(iStart + 1, sText, Me.msCommandChar)
                If iStart > 0 Then
                    If gfLogState Then gLogger.Write("SelLength: " & Mid(sText, iLastStart + 1, iStart - iLastStart - 1))

                    iSelLength = SafeCInt(Mid(sText, iLastStart + 1, iStart - iLastStart - 1))
                    iLastStart = iStart
                    iStart = InStr(iStart + 1, sText, Me.msCommandChar)
                    If iStart > 0 Then
                        If gfLogState Then gLogger.Write("Modified Text: '" & Mid(sText, iLastStart + 1, iStart - iLastStart - 1) & "'")

                        sModifiedText = Mid(sText, iLastStart + 1, iStart - iLastStart - 1)

                        RaiseEvent ReceivedModifiedText(fOverwrite, iSelStart, iSelLength, sModifiedText)
                        If gfLogState Then gLogger.Write("Fired Event: Received Modified Text.")
                    Else
                        If gfLogState Then gLogger.Write("MISSED COMMAND: " & sText & ", " & (iLastStart + 1).ToString & ", " & (iStart - iLastStart - 1).ToString)
                    End If
                End If

                ' Leaves only the text after the final delimiter in the caller's string.
                sText = Mid(sText, iStart + 1)

                If gfLogState Then gLogger.Write("Text is: '" & sText.ToString() & "'")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedReceiver", "ProcessModifyText")
        End Try
    End Sub

    ''' <summary>
    ''' Gives subclasses a way to raise ConnectionEstablished once their connection is ready.
    ''' </summary>
    Protected Sub SetConnectionEstablished()
        RaiseEvent ConnectionEstablished()
    End Sub

End Class
