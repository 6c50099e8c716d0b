''' <summary>
''' A word list loaded from a file through WordListFile, queried word by word.
''' </summary>
Public Class CapExceptions
    Inherits WordListFile

    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile)

    End Sub

    ''' <summary>
    ''' Returns Find's answer. If Find throws, the error is logged and the function falls through to
    ''' Boolean's default, False.
    ''' </summary>
    Public Function IsException(ByVal sWord As String) As Boolean

        Try
            Return Me.Find(sWord)

        Catch ex As System.Exception
            gLogger.WriteException(ex, "CapExceptions", "IsException")

        End Try

    End Function

End Class
