Imports XPBurn
''' <summary>
''' Wraps the XPBurn CD recorder behind the application's Burner interface, using a subst-mapped Z:
''' drive as the source root for every burned file. The constructor creates the recorder and maps Z:
''' to the product's temp folder. SelectDrive then matches a drive letter to a recorder device, and
''' Burn queues files and starts recording. The recorder's progress and completion events are
''' forwarded through the base class's Raise methods. After BurnComplete, a one-shot timer tick
''' raises AfterBurnComplete and releases the recorder, so later calls need Reset (SelectDrive does
''' this itself) before it is usable again.
''' </summary>
Public Class BurnerXPBurn
    Inherits Burner

    ''' <summary>
    ''' WithEvents means each assignment here, including in Reset, moves the Handles wiring to the
    ''' new instance; it is set to Nothing after each completed burn.
    ''' </summary>
    Private WithEvents mBurner As XPBurn.XPBurnCD

    ''' <summary>
    ''' The timer goes to the base class and is reached as mtimerOneShot, which BurnComplete uses to
    ''' defer cleanup.
    ''' </summary>
    Public Sub New(ByVal timerOneShot As System.Windows.Forms.Timer)
        MyBase.new(timerOneShot)
        mBurner = New XPBurn.XPBurnCD
        'to prevent "FROM File Mismatch" during CD burn, with our VS7 PAcKaGEr
        MapCDBurningDrive()
    End Sub
    Public Overrides Sub Eject()
    End Sub
    ''' <summary>
    ''' Runs "cmd /C subst Z: &lt;temp folder&gt;" hidden, and only when Z:\ does not already exist;
    ''' Burn builds every source path under Z:\, so it depends on this mapping. Failures are logged,
    ''' not thrown.
    ''' </summary>
    Private Sub MapCDBurningDrive()
        Try
            If Not System.IO.Directory.Exists("Z:\") Then
                Dim subst_Z As New System.Diagnostics.ProcessStartInfo
                With subst_Z
                    .FileName = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\cmd.exe"
                    .Arguments = "/C subst Z: """ & Utils.RemoveLastSlash(gProduct.PathTemp) & """"
                    .WindowStyle = ProcessWindowStyle.Hidden
                End With
                Using pSubst As System.Diagnostics.Process = System.Diagnostics.Process.Start(subst_Z)
                End Using
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "MapCDBurningDrive")
        End Try
    End Sub

    Public Overrides Function SupportsDVD() As Boolean
        Return False
    End Function
    Public Overrides Sub SetCDDVD(ByVal fCD As Boolean)
    End Sub
    Public Overrides ReadOnly Property BadMedia() As Boolean
        Get
            With mBurner
                ' True when the disc is already written and not rewritable, or reported unusable;
                ' a blank write-once disc passes.
                Return ((Not .MediaInfo.isBlank) AndAlso (Not .MediaInfo.isReadWrite)) OrElse (Not .MediaInfo.isUsable)
            End With
        End Get
    End Property
    Public Overrides Function SelectDrive(ByVal sDrive As String) As Boolean
        Try
            Dim sDevice As String = ""
            Dim i As Integer
            'Get drive's device name.  If don't have one, i.e. "", report lack of drive.
            If mBurner Is Nothing Then Reset()
            ' Only the first three characters are used, so "E:\Data" is looked up as "E:\". If no
            ' device name is found, or no recorder matches, or an exception is caught, the
            ' function ends without a Return and yields False.
            If mDevices.GetDeviceName(Left(sDrive, 3), sDevice) Then
                With mBurner
                    For i = 0 To .NumberOfDrives
                        'Compare XPBurn CD burner device names to find matching drive.
                        If sDevice = .RecorderDrives(i) Then
                            .BurnerDrive = .RecorderDrives(i)
                            Return True
                        End If
                    Next
                End With
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "BurnerXPBurn", "SelectDrive")
        End Try
    End Function
    Public Overrides Sub Cancel()
        If Not (mBurner Is Nothing) AndAlso mBurner.IsBurning Then
            mBurner.Cancel = True
        End If
    End Sub
    Public Overrides ReadOnly Property IsBurning() As Boolean
        Get
            If Not (mBurner Is Nothing) Then
                Return mBurner.IsBurning
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property TotalKB() As Integer
        Get
            Try
                ' VB "/" divides as floating point and the result is rounded into the Integer; any
                ' exception is logged and the property returns 0.
                Return mBurner.DiscSpace / 1024
            Catch ex As Exception
                gLogger.WriteException(ex, "BurnerXPBurn", "TotalKB")
            End Try
        End Get
    End Property
    Public Overrides ReadOnly Property AvailableKB() As Integer
        Get
            With mBurner
                If ((Not .MediaInfo.isBlank) AndAlso (Not .MediaInfo.isReadWrite)) OrElse (Not .MediaInfo.isUsable) Then Return 0
                If System.IO.Directory.Exists(.BurnerDrive) Then
                    ' Subtracts the byte count Utils.GetDiskTotalBytes gives for the mounted drive
                    ' from the disc capacity, e.g. 734003200 - 104857600 = 629145600 bytes, which
                    ' is 614400 KB.
                    Return (.DiscSpace - Utils.GetDiskTotalBytes(.BurnerDrive)) / 1024
                Else
                    Return .DiscSpace / 1024
                End If
            End With
        End Get
    End Property
    Public Overrides Sub Reset()
        ' Forces a collection after dropping the old recorder and before creating its replacement.
        MyBase.Reset()
        mBurner = Nothing
        GC.Collect()
        mBurner = New XPBurn.XPBurnCD
    End Sub
    Public Overrides Function Burn() As Boolean
        If miFileCount > 0 Then
            Dim i As Integer
            'because we put some of the files into a subfolder to reduce total files within folder!
            Dim sArr() As String = Nothing
            Dim sSource As String
            Dim Counter As Integer
            For i = 0 To mFiles.GetUpperBound(0)
                With mFiles(i)
                    sSource = "Z:\" & .Text2
                    ' sArr is kept sorted so BinarySearch can detect a Text2 path already queued;
                    ' the Counter = 0 test short-circuits the search while sArr is still Nothing.
                    ' A duplicate entry is therefore added only once.
                    If (Counter = 0) OrElse (Array.BinarySearch(sArr, sSource) < 0) Then
                        mBurner.AddFile(sSource, "Z:\" & .Text2)
                        ReDim Preserve sArr(Counter)
                        sArr(Counter) = "Z:\" & .Text2
                        Counter = Counter + 1
                        Array.Sort(sArr)
                    End If
                End With
            Next
            ' Burning runs on after this returns; the result arrives through the BurnComplete
            ' event.
            mBurner.RecordDisc(False, False)
            Return True
        End If
    End Function

#Region " Anonymous handlers"
    Private Sub mBurner_AddProgress(ByVal nCompletedSteps As Integer, ByVal nTotalSteps As Integer) Handles mBurner.AddProgress
        RaiseProgress(nCompletedSteps / nTotalSteps * 100)
    End Sub
    'PreparingBurn (ByVal nEstimatedSeconds As Integer);
    Private Sub mBurner_PreparingBurn(ByVal nEstimatedSeconds As Integer) Handles mBurner.PreparingBurn
        RaisePreparingBurn(nEstimatedSeconds)
    End Sub
    'ClosingDisc (ByVal nEstimatedSeconds As Integer);
    Private Sub mBurner_ClosingDisc(ByVal nEstimatedSeconds As Integer) Handles mBurner.ClosingDisc
        RaiseClosingDisc(nEstimatedSeconds)
    End Sub
    'BurnComplete (ByVal status As UInt32)
    Private Sub mBurner_BurnComplete(ByVal status As UInt32) Handles mBurner.BurnComplete
        Dim bError As Boolean
        ' Any nonzero status counts as an error.
        If status.CompareTo(UInt32.Parse("0")) <> 0 Then
            bError = True
        End If
        RaiseBurnComplete(bError)
        ' The recorder is not released here, inside its own event, but on the next timer tick.
        mtimerOneShot.Enabled = True
    End Sub
    Private Sub mtimerOneShot_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtimerOneShot.Tick
        mtimerOneShot.Enabled = False
        RaiseAfterBurnComplete()
        ' From here until Reset, IsError returns True.
        mBurner = Nothing
        GC.Collect()
    End Sub
    'TrackProgress (ByVal nCompletedSteps As Integer, ByVal nTotalSteps As Integer);
    Private Sub mBurner_TrackProgress(ByVal nCompletedSteps As Integer, ByVal nTotalSteps As Integer) Handles mBurner.TrackProgress
        If nTotalSteps > 0 Then
            ' Convert.ToInt32 rounds halves to even, so 3 of 8 steps gives 37.5, reported as 38; a
            ' zero total raises nothing.
            RaiseProgress(Convert.ToInt32(nCompletedSteps / nTotalSteps * 100))
        End If
    End Sub
    'BlockProgress (ByVal nCompletedSteps As Integer, ByVal nTotalSteps As Integer);
    Private Sub mBurner_BlockProgress(ByVal nCompletedSteps As Integer, ByVal nTotalSteps As Integer) Handles mBurner.BlockProgress
        If nTotalSteps > 0 Then
            RaiseProgress(Convert.ToInt32(nCompletedSteps / nTotalSteps * 100))
        End If
    End Sub

#End Region

    Public Overrides Function IsError() As Boolean
        If mBurner Is Nothing Then Return True Else Return False
    End Function
    Public Overrides Sub Disconnect()
    End Sub
    Public Overrides Sub DisconnectAndReconnect()
    End Sub
End Class
