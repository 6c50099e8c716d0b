Option Strict On
Option Explicit On

''' <summary>
''' Short-name entry dialog that fills in the rest of a speaker's short name as the user types. It
''' passes True for prompt-once, so OK closes the dialog with DialogResult.OK.
''' </summary>
Public Class PromptShortName
    Inherits SpeechCAT.PromptText

    ''' <summary>
    ''' Set by Backspace so the next ValueChanged skips the lookup. Without it, deleting the
    ''' selected tail would just bring the same completion back.
    ''' </summary>
    Private mfDisregardSearch As Boolean

    Public Sub New()

        ' No additional prompt is given, so OK never re-selects the text for a second entry.
        MyBase.New("", "Short Name", "", True, "Enter the short name to copy from.", "&OK")

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub txtPrompt_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtPrompt.ValueChanged
        Try
            If Not mfDisregardSearch Then
                ' Cleared on every searched change, whether or not a match follows.
                gSpeakerInfo.MatchComplete = False
                If txtPrompt.TextLength > 0 Then
                    ' Only search after user types at least 1 characters

                    If gSpeakerInfo.Find(txtPrompt.Text, "") Then
                        Dim nCursor As Integer

                        ' Found match
                        nCursor = txtPrompt.SelectionStart
                        ' Example: the user types "jo" with the cursor at 2 and the match is
                        ' "john". The box shows "john" with "hn" selected, so the next keystroke
                        ' overwrites the guess.
                        txtPrompt.Text = gSpeakerInfo.Speaker.ShortName
                        txtPrompt.SelectionStart = nCursor
                        txtPrompt.SelectionLength = txtPrompt.TextLength - nCursor
                    End If
                End If
            End If
            ' Reset after every change, so only the one change that follows a Backspace is
            ' skipped.
            mfDisregardSearch = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPrompt_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPrompt.KeyDown
        If e.KeyCode = Keys.Back AndAlso (txtPrompt.SelectionStart > 0 OrElse txtPrompt.SelectionLength > 0) Then
            mfDisregardSearch = True
        End If
    End Sub

End Class
