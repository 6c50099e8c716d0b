''' <summary>
''' Public members either move a designer slider directly or refresh the time display through
''' UpdateTimes. The slider handlers, Position and tbPosition_Scroll do nothing until mfInitialized
''' is set, while the speed and volume methods check only whether their slider is Enabled.
''' </summary>
Public Class VideoViewer

#Region "Declarations"
    Private mJob As Job
    ''' <summary>
    ''' Set only after the Job constructor returns without throwing. It stays False after a failed
    ''' Initialize, so every member that checks it stays inert.
    ''' </summary>
    Private mfInitialized As Boolean
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' If the Job constructor throws, the exception is logged and mfInitialized keeps its old
    ''' value. A later successful call replaces mJob.
    ''' </summary>
    Public Sub Initialize(ByVal sFile As String)
        Try
            mJob = New Job(sFile)

            Dim fExist As Boolean = System.IO.File.Exists(mJob.VideoFile)

            mfInitialized = True
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "Initialize")
            Exit Sub
        End Try
    End Sub

    Public Sub PlayPause()
        Try

        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "PlayPause")
        End Try
    End Sub

    ''' <summary>
    ''' Docking pnlVideo to Fill lets the video take over the space the hidden slider panel used.
    ''' After this, Play and Pause stop toggling the timer, because both check
    ''' pnlVideoControls.Visible.
    ''' </summary>
    Public Sub HideControls()
        Try
            pnlVideoControls.Visible = False
            pnlVideo.Dock = DockStyle.Fill
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "HideControls")
        End Try
    End Sub

    Public Property Position() As Double
        Get
            ' Exit Property in a Get returns the Double default, so the getter yields 0 whether or
            ' not the control is initialized.
            If Not mfInitialized Then Exit Property
            Return 0
        End Get
        Set(ByVal newVal As Double)
            If Not mfInitialized Then Exit Property
            UpdateTimes()
        End Set
    End Property

    Public Sub StepForward()
        Try
            UpdateTimes()
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "StepForward")
        End Try
    End Sub

    Public Sub StepBack()
        Try
            UpdateTimes()
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "StepBack")
        End Try
    End Sub

    ''' <summary>
    ''' If an exception is caught, sStatus is written to the log right after the exception itself.
    ''' </summary>
    Private Sub UpdateTimes()
        Dim sStatus As String = "one"
        Dim sCurPos As String = ""
        Dim sTotalTime As String = ""
        Try

        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "UpdateTimes")
            CMMain.gLogger.Write("Status: " & sStatus)
        End Try
    End Sub

    Public Property GarrozoTime() As String
        Get
            Return "00:00:00"
        End Get
        Set(ByVal newVal As String)
            UpdateTimes()
        End Set
    End Property


    ''' <summary>
    ''' Scroll fires only when the user moves the slider, not when Value is set in code.
    ''' Programmatic position changes therefore do not come back through here.
    ''' </summary>
    Private Sub tbPosition_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPosition.Scroll
        If Not mfInitialized Then Exit Sub
        UpdateTimes()
    End Sub

    Private Sub tbVolume_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbVolume.ValueChanged
        Try
            If Not mfInitialized Then Exit Sub
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "tbVolume_ValueChanged")
        End Try
    End Sub

    Private Sub tbPlaybackSpeed_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPlaybackSpeed.ValueChanged
        Try
            If Not mfInitialized Then Exit Sub
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "tbPlaybackSpeed_ValueChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Speed moves in steps of 10 within the designer range 5 to 200. Setting Value raises
    ''' ValueChanged, which runs tbPlaybackSpeed_ValueChanged. Example: at 195, 195 + 10 = 205
    ''' exceeds 200, so Value is clamped to 200.
    ''' </summary>
    Public Sub PlayBackspeedFaster()
        With tbPlaybackSpeed
            If Not .Enabled Then Exit Sub

            If .Value + 10 <= .Maximum Then
                .Value += 10
            Else
                .Value = .Maximum
            End If
        End With
    End Sub

    ''' <summary>
    ''' Example: at 10, 10 - 10 = 0 is below the minimum of 5, so Value is clamped to 5.
    ''' </summary>
    Public Sub PlayBackSpeedSlower()
        With tbPlaybackSpeed
            If Not .Enabled Then Exit Sub

            If .Value - 10 >= .Minimum Then
                .Value -= 10
            Else
                .Value = .Minimum
            End If
        End With
    End Sub

    ''' <summary>
    ''' Volume runs from -10000 to 0 in steps of 100, and fMute jumps straight to -10000. Example:
    ''' at -9950, -9950 - 100 = -10050 is below the minimum, so Value is clamped to -10000.
    ''' </summary>
    Public Sub VolumeDown(ByVal fMute As Boolean)
        Try
            With tbVolume
                If Not .Enabled Then Exit Sub

                If fMute = True Then
                    .Value = .Minimum
                Else
                    If .Value - 100 >= .Minimum Then
                        .Value -= 100
                    Else
                        .Value = .Minimum
                    End If
                End If
            End With
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "MediaController", "VolumeDown")
        End Try
    End Sub

    ''' <summary>
    ''' Example: at -50, -50 + 100 = 50 exceeds the maximum of 0, so Value is clamped to 0.
    ''' </summary>
    Public Sub VolumeUp()
        Try
            With tbVolume
                If Not .Enabled Then Exit Sub

                If .Value + 100 <= .Maximum Then
                    .Value += 100
                Else
                    .Value = .Maximum
                End If
            End With
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "VolumeUp")
        End Try
    End Sub

    ''' <summary>
    ''' With the designer interval of 600 ms, this refreshes the display while the timer is enabled
    ''' by Play.
    ''' </summary>
    Private Sub timerUpdateTimes_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerUpdateTimes.Tick
        UpdateTimes()
    End Sub

    ''' <summary>
    ''' The timer is switched only while the slider panel is visible. With controls hidden, the
    ''' timer keeps whatever state it last had.
    ''' </summary>
    Public Sub Pause()
        Try
            If pnlVideoControls.Visible Then timerUpdateTimes.Enabled = False
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "Pause")
        End Try
    End Sub

    Public Sub Play()
        Try
            If pnlVideoControls.Visible Then timerUpdateTimes.Enabled = True
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "VideoViewer", "Play")
        End Try
    End Sub

    ''' <summary>
    ''' The setter is not wrapped in Try, so a value outside tbStep's range of 1 to the TrackBar
    ''' default maximum of 10 raises ArgumentOutOfRangeException to the caller.
    ''' </summary>
    Public Property StepValue() As Integer
        Get
            Return tbStep.Value
        End Get
        Set(ByVal value As Integer)
            tbStep.Value = value
        End Set
    End Property

#End Region

End Class
