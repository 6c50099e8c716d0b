''' <summary>
''' Genovation 623
''' </summary>
''' <remarks></remarks>
Public Class KeypadGenovation623
    Inherits KeyPad

    ''' <summary>
    ''' Labels of the keys this keypad can enter.
    ''' </summary>
    Private msKeys() As String

    Protected Overrides Function KeyLength() As Integer
        Return 1
    End Function

    ''' <summary>
    ''' The serial control is handed to the base class, which reads from it at BaudRate.
    ''' </summary>
    Public Sub New(ByVal CommOcx As AxMSCommLib.AxMSComm)
        MyBase.New(CommOcx)

        msKeys = New String() {"0", ".", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
    End Sub

    Protected Overrides ReadOnly Property BaudRate() As Integer
        Get
            Return 1200
        End Get
    End Property

    Public Overrides ReadOnly Property Keys() As String()
        Get
            Return msKeys
        End Get
    End Property

    ''' <summary>
    ''' Returns the digits whose codes appear anywhere in the buffer, always in the order 0 to 9 and
    ''' then "."; for example "QP" gives "12" and "PP" gives "1"; a blank buffer gives "".
    ''' </summary>
    Public Overrides Function Parse(ByVal sBuffer As String) As String
        Dim result As String = ""
        If sBuffer.Trim.Length > 0 Then
            If InStr(1, sBuffer, "_") > 0 Then result = result & "0"
            If InStr(1, sBuffer, "P") > 0 Then result = result & "1"
            If InStr(1, sBuffer, "Q") > 0 Then result = result & "2"
            If InStr(1, sBuffer, "R") > 0 Then result = result & "3"
            If InStr(1, sBuffer, "S") > 0 Then result = result & "4"
            If InStr(1, sBuffer, "T") > 0 Then result = result & "5"
            If InStr(1, sBuffer, "U") > 0 Then result = result & "6"
            If InStr(1, sBuffer, "V") > 0 Then result = result & "7"
            If InStr(1, sBuffer, "W") > 0 Then result = result & "8"
            If InStr(1, sBuffer, "X") > 0 Then result = result & "9"
            If InStr(1, sBuffer, "^") > 0 Then result = result & "."

            ' Any of these codes in the buffer cancels the whole result, so "P]" gives "".
            If InStr(1, sBuffer, "]") > 0 Then result = "" ' mouse--gesture
            If InStr(1, sBuffer, "t") > 0 Then result = "" ' Pac-Man--gesture
            If InStr(1, sBuffer, "\") > 0 Then result = "" ' Play Button--gesture
            If InStr(1, sBuffer, "A") > 0 Then result = "" ' Left Arrow
            If InStr(1, sBuffer, "Z") > 0 Then result = "" ' Right Arrow
            If InStr(1, sBuffer, "[") > 0 Then result = "" ' gesture
            If InStr(1, sBuffer, "O") > 0 Then result = "" ' gesture
            If InStr(1, sBuffer, "m") > 0 Then result = "" ' gesture
            If InStr(1, sBuffer, "y") > 0 Then result = "" ' gesture
            If InStr(1, sBuffer, "j") > 0 Then result = "" ' gesture
            If InStr(1, sBuffer, "|") > 0 Then result = "" ' gesture
        End If

        Return result
    End Function

    ''' <summary>
    ''' False marks a serial keypad whose codes pass through Parse.
    ''' </summary>
    Public Overrides ReadOnly Property IsStandard() As Boolean
        Get
            Return False
        End Get
    End Property
End Class

''' <summary>
''' Standard Keyboard Keypad
''' </summary>
''' <remarks></remarks>
Public Class KeypadStandardKeyboard
    Inherits KeyPad

    Private msKeys() As String

    ''' <summary>
    ''' Kept here because there is no port whose state could show whether the keypad is enabled.
    ''' </summary>
    Private mfEnabled As Boolean

    Protected Overrides Function KeyLength() As Integer
        Return 1
    End Function

    ''' <summary>
    ''' With no port to open, enabling raises the connected event directly; disabling raises
    ''' nothing.
    ''' </summary>
    Public Overrides Property Enabled() As Boolean
        Get
            Return mfEnabled
        End Get
        Set(ByVal value As Boolean)
            mfEnabled = value
            If mfEnabled Then
                FireConnected()
            End If
        End Set
    End Property

    Public Sub New(ByVal CommOcx As AxMSCommLib.AxMSComm)
        MyBase.New(CommOcx)

        msKeys = New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0"}
    End Sub

    Protected Overrides ReadOnly Property BaudRate() As Integer
        Get
            Return 0 ' no serial port reading
        End Get
    End Property

    Public Overrides ReadOnly Property Keys() As String()
        Get
            Return msKeys
        End Get
    End Property

    ''' <summary>
    ''' Keys reach the program through FireKeyEvents, so the returned string is always empty.
    ''' </summary>
    Public Overrides Function Parse(ByVal sBuffer As String) As String
        FireKeyEvents(sBuffer)
        Return ""
    End Function

    Public Overrides ReadOnly Property IsStandard() As Boolean
        Get
            ' True marks the keypad that uses keyboard input and not a serial device.
            Return True
        End Get
    End Property
End Class
