''' <summary>
''' Pairs a MemoryTextPairRW2 with its line number, which is kept as a string. The constructor sets
''' both public fields, and callers may change them later.
''' </summary>
Public Class TempIndexLineOrganizer
	Public thisItemMemPair As MemoryTextPairRW2
	Public thisItemLineNumber As String
	Public Sub New(ByVal oItemMemPair As MemoryTextPairRW2, ByVal sItemLineNumber As String)
		Try
			thisItemMemPair = oItemMemPair
			thisItemLineNumber = sItemLineNumber
		Catch ex As Exception
			gLogger.WriteException(ex, "TempIndexLineOrganizer", "New")
		End Try
	End Sub
End Class
