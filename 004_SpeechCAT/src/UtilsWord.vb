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

End Module
