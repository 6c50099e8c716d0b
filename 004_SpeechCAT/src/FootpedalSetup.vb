''' <summary>
''' Dialog logic for the pedal settings; the constructor receives the option source, and every
''' action setting is read and written through it.
''' </summary>
Public Class FootpedalSetup
    Public Event Reset()
    Private mStatus As StatusWrapper
    ''' <summary>
    ''' cboType_ValueChanged compares the selected text against "HDP-2" and "IN-USB1" literally, so
    ''' these entries must stay in step with that handler.
    ''' </summary>
    Private msTypes As String() = {"HDP-2", "IN-DB9", "IN-USB1"}
    Private msActions As String() = {"Previous Marker", "Next Marker", "Play", "Pause", "Step Back", "Step Forward", "Stop Record", "Record", "Pause With Back Step", "Question", "Answer", "Switch Track", "Do Nothing"}
    Private WithEvents mFootPedal As FootPedal
    Private mlblUp As ControlArrayLabel
    Private mlblDown As ControlArrayLabel
    Private mSrc As Options.FootPedalOptionSrc
    Public Sub New(ByVal Src As Options.FootPedalOptionSrc)

        InitializeComponent()

        ' Sorted in place once, before Load binds this same array to all six action combos, so
        ' every list shows the actions alphabetically.
        Array.Sort(Of String)(msActions)

        mStatus = New StatusWrapper(Status)
        ' Index 0 to 2 holds pedal 1 to 3, which is why the PedalAction handler subtracts one from
        ' the pedal number.
        mlblUp = New ControlArrayLabel(New Object() {lblLightUp1, lblLightUp2, lblLightUp3})
        mlblDown = New ControlArrayLabel(New Object() {lblLightDown1, lblLightDown2, lblLightDown3})
        mSrc = Src
    End Sub

    ''' <summary>
    ''' Copies the global pedal into the WithEvents field, hooking its events to this form; a
    ''' disabled pedal is still hooked, and only the warning differs.
    ''' </summary>
    Public Sub SetFootPedal()
        mFootPedal = gFootPedal
        If mFootPedal Is Nothing OrElse Not mFootPedal.Enabled Then
            mStatus.WarningMsg("Foot pedal is not on.")
            Exit Sub
        End If
        mStatus.WarningMsg("While Footpedal Setup is open, the footpedal will ONLY affect this screen.")
    End Sub
    Private Sub FootpedalSetup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cboCommPort.DataSource = ComPortOld.CommPorts
        ' The stored port is one-based and rows are zero-based, so port 3 selects row 2; a
        ' stored value outside 1 to the number of listed ports selects no row.
        If gOptions.FootPedalCommPort >= 1 AndAlso gOptions.FootPedalCommPort <= cboCommPort.Rows.Count Then
            cboCommPort.SelectedRow = cboCommPort.Rows(gOptions.FootPedalCommPort - 1)
        End If

        cboType.DataSource = msTypes
        ' Setting the text raises ValueChanged, which reads cboCommPort, so the port combo is
        ' bound first.
        cboType.Text = gOptions.FootPedalType
        cboUp1.DataSource = msActions
        cboUp1.Text = gOptions.Up1(mSrc)
        cboUp2.DataSource = msActions
        cboUp2.Text = gOptions.Up2(mSrc)
        cboUp3.DataSource = msActions
        cboUp3.Text = gOptions.Up3(mSrc)
        cboDown1.DataSource = msActions
        cboDown1.Text = gOptions.Down1(mSrc)
        cboDown2.DataSource = msActions
        cboDown2.Text = gOptions.Down2(mSrc)
        cboDown3.DataSource = msActions
        cboDown3.Text = gOptions.Down3(mSrc)

        'Foot Pedal
        SetFootPedal()
    End Sub
    Private Sub cbo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCommPort.InitializeLayout
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)
        band.ColHeadersVisible = False

        band.Columns(0).Width = cboType.Width - 5
    End Sub
    Private Sub cboType_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboType.ValueChanged
        ' HDP-2 disables the third pedal's panel and IN-USB1 disables the port choice.
        pnlPedal3.Enabled = cboType.Text <> "HDP-2"
        cboCommPort.Enabled = cboType.Text <> "IN-USB1"
    End Sub

    ''' <summary>
    ''' Any exception is logged and swallowed, so a failure partway leaves earlier settings written
    ''' and Reset not raised.
    ''' </summary>
    Private Sub Apply()
        Try
            With gOptions
                .FootPedalType = cboType.Text
                .Up1(mSrc) = cboUp1.Text
                .Up2(mSrc) = cboUp2.Text
                .Up3(mSrc) = cboUp3.Text
                .Down1(mSrc) = cboDown1.Text
                .Down2(mSrc) = cboDown2.Text
                .Down3(mSrc) = cboDown3.Text
                ' Inverse of the load mapping: row 2 saves port 3.
                If cboCommPort.SelectedRow IsNot Nothing Then
                    .FootPedalCommPort = cboCommPort.SelectedRow.Index + 1
                End If
            End With
            RaiseEvent Reset()
        Catch ex As Exception
            gLogger.WriteException(ex, "FootpedalSetup", "Apply")
        End Try
    End Sub
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApply.Click
        Apply()
    End Sub
    ''' <summary>
    ''' Hides rather than closes, so the same instance can be shown again; clearing SetupOnly
    ''' returns the pedal to the rest of the program.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Apply()
        Hide()
        mStatus.Reset()
        If gFootPedal IsNot Nothing Then gFootPedal.SetupOnly = False
    End Sub
    Private Sub mFootPedal_PedalAction(ByVal sAction As String, ByVal iPedal As Integer, ByVal fUp As Boolean) Handles mFootPedal.PedalAction
        ' Shows the UP label on release and DOWN on press, each hiding the other.
        mlblUp(iPedal - 1).ForeColor = Color.Red
        mlblUp(iPedal - 1).Visible = fUp
        mlblDown(iPedal - 1).Visible = Not fUp

        mStatus.GoodMsg("Last pedal action at: " & Now.ToLocalTime.ToString & " Pedal: " & iPedal.ToString & ", " + IIf(fUp, "Up.", "Down."), "Msg")
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Edits not yet applied are discarded; anything already saved by Apply stays.
        Hide()
        mStatus.Reset()
        If gFootPedal IsNot Nothing Then gFootPedal.SetupOnly = False
    End Sub
    Private Sub mFootPedal_Connected() Handles mFootPedal.Connected
        mStatus.AttentionMsg("Foot pedal is on.  While Footpedal Setup is open, the footpedal will ONLY affect this screen.")
    End Sub
    Private Sub mFootPedal_Disconnected() Handles mFootPedal.Disconnected
        mStatus.GoodMsg("Foot pedal is off.", "Msg")
    End Sub
End Class
