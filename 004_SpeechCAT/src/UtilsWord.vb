Option Strict Off
Option Explicit On 
Imports Microsoft.Office.Interop
Module UtilsWord

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    Function KillExtraDocuments(ByVal WordApplication As Object) As Boolean
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        'issue: there could be stray documents hanging around open in Word
        'example: when editing a list and you click "OK" without making a selection, a temporary
        '         documetn is opened in word, and for some reason it is NOT closed
        '         at SpeechCAT startup, any documents with name = Document[1-9]* will be closed
        'added this function to Utils module, so can be re-used


        Try
            Dim i As Integer
            With WordApplication
                ' Walks from the last document down to the first, so closing one never shifts the
                ' index of a document not yet visited; a forward loop would skip the document
                ' after each one closed.
                For i = .Documents.Count To 1 Step -1
                    With .Documents(i)
                        ' Matches any name whose first eight characters spell "document" in any
                        ' letter case, such as "Document1" or "DOCUMENT12"; names shorter than
                        ' eight characters never match.
                        If Left(.Name, 8).ToUpper() = "DOCUMENT" Then
                            .Close()
                        End If
                    End With
                Next
            End With
        Catch ex As Exception
            ' An error on any document stops the loop; documents already closed stay closed, and
            ' the error is only logged, not raised.
            gLogger.WriteException(ex, "UtilsWord", "KillExtraDocuments")
        End Try
    End Function  'KillExtraDocuments

    ''' <summary>
    ''' Stands in for Visual Basic's CreateObject, whose COM activation the Mono run-time lacks: it
    ''' makes the class whose ProgId attribute or full name is sProgId, from the program's loaded
    ''' assemblies or the dlls beside the program (where the Word and WordPerfect stand-ins sit).
    ''' When none has it, Visual Basic's own CreateObject is asked.
    ''' </summary>
    Function CreateObject(ByVal sProgId As String) As Object
        Dim lAssemblies As New List(Of Reflection.Assembly)(AppDomain.CurrentDomain.GetAssemblies())
        For Each sDll As String In IO.Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.dll")
            Try
                lAssemblies.Add(Reflection.Assembly.LoadFrom(sDll))
            Catch ex As Exception
                ' not an assembly this program can load
            End Try
        Next
        For Each oAssembly As Reflection.Assembly In lAssemblies
            Dim aTypes() As Type
            Try
                aTypes = oAssembly.GetTypes()
            Catch ex As Reflection.ReflectionTypeLoadException
                aTypes = ex.Types
            Catch ex As Exception
                Continue For
            End Try
            For Each oType As Type In aTypes
                If oType Is Nothing OrElse oType.IsAbstract Then Continue For
                Dim aProgIds() As Object = oType.GetCustomAttributes(GetType(Runtime.InteropServices.ProgIdAttribute), False)
                If String.Equals(oType.FullName, sProgId, StringComparison.OrdinalIgnoreCase) OrElse _
                        (aProgIds.Length > 0 AndAlso String.Equals(CType(aProgIds(0), Runtime.InteropServices.ProgIdAttribute).Value, sProgId, StringComparison.OrdinalIgnoreCase)) Then
                    Return Activator.CreateInstance(oType)
                End If
            Next
        Next
        Return Interaction.CreateObject(sProgId)
    End Function

End Module
