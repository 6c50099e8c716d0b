Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public NotInheritable Class TopMostMessageBox

    ''' <summary>
    ''' Displays Message Box TopMost of other windows
    ''' </summary>
    ''' <param name="message">Message text</param>
    ''' <returns>DialogResult of underlying MessageBox.Show call</returns>
    Public Shared Function Show(ByVal message As String) As DialogResult
        ' Both short overloads pass through to the full overload with an OK button and no icon.
        Return Show(message, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.None)
    End Function

    ''' <summary>
    ''' Displays Message Box TopMost of other windows
    ''' </summary>
    ''' <param name="message">Message text</param>
    ''' <param name="title">Title bar caption</param>
    ''' <returns>DialogResult of underlying MessageBox.Show call</returns>
    Public Shared Function Show(ByVal message As String, ByVal title As String) As DialogResult
        Return Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.None)
    End Function

    ''' <summary>
    ''' Displays Message Box TopMost of other windows
    ''' </summary>
    ''' <param name="message">Message text</param>
    ''' <param name="title">Title bar caption</param>
    ''' <param name="buttons">MessageBoxButtons enumeration</param>
    ''' <param name="messageIcon">Optional MessageBoxIcon defaults to None</param>
    ''' <returns>DialogResult of underlying MessageBox.Show call</returns>
    Public Shared Function Show(ByVal message As String, ByVal title As String, ByVal buttons As MessageBoxButtons, Optional ByVal messageIcon As MessageBoxIcon = MessageBoxIcon.None) As DialogResult
        Try
            'Create a host form that is a TopMost window which will be invisible.
            Dim hidden As New Form()
            With hidden
                ' The host is shrunk to 1x1 pixels and given a manual start position so the
                ' Location set next is used instead of a default placement.
                .Size = New System.Drawing.Size(1, 1)
                .StartPosition = FormStartPosition.Manual
                Dim rect As System.Drawing.Rectangle = SystemInformation.VirtualScreen
                .Location = New System.Drawing.Point(rect.Bottom + 10, rect.Right + 10)
                .Show()
                .Focus()
                .BringToFront()
                ' TopMost is turned on once the host is shown; the message box opened with this
                ' form as owner then stays above it and above other normal windows.
                .TopMost = True
            End With

            'Show the MessageBox as a dialog with TopMost enabled
            Dim result As DialogResult = MessageBox.Show(hidden, message, title, buttons, messageIcon)
            ' The host is disposed only after the box closes, since MessageBox.Show blocks until
            ' the user answers.
            hidden.Dispose()

            Return result
        Catch ex As Exception
            ' Any failure, in building the host or showing the box, comes back as OK, so callers
            ' cannot tell it from a user pressing OK.
            Return System.Windows.Forms.DialogResult.OK
        End Try
    End Function

End Class
