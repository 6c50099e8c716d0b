''' <summary>
''' What the tests share: the program's log, and a new empty folder for one test.
''' </summary>
Friend Module Support

    Public Sub EnsureLogger()
        If Main.gLogger Is Nothing Then
            Main.gLogger = New LoggerWithDependencies(Path.Combine(Path.GetTempPath(), "SpeechCAT.Tests.log"), True)
        End If
    End Sub

    Public Function NewFolder() As String
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "SpeechCAT.Tests", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

End Module
