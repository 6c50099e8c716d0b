Option Strict Off
Option Explicit On
Public Class FileCountedTextPair
	Inherits FileCountedText
	Private msTextKey As String
	
	Public Sub New(ByVal iCount As Integer, ByVal sFile As String, ByVal sTextType As String, ByVal sTextKeyBase As String)
		MyBase.New(iCount, sFile, sTextType)
		' The base field is Private, so this separate key does not replace the one Text uses; it
		' shares count and section, so count 1 with base "Answer" gives "Answer0".
		msTextKey = sTextKeyBase & (iCount - 1).ToString
	End Sub
	
	Public Property Text2() As String
		Get
			Text2 = ""
			mIni.Key = msTextKey
			mIni.GetValue(Text2, "", False)
		End Get
		Set(ByVal Value As String)
			mIni.Key = msTextKey
			mIni.SetValue((Value), False)
		End Set
	End Property
End Class
