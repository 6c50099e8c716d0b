Partial Public Class SoundSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created along with the form, so each SoundSetup window has its own mPersist instance.
    ''' </summary>
    Private mPersist As New SoundSetupPersist
    Private mfFormIsOn As Boolean = False
    Private mfIgnoreGainAndVolumeChange As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Try
            ' The status bar is wrapped once here; the same Status control's height is also used
            ' in the resize arithmetic below.
            mStatus = New StatusWrapper(Me.Status)
            ' The option picks six or five channel arrays. Every array must list its controls in
            ' the same channel order, because index i in each one is taken to mean the same
            ' channel. The combo names count from 1 and the rest count from 0, so index 0 is
            ' cboName1 together with tbVolume0.
            If gOptions.SixChannelSoundSetup Then
                mcboNames = New ControlArrayCombo(New Object() {cboName1, cboName2, cboName3, cboName4, cboName5, cboName6})
                mcboWaveIns = New ControlArrayCombo(New Object() {cboWaveIn1, cboWaveIn2, cboWaveIn3, cboWaveIn4, cboWaveIn5, cboWaveIn6})
                mcboFormats = New ControlArrayCombo(New Object() {cboFormat1, cboFormat2, cboFormat3, cboFormat4, cboFormat5, cboFormat6})
                mtbVolume = New ControlArrayTrackBar(New Object() {tbVolume0, tbVolume1, tbVolume2, tbVolume3, tbVolume4, tbVolume5})
                mtbGain = New ControlArrayTrackBar(New Object() {tbGain0, tbGain1, tbGain2, tbGain3, tbGain4, tbGain5})
                mMeters = New ControlArrayMeter(New Object() {Meter1, Meter2, Meter3, Meter4, Meter5, Meter6})
                mlblDeviceNotFound = New ControlArrayLabel(New Object() {lblDeviceNotFound0, lblDeviceNotFound1, lblDeviceNotFound2, lblDeviceNotFound3, lblDeviceNotFound4, lblDeviceNotFound5})
                mlblStereo = New ControlArrayLabel(New Object() {lblStereo0, lblStereo1, lblStereo2, lblStereo3, lblStereo4, lblStereo5})
                mlblVolume = New ControlArrayUltraLabel(New Object() {lblVolume0, lblVolume1, lblVolume2, lblVolume3, lblVolume4, lblVolume5})
                mpnlChannels = New ControlArrayPanel(New Object() {panelChannel0, panelChannel1, panelChannel2, panelChannel3, panelChannel4, panelChannel5})
                mchkPlay = New ControlArrayCheck(New Object() {chkPlay0, chkPlay1, chkPlay2, chkPlay3, chkPlay4, chkPlay5})
                mlblChannelName = New ControlArrayLabel(New Object() {lblChannel0, lblChannel1, lblChannel2, lblChannel3, lblChannel4, lblChannel5})
                ' Gives the six headers the titles "Channel 1" to "Channel 6" by adding one to the
                ' zero-based index.
                For lI As Integer = 0 To mlblChannelName.Count - 1
                    mlblChannelName.Item(lI).Text = "Channel " & (lI + 1).ToString
                Next
                Me.lblChannelCount.Text = "Number Of Channels:"
                ' The lite edition caps the spinner at 2 even though six panels are built and left
                ' visible.
                If gProduct.GarrozoLite Then
                    Me.numChannelCount.MaxValue = 2
                Else
                    ' Ties the upper limit to the array length, which is 6 in this branch.
                    Me.numChannelCount.MaxValue = mlblChannelName.Count
                End If
            Else
                ' In the five-channel layout the limit is fixed before the arrays are built: 2 for
                ' lite and 5 otherwise.
                If gProduct.GarrozoLite Then
                    Me.numChannelCount.MaxValue = 2
                Else
                    Me.numChannelCount.MaxValue = 5
                End If
                mcboNames = New ControlArrayCombo(New Object() {cboName1, cboName2, cboName3, cboName4, cboName5})
                mcboWaveIns = New ControlArrayCombo(New Object() {cboWaveIn1, cboWaveIn2, cboWaveIn3, cboWaveIn4, cboWaveIn5})
                mcboFormats = New ControlArrayCombo(New Object() {cboFormat1, cboFormat2, cboFormat3, cboFormat4, cboFormat5})
                mtbVolume = New ControlArrayTrackBar(New Object() {tbVolume0, tbVolume1, tbVolume2, tbVolume3, tbVolume4})
                mtbGain = New ControlArrayTrackBar(New Object() {tbGain0, tbGain1, tbGain2, tbGain3, tbGain4})
                mMeters = New ControlArrayMeter(New Object() {Meter1, Meter2, Meter3, Meter4, Meter5})
                mlblDeviceNotFound = New ControlArrayLabel(New Object() {lblDeviceNotFound0, lblDeviceNotFound1, lblDeviceNotFound2, lblDeviceNotFound3, lblDeviceNotFound4})
                mlblStereo = New ControlArrayLabel(New Object() {lblStereo0, lblStereo1, lblStereo2, lblStereo3, lblStereo4})
                mlblVolume = New ControlArrayUltraLabel(New Object() {lblVolume0, lblVolume1, lblVolume2, lblVolume3, lblVolume4})
                mpnlChannels = New ControlArrayPanel(New Object() {panelChannel0, panelChannel1, panelChannel2, panelChannel3, panelChannel4})
                mchkPlay = New ControlArrayCheck(New Object() {chkPlay0, chkPlay1, chkPlay2, chkPlay3, chkPlay4})
                mlblChannelName = New ControlArrayLabel(New Object() {lblChannel0, lblChannel1, lblChannel2, lblChannel3, lblChannel4})
                ' The full edition hides only the sixth panel (panelChannel5) and moves the
                ' buttons into its place.
                If gProduct.GarrozoLite = False Then
                    Me.panelChannel5.Visible = False
                    Me.panelButtons.Top = Me.panelChannel5.Top
                    ' The form shrinks by one panel height less the status bar height; with a
                    ' panel of 100 and a status bar of 23, it loses 77 pixels.
                    Me.Height = Me.Height - (Me.panelChannel5.Height - Me.Status.Height)
                Else
                    For lI As Integer = 0 To mlblChannelName.Count - 1
                        mlblChannelName.Item(lI).Text = "Channel " & (lI + 1).ToString
                    Next
                    ' The lite edition keeps the first two panels, puts the buttons where the
                    ' third panel was, and hides the third through sixth panels.
                    Me.panelButtons.Location = Me.panelChannel2.Location
                    Me.panelChannel5.Visible = False
                    Me.panelChannel4.Visible = False
                    Me.panelChannel3.Visible = False
                    Me.panelChannel2.Visible = False
                    ' Four panel heights are removed, less the status bar height; with a panel of
                    ' 100 and a status bar of 23, the form loses 377 pixels. The panels are
                    ' assumed to share the same height.
                    Me.Height = Me.Height - ((4 * Me.panelChannel5.Height) - Me.Status.Height)
                End If
            End If
            ' Only the meters in the active array get a maximum of 100; in the five-channel layout
            ' Meter6 keeps its designer value.
            For lI As Integer = 0 To mMeters.Count - 1
                mMeters(lI).LevelMax = 100
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "New")
        End Try
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Contained components are released only on an explicit Dispose, not when called from
        ' finalization.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases so that its window handle and controls are
        ' released.
        MyBase.Dispose(disposing)
    End Sub

End Class
