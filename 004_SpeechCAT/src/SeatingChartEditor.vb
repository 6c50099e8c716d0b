Imports Infragistics.Win.UltraWinToolbars
Partial Public Class SeatingChartEditor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads a seating chart from the path given at construction, paints its seats on pnlMain and
    ''' lets the user select, drag, edit, relabel, create and delete them. Toolbar clicks are
    ''' dispatched by tool key to private actions, while mouse events on the panel set
    ''' _seatSelected, the one piece of state that the drag, edit, delete, inline-text and paint
    ''' code all share. Moves and edits mark the chart as needing a save, and closing the form
    ''' offers to write it back to the original path. Creating, editing and relabelling a seat raise
    ''' events so the owner can adjust or record the text. The chart's transparency percent drives
    ''' the form's Opacity.
    ''' </summary>
    Protected _seatingChart As New SeatingChart
    ''' <summary>
    ''' Save and the closing prompt always write here; Open Chart File and Save As Chart File use
    ''' browsed paths and leave this unchanged.
    ''' </summary>
    Dim _file As String
    Private mStatus As StatusWrapper

    ''' <summary>
    ''' Replaced on every mouse down or double click with whatever GetSeat returns for that point;
    ''' the code treats it as possibly Nothing throughout.
    ''' </summary>
    Private _seatSelected As Seat
    Private _pointDrag As Point
    Protected mfSupressClick As Boolean
    Private WithEvents _frmTransparency As Transparency
    ''' <summary>
    ''' value is ByRef so a handler can replace the seat text before CreateSeat or EditSeat stores
    ''' it on the seat.
    ''' </summary>
    Public Event NewSeat(ByVal isSpeaker As Boolean, ByVal isUntrans As Boolean, ByRef value As String, ByVal number As Integer)
    Public Event ChangedText(ByVal isSpeaker As Boolean, ByVal isUntrans As Boolean, ByVal value As String, ByVal number As Integer)
    Public Event NeedsRefresh()


    ''' <summary>
    ''' The chart is loaded here, before the Load event, because SeatingChartEditor_Load reads its
    ''' Transparency to set Opacity.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        InitializeComponent()
        _file = sFile
        mStatus = New StatusWrapper(Status)
        _seatingChart.Load(_file)
    End Sub

    ''' <summary>
    ''' Any earlier transparency window is disposed first, so only one exists and its
    ''' TransparencyChanged events arrive through the WithEvents field; hw is seeded with the
    ''' chart's current percent.
    ''' </summary>
    Private Sub Transparency()
        If _frmTransparency IsNot Nothing Then
            _frmTransparency.Dispose()
            _frmTransparency = Nothing
        End If
        _frmTransparency = New Transparency
        _frmTransparency.hw = _seatingChart.Transparency
        _frmTransparency.Show(Me)
    End Sub

    ''' <summary>
    ''' The prompt appears only when NeedsSave is set; answering No closes without saving, and there
    ''' is no option to cancel the close.
    ''' </summary>
    Private Sub SeatingChartEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _sizeSaver.Save()
        If _seatingChart.NeedsSave Then
            If MsgBox("Save Seating Chart Changes?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The status message is cleared before every action, and exceptions from any action are logged
    ''' here rather than escaping the toolbar event.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            mStatus.Reset()
            Select Case e.Tool.Key
                Case "Save"
                    Save()
                Case "Open Chart File"
                    OpenSeatingChart()
                Case "Save As Chart File"
                    SaveSeatingChart()
                Case "Create Item"
                    CreateSeat()

                Case "Delete Item"
                    DeleteSeat()

                Case "Transparency"
                    Transparency()

                Case "Change Text"
                    ChangeText()
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "ToolClick")
        End Try
    End Sub

    ''' <summary>
    ''' Any pending inline edit is committed first so switching seats does not lose typed text; the
    ''' text box is then laid exactly over the seat's bounds, and Enter in txt_KeyDown commits it.
    ''' </summary>
    Private Sub ChangeText()
        Try
            If _seatSelected Is Nothing Then Return
            SaveSeatText() 'Save previous seat text first   
            mStatus.Reset()
            txt.Top = _seatSelected.Top
            txt.Left = _seatSelected.Left
            txt.Width = _seatSelected.Width
            txt.Height = _seatSelected.Height
            txt.Text = _seatSelected.Text
            txt.Visible = True
            txt.BorderStyle = BorderStyle.FixedSingle
            txt.BackColor = Color.LightPink
            txt.SelectAll()
            txt.Select()
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "ChangeText")
        End Try
    End Sub

    ''' <summary>
    ''' The chart object is replaced outright, and NeedsSave is set so that closing will offer to
    ''' save the opened chart to _file.
    ''' </summary>
    Private Sub OpenSeatingChart()
        Try
            Dim sFile As String = ""
            Dim fOkClicked As Boolean = True
            If BrowseForSeatingChart(Me, gProduct.PathSeatingChart, "Seating Chart", sFile, fOkClicked, False) Then
                _seatingChart = New SeatingChart
                _seatingChart.Load(sFile)
                RaiseEvent NeedsRefresh()
                _seatingChart.NeedsSave = True
                Me.pnlMain.Invalidate()
                mStatus.GoodMsg("Loaded Chart (" & Now.TimeOfDay.ToString & ").", "Msg")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "SaveSeatingChart")
        End Try
    End Sub

    ''' <summary>
    ''' Writes to the browsed path only; _file stays the same, so a later Save To Job still targets
    ''' the original path.
    ''' </summary>
    Private Sub SaveSeatingChart()
        Try
            Dim sFile As String = ""
            Dim fOkClicked As Boolean = False
            If BrowseForSeatingChart(Me, gProduct.PathSeatingChart, "Seating Chart", sFile, fOkClicked, True) Then
                'Save here
                _seatingChart.Save(sFile)
                mStatus.GoodMsg("Saved Chart (" & Now.TimeOfDay.ToString & ").", "Msg")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "SaveSeatingChart")
        End Try
    End Sub

    ''' <summary>
    ''' The form is hidden while the modal SeatEditor is open; the inner Try makes sure Visible is
    ''' restored even if the dialog code throws. Any result other than Cancel counts as accepted.
    ''' </summary>
    Private Sub CreateSeat()
        Try
            Me.Visible = False
            Try
                Dim sed As New SeatEditor
                If sed.ShowDialog(Me) <> DialogResult.Cancel Then
                    Dim sText As String = sed.Seat.Text
                    ' The flags come from the seat type: a Speaker seat passes (True, False), an
                    ' Untranslate seat (False, True), and any other type (False, False).
                    RaiseEvent NewSeat(sed.Seat.Type = Seat.SeatType.Speaker, sed.Seat.Type = Seat.SeatType.Untranslate, sText, sed.Seat.Number)
                    sed.Seat.Text = sText
                    _seatingChart.Add(sed.Seat)
                    Me.pnlMain.Invalidate()
                    mStatus.GoodMsg("Created Seat (" & Now.TimeOfDay.ToString & ").", "Msg")
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "SeatingChartEditor", "CreateSeat")
            End Try
            Me.Visible = True
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "CreateSeat")
        End Try
    End Sub

    ''' <summary>
    ''' The editor is handed the selected seat object itself, so changes it makes apply directly;
    ''' only the text from the event handler is reassigned here.
    ''' </summary>
    Private Sub EditSeat()
        Try
            If _seatSelected Is Nothing Then Return
            Me.Visible = False
            Try
                Dim sed As New SeatEditor
                sed.Seat = _seatSelected
                If sed.ShowDialog(Me) <> DialogResult.Cancel Then
                    Dim sText As String = sed.Seat.Text
                    RaiseEvent NewSeat(sed.Seat.Type = Seat.SeatType.Speaker, sed.Seat.Type = Seat.SeatType.Untranslate, sText, sed.Seat.Number)
                    _seatSelected.Text = sText
                    Me.pnlMain.Invalidate()
                    _seatingChart.NeedsSave = True
                    mStatus.GoodMsg("Modified Seat (" & Now.TimeOfDay.ToString & ").", "Msg")
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "SeatingChartEditor", "CreateSeat")
            End Try
            Me.Visible = True
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "CreateSeat")
        End Try
    End Sub

    Protected Overridable Sub Save()

        Try
            _seatingChart.Save(_file)
            mStatus.GoodMsg("Saved Chart (" & Now.TimeOfDay.ToString & ").", "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "Save")
        End Try

    End Sub

    ''' <summary>
    ''' Returns early with a warning when nothing is selected; the status shows an error when the
    ''' chart reports that the removal failed.
    ''' </summary>
    Private Sub DeleteSeat()
        Try
            If _seatSelected Is Nothing Then
                mStatus.WarningMsg("Please select a seat to delete.") : Return
            End If
            If _seatingChart.Remove(_seatSelected) Then
                Me.pnlMain.Invalidate()
                mStatus.GoodMsg("Removed Seat (" & Now.TimeOfDay.ToString & ").", "Msg")
            Else
                mStatus.ErrorMsg("There was a problem removing that seat.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "DeleteSeat")
        End Try
    End Sub

    ''' <summary>
    ''' Coordinates are relative to pnlMain, the same space the seats' Left and Top use; the
    ''' invalidate repaints the selection frame.
    ''' </summary>
    Private Sub SelectSeat(ByVal X As Integer, ByVal Y As Integer)
        Try
            'X,Y point where user clicked
            'Get seat that would contain that point
            SaveSeatText() 'Commit pending inline text to the current seat first
            _seatSelected = _seatingChart.GetSeat(New Point(X, Y))
            Me.pnlMain.Invalidate()
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "SelectSeat")
        End Try
    End Sub

    Private Sub pnlMain_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMain.MouseDoubleClick
        Try
            ' The Lock panel is hidden in the designer, so this check blocks editing only when
            ' that panel has been shown and checked.
            If Status.Panels("Lock").Visible AndAlso Status.Panels("Lock").Checked Then
                Return
            End If
            SelectSeat(e.X, e.Y)
            EditSeat()
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "DoubleClick")
        End Try
    End Sub

    Private Sub pnlMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMain.MouseDown
        Try
            SelectSeat(e.X, e.Y)
            ' A right click selects the seat under the cursor and then opens the inline text box
            ' on it.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ChangeText()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "MouseDown")
        End Try
    End Sub

    Private Sub pnlMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMain.MouseMove
        Try

            If Status.Panels("Lock").Visible AndAlso Status.Panels("Lock").Checked Then
                Return
            End If

            ' The seat's top-left corner jumps to the cursor rather than keeping the grab offset:
            ' a seat at (10,10) grabbed at (30,20) and moved to (31,20) lands at (31,20).
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso _seatSelected IsNot Nothing Then
                _pointDrag.X = e.X
                _pointDrag.Y = e.Y
                _seatSelected.Left = _pointDrag.X
                _seatSelected.Top = _pointDrag.Y
                _seatingChart.NeedsSave = True
                Me.pnlMain.Invalidate()
                Me.mfSupressClick = True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "MouseMove")
        End Try
    End Sub

    ''' <summary>
    ''' DrawReversibleFrame works in screen coordinates. RectangleToScreen maps from form client
    ''' coordinates, so the panel's Top offset (39 in the designer, below the toolbar) is added
    ''' because seat positions are panel-relative.
    ''' </summary>
    Private Sub pnlMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlMain.Paint
        _seatingChart.Paint(e.Graphics)
        If _seatSelected IsNot Nothing Then
            Dim r As New Rectangle(_seatSelected.Left, _seatSelected.Top, _seatSelected.Width, _seatSelected.Height)
            r = Me.RectangleToScreen(r)
            r.Y += pnlMain.Top
            ControlPaint.DrawReversibleFrame(r, Color.Blue, FrameStyle.Dashed)
        End If

    End Sub

    Private _sizeSaver As FormSizeSaver
    Private Sub SeatingChartEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Transparency is a percent, so 25 gives an Opacity of 0.75 and 0 gives a fully opaque
            ' form.
            Me.Opacity = (100 - _seatingChart.Transparency) / 100
            ' The size saver created here is the one SeatingChartEditor_FormClosing saves.
            _sizeSaver = New FormSizeSaver(Me, Nothing, 1)

        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "Load")
        End Try

    End Sub

    Private Sub mfrmTransparency_TransparencyChanged(ByVal percent As Integer) Handles _frmTransparency.TransparencyChanged
        _seatingChart.Transparency = percent
        Me.Opacity = (100 - _seatingChart.Transparency) / 100
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyDown
        ' Only Enter commits the inline text; other keys, Escape included, leave the box open
        ' until the next ChangeText call.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SaveSeatText()
        End If
    End Sub

    ''' <summary>
    ''' Acts only while the text box is visible, so ChangeText can call it even when no edit is
    ''' pending. ChangedText is raised after the box is hidden and the seat text is updated.
    ''' </summary>
    Private Sub SaveSeatText()
        Try
            If txt.Visible AndAlso _seatSelected IsNot Nothing Then
                _seatSelected.Text = txt.Text
                txt.Visible = False
                pnlMain.Invalidate()
                RaiseEvent ChangedText(_seatSelected.Type = Seat.SeatType.Speaker, _seatSelected.Type = Seat.SeatType.Untranslate, _seatSelected.Text, _seatSelected.Number)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChartEditor", "SaveSeatText")
        End Try
    End Sub

End Class
