Option Strict On
Partial Public Class Carlin
    Inherits WordListFile
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile)
    End Sub
    ''' <summary>
    ''' Looks the word up with the inherited Find; on an exception it logs and then returns False.
    ''' </summary>
    Public Function IsBadWord(ByVal sWord As String) As Boolean
        Try
            Return Find(sWord)
        Catch ex As Exception
            gLogger.WriteException(ex, "Carlin", "IsBadWord")
        End Try
    End Function
End Class
