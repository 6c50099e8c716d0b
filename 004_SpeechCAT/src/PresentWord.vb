Imports Word = Microsoft.Office.Interop.Word
Imports WordApp = Microsoft.Office.Interop.Word.ApplicationClass

Public Class PresentWord : Inherits PresentWordEarlyBinding

	Public Sub New(ByVal sFile As String)
		MyBase.New(sFile)
	End Sub

	Public Overrides Function FirstOpen() As Boolean
		' The built file is opened through ReOpen only when the base build succeeded.
		If MyBase.FirstOpen Then
			ReOpen()
		End If
	End Function

	Public Overrides Function ReOpen() As Boolean
	End Function

End Class
