Imports System.IO.Ports
''' <summary>
''' Holds the viewer flags that SetOptions derives from the style and uses them to decide which
''' console commands go out and whether sent text is echoed to the preview. Subclasses do the actual
''' transmission by overriding Send, and they reach the events through the protected Raise helpers,
''' because Visual Basic lets only the declaring class raise its events.
''' </summary>
Public MustInherit Class RealTimeFeedSender
    Inherits RealtimeFeed
    ''' <summary>
    ''' Set only by SetOptions from mStyle.Viewer; at most one of these three viewer flags is True
    ''' at a time.
    ''' </summary>
    Protected mfLiveNote As Boolean
    Protected mfCaseView As Boolean
    ''' <summary>
    ''' Gates every command in the SpeechCAT console region; while it is False those methods return
    ''' without sending anything.
    ''' </summary>
    Protected mfSpeechCAT As Boolean
    ''' <summary>
    ''' True for "Captioning Feed", "Caption Encoder" and "YouTube Feed"; the base Send echoes text
    ''' to the preview only when this is set.
    ''' </summary>
    Protected mfCaptioningFeed As Boolean

    Public MustOverride Function IsSerial() As Boolean
    Public MustOverride Function SendBytes(ByVal bytes As Byte()) As Boolean

#Region " RealtimeFeed Events "


    ' Live text feed event during port-real time communication
    Public Event PreviewText(ByVal sText As String)

    ' Preview events during CaseView editing or Liventoe output
    Public Event ErasePreview()
    ''' <summary>
    ''' Raised by TrimEnd for caption encoders and by RaiseErasePreviewCharacters, with the number
    ''' of characters to remove.
    ''' </summary>
    Public Event ErasePreviewCharacters(ByVal iCount As Integer)
    Public Event StatusEvent(ByVal sText As String)

    Public Event ErrorMessage(ByVal sText As String)
    Public Event MessageWaiting()
    Public Event ModemConnected(ByVal iBaudRate As Integer)
    Public Event ModemDisconnected()
    Public Event DirectCommConnection()
#End Region

    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)
    End Sub
    ''' <summary>
    ''' The order of the tests decides the sender. Multiple encoder output wins over any connection
    ''' method, then "File", then any method other than "Serial" goes to an internet sender. Only a
    ''' "Serial" method reaches the CaseView legacy sender or the COM port sender. For example,
    ''' method "TCP" with viewer "Caption Encoder" and first receiver port 23 yields the Telnet
    ''' Line21 sender. fMusicMode and sNumber are used only for the COM port sender. Any exception
    ''' is logged and Nothing is returned, so callers must check for Nothing.
    ''' </summary>
    Public Shared Function Allocate(ByVal fMusicMode As Boolean, ByVal SerialPort As SerialPort, ByVal frmParent As System.Windows.Forms.Form, ByVal commRealtime As AxMSCommLib.AxMSComm, ByVal sConnectionMethodSender As String, ByVal sStyleFile As String, Optional ByVal sNumber As String = Nothing) As RealTimeFeedSender
        Try
            ' The style is loaded here only to choose the sender type; the chosen sender is built
            ' from the same file name.
            Dim oStyle As New Style(sStyleFile)
            If oStyle.MultipleEncoderOutput Then
                Allocate = New RealTimeFeedSenderMultipleEncoder(sStyleFile, frmParent, commRealtime, SerialPort)
            ElseIf sConnectionMethodSender = "File" Then
                Allocate = New RealtimeFeedSenderFile(sStyleFile)
            ElseIf sConnectionMethodSender <> "Serial" Then
                If oStyle.Viewer = "Caption Encoder" Then
                    ' Only the first receiver port is checked; port 23 selects the Telnet variant.
                    If oStyle.ReceiversIPPort(0) = 23 Then
                        Allocate = New RealTimeFeedSenderInternetLine21Telnet(sStyleFile)
                    Else
                        Allocate = New RealTimeFeedSenderInternetLine21(sStyleFile)
                    End If
                ElseIf oStyle.Viewer = "YouTube Feed" Then
                    Allocate = New RealTimeFeedSenderYouTube(sStyleFile)
                Else
                    Allocate = New RealTimeFeedSenderInternet(sStyleFile)
                End If
            ElseIf oStyle.Viewer = "CaseView" Then
                Allocate = New RealtimeFeedSenderLegacy(sStyleFile)
            Else
                Dim rfs As RealTimeFeedSenderComPort = New RealTimeFeedSenderComPort(sStyleFile)
                ' The global option is inverted, so UseOldComPort = True gives UseNewComPort =
                ' False.
                rfs.UseNewComPort = Not gOptions.UseOldComPort
                rfs.CommPort = commRealtime
                rfs.Parent = frmParent
                rfs.SerialPort = SerialPort
                rfs.PhoneNumber = sNumber
                rfs.MusicMode = fMusicMode
                Allocate = rfs
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSender", "Allocate")
            Allocate = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Always returns a bare COM port sender. Unlike Allocate, it sets no comm control, parent,
    ''' serial port, phone number or music mode, so the caller has to set these.
    ''' </summary>
    Public Shared Function AllocateAdditional(ByVal sStyleFile As String) As RealTimeFeedSender
        ' This is called to add additional comports.
        Return New RealTimeFeedSenderComPort(sStyleFile)
    End Function
    ''' <summary>
    ''' Removes the last iCount characters in the form the current viewer expects; other viewers get
    ''' nothing. For SpeechCAT it sends one count command, so iCount 3 gives the command char, "T3"
    ''' and the command char. For caption encoders it sends a ChrW(20) "!" pair per character, so 3
    ''' gives six characters. CaseView and LiveNote get one backspace per character.
    ''' </summary>
    Public Overridable Sub TrimEnd(ByVal iCount As Integer)
        Try
            Dim sOut As String = ""

            Select Case mStyle.Viewer
                Case "SpeechCAT"
                    Send(msCommandChar + "T" + iCount.ToString + msCommandChar, -1)
                Case "Caption Encoder"
                    ' The preview is trimmed by this event rather than through Send, because the
                    ' base Send does not preview text that starts with ChrW(20).
                    RaiseEvent ErasePreviewCharacters(iCount)
                    ' A zero or negative count leaves sOut empty, and the base Send returns True
                    ' at once for empty text.
                    While iCount > 0
                        sOut = sOut & ChrW(20).ToString & "!"
                        iCount = iCount - 1
                    End While
                    Send(sOut)
                Case "CaseView", "LiveNote"
                    For i As Integer = 0 To iCount - 1
                        sOut = sOut & ChrW(8).ToString
                    Next i
                    Send(sOut, -1)
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSender", "TrimEnd")
        End Try
    End Sub

    ''' <summary>
    ''' Only the SpeechCAT viewer is told about the break. The command goes to iIndex rather than to
    ''' the -1 every other command uses.
    ''' </summary>
    Public Sub ConnectionBroken(ByVal iIndex As Integer)
        Try
            Select Case mStyle.Viewer
                Case "SpeechCAT"
                    Send(msCommandChar + "B", iIndex)
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "ConnectionBroken")
        End Try
    End Sub

    ''' <summary>
    ''' Must run after the style is loaded and before any console command. Until it runs, the flags
    ''' stay False and every SpeechCAT command method exits silently.
    ''' </summary>
    Public Overridable Sub SetOptions()
        ' Set print & screen options
        Try
            Select Case mStyle.Viewer
                Case "CaseView"
                    mfCaseView = True
                    mfLiveNote = False
                    mfSpeechCAT = False
                Case "LiveNote"
                    mfCaseView = False
                    mfLiveNote = True
                    mfSpeechCAT = False
                Case "SpeechCAT"
                    mfCaseView = False
                    mfLiveNote = False
                    mfSpeechCAT = True
                Case Else
                    mfCaseView = False
                    mfLiveNote = False
                    mfSpeechCAT = False
            End Select

            ' Set captioning feed flag
            mfCaptioningFeed = mStyle.Viewer = "Captioning Feed" OrElse mStyle.Viewer = "Caption Encoder" OrElse mStyle.Viewer = "YouTube Feed"

            ' With the option on, the allow-save command goes out immediately, so mfSpeechCAT has
            ' to be set first.
            If mfSpeechCAT AndAlso gOptions.FeedAlwaysAllowSave Then
                SendAllowSave()
            End If

            If gfLogState Then gLogger.Write("Realtime Feed Viewer: '" & mStyle.Viewer & "'")
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "SetOptions")
        End Try
    End Sub


#Region " SEND STUFF TO SPEECHCAT CONSOLE "

    ''' <summary>
    ''' True sends "f" and False sends "E", each after the command char and to index -1.
    ''' </summary>
    Public Sub SendFullScreen(ByVal fFull As Boolean)
        Try
            If mfSpeechCAT = False Then Exit Sub
            If fFull Then
                Send(msCommandChar & "f", -1)
            Else
                Send(msCommandChar & "E", -1)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SendAllowSave", "SendFullScreen")
        End Try
    End Sub


    Public Sub SendAllowSave()
        Try
            If mfSpeechCAT = False Then Exit Sub
            Send(msCommandChar & "S", -1)
        Catch ex As Exception
            gLogger.WriteException(ex, "SendAllowSave", "SendAllowSave")
        End Try
    End Sub

    Public Sub SendBlackenViewer(ByVal fBlacken As Boolean)
        Try
            If mfSpeechCAT = False Then Exit Sub
            ' True sends "0" to blacken the viewer and False sends "1".
            If fBlacken Then
                Send(msCommandChar & "0", -1)
            Else
                Send(msCommandChar & "1", -1)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SendAllowSave", "SendBlackenViewer")
        End Try
    End Sub

    Public Sub SendEraseViewer()
        Try
            If mfSpeechCAT = False Then Exit Sub
            Send(msCommandChar & "Z", -1)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSender", "SendEraseViewer")
        End Try
    End Sub

    ''' <summary>
    ''' Sends the command char, "F", the file name, the command char, the whole file text and a
    ''' final command char; a missing file sends nothing.
    ''' </summary>
    Public Sub SendTextFile(ByVal sFileName As String)
        Try
            If mfSpeechCAT = False Then Exit Sub
            If System.IO.File.Exists(sFileName) Then
                Send(msCommandChar & "F" & sFileName & msCommandChar & Utils.TextFileToString(sFileName) & msCommandChar, -1)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "SendTextFile")
        End Try
    End Sub

    ''' <summary>
    ''' Forwards a key press with the selection state so the console can apply the same edit.
    ''' </summary>
    Public Sub SendKey(ByVal thisKey As System.Windows.Forms.Keys, ByVal fOverwrite As Boolean, ByVal iSelStart As Integer, ByVal iSelLength As Integer)


        Try
            If mfSpeechCAT = False Then Exit Sub
            Dim sCommand As String
            ' The overwrite digit is joined straight to iSelStart with no separator, so the
            ' receiver must read one digit first. For example, no overwrite, start 5 and length 0
            ' give the command char, "K05", the command char, "0" and the command char, followed
            ' by the key code and a closing command char.
            sCommand = msCommandChar + "K" + IIf(fOverwrite, "1", "0") + iSelStart.ToString() + msCommandChar + iSelLength.ToString() + msCommandChar
            ' The Keys value is converted to text here and back to an integer by Utils.SafeCInt
            ' before it is appended.
            Dim sKeycode As String = thisKey
            sCommand = sCommand & Utils.SafeCInt(sKeycode, False).ToString + msCommandChar
            If gfLogState Then gLogger.Write("Sending Command: " & sCommand)
            Send(sCommand, -1)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "SendKey")
        End Try

    End Sub

    Public Sub SendModifyText(ByVal sText As String, ByVal fOverwrite As Boolean, ByVal iSelStart As Integer, ByVal iSelLength As Integer)

        Try
            If mfSpeechCAT = False Then Exit Sub
            Dim sCommand As String
            ' Uses the same header layout as SendKey's "K" command, but carries the replacement
            ' text where SendKey carries a key code.
            sCommand = msCommandChar + "M" + IIf(fOverwrite, "1", "0") + iSelStart.ToString() + msCommandChar + iSelLength.ToString() + msCommandChar + sText + msCommandChar
            If gfLogState Then gLogger.Write("Sending Command: " & sCommand)
            Send(sCommand, -1)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "SendModifyText")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The base version transmits nothing; it only handles the preview for captioning feeds and
    ''' returns True. After an exception it is logged and the function returns False, the Boolean
    ''' default. Overrides that do transmit are expected to keep this preview behaviour.
    ''' </summary>
    Public Overridable Function Send(ByVal sText As String, Optional ByVal iIndex As Integer = -1) As Boolean
        ' Base class send method, fires a preview event but actual serial send code is in add class.

        Try
            If sText.Length = 0 Then Return True

            ' Special Case for CaptionEncoders - We always insert text in the preview window
            If mfCaptioningFeed Then
                ' Only the first character is checked. Text starting with ChrW(20), ChrW(1) or
                ' ChrW(3) is treated as a command and left out of the preview, as with TrimEnd's
                ' erase string.
                Select Case Left(sText, 1)
                        ' Commands that don't show up in the preview window
                    Case ChrW(20).ToString, ChrW(1).ToString, ChrW(3).ToString

                    Case Else
                        RaiseEvent PreviewText(sText)
                End Select
            End If

            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "Send")
        End Try
    End Function

#Region " Event raising "

    ''' <summary>
    ''' Like the other Raise helpers below, this lets subclasses fire an event declared here, and it
    ''' logs any exception a handler throws instead of passing it on.
    ''' </summary>
    Protected Sub StatusMsg(ByVal sText As String)
        Try
            ' Raise event if a status message needs to be shown.
            RaiseEvent StatusEvent(sText)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "StatusMsg")
        End Try
    End Sub

    Protected Sub RaiseErrorMsg(ByVal sText As String)
        Try
            ' Raise event if an error message needs to be shown.
            RaiseEvent ErrorMessage(sText)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSender", "RaiseErrorMsg")
        End Try
    End Sub

    Protected Sub RaiseModemConnected(ByVal iBaudRate As Integer)
        Try
            ' Raise event if a modem connects.
            RaiseEvent ModemConnected(iBaudRate)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "RaiseModemConnected")
        End Try
    End Sub

    Protected Sub RaiseMessageWaiting()
        Try
            ' Raise event if a message is waiting to be sent.
            RaiseEvent MessageWaiting()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "RaiseMessageWaiting")
        End Try
    End Sub

    Protected Sub RaiseModemDisconnected()
        Try
            ' Raise event if a modem disconnects.
            RaiseEvent ModemDisconnected()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "RaiseModemDisconnected")
        End Try
    End Sub

    Protected Sub RaiseDirectCommConnection()
        Try
            ' Raise event if a direct connection is made.
            RaiseEvent DirectCommConnection()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealTimeFeedSender", "RaiseDirectCommConnection")
        End Try
    End Sub

#End Region
#Region " Preview window functions "

    Protected Sub ErasePreviewWindow()

        ' Raise event to erase the preview window.
        Try
            RaiseEvent ErasePreview()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSender", "ErasePreviewWindow")
        End Try
    End Sub

    Protected Sub RaiseErasePreviewCharacters(ByVal iCount As Integer)

        ' Raise event to erase characters from the preview window.
        Try
            RaiseEvent ErasePreviewCharacters(iCount)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSender", "ErasePreviewWindow")
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing in the base class; subclasses may override it to react when the microphone
    ''' turns on.
    ''' </summary>
    Public Overridable Sub MicIsOn()
    End Sub

    ''' <summary>
    ''' Only the preview gets the CR LF, so its lines can break while the feed stays unchanged.
    ''' </summary>
    Protected Sub SendPreviewNewLine()
        ' Send a newline to the preview screen, but dont put it in the LiveText feed.
        Try
            RaiseEvent PreviewText(Microsoft.VisualBasic.vbCr + Microsoft.VisualBasic.vbLf)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSender", "SendPreviewNewLine")
        End Try
    End Sub

    ''' <summary>
    ''' Puts text in the preview without sending it, for subclasses that manage the preview
    ''' themselves.
    ''' </summary>
    Protected Sub RaisePreivewEvent(ByVal sText As String)

        ' Raise event to put stuff in the previewwindow.
        Try
            RaiseEvent PreviewText(sText)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeFeedSender", "RaisePreviewEvent")
        End Try

    End Sub


#End Region
End Class
