Option Strict On
Imports System.IO


''' <summary>
''' Shared program state. gProduct and gMemory exist as soon as the module loads, while gOptions and
''' gLogger stay Nothing until Main creates them.
''' </summary>
Module CMMain
    Public gProduct As New CMProduct
    Public gMemory As New IniMemory
    Public gLogger As Logger
    Public gSGUtil As Object
    Public gOptions As CMOptions
    Public gfLogState As Boolean = False

    <STAThread()> _
    Sub Main(ByVal sCmdArgs() As String)
        Try
            ' CMOptions comes first. Its field initializer reads gProduct.FileApplicationINI,
            ' which already exists.
            gOptions = New CMOptions()
            gLogger = New Logger(Utils.SystemPath("C:\ClientMedia.log"), True)

            gLogger.Write("ClientMedia Starts")
            ' Only the first argument is used. GetUpperBound(0) >= 0 means at least one argument
            ' was passed.
            If (Not sCmdArgs Is Nothing) AndAlso sCmdArgs.GetUpperBound(0) >= 0 Then
                Try
                    Directory.SetCurrentDirectory(sCmdArgs(0))
                Catch ex As Exception
                    gLogger.WriteException(ex, "ClientMedia", "Main")
                    gLogger.Write("Directory is: " & sCmdArgs(0))
                End Try
            End If

            CloseSplashScreen(True)

            ' The search for a case folder works on whatever the current directory now is.
            If Not SetJobDirectory() Then
                MsgBox("Client Media Data was not found.", MsgBoxStyle.Information, "Client Media Data Not Found")
            Else
                Dim frm As New MediaViewer
                ' ShowDialog blocks until the viewer closes, and Main returns after that, which
                ' ends the program.
                frm.ShowDialog()
            End If
            gLogger.Write("ClientMedia exited normally.")
        Catch ex As Exception
            ' If CMOptions or Logger throws while being built, gLogger is still Nothing and the
            ' error is not recorded anywhere.
            If Not gLogger Is Nothing Then
                gLogger.WriteException(ex, "CMMain", "Main")
            End If
        End Try
    End Sub


    Sub CloseSplashScreen(ByVal fDummy As Boolean)
        utils.StringToTextFile("Done", Utils.SystemPath("c:\program files\bririzo\clientmedia\done.txt"))
    End Sub

    ''' <summary>
    ''' Searches only the direct subfolders of the current directory. The first one whose name ends
    ''' in ".cm", case-insensitive, becomes PathData. For example, "D:\Jobs\Smith.CM" gives ".CM",
    ''' which becomes ".cm" and matches, so PathData is set to "D:\Jobs\Smith.CM\", which becomes the
    ''' current directory. The result stays False when there is no match or an exception occurs.
    ''' </summary>
    Private Function SetJobDirectory() As Boolean
        Dim sDirs() As String, i As Integer

        Try
            sDirs = Directory.GetDirectories(Directory.GetCurrentDirectory)

            ' GetDirectories returns an empty array when there are no subfolders. The loop then
            ' runs 0 To -1, which makes no passes.
            If sDirs Is Nothing Then Exit Function

            For i = 0 To sDirs.GetUpperBound(0)
                If Right$(sDirs(i), 3).ToLower = ".cm" Then
                    gProduct.PathData = Utils.AddTrailingSlash(sDirs(i))
                    ' The case's paths are relative to its folder, as the Client Media Creator writes them.
                    Directory.SetCurrentDirectory(gProduct.PathJob)
                    SetJobDirectory = True
                    Exit Function
                End If
            Next i

        Catch ex As Exception
            If Not gLogger Is Nothing Then
                gLogger.WriteException(ex, "CMMain", "Main")
            End If
        End Try
    End Function

End Module

''' <summary>
''' Every data path (Courtroom, Job, Text, Style) returns the same folder. It is "./", relative to
''' the current directory, until SetJobDirectory assigns the found case folder.
''' </summary>
Public Class CMProduct
    Private msDataPath As String = "./"

    Public Property PathData() As String
        Get
            Return msDataPath
        End Get
        Set(Value As String)
            msDataPath = Value
        End Set
    End Property

    ''' <summary>
    ''' The system temp folder, always ending in a slash.
    ''' </summary>
    Public ReadOnly Property PathTemp() As String
        Get
            Return Utils.AddTrailingSlash(System.IO.Path.GetTempPath)
        End Get
    End Property

    Public ReadOnly Property PathCourtroom() As String
        Get
            Return msDataPath
        End Get
    End Property

    Public ReadOnly Property PathJob() As String
        Get
            Return msDataPath
        End Get
    End Property



    Public ReadOnly Property PathText() As String
        Get
            Return msDataPath
        End Get
    End Property

    Public ReadOnly Property PathStyle() As String
        Get
            Return msDataPath
        End Get
    End Property


    ''' <summary>
    ''' Fixed path, the same whichever case folder is open (off Windows, under the user's data folder).
    ''' </summary>
    Public ReadOnly Property FileApplicationINI() As String
        Get
            Return Utils.SystemPath("C:\BririZo\CM.ini")
        End Get
    End Property

    ''' <summary>
    ''' Plain concatenation needs PathData to end in a slash. AddTrailingSlash in SetJobDirectory
    ''' gives this, so "D:\Case.cm\" becomes "D:\Case.cm\CM.JOB".
    ''' </summary>
    Public ReadOnly Property FileJob() As String
        Get
            Return msDataPath & "CM.JOB"
        End Get
    End Property
End Class

''' <summary>
''' Every option lives in the "General" section of the application INI, set once in the constructor.
''' Each property only changes Key.
''' </summary>
Public Class CMOptions
    Private mIni As New Ini(CMMain.gProduct.FileApplicationINI, "General", "")

    ''' <summary>
    ''' Fixed at True and never read from the INI.
    ''' </summary>
    Public ReadOnly Property AdjustScreenSizes() As Boolean
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Default property indexed by channel, so options(1) uses key "MediaVolume1". A missing key
    ''' reads as 100.
    ''' </summary>
    Default Public Property MediaVolume(ByVal iChannel As Integer) As Integer
        Get
            Dim iValue As Integer
            With mIni
                .Key = "MediaVolume" & iChannel.ToString
                .GetValue(iValue, 100)
            End With
            MediaVolume = iValue
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Key = "MediaVolume" & iChannel.ToString
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property MediaStep() As Integer
        Get
            Dim iValue As Integer
            With mIni
                .Key = "MediaStep"
                ' MediaStep is 4 when the key is missing.
                .GetValue(iValue, 4)
            End With
            MediaStep = iValue
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Key = "MediaStep"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' The split positions read as 0 when never saved.
    ''' </summary>
    Public Property splitStatusAndMain() As Integer
        Get
            Dim iValue As Integer
            With mIni
                .Key = "splitStatusAndMain"
                .GetValue(iValue, 0)
            End With
            splitStatusAndMain = iValue
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Key = "splitStatusAndMain"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property splitWordsAndMC() As Integer
        Get
            Dim iValue As Integer
            With mIni
                .Key = "splitWordsAndMC"
                .GetValue(iValue, 0)
            End With
            splitWordsAndMC = iValue
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Key = "splitWordsAndMC"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property splitMC() As Integer
        Get
            Dim iValue As Integer
            With mIni
                .Key = "splitMC"
                .GetValue(iValue, 0)
            End With
            splitMC = iValue
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Key = "splitMC"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property MP3sAreTwoChannel() As Boolean
        Get
            Dim Value As Boolean
            With mIni
                .Key = "MP3sAreTwoChannel"
                .GetValue(Value, False)
            End With
            MP3sAreTwoChannel = Value
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Key = "MP3sAreTwoChannel"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Indexed like MediaVolume: iIndex 2 uses key "QCFindChoice2", and a missing key gives "".
    ''' </summary>
    Public Property QCFindChoice(ByVal iIndex As Integer) As String
        Get
            Dim Value As String = ""
            With mIni
                .Key = "QCFindChoice" & iIndex.ToString
                .GetValue(Value, "", False)
            End With
            QCFindChoice = Value
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "QCFindChoice" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

End Class
