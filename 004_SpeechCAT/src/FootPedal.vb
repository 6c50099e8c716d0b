''' <summary>
''' Base for serial foot pedals. Subclasses decode the device's data and report each press or
''' release through PedalChange, which filters it and raises PedalAction with the configured action
''' text.
''' </summary>
Public MustInherit Class FootPedal
    ''' <summary>
    ''' Action strings for the up and down of pedals 1 to 3, indexed by pedal number minus 1. They
    ''' are reloaded from the options each time Enabled is set True.
    ''' </summary>
    Private msUp(2) As String
    Private msDown(2) As String
    ''' <summary>
    ''' Tick count of each pedal's last accepted event. A value of 0 means there was none yet, so
    ''' the first event is never dropped.
    ''' </summary>
    Private miLastPedalTime(2) As Integer
    Private miWaitTime As Integer
    Private mfEnabled As Boolean
    Private mfSetupOnly As Boolean

    Protected mCommCtl As AxMSCommLib.AxMSComm

    Public MustOverride Sub Reset()
    Public MustOverride Function Open(ByVal Comm As AxMSCommLib.AxMSComm) As Boolean
    Public MustOverride Sub Close()

    Public Event Connected()
    Public Event Disconnected()
    Public Event PedalAction(ByVal sAction As String, ByVal iPedal As Integer, ByVal fUp As Boolean)

    Private mSrc As Options.FootPedalOptionSrc

    Public Sub New(ByVal Src As Options.FootPedalOptionSrc)
        mSrc = Src
        ' Read once here, so a later change to the wait time takes effect only in a new instance.
        miWaitTime = gOptions.FootPedalWaitTime
    End Sub
    Public Property Enabled() As Boolean
        Get
            Return mfEnabled
        End Get
        Set(ByVal Value As Boolean)

            mfEnabled = Value

            If mfEnabled Then
                Dim i As Integer

                ' Reset the last pedal press times
                For i = 0 To miLastPedalTime.GetUpperBound(0)
                    miLastPedalTime(i) = 0
                Next

                ' Clears any partial data the subclass held from before.
                Reset()

                With gOptions
                    msUp(0) = .Up1(mSrc)
                    msUp(1) = .Up2(mSrc)
                    msUp(2) = .Up3(mSrc)
                    msDown(0) = .Down1(mSrc)
                    msDown(1) = .Down2(mSrc)
                    msDown(2) = .Down3(mSrc)
                End With

                ' Enabled ends up True only if Open succeeds, and Connected is raised only then. A
                ' failed open leaves the pedal disabled.
                mfEnabled = Open(mCommCtl)
                If mfEnabled Then
                    RaiseEvent Connected()
                End If
            Else
                ' Disabling always closes the port and raises Disconnected, even if the port was
                ' never opened.
                Close()
                RaiseEvent Disconnected()

            End If
        End Set
    End Property

    ''' <summary>
    ''' iPedal is 1-based and must be 1 to 3. The press and the release of one pedal share one
    ''' timer.
    ''' </summary>
    Protected Sub PedalChange(ByVal iPedal As Integer, ByVal fUp As Boolean)
        Dim iTickCount As Integer

        iTickCount = Win32API.GetTickCount()
        If gfLogState Then
            gLogger.Write("Time: " & iTickCount.ToString)
            gLogger.Write("Pedal: " & iPedal.ToString)
            gLogger.Write("Last Time: " & miLastPedalTime(iPedal - 1).ToString)
        End If
        ' Example: with a wait time of 200, a last accepted event at 10000 and a new event at
        ' 10150, 150 < 200, so the event is dropped. The last time stays 10000, so the window
        ' counts from the last accepted event, not the dropped one.
        If (miLastPedalTime(iPedal - 1) > 0) AndAlso _
            ((iTickCount - miLastPedalTime(iPedal - 1)) < miWaitTime) Then
            ' Pedal is pressed too soon after last pedal
            ' so throw out pedal action
            If gfLogState Then
                gLogger.Write("Thrown OUT: Pedal " & iPedal.ToString & IIf(fUp, " UP", " DOWN") & ", " & _
                    "Tick Count: " & iTickCount.ToString & ", " & _
                    "Last Time: " & miLastPedalTime(iPedal - 1).ToString)
            End If
        Else
            ' Valid pedal press so let's act on it
            miLastPedalTime(iPedal - 1) = iTickCount

            If fUp Then
                RaiseEvent PedalAction(msUp(iPedal - 1), iPedal, True)
            Else
                RaiseEvent PedalAction(msDown(iPedal - 1), iPedal, False)
            End If
        End If
    End Sub

    Public Property SetupOnly() As Boolean
        Get
            Return mfSetupOnly
        End Get
        Set(ByVal Value As Boolean)
            mfSetupOnly = Value
        End Set
    End Property

    Public Property CommCtl() As AxMSCommLib.AxMSComm
        Get
            Return mCommCtl
        End Get
        Set(ByVal Value As AxMSCommLib.AxMSComm)
            mCommCtl = Value
        End Set
    End Property

End Class
