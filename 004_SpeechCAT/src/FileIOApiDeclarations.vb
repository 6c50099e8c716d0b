' Stand-in for the kernel's file calls (kernel32.dll) that UsbDevice makes on a USB foot pedal's
' device file. A USB device can't be reached here, so no device file opens and nothing is read.
Public Module FileIOApiDeclarations

    Public Const GENERIC_READ As Integer = &H80000000
    Public Const GENERIC_WRITE As Integer = &H40000000
    Public Const FILE_SHARE_READ As Integer = &H1
    Public Const FILE_SHARE_WRITE As Integer = &H2
    Public Const OPEN_EXISTING As Integer = 3
    Public Const FILE_FLAG_OVERLAPPED As Integer = &H40000000
    Public Const INVALID_HANDLE_VALUE As Integer = -1
    Public Const WAIT_OBJECT_0 As Integer = 0
    Public Const WAIT_TIMEOUT As Integer = &H102
    Private Const WAIT_FAILED As Integer = -1

    Public Structure OVERLAPPED
        Public Offset As Integer
        Public OffsetHigh As Integer
        Public hEvent As Integer
    End Structure

    Public Structure SECURITY_ATTRIBUTES
        Public nLength As Integer
        Public lpSecurityDescriptor As Integer
        Public bInheritHandle As Integer
    End Structure

    ''' <summary>INVALID_HANDLE_VALUE: the device file can't be opened.</summary>
    Public Function CreateFile(ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
        Return INVALID_HANDLE_VALUE
    End Function

    ''' <summary>False: no handle is ever opened, so there is none to close.</summary>
    Public Function CloseHandle(ByVal hObject As Integer) As Boolean
        Return False
    End Function

    ''' <summary>0: no event is made, as no device is read.</summary>
    Public Function CreateEvent(ByRef SecurityAttributes As SECURITY_ATTRIBUTES, ByVal bManualReset As Boolean, ByVal bInitialState As Boolean, ByVal lpName As String) As Integer
        Return 0
    End Function

    ''' <summary>False, with nothing read: there is no device file.</summary>
    Public Function ReadFile(ByVal hFile As Integer, ByRef lpBuffer As Byte, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByRef lpOverlapped As OVERLAPPED) As Boolean
        lpNumberOfBytesRead = 0
        Return False
    End Function

    ''' <summary>The wait fails: the handle stands for no event.</summary>
    Public Function WaitForSingleObject(ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
        Return WAIT_FAILED
    End Function

    Public Function CancelIo(ByVal hFile As Integer) As Boolean
        Return False
    End Function

End Module
