Imports Microsoft.Win32

Public Class RegistrationHelper

#Region " Registry Key Helper Methods "

    ''' <summary>
    ''' Obtains the active registry keys.
    ''' </summary>
    ''' <returns>
    ''' Either the LocalMachine or CurrentUser registry key containing the
    ''' application's registration information.
    ''' </returns>
    Public Shared Function GetActiveKeys() As RegistryKey
        ' Both keys are opened read-only.
        Dim activeKeys As RegistryKey

        ' Look for BririZo keys in LocalMachine registry.
        activeKeys = Registry.LocalMachine.OpenSubKey("SOFTWARE\BririZo", False)

        ' If no keys exist in the LocalMachine, look for keys in CurrentUser
        ' registry instead.
        If Not activeKeys Is Nothing Then
            ' The LocalMachine key wins only when it exists and its "X" value is non-empty.
            ' Otherwise the result is the CurrentUser key, which is Nothing when that key is
            ' absent too.
            If CStr(activeKeys.GetValue("X", String.Empty)) <> String.Empty Then
                Return activeKeys
            End If
        End If
        activeKeys = Registry.CurrentUser.OpenSubKey("Software\BririZo", False)

        Return activeKeys
    End Function

#End Region

End Class
