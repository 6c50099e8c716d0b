''' <summary>
''' Shows a job's seating chart on a base form built from the same file, keeping seat labels in step
''' with the Job loaded here. Left clicks on a seat become SpeakerClick or UntranslateClick events
''' with zero-based indexes, and numeric keypad keys become NumberKey events.
''' </summary>
Public Class SeatingChartViewer

Private mJob As Job

Public Sub New(ByVal sFile As String)
	MyBase.New(sFile)
	' This call is required by the Windows Form Designer.
	InitializeComponent()

	' Add any initialization after the InitializeComponent() call.
	Me.Text = "Seating Chart"
	mJob = New Job(sFile)

	Me.Status.Panels("Lock").Visible = True
	Me.Status.Panels("Lock").Checked = True
End Sub

Public Sub UpdateSeatTextFromJob()
	Call MyBase._seatingChart.UpdateTextFromJob(mJob)
	Invalidate()

End Sub

Public Sub UpdateSeatText(ByVal speakers As Speakers, ByVal untrans As SpeakerUntrans)
	Call MyBase._seatingChart.UpdateText(speakers, untrans)
	Invalidate()
End Sub

Public Sub CheckUpdateSeatText(ByVal isSpeaker As Boolean, ByVal index As Integer, ByVal value As String)
	' Repaints only the main panel, and only when the chart reports that the text changed.
	If MyBase._seatingChart.CheckUpdateText(isSpeaker, index, value) = True Then
		Me.pnlMain.Invalidate()
	End If
End Sub

Private Sub pnlMain_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMain.MouseClick
	Try
		If gfLogState Then gLogger.Write("started mous click")
		' A pending suppression flag swallows one click and is cleared, so the next click is
		' handled.
		If mfSupressClick Then
			mfSupressClick = False
			Exit Sub
		End If
		If gfLogState Then gLogger.Write("Didn't break out")

		' Parsed as (e.Button = Left) = False, so any button other than the left one exits.
		If e.Button = Windows.Forms.MouseButtons.Left = False Then Exit Sub

		Dim s As Seat = MyBase._seatingChart.GetSeat(New Point(e.X, e.Y))
		If s Is Nothing = False Then
			If s.Type = Seat.SeatType.Speaker Then
				' Seat numbers are one-based, so seat 3 maps to index 2.
				Dim index As Integer = s.Number - 1
				Dim sName As String = mJob.Speakers(index)

				RaiseEvent SpeakerClick(index, sName)
			ElseIf s.Type = Seat.SeatType.Untranslate Then
				Dim index As Integer = s.Number - 1
				Dim sUntrans As String = mJob.Untranslates(index)

				RaiseEvent UntranslateClick(index, s.Text)
			End If
		End If
	Catch ex As Exception
		Call gLogger.WriteException(ex, GetType(SeatingChartViewer).Name, System.Reflection.MethodInfo.GetCurrentMethod.Name)
	End Try

End Sub

Private Sub SeatingChartViewer_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
	If e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9 Then
		' Keypad key codes are consecutive, so NumPad7 minus NumPad0 gives 7.
		Dim digit As Integer = e.KeyCode - Keys.NumPad0
		RaiseEvent NumberKey(digit)
	End If
End Sub

Protected Overrides Sub Save()
	MyBase.Save()
	' Labels are reloaded from the job after the base save, and Refresh repaints at once instead
	' of waiting for the queued Invalidate.
	UpdateSeatTextFromJob()
	Invalidate()
	Refresh()
End Sub

Public Delegate Sub SpeakerClickEventHandler(ByVal iIndex As Integer, ByVal sName As String)
Public Event SpeakerClick As SpeakerClickEventHandler

Public Delegate Sub UntranslateClickEventHandler(ByVal iIndex As Integer, ByVal sText As String)
Public Event UntranslateClick As UntranslateClickEventHandler

Public Delegate Sub NumberKeyEventHandler(ByVal iDigit As Integer)
Public Event NumberKey As NumberKeyEventHandler

End Class
