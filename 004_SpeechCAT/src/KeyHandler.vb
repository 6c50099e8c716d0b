Public Class KeyHandler
    Private key As Integer
    Private hWnd As IntPtr
    Private id As Integer
    ' Registers a hot key with Windows.
    Private Declare Function RegisterHotKey Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Boolean
    ' Unregisters the hot key with Windows.
    Private Declare Function UnregisterHotKey Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal id As Integer) As Boolean

    ''' <param name="key">The key to register.</param>
    ''' <param name="form">The form that will process the key press.</param>
    Public Sub New(key As Keys, form As Form)
        Me.key = key
        Me.hWnd = form.Handle
        ' The id is taken after key and hWnd are set, since GetHashCode reads both; for example,
        ' key 116 with handle 4096 gives 116 Xor 4096 = 4212.
        Me.id = Me.GetHashCode()
    End Sub

    Public Overrides Function GetHashCode() As Integer
        Return key Xor hWnd.ToInt32()
    End Function

    Public Function Register() As Boolean
        ' A modifier value of 0 registers the bare key with no Ctrl, Alt or Shift.
        Try
            Return RegisterHotKey(hWnd, id, 0, key)
        Catch ex As TypeLoadException ' no user32 to call (off Windows): the key isn't registered
            Return False
        End Try
    End Function

    Public Function Unregiser() As Boolean
        ' Uses the same hWnd and id as Register, so it frees only the key this instance
        ' registered.
        Return UnregisterHotKey(hWnd, id)
    End Function
End Class
