Public Class WaveRepair
    ''' <summary>
    ''' Message numbers exchanged with the wave utility are offsets from WM_USER (1024): WndProc
    ''' receives the utility's window handle, progress and completion, and btnClose posts the cancel
    ''' value (1026) back.
    ''' </summary>
    Private WM_USER As Integer = 1024         'User Defined Message Base Value (MSDN)
    Private WM_PROGRESS As Integer = WM_USER + 1         'Progress of process (% complete)
    Private WM_CANCEL As Integer = WM_USER + 2       'Cancel Wave Util File Rebuild
    Private WM_COMPLETED As Integer = WM_USER + 3        'Completed Wave Util File Rebuild
    Private mJob As Job         'Current Job
    Private mTracks() As Track  'Collection of Tracks for Job
    ''' <summary>
    ''' Filled from WParam when the utility sends WM_USER; stays 0 until then, and btnClose posts
    ''' the cancel message to whatever value it holds.
    ''' </summary>
    Private mhwndUtil As Integer        'Window Handle for BririZoWaveUtility
    Private mPlayback As PlaybackWMP
    Private msRebuiltWave As String
    Private mfIsStereo As Boolean
    Private mfIsAcquiredFile As Boolean
    ''' <summary>
    ''' Index within the wave list or within the acquired list, as chosen by mfIsAcquiredFile; set
    ''' by btnRebuild_Click and used by btnKeep_Click to write the rebuilt path back.
    ''' </summary>
    Private miJobIndex As Integer
    ''' <summary>
    ''' Restored by LocalLoad so the reload after Keep reselects the repaired track; starts at 0,
    ''' the first track.
    ''' </summary>
    Private miLastSelectedIndex As Integer
    Sub New(ByVal sFile As String)
        ' Windows Form Designer Support
        InitializeComponent()

        ' Create Job
        mJob = New Job(sFile)

        ' The player only renders audio, so it stays hidden; PlaybackWMP drives it with the form's
        ' timer, and the timer stays off until playback starts.
        AxWindowsMediaPlayer1.Visible = False
        mPlayback = New PlaybackWMP(AxWindowsMediaPlayer1, timer, Nothing, lblPlaying)
        timer.Enabled = False

    End Sub
    ''' <summary>
    ''' Resets the form to its pre-rebuild state and rebuilds the track list from the job; runs on
    ''' Load and again after Keep has changed the job.
    ''' </summary>
    Private Sub LocalLoad()
        Dim iIndex As Integer
        Try
            btnRebuild.Enabled = True
            lblPlayTime.Text = "00:00:00"
            btnKeep.Enabled = False
            btnPlay.Enabled = False
            cboTrack.Enabled = True
            tbPosition.Enabled = False
            tbPosition.Value = 0

            'build tracks
            ReDim mTracks(mJob.WaveFileCount + mJob.AcquiredFileCount - 1)
            ' Wave tracks fill the array first and acquired tracks follow, sharing iIndex, so the
            ' array size is the sum of both counts.
            If mJob.WaveFileCount > 0 Then
                For i As Integer = 0 To mJob.WaveFileCount - 1
                    mTracks(iIndex) = New Track(mJob.TrackName(i), i)
                    iIndex += 1
                Next i
            End If

            If mJob.AcquiredFileCount > 0 Then
                For i As Integer = 0 To mJob.AcquiredFileCount - 1
                    ' Acquired tracks are labelled from 1 for display, while their ID is their
                    ' position in the array, after the wave tracks.
                    mTracks(iIndex) = New Track("Acquired File " & (i + 1).ToString, iIndex)
                    iIndex += 1
                Next
            End If

            'setup track box
            cboTrack.DropDownStyle = ComboBoxStyle.DropDownList
            ' Binding the array makes SelectedValue return the ID of the chosen Track.
            cboTrack.DataSource = mTracks
            cboTrack.DisplayMember = "Name"
            cboTrack.ValueMember = "ID"

            'Remember Selected Track 
            cboTrack.SelectedIndex = miLastSelectedIndex

            ' False marks "not playing", so the next Play click starts playback of the rebuilt
            ' file.
            mPlayback.UsePlaybackTimer = False

        Catch ex As Exception
            gLogger.WriteException(ex, "WaveRepair", "Load")
        End Try
    End Sub
    Private Sub WaveRepair_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mPlayback.StopPlayback()
    End Sub

    Private Sub WaveRepair_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LocalLoad()
    End Sub

    Private Sub btnRebuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRebuild.Click
        Try
            Dim sJobFile As String
            Dim sRebuiltFile As String
            Dim sWavParam As String


            ' A value at or above WaveFileCount is read as an acquired file, offset by the wave
            ' count: with 2 wave files, value 3 gives acquired index 1.
            If CInt(cboTrack.SelectedValue) >= mJob.WaveFileCount Then
                mfIsAcquiredFile = True
                miJobIndex = CInt(cboTrack.SelectedValue) - mJob.WaveFileCount
                sJobFile = mJob.AcquiredFile(miJobIndex)
            Else
                mfIsAcquiredFile = False
                miJobIndex = CInt(cboTrack.SelectedValue)
                sJobFile = mJob(miJobIndex)
            End If

            'check for wave file
            If Not IsWavFile(sJobFile) Then
                MsgBox(sJobFile & " is not a wave file.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Selected Track Is Not A Wave File")
                ' Leaves before any control is disabled, so the user can pick another track.
                Exit Sub
            End If

            ' Saved only once a rebuild actually starts.
            miLastSelectedIndex = cboTrack.SelectedIndex

            'setup rebuild environment
            cboTrack.Enabled = False
            btnRebuild.Enabled = False
            progress.Visible = True
            ' Refresh paints the bar now, because the rebuild runs in another process and progress
            ' arrives later as messages.
            progress.Refresh()

            'get rebuilt wave file location
            msRebuiltWave = UniqueNewFileName(gProduct.PathAudio, "wav", Nothing, "", "", "")

            'get iswavestereo flag
            If mfIsAcquiredFile = False Then
                mfIsStereo = mJob.IsStereo(CInt(cboTrack.SelectedValue))
            Else
                ' The job holds no stereo flag for acquired files, so the user is asked.
                mfIsStereo = (MsgBoxResult.Yes = MsgBox("Is this Acquired File Stereo?", MsgBoxStyle.YesNo Or MsgBoxStyle.OkOnly, "SpeechCAT"))
            End If

            'setup Util parameters
            sJobFile = Chr(34) & sJobFile & Chr(34)
            ' Quotes keep paths that contain spaces as single arguments.
            sRebuiltFile = Chr(34) & msRebuiltWave & Chr(34)
            ' Argument order is this form's handle, source, target and stereo flag
            ' ("True"/"False"); the handle is where the utility sends the messages WndProc
            ' handles.
            sWavParam = Me.Handle.ToString & " " & sJobFile & " " & sRebuiltFile & " " & mfIsStereo.ToString

            'Start audio wave rebuild in BririZoWaveUtility.exe
            Dim oStartInfo As New ProcessStartInfo
            Dim oProcess As New Process
            oStartInfo.Arguments = sWavParam
            ' PathBinary is joined without a separator, so it must end with one.
            oStartInfo.FileName = gProduct.PathBinary & "WaveUtil\BririZoWaveUtility.exe"
            oStartInfo.WindowStyle = ProcessWindowStyle.Hidden
            oProcess.StartInfo = oStartInfo
            ' Start returns at once; btnPlay, btnKeep and tbPosition are enabled only when
            ' WM_COMPLETED arrives.
            oProcess.Start()
            oProcess.Dispose()
        Catch ex As Exception
            gLogger.WriteException(ex, "WaveRepair", "btnRebuild_Click")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Cancel is posted whether or not a rebuild is running, then the form closes.
        Win32API.PostMessage(CType(mhwndUtil, IntPtr), CUInt(WM_CANCEL), CType(0, IntPtr), CType(0, IntPtr))
        Me.Close()
    End Sub

    ''' <summary>
    ''' Utility messages are handled here; MyBase.WndProc is always called so normal window messages
    ''' still work.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case WM_USER
                'save reference to util window handle
                mhwndUtil = CInt(m.WParam)
            Case WM_COMPLETED
                btnKeep.Enabled = True
                progress.Visible = False
                btnPlay.Enabled = True
                tbPosition.Enabled = True

            Case WM_PROGRESS
                ' WParam carries percent complete, which fits the progress bar's range of 0 to
                ' 100.
                progress.Value = CInt(m.WParam)
        End Select

        MyBase.WndProc(m)
    End Sub

    Private Sub btnPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay.Click
        ' UsePlaybackTimer doubles as the play state, so this button toggles between start and
        ' stop.
        If mPlayback.UsePlaybackTimer = True Then
            btnPlay.Text = "Play"
            mPlayback.StopPlayback()
            mPlayback.UsePlaybackTimer = False
        Else
            btnPlay.Text = "Play / Pause"
            mPlayback.Play(msRebuiltWave, False, False)
            mPlayback.UsePlaybackTimer = True
        End If


    End Sub
    ''' <summary>
    ''' Adds Position seconds to midnight and formats it, so 125 seconds gives 00:02:05; any failure
    ''' shows 00:00:00.
    ''' </summary>
    Private Function GarrozoTime() As String
        Try
            Return Format(DateAdd(DateInterval.Second, mPlayback.Position, CDate("00:00:00")), "HH:mm:ss")
        Catch ex As Exception
            Return "00:00:00"
        End Try
    End Function

    ''' <summary>
    ''' The track bar runs from 0 to 100 percent: with 200 total seconds, value 25 seeks to 50
    ''' seconds; the seek is skipped while TotalSeconds is 0.
    ''' </summary>
    Private Sub tbPosition_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPosition.Scroll
        Try
            With mPlayback
                If .TotalSeconds > 0 Then
                    .Position = .TotalSeconds * tbPosition.Value / 100
                End If
                lblPlayTime.Text = GarrozoTime()
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "WaveRepair", "tbPosition_Scroll")
        End Try
    End Sub

    ''' <summary>
    ''' Runs once a second and converts back to percent: 50 of 200 seconds gives 25, with Int
    ''' dropping fractions.
    ''' </summary>
    Private Sub timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer.Tick
        Try
            With mPlayback
                If .TotalSeconds > 0 Then
                    tbPosition.Value = CInt(Int(100 * .Position / .TotalSeconds))
                End If
                lblPlayTime.Text = GarrozoTime()
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "WaveRepair", "timer_Tick")
        End Try
    End Sub

    ''' <summary>
    ''' Playback stops before the confirmation so the file is not playing while it is swapped into
    ''' the job.
    ''' </summary>
    Private Sub btnKeep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeep.Click
        ' Do not process timer until audio is repaired
        mPlayback.UsePlaybackTimer = False
        mPlayback.StopPlayback()
        If MsgBox("This audio will be replaced!  Are you sure?", MsgBoxStyle.YesNo, "Audio Will Be Replaced") = MsgBoxResult.Yes Then
            If mfIsAcquiredFile = True Then
                ' Replacing the path in the job makes the rebuilt file the track's audio;
                ' LocalLoad then rebuilds the list from the changed job.
                mJob.AcquiredFile(miJobIndex) = msRebuiltWave
            Else
                mJob(miJobIndex) = msRebuiltWave
            End If

            'reload to reinitialize after repair
            LocalLoad()
        Else
            ' On No, the play state is restored from HasPlayed, so a track that had played shows
            ' as playing again.
            mPlayback.UsePlaybackTimer = mPlayback.HasPlayed

        End If

    End Sub

End Class

''' <summary>
''' Name and ID pair bound to cboTrack, with Name as the displayed text and ID as SelectedValue.
''' </summary>
Public Class Track
    Private msName As String 'Name of track
    Private miValue As Integer 'Id of track  

    Public Sub New(ByVal sName As String, ByVal iValue As Integer)
        'Constructor
        msName = sName
        miValue = iValue
    End Sub

    Public Property Name() As String
        'Name of track
        Get
            Return msName
        End Get
        Set(ByVal Value As String)
            msName = Value
        End Set
    End Property

    Public Property ID() As Integer
        'Id of track
        Get
            Return miValue
        End Get
        Set(ByVal Value As Integer)
            miValue = Value
        End Set
    End Property
End Class
