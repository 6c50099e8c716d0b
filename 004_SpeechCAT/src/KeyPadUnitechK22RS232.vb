Public Class KeyPadUnitechK22RS232
	Inherits KeyPad

	''' <summary>
	''' Every name here is also fired by ReceivedData, so this list covers all keys the decoder can
	''' report.
	''' </summary>
	Private msKeys() As String = {"0", ".", "1", "2", "3", "4", "5", "6", "7", "8", "9", "E", "+", "-", "*", "/", "<", "T", "X", "Fn + 1 (F1)", "Fn + 2 (F2)", "Fn + 3 (F3)", "Fn + 4 (F4)", "Fn + 5 (F5)", "Fn + 6 (F6)", "Fn + 7 (F7)", "Fn + 8 (F8)", "Fn + 9 (F9)", "Fn + 0 (F10)", "Fn + T (F11)", "Fn + < (F12)"}

	Public Sub New(CommOcx As AxMSCommLib.AxMSComm)
		MyBase.New(CommOcx)
	End Sub

	Protected Overrides ReadOnly Property BaudRate() As Integer
		Get
			' This model is read at 9600 baud, against 1200 for KeyPadPort22.
			Return 9600
		End Get
	End Property

	Public Overrides ReadOnly Property Keys() As String()
		Get
			Return msKeys
		End Get
	End Property

	''' <summary>
	''' Always returns an empty string, because this model is decoded byte by byte in ReceivedData
	''' instead.
	''' </summary>
	Public Overrides Function Parse(ByVal sBuffer As String) As String
		Return ""
	End Function

	''' <summary>
	''' Each character of sData is one key's code, so codes that arrive together are each reported;
	''' an unlisted code fires nothing. sData must not be empty, as Asc raises an error on an empty
	''' string.
	''' </summary>
	Protected Overrides Sub ReceivedData(ByVal sData As String)
		If sData.Length > 1 Then
			For Each c As Char In sData
				ReceivedData(c)
			Next
			Return
		End If
		Select Case Asc(sData)
			Case &H8E : FireKeyEvent("0")
			Case &H90 : FireKeyEvent(".")
			Case &H94 : FireKeyEvent("E")
			Case &H8A : FireKeyEvent("1")
			Case &H84 : FireKeyEvent("2")
			Case &H8B : FireKeyEvent("3")
			Case &H85 : FireKeyEvent("4")
			Case &H88 : FireKeyEvent("5")
			Case &H86 : FireKeyEvent("6")
			Case &H8C : FireKeyEvent("7")
			Case &H87 : FireKeyEvent("8")
			Case &H8D : FireKeyEvent("9")
			Case &H95 : FireKeyEvent("/")
			Case &H83 : FireKeyEvent("*")
			Case &H92 : FireKeyEvent("-")
			Case &H93 : FireKeyEvent("+")
			Case &H8F : FireKeyEvent("T")
			Case &H89 : FireKeyEvent("<")
			Case &H91 : FireKeyEvent("X")
			' The Fn combinations use their own codes from &HA0 to &HAB, so one byte identifies
			' them without any Fn state being kept.
			Case &HA6 : FireKeyEvent("Fn + 1 (F1)")
			Case &HA0 : FireKeyEvent("Fn + 2 (F2)")
			Case &HA7 : FireKeyEvent("Fn + 3 (F3)")
			Case &HA1 : FireKeyEvent("Fn + 4 (F4)")
			Case &HA4 : FireKeyEvent("Fn + 5 (F5)")
			Case &HA2 : FireKeyEvent("Fn + 6 (F6)")
			Case &HA8 : FireKeyEvent("Fn + 7 (F7)")
			Case &HA3 : FireKeyEvent("Fn + 8 (F8)")
			Case &HA9 : FireKeyEvent("Fn + 9 (F9)")
			Case &HAA : FireKeyEvent("Fn + 0 (F10)")
			Case &HAB : FireKeyEvent("Fn + T (F11)")
			Case &HA5 : FireKeyEvent("Fn + < (F12)")
		End Select
	End Sub

	Public Overrides ReadOnly Property IsStandard() As Boolean
		Get
			Return False
		End Get
	End Property
End Class
