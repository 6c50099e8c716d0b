Imports Word = Microsoft.Office.Interop.Word
Imports WordApp = Microsoft.Office.Interop.Word.ApplicationClass

Public Class PresentWord : Inherits PresentWordEarlyBinding

	Public Sub New(ByVal sFile As String)
		MyBase.New(sFile)
	End Sub

	Public Overrides Function FirstOpen() As Boolean
		' The base build opens the built file in Word once it succeeded.
		Return MyBase.FirstOpen
	End Function

	Public Overrides Function ReOpen() As Boolean
		Return MyBase.ReOpen
	End Function

End Class
