''' <summary>
''' Keypad that communicates at 1200 baud with the default two-character codes. Parse maps specific
''' characters in each code to digits or a decimal point, and other listed characters suppress
''' output.
''' </summary>
Public Class KeyPadGenovation633
    Inherits KeyPad

    ''' <summary>
    ''' The keys this pad can report: the ten digits and the decimal point.
    ''' </summary>
    Private msKeys() As String = {"0", ".", "1", "2", "3", "4", "5", "6", "7", "8", "9"}

    Public Sub New(ByVal CommOcx As AxMSCommLib.AxMSComm)
        MyBase.New(CommOcx)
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
    ''' Searches the whole code for each known character rather than reading it by position. Matches
    ''' are appended in fixed order: 0, then 1 to 9, then ".". For example, a code "QP" yields "12",
    ''' not "21".
    ''' </summary>
    Public Overrides Function Parse(ByVal sBuffer As String) As String
        Dim sReturnText As String = ""

        ' A code that is all spaces yields an empty string and so raises no key events.
        If sBuffer.Trim.Length > 0 Then
            If InStr(1, sBuffer, "_") > 0 Then
                sReturnText &= "0"
            End If
            If InStr(1, sBuffer, "P") > 0 Then
                sReturnText &= "1"
            End If
            If InStr(1, sBuffer, "Q") > 0 Then
                sReturnText &= "2"
            End If
            If InStr(1, sBuffer, "R") > 0 Then
                sReturnText &= "3"
            End If
            If InStr(1, sBuffer, "S") > 0 Then
                sReturnText &= "4"
            End If
            If InStr(1, sBuffer, "T") > 0 Then
                sReturnText &= "5"
            End If
            If InStr(1, sBuffer, "U") > 0 Then
                sReturnText &= "6"
            End If
            If InStr(1, sBuffer, "V") > 0 Then
                sReturnText &= "7"
            End If
            If InStr(1, sBuffer, "W") > 0 Then
                sReturnText &= "8"
            End If
            If InStr(1, sBuffer, "X") > 0 Then
                sReturnText &= "9"
            End If
            If InStr(1, sBuffer, "^") > 0 Then
                sReturnText &= "."
            End If
            ' Each of the following characters discards the whole result, even if a digit was
            ' already matched. For example, "P]" yields "" rather than "1".
            If InStr(1, sBuffer, "]") > 0 Then
                sReturnText = ""
            End If
            If InStr(1, sBuffer, "t") > 0 Then
                sReturnText = ""
            End If
            If InStr(1, sBuffer, "\") > 0 Then
                sReturnText = ""
            End If
            If InStr(1, sBuffer, "A") > 0 Then
                sReturnText = ""
            End If
            If InStr(1, sBuffer, "Z") > 0 Then
                sReturnText = ""
            End If
            If InStr(1, sBuffer, "[") > 0 Then
                sReturnText = ""
            End If
            If InStr(1, sBuffer, "O") > 0 Then
                sReturnText = ""
            End If
            If InStr(1, sBuffer, "m") > 0 Then
                sReturnText = ""
            End If
            If InStr(1, sBuffer, "y") > 0 Then
                sReturnText = ""
            End If
            If InStr(1, sBuffer, "j") > 0 Then
                sReturnText = ""
            End If
            If InStr(1, sBuffer, "|") > 0 Then
                sReturnText = ""
            End If
        End If
        Return sReturnText
    End Function

    ''' <summary>
    ''' Marks this pad as not standard.
    ''' </summary>
    Public Overrides ReadOnly Property IsStandard() As Boolean
        Get
            Return False
        End Get
    End Property

End Class
