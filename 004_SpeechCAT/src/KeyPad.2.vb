''' <summary>
''' Base for serial keypads. Subclasses supply the baud rate, the code length and Parse; this class
''' opens the port, buffers incoming characters and raises one KeyPressed event per decoded
''' character.
''' </summary>
Public MustInherit Class KeyPad
    Public Event KeyPressed(ByVal sKey As String)
    Public Event Connected()
    Public Event ErrorMsg(ByVal sMsg As String)

    Private mfEnabled As Boolean
    ''' <summary>
    ''' Its ReceivedData event is the only path by which port data reaches the buffering and
    ''' decoding in ReceivedData below.
    ''' </summary>
    Private WithEvents mComm As New ComPortOld
    ''' <summary>
    ''' Characters received but not yet consumed as a full key code. Each enable attempt clears it,
    ''' so stale bytes from an earlier session are never parsed.
    ''' </summary>
    Protected msBuffer As String = ""
    Private WithEvents mCommOcx As AxMSCommLib.AxMSComm

    ''' <summary>
    ''' Decodes exactly one KeyLength-character code into zero or more key characters. An empty
    ''' result raises no event.
    ''' </summary>
    MustOverride Function Parse(ByVal sBuffer As String) As String
    Protected MustOverride ReadOnly Property BaudRate() As Integer
    MustOverride ReadOnly Property Keys() As String()
    MustOverride ReadOnly Property IsStandard() As Boolean

    Public Sub New(ByVal CommOcx As AxMSCommLib.AxMSComm)
        MyBase.New()
        mCommOcx = CommOcx
    End Sub

    ''' <summary>
    ''' Default code length is two characters. ReceivedData waits until at least this many
    ''' characters are buffered before calling Parse.
    ''' </summary>
    Protected Overridable Function KeyLength() As Integer
        Return 2
    End Function

    Public Overridable Property Enabled() As Boolean
        Get
            Return mfEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' Setting True opens the configured port at the subclass baud rate with no parity, 8
            ' data bits and 1 stop bit. The property stays True only if Open returns True.
            mfEnabled = Value
            If mfEnabled Then
                mfEnabled = mComm.Open(gOptions.KeypadCommPort, BaudRate, "n", 8, 1, 0, mCommOcx)
                If Not mfEnabled Then
                    RaiseEvent ErrorMsg("Keypad can not connect to comm port " & gOptions.KeypadCommPort.ToString & ".")
                End If
                ' Cleared whether or not the open succeeded.
                msBuffer = ""
                If mfEnabled Then
                    FireConnected()
                End If
            Else
                If Not mComm Is Nothing Then
                    mComm.Close()
                End If
            End If
        End Set
    End Property

    Protected Overridable Sub ReceivedData(ByVal sData As String)
        Dim sDecoded As String
        Dim sLetter As String

        sLetter = sData
        msBuffer &= sLetter
        ' Every complete code is taken per call. For example, if 4 characters arrive at once with
        ' KeyLength 2, both pairs are parsed in order and nothing stays in msBuffer.
        Do While msBuffer.Length >= KeyLength()
            sLetter = Left(msBuffer, KeyLength())
            ' Keeps everything after the consumed code. For example, "PQR" leaves "R" buffered.
            msBuffer = Mid(msBuffer, KeyLength() + 1)
            sDecoded = Parse(sLetter)
            If sDecoded.Length > 0 Then
                FireKeyEvents(sDecoded)
            End If
        Loop
    End Sub

    Private Sub mComm_ReceivedData(ByVal sData As String) Handles mComm.ReceivedData
        ReceivedData(sData)
    End Sub

    Protected Sub FireKeyEvents(ByVal sKeys As String)
        Dim n As Integer

        ' One event per character, in order, so a result such as "12" arrives as "1" then "2".
        For n = 0 To sKeys.Length - 1
            RaiseEvent KeyPressed(sKeys.Substring(n, 1))
        Next
    End Sub

    Protected Sub FireKeyEvent(ByVal sKey As String)
        RaiseEvent KeyPressed(sKey)
    End Sub

    Protected Sub FireConnected()
        RaiseEvent Connected()
    End Sub


End Class
