Public Class KeyPadPort22
	Inherits KeyPad

	''' <summary>
	''' The 22 names Parse can return; every key Parse appends appears here.
	''' </summary>
	Private msKeys() As String = {"0", ".", "1", "2", "3", "4", "5", "6", "7", "8", "9", "E", "+", "-", "*", "/", "N", "X", "F", "S", "<", "T"}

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
	''' Each key is tested for presence independently, so one buffer can yield several keys,
	''' appended in the fixed order of these tests rather than buffer order, and a repeated
	''' character adds its key only once. For example, "Ab" lowercases to "ab" and returns "23".
	''' </summary>
	Public Overrides Function Parse(ByVal sBuffer As String) As String
		' From Speech Scan functionality doc, 16th December, 2003
		Dim sResult As String = ""

		' A buffer of only whitespace returns an empty string.
		If sBuffer.Trim.Length > 0 Then
			' Lowercasing makes the letter tests case-insensitive.
			sBuffer = sBuffer.ToLower
			If InStr(1, sBuffer, "o") > 0 Then sResult &= "0"
			' InStr reports only the first occurrence, so "@" counts only if it first appears as
			' the second character, and "`" only if first found at position 1 or 2; "`a" gives
			' "12".
			If InStr(1, sBuffer, "@") = 2 OrElse InStr(1, sBuffer, "`") = 2 OrElse InStr(1, sBuffer, "`") = 1 Then sResult &= "1"

			If InStr(1, sBuffer, "a") > 0 Then sResult &= "2"
			If InStr(1, sBuffer, "b") > 0 Then sResult &= "3"
			If InStr(1, sBuffer, "c") > 0 Then sResult &= "4"
			If InStr(1, sBuffer, "d") > 0 Then sResult &= "5"
			If InStr(1, sBuffer, "e") > 0 Then sResult &= "6"
			If InStr(1, sBuffer, "f") > 0 Then sResult &= "7"
			If InStr(1, sBuffer, "g") > 0 Then sResult &= "8"
			If InStr(1, sBuffer, "h") > 0 Then sResult &= "9"
			If InStr(1, sBuffer, "n") > 0 Then sResult &= "."
			If InStr(1, sBuffer, "i") > 0 Then sResult &= "X"
			If InStr(1, sBuffer, "t") > 0 Then sResult &= "E"

			' Together with "o", these can append "0" up to three times, so "(o)" returns "000".
			If InStr(1, sBuffer, "(") > 0 Then sResult &= "0"
			If InStr(1, sBuffer, ")") > 0 Then sResult &= "0"

			If InStr(1, sBuffer, "z") > 0 Then sResult &= "<"
			If InStr(1, sBuffer, "l") > 0 Then sResult &= "-"
			If InStr(1, sBuffer, "k") > 0 Then sResult &= "*"
			If InStr(1, sBuffer, "m") > 0 Then sResult &= "+"
			If InStr(1, sBuffer, "y") > 0 Then sResult &= "N"
			If InStr(1, sBuffer, "j") > 0 Then sResult &= "/"
			If InStr(1, sBuffer, "|") > 0 Then sResult &= "S"
			If InStr(1, sBuffer, "}") > 0 Then sResult &= "F"
			If InStr(1, sBuffer, "{") > 0 Then sResult &= "T"
		End If

		Return sResult
	End Function

	Public Overrides ReadOnly Property IsStandard() As Boolean
		Get
			Return False
		End Get
	End Property
End Class
