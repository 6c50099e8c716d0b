''' <summary>
''' Sets where a new job takes its speakers and its untranslates from, its case or its style. The
''' choices are kept in the options as DefaultSpeakerSource and DefaultUntransSource, which NewJob
''' copies into each new job; an empty or unknown value counts as "Style", as it does there.
''' </summary>
Public Class DefaultSources

    Private Sub DefaultSources_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            optSpeakers.Value = SourceOrStyle(gOptions.DefaultSpeakerSource)
            optUntrans.Value = SourceOrStyle(gOptions.DefaultUntransSource)
        Catch ex As Exception
            gLogger.WriteException(ex, "DefaultSources", "DefaultSources_Load")
        End Try
    End Sub

    ''' <summary>
    ''' btnOK's DialogResult is OK, so the dialog closes after this runs; Cancel leaves gOptions
    ''' untouched.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            gOptions.DefaultSpeakerSource = CStr(optSpeakers.Value)
            gOptions.DefaultUntransSource = CStr(optUntrans.Value)
        Catch ex As Exception
            gLogger.WriteException(ex, "DefaultSources", "btnOK_Click")
        End Try
    End Sub

    ''' <summary>
    ''' "Case" stays "Case"; anything else, an empty value included, becomes "Style".
    ''' </summary>
    Private Shared Function SourceOrStyle(ByVal sSource As String) As String
        If sSource = "Case" Then Return "Case"
        Return "Style"
    End Function

End Class
