Option Explicit On
Option Strict On


Public Class Logger

    ''' <summary>
    ''' Name and append mode are kept so that Delete can reopen the same file in the same way.
    ''' </summary>
    Private msFileName As String
    Private mfAppend As Boolean
    Private mioWriter As System.IO.StreamWriter

    ''' <summary>
    ''' Open is overridable, so when a LoggerWithDependencies is built, its own Open runs here
    ''' and writes the startup banner.
    ''' </summary>
    Sub New(sFileName As String, fAppend As Boolean)
        MyBase.New()
        Open(sFileName, fAppend)
    End Sub

    ''' <summary>
    ''' Each entry is the local time in the current culture's default format, a space, then the
    ''' message. Flushing after every line keeps the file on disk up to date, even if the
    ''' process stops suddenly.
    ''' </summary>
    Sub Write(sMsg As String)
        Dim Time As System.DateTime = Now
        sMsg = Time.ToString() + " " + sMsg
        With mioWriter
            .WriteLine(sMsg)
            .Flush()
        End With
    End Sub

    ReadOnly Property fName() As String
        Get
            Return msFileName
        End Get
    End Property

    ''' <summary>
    ''' The whole report goes through Write as one entry, though the stack trace can add line
    ''' breaks. The method is overridable so the derived class can also flag that the log should
    ''' grow.
    ''' </summary>
    Public Overridable Sub WriteException(ex As System.Exception, sClass As String, sFunction As String)
        Write("Error, Caught Exception: " + ex.Message + ", Thrown By: " + ex.Source + ", In Function: " + sFunction + ", In Class: " + sClass + ", " + ex.StackTrace)
    End Sub

    ''' <summary>
    ''' TickCount counts milliseconds since the system started, so subtracting two tick lines
    ''' gives elapsed time finer than the seconds in the timestamp. For example, 1000 and 1250
    ''' mean 250 ms apart. TickCount wraps to negative after about 24.9 days of uptime.
    ''' </summary>
    Sub WriteTicks(sDescription As String)
        With mioWriter
            .WriteLine(Now.ToString + " " + System.Environment.TickCount.ToString() + " " + sDescription)
            .Flush()
        End With
    End Sub

    ''' <summary>
    ''' With fAppend False, an existing file is truncated; with True, new lines go after the old
    ''' ones. A missing file is created either way.
    ''' </summary>
    Public Overridable Sub Open(sFileName As String, fAppend As Boolean)
        msFileName = sFileName
        mfAppend = fAppend
        mioWriter = New System.IO.StreamWriter(sFileName, fAppend)
    End Sub

    ''' <summary>
    ''' Any exception from closing is thrown away, so shutdown goes on regardless.
    ''' </summary>
    Sub Close()
        Try
            If Not (mioWriter Is Nothing) Then
                mioWriter.Close()
            End If
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The log is closed, deleted and then reopened under the same name and mode, so logging
    ''' can go on right away. Returns False only if the delete threw. The file is reopened in
    ''' either case, and with append mode the old contents stay in place after a failed delete.
    ''' </summary>
    Function Delete() As Boolean
        Dim fSuccess As Boolean = True

        mioWriter.Close()
        Try
            System.IO.File.Delete(msFileName)
        Catch ex As Exception
            ' The error goes through the global logger, not this instance.
            Main.gLogger.WriteException(ex, "Logger", "Delete")
            fSuccess = False
        End Try

        Open(msFileName, mfAppend)

        Return fSuccess

    End Function

End Class

Public Class LoggerWithDependencies
    Inherits Logger

    Sub New(sFileName As String, fAppend As Boolean)
        MyBase.New(sFileName, fAppend)
    End Sub

    ''' <summary>
    ''' Builds one line from the function name, each parameter, and the name of the result code.
    ''' For example, "Open" with parameters 5 and "abc" and asrc_SUCCESS gives "Open Parameter:
    ''' 5, Parameter: abc: SpeechGATE returned asrc_SUCCESS".
    ''' </summary>
    Sub ReportSpeechGATEResult(oJob As Job, asrcResult As SpchGateLib.asrc, sFunction As String, ParamArray oParams() As Object)
        Try
            ' Report SpeechGATE errors in log file.
            Dim i As Integer
            ' With no arguments passed, the array is empty and its upper bound is -1, so the
            ' loop is skipped. A Nothing element makes ToString throw, and the Catch then logs
            ' that exception in place of the result.
            If Not (oParams Is Nothing) Then
                For i = 0 To oParams.GetUpperBound(0)

                    sFunction += " Parameter: " + oParams(i).ToString()

                    ' A comma follows every parameter except the last.
                    If Not (i >= oParams.GetUpperBound(0)) Then
                        sFunction += ","
                    End If

                Next
            End If

            sFunction += ": SpeechGATE returned "
            ' Codes not listed here are logged as "UNKNOWN asrc".
            Select Case asrcResult
                Case SpchGateLib.asrc.asrc_BadUser
                    sFunction += "asrc_BadUser"
                Case SpchGateLib.asrc.asrc_Empty
                    sFunction += "asrc_Empty"
                Case SpchGateLib.asrc.asrc_EngineBusy
                    sFunction += "asrc_EngineBusy"
                Case SpchGateLib.asrc.asrc_EngineClosed
                    sFunction += "asrc_EngineClosed"
                Case SpchGateLib.asrc.asrc_EngineNotInitialized
                    sFunction += "asrc_EngineNotInitialized"
                Case SpchGateLib.asrc.asrc_EngineOpen
                    sFunction += "asrc_EngineOpen"
                Case SpchGateLib.asrc.asrc_EngineTranscribing
                    sFunction += "asrc_EngineTranscribing"
                Case SpchGateLib.asrc.asrc_ERROR
                    sFunction += "asrc_ERROR"
                Case SpchGateLib.asrc.asrc_MicLockIsOn
                    sFunction += "asrc_MicLockIsOn"
                Case SpchGateLib.asrc.asrc_NotFound
                    sFunction += "asrc_NotFound"
                Case SpchGateLib.asrc.asrc_NotNeeded
                    sFunction += "asrc_NotNeeded"
                Case SpchGateLib.asrc.asrc_NoWindowHandle
                    sFunction += "asrc_NoWindowHandle"
                Case SpchGateLib.asrc.asrc_SessionFilesModified
                    sFunction += "asrc_SessionFilesModified"
                Case SpchGateLib.asrc.asrc_SpeakerNotFound
                    sFunction += "asrc_SpeakerNotFound"
                Case SpchGateLib.asrc.asrc_SpeechFilesModified
                    sFunction += "asrc_SpeechFilesModified"
                Case SpchGateLib.asrc.asrc_SUCCESS
                    sFunction += "asrc_SUCCESS"
                Case SpchGateLib.asrc.asrc_ToolIsOpen
                    sFunction += "asrc_ToolIsOpen"
                Case SpchGateLib.asrc.asrc_TooManyWords
                    sFunction += "asrc_TooManyWords"
                Case SpchGateLib.asrc.asrc_TrialExpired
                    sFunction += "asrc_TrialExpired"

                Case Else
                    sFunction += "UNKNOWN asrc"
            End Select

            ' The result is tagged with the job's file when a job is given. It is always
            ' logged as a message, never as an error.
            If Not (oJob Is Nothing) Then
                WriteForJob(oJob, sFunction, False)
            Else
                Write(sFunction)
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Logger", "ReportSpeechGATEResult")
        End Try
    End Sub

    Sub WriteForJob(oJob As Job, sText As String, Optional fError As Boolean = False)
        Dim sSubClassMessage As String

        If Not fError Then
            sSubClassMessage = ", Message: "
        Else
            sSubClassMessage = ", ERROR: "
        End If

        Write("JOB: " + oJob.File + sSubClassMessage + sText)
    End Sub

    Public Overrides Sub WriteException(ex As System.Exception, sClass As String, sFunction As String)
        Try
            MyBase.WriteException(ex, sClass, sFunction)

            ' Each options object is checked on its own, so either one may be missing.
            If Not (Main.gOptions Is Nothing) Then
                Main.gOptions.GrowLog = True
            End If

            If Not (Main.gOptionsSpeechGate Is Nothing) Then
                Main.gOptionsSpeechGate.GrowLog = True
            End If
        Catch ex2 As Exception
            ' If anything above failed, only this fixed line is written.
            Main.gLogger.Write("I don't really know what to say")
        End Try
    End Sub

    ''' <summary>
    ''' This runs on the first open and again on every reopen from Delete, so each one starts
    ''' with a banner line. The registered product name is used when registration data exists.
    ''' </summary>
    Public Overrides Sub Open(sFileName As String, fAppend As Boolean)
        MyBase.Open(sFileName, fAppend)
        If (Main.gRegistration Is Nothing) Then
            Write(Application.ProductName + ", Version " + Application.ProductVersion + " begins.")
        Else
            Write(Main.gRegistration.ProductName + ", Version " + Application.ProductVersion + " begins.")
        End If
    End Sub

End Class
