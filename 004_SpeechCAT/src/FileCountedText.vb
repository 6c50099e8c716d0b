Option Strict Off
Option Explicit On
''' <summary>
''' Binds a one-based count to a zero-based key in the settings section named by sTextType: count 3
''' with type "Note" reads and writes key "Note2".
''' </summary>
Public Class FileCountedText
	Protected mIni As Ini
	Private miCount As Integer
	Private msTextKey As String
	
	Public Property Text() As String
		Get
			Text = ""
			' The key is set before every read or write because mIni keeps one current key, which
			' Text2 in FileCountedTextPair also changes.
			mIni.Key = msTextKey
			mIni.GetValue(Text, "", False)
		End Get
		Set(ByVal Value As String)
			mIni.Key = msTextKey
			mIni.SetValue((Value), False)
		End Set
	End Property
	
	Public ReadOnly Property Count() As String
		Get
			Count = miCount
		End Get
	End Property
	
	Public Sub New(ByVal iCount As Integer, ByVal sFile As String, ByVal sTextType As String)
		MyBase.New()
		miCount = iCount
		msTextKey = sTextType & (iCount - 1).ToString
		mIni = New Ini(sFile, sTextType, "")
	End Sub
End Class
