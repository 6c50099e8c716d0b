''' <summary>
''' Checks a hardware key through a native library and decides whether the product may run, using a
''' challenge and response and then an authorised read of a stored word. KTASK is the only path to
''' the native call. It splits each 32-bit result into two signed 16-bit words in ReturnValue1 and
''' ReturnValue2, which every later step reads before the next call overwrites them. Attached runs
''' the handshake, Read fetches the product's word, and Registered and OptionValue combine the two.
''' The constructor starts a ten-minute timer only when the check passes; each tick repeats it and
''' ends the process on failure.
''' </summary>
Public Class Dongle

    ''' <summary>
    ''' The stdcall decorated alias suffix matches four 32-bit arguments, so the Short values are
    ''' widened in KTASK before this call.
    ''' </summary>
    Private Declare Ansi Function KFUNC Lib "C:\AudioScribe\KL2DLL32.DLL" Alias "_KFUNC@16" (ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, ByVal Arg4 As Integer) As Integer

    Private Declare Ansi Function KEYBD Lib "C:\AudioScribe\KL2DLL32.DLL" Alias "_KEYBD@4" (ByVal Arg1 As Integer) As Short

    ''' <summary>
    ''' Passed as zero filler for arguments a request does not use.
    ''' </summary>
    Private Const LocalMachine As Short = 0
    Private Const TERMINATE As Short = -1
    Private Const KLCHECK As Short = 1
    Private Const READAUTH As Short = 2
    Private Const GETSerialNumber As Short = 3
    Private Const GETVARWORD As Short = 4
    Private Const WRITEAUTHCODE As Short = 5
    Private Const WRITEVARWORD As Short = 6
    Private Const DECREMENTMEM As Short = 7
    Private Const GETEXPDATE As Short = 8
    Private Const CKLEASEDATE As Short = 9
    Private Const SETEXPIREDATE As Short = 10
    Private Const SETMAXUSERS As Short = 11
    Private Const GETMAXUSERS As Short = 12
    Private Const REMOTEUPDUPT1 As Short = 13
    Private Const REMOTEUPDUPT2 As Short = 14
    Private Const REMOTEUPDUPT3 As Short = 15
    Private Const REMOTEUPDCPT1 As Short = 16
    Private Const REMOTEUPDCPT2 As Short = 17
    Private Const REMOTEUPDCPT3 As Short = 18
    Private Const BaseYear As Short = 1990
    Private Const ValidateCode1 As Short = -6918
    Private Const ValidateCode2 As Short = 21995
    Private Const ValidateCode3 As Short = -28012
    Private Const ClientIDCode1 As Short = -11991
    Private Const ClientIDCode2 As Short = 12205
    Private Const READCODE1 As Short = 26334
    Private Const READCODE2 As Short = -12979
    Private Const READCODE3 As Short = -18299
    Private Const WRITECODE1 As Short = 14603
    Private Const WRITECODE2 As Short = 19749
    Private Const WRITECODE3 As Short = 3670
    Private Const REMOTEADD As Short = 0
    Private Const REMOTEDATEEXTEND As Short = 1
    Private Const REMOTEOR As Short = 2
    Private Const REMOTEREPLACE As Short = 3
    Private Const REMOTEGETMEMORY As Short = 4
    Private Const REMOTESETUSERCOUNT As Short = 5
    Private Const REMOTEGETUSERCOUNT As Short = 6
    Private Const REMOTEGETDATE As Short = 7
    Private Const REMOTEINVALID As Short = 8

    ''' <summary>
    ''' Low and high 16-bit words of the most recent KFUNC result; every KTASK call overwrites both.
    ''' </summary>
    Private ReturnValue1 As Short
    Private ReturnValue2 As Short
    Private Port As Short
    Private GCode1 As Integer
    Private GCode2 As Integer
    Private GCode3 As Integer
    Private GCode4 As Integer
    Private GAddress As Short

    ''' <summary>
    ''' Returns False on any failed request, on a response other than the ClientIDCode pair, or on
    ''' an exception, because the function result is never set on those paths.
    ''' </summary>
    Public Function Attached() As Boolean
        Try
            Dim BadRequest As Boolean
            Dim TEMP2 As Short
            Dim TEMP3 As Short
            KTASK(KLCHECK, ValidateCode1, ValidateCode2, ValidateCode3, BadRequest)
            If BadRequest Then
                Attached = False
                Exit Function
            End If
            Dim TemporaryLSW As Short
            Dim TemporaryMSW As Short
            ' Both rotation counts are taken before any rotation, so they come from the unrotated
            ' response: 0 to 7 bits for ReturnValue1 and 0 to 15 bits for ReturnValue2.
            TemporaryLSW = ReturnValue2 And &H7
            TemporaryMSW = ReturnValue1 And &HF
            ' TEMP3 must use the unrotated words, and TEMP2 uses the rotated ReturnValue1 with the
            ' still unrotated ReturnValue2, so reordering these lines changes the request sent to
            ' the key.
            TEMP3 = ReturnValue1 Xor ReturnValue2
            RotateLeft(ReturnValue1, TemporaryLSW)
            TEMP2 = ReturnValue1 Xor READCODE3 Xor ReturnValue2
            RotateLeft(ReturnValue2, TemporaryMSW)
            Dim TEMP4 As Short = ReturnValue2
            KTASK(TEMP2, TEMP4, TEMP3, LocalMachine, BadRequest)
            If BadRequest Then
                Attached = False
                Exit Function
            End If
            ' Only the exact ClientIDCode pair passes.
            If ReturnValue1 <> ClientIDCode1 Or ReturnValue2 <> ClientIDCode2 Then
                Exit Function
            End If
            KTASK(READAUTH, READCODE1, READCODE2, READCODE3, BadRequest)
            If BadRequest Then
                Attached = False
                Exit Function
            End If
            KTASK(GETSerialNumber, LocalMachine, LocalMachine, LocalMachine, BadRequest)
            If BadRequest Then
                Attached = False
                Exit Function
            End If
            ' On first run nothing is stored, so the low word from the GETSerialNumber request is
            ' saved in the per-user Visual Basic registry settings and accepted. Later runs accept
            ' only that same value, which ties the installation to one key.
            Dim optionCount As String
            optionCount = GetSetting("AudioScribe", "Settings", "OptionCount", "XXX")
            If optionCount = "XXX" Then
                SaveSetting("AudioScribe", "Settings", "OptionCount", CStr(CInt(ReturnValue1)))
                Attached = True
                Exit Function
            End If
            If CStr(CInt(ReturnValue1)) = optionCount Then
                Attached = True
                Exit Function
            End If
            Exit Function
        Catch excp As Exception
            gLogger.WriteException(excp, "Dongle", "Attached")
        End Try
    End Function

    ''' <summary>
    ''' fException is set only when the call throws; a False value passed in stays False when the
    ''' call succeeds.
    ''' </summary>
    Private Sub KTASK(ByVal Arg1 As Short, ByVal Arg2 As Short, ByVal Arg3 As Short, ByVal Arg4 As Short, ByRef fException As Boolean)
        Try
            Const MEMORY_OFFSET As Integer = 65536 'used to normalize negative values
            Dim RegisterA As Integer
            Dim RegisterB As Integer
            Dim RegisterC As Integer
            Dim RegisterD As Integer

            ' Each Short becomes its unsigned 16-bit value, for example -1 + 65536 = 65535, before
            ' it is passed as an Integer.
            RegisterA = Arg1
            If RegisterA < 0 Then RegisterA = RegisterA + MEMORY_OFFSET
            RegisterB = Arg2
            If RegisterB < 0 Then RegisterB = RegisterB + MEMORY_OFFSET
            RegisterC = Arg3
            If RegisterC < 0 Then RegisterC = RegisterC + MEMORY_OFFSET
            RegisterD = Arg4
            If RegisterD < 0 Then RegisterD = RegisterD + MEMORY_OFFSET

            Dim Value As Integer
            Value = KFUNC(RegisterA, RegisterB, RegisterC, RegisterD)
            Dim TempLsw As Integer
            ' For Value = 229377 (3 * 65536 + 32769), Mod gives 32769, which wraps to -32767 for
            ' ReturnValue1, and Int(229377 / 65536) gives 3 for ReturnValue2. A negative Value
            ' such as -1 gives -1 for both words.
            TempLsw = (Value Mod MEMORY_OFFSET)
            If TempLsw > 32767 Then TempLsw = TempLsw - MEMORY_OFFSET
            If TempLsw < -32768 Then TempLsw = TempLsw + MEMORY_OFFSET
            ReturnValue1 = CShort(TempLsw)
            ReturnValue2 = CShort(Int(Value / MEMORY_OFFSET))
        Catch excp As Exception
            gLogger.WriteException(excp, "Dongle", "KTASK")
            fException = True
        End Try
    End Sub

    ''' <summary>
    ''' Rotates the 16-bit pattern left, moving the top bit into bit 0. For example, -32768
    ''' (&amp;H8000) rotated once becomes 1. A Count of zero or less leaves Argument unchanged.
    ''' </summary>
    Private Sub RotateLeft(ByRef Argument As Short, ByVal Count As Short)
        Try
            Dim Temp As Integer
            Dim Counter As Short
            Dim TempArgument As Short
            Dim LocalArg As Integer
            LocalArg = Argument ' Set local variable 
            For Counter = 1 To Count ' Rotate for count 
                ' Working on the unsigned value keeps the &H8000 test and the doubling in 0 to
                ' 65535, and the wrap checks bring the result back into Short range.
                If LocalArg < 0 Then ' Make local arg unsigned 
                    LocalArg = LocalArg - (-&H10000) ' positive until left rotated 
                End If
                Temp = LocalArg And &H8000
                If Temp = &H8000 Then
                    Temp = 1 ' Place high bit in temp
                Else
                    Temp = 0
                End If ' Rotate through carry 
                LocalArg = LocalArg * 2
                If LocalArg < -32768 Then ' Handle negative values
                    LocalArg = LocalArg + &H10000
                End If ' Handle positive value overflow
                If LocalArg > 32767 Then
                    LocalArg = LocalArg - &H10000
                End If
                LocalArg = LocalArg + Temp
            Next Counter
            If LocalArg > 32767 Then
                LocalArg = LocalArg - &H10000 ' Load back and return
            End If
            TempArgument = CShort(LocalArg)
            Argument = TempArgument
        Catch excp As Exception
            gLogger.WriteException(excp, "Dongle", "RotateLeft")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the low word of the GETVARWORD response as an unsigned value from 0 to 65535, so -1
    ''' becomes 65535. It returns 0 when the request fails or throws.
    ''' </summary>
    Private Function Read(ByVal iProduct As Integer) As Integer
        Try
            Dim BadRequest As Boolean
            Dim TempReturnValue As Integer
            KTASK(GETVARWORD, CShort(iProduct), LocalMachine, LocalMachine, BadRequest)
            If BadRequest Then
                Read = 0
                Exit Function
            End If
            If ReturnValue1 < 0 Then
                TempReturnValue = ReturnValue1 + 65536
            Else
                TempReturnValue = ReturnValue1
            End If
            Read = TempReturnValue
        Catch excp As Exception
            gLogger.WriteException(excp, "Dongle", "Read")
        End Try
    End Function

    Private WithEvents mTimer As System.Windows.Forms.Timer
    Private miProduct As Integer

    ''' <summary>
    ''' AndAlso skips the read when no key is attached. Each access repeats the whole handshake, and
    ''' the product counts as registered only when its word is exactly 1.
    ''' </summary>
    Public ReadOnly Property Registered() As Boolean
        Get
            Registered = Attached() AndAlso Read(miProduct) = 1
        End Get
    End Property

    Public ReadOnly Property OptionValue() As Integer
        Get
            If Attached() Then
                OptionValue = Read(miProduct)
            Else
                OptionValue = 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' End stops the process at once without the normal form shutdown. It is also reached when the
    ''' check itself throws.
    ''' </summary>
    Private Sub EndIfNotRegistered()
        Try
            If Not (Attached()) Then
                MsgBox("The hardware key was not found.", MsgBoxStyle.Exclamation, "Hardware Key Not Found")
                End
            End If
            If Read(miProduct) <> 1 Then
                MsgBox("This product is not registered.", MsgBoxStyle.Exclamation, "Product Not Registered")
                End
            End If
        Catch excp As Exception
            gLogger.WriteException(excp, "Dongle", "EndIfNotRegistered")
            End
        End Try
    End Sub

    Public Sub New(ByVal iProduct As Integer)
        Try
            miProduct = iProduct
            ' If the first check fails, no timer is created and nothing is rechecked, so the
            ' caller must test Registered itself.
            If Registered Then
                mTimer = New System.Windows.Forms.Timer
                With mTimer
                    ' 600000 ms is ten minutes. A Windows Forms timer raises Tick on the UI thread
                    ' through the message loop, so the message box and End run on that thread.
                    .Interval = 600000
                    .Enabled = True
                End With
            End If
        Catch excp As Exception
            gLogger.WriteException(excp, "Dongle", "New")
        End Try
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTimer.Tick
        EndIfNotRegistered()
    End Sub
End Class
