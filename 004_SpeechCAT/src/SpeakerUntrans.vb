Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' UserControl holding a fixed list of 250 numbered text slots shown in a single-band grid, with
''' the slots reordered either by slot number or alphabetically according to
''' Main.gOptions.UntransAreAlphabetized.
''' </summary>
Public Class SpeakerUntrans

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' Always 250 elements; the sort routines replace this array with a reordered one of the same
	''' length, so array position and slot number (Count) can differ.
	''' </summary>
	Protected mItems(249) As FileCountedTextTripple
	Protected msFile As String
	Protected msName As String

	''' <summary>
	''' Raised on every edit keystroke with the grid row position, not the slot number; the Saved
	''' events fire only after the cell value is committed.
	''' </summary>
	Public Event SpeakerUntransChanged(ByVal fIsSpeaker As Boolean, ByVal iIndex As Integer, ByVal sValue As String)
	Public Event SpeakerSaved(ByVal index As Integer)
	Public Event UntransSaved(ByVal index As Integer)
	Protected Populated As Boolean = False


	Default Property Item(ByVal iIndex As Integer) As String
		Get
			If iIndex < 250 Then
				' Looks the slot up by its Count rather than by position, so slot 1 is found even
				' after an alphabetic sort has moved it; a negative index matches no Count and
				' returns Nothing.
				Dim element = mItems.FirstOrDefault(Function(i As FileCountedTextTripple) i.Count = (iIndex + 1).ToString)
				If element Is Nothing Then Return Nothing Else Return element.Text
			Else
				Return Nothing
			End If
		End Get
		Set(ByVal Value As String)
			Try
				' Finds the slot by its Count, like the getter; an index outside 0 to 249 throws
				' and is logged with the index instead of propagating.
				mItems.First(Function(i As FileCountedTextTripple) i.Count = (iIndex + 1).ToString).Text = Value
			Catch ex As Exception
				Main.gLogger.WriteException(ex, "SpeakerUntrans", "Item Set")
				Main.gLogger.Write("Index is " & iIndex.ToString)
			End Try
		End Set
	End Property

	Dim mColor1 As System.Drawing.Color
	''' <summary>
	''' Read by InitializeLayout and BeforeCellUpdate, so both colours should be set before the grid
	''' is bound by Reset.
	''' </summary>
	WriteOnly Property Color1() As System.Drawing.Color
		Set(ByVal Value As System.Drawing.Color)
			mColor1 = Value
		End Set
	End Property
	Dim mColor2 As System.Drawing.Color
	WriteOnly Property Color2() As System.Drawing.Color
		Set(ByVal Value As System.Drawing.Color)
			mColor2 = Value
		End Set
	End Property
	Sub Reset()
		Try
			' Binding to the current mItems array; the sort routines assign a new array to the
			' field, which the grid sees only after this runs again.
			grd.DataSource = mItems
			grd.DataBind()
			Utils.SetNullable(grd)
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "Reset")
		End Try
	End Sub



	Overridable Sub Populate(ByVal sFile As String, ByVal sName As String)
		Try
			msFile = sFile
			msName = sName
			' Caption is the name plus "s", e.g. "Speaker" becomes "Speakers".
			grd.Text = msName & "s"
			Dim i As Integer
			For i = 0 To 249
				' Slots are numbered from 1, so array position 0 holds Count 1 and position 249
				' holds Count 250.
				mItems(i) = New FileCountedTextTripple((i + 1), msFile, msName, "Unused", "Unused2")
			Next
			If Main.gOptions.UntransAreAlphabetized Then
				autosort()
			Else
				properOrderSort()
			End If
			' Set only after the array is built and sorted; a failure before this line leaves the
			' flag unchanged because the exception is caught below.
			Populated = True

			Reset()

		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "Populate")
		End Try

	End Sub


	Function isPopulated() As Boolean
		Try
			Return Populated
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "isPopulated")
			Return False
		End Try
	End Function

	''' <summary>
	''' Lets a host mark the control as populated without calling Populate.
	''' </summary>
	Sub setPop()
		Populated = True
	End Sub

	Private Sub grd_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grd.AfterCellUpdate
		Try
			' Only the name "Speaker" is treated as the speaker list; every other name takes the
			' untranslated branch, which re-sorts after each save.
			If msName = "Speaker" Then
				RaiseEvent SpeakerSaved(grd.ActiveRow.Index)
			Else
				RaiseEvent UntransSaved(grd.ActiveRow.Index)
				Dim iCurrIndex As Integer = grd.ActiveRow.Index
				If Main.gOptions.UntransAreAlphabetized Then
					autosort()
				Else
					properOrderSort()
				End If
				' Reselects by row position, so after an alphabetic re-sort this can be a
				' different slot than the one just edited.
				grd.Rows(iCurrIndex).Selected = True
				grd.PerformAction(UltraGridAction.EnterEditMode)
				grd.PerformAction(UltraGridAction.ExitEditMode)
			End If
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "grd_AfterCellUpdate")

		End Try
	End Sub
	Private Sub properOrderSort()
		Try
			Dim untransalph As New List(Of FileCountedTextTripple)
			For Each item As FileCountedTextTripple In mItems
				untransalph.Add(item)
			Next
			' CInt makes the order numeric, so Count 10 follows 9 instead of following 1 as a
			' string sort would.
			mItems = untransalph.OrderBy(Function(i As FileCountedTextTripple) CInt(i.Count)).ToArray
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "properOrderSort")
		End Try
	End Sub
	Private Sub autosort()
		Try
			Dim untransalph As New List(Of FileCountedTextTripple)
			Dim untransalph2 As New List(Of FileCountedTextTripple)
			Dim untranssorted As New List(Of FileCountedTextTripple)
			For Each item As FileCountedTextTripple In mItems
				untransalph.Add(item)
			Next
			' Non-empty texts sorted by text come first; in VB, Nothing compares equal to "", so
			' unset texts fall into the trailing group below. Example: texts "B", "", "A" become
			' "A", "B", "".
			untransalph2 = (From i As FileCountedTextTripple In untransalph Where i.Text <> "" Order By i.Text).ToList()
			' Empty slots keep their existing relative order at the end.
			untranssorted = (From i As FileCountedTextTripple In untransalph Where i.Text = "").ToList()
			untransalph = untransalph2
			untransalph.AddRange(untranssorted)
			mItems = untransalph.ToArray
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "autosort")
		End Try
	End Sub
	Private Sub grd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
		Try
			If CStr(e.KeyChar) = vbCr Then
				e.Handled = True

				' Row 249 is the last row, so Enter there sends Shift+Tab to step back rather than
				' running past the end.
				If grd.ActiveCell IsNot Nothing AndAlso grd.ActiveCell.Row.Index = 249 Then
					System.Windows.Forms.SendKeys.SendWait("+{TAB}")
				Else
					' Count is excluded from the tab order, and Text2 and Text3 are hidden by the
					' base layout, so Tab lands on the next row's Text cell.
					System.Windows.Forms.SendKeys.SendWait("{TAB}")
				End If
				grd.PerformAction(UltraGridAction.EnterEditMode)
				grd.PerformAction(UltraGridAction.ExitEditMode)

			End If
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "grd_KeyPress")
		End Try
	End Sub
	Private Sub grd_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grd.CellChange
		Try
			If grd Is Nothing Then Exit Sub
			If grd.ActiveCell Is Nothing Then Exit Sub
			With grd.ActiveCell
				' Column 0 is Count, which is never highlighted or reported.
				If .Column.Index > 0 Then
					' Pink marks a pending edit; BeforeCellUpdate replaces it with the row's
					' normal colour when the value is committed.
					.Appearance.BackColor = System.Drawing.Color.LightPink
					If grd.ActiveRow IsNot Nothing Then
						RaiseEvent SpeakerUntransChanged(msName = "Speaker", grd.ActiveRow.Index, .Text)
					End If
				End If
			End With
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "CellChange")
		End Try
	End Sub
	Private Sub grd_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles grd.BeforeCellUpdate
		Try
			With grd.ActiveCell
				If .Column.Index > 0 Then
					' Even rows take mColor1 and odd rows mColor2, matching the row and alternate
					' appearances set in InitializeLayout.
					If (.Row.Index Mod 2 = 0) Then
						.Appearance.BackColor = mColor1
					Else
						.Appearance.BackColor = mColor2
					End If
				End If
			End With
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "BeforeCellUpdate")
		End Try
	End Sub
	Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
		With e.Layout
			.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
			.Override.RowAppearance.BackColor = mColor1
			.Override.RowAlternateAppearance.BackColor = mColor2
			.Bands(0).ColHeadersVisible = False

			' Overridable hook; the base version hides Text2 and Text3, and derived controls can
			' show them.
			SetExtraLayoutInfo(e)

			With .Bands(0).Columns("Count")
				.Width = 40
				.CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
				.Header.VisiblePosition = 0
				' Keeps Tab, and the arrow keys that send Tab, moving only through the text cells.
				.TabStop = False
			End With
			GridResize()
		End With
	End Sub

	Protected Overridable Sub SetExtraLayoutInfo(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
		Try
			With e.Layout.Bands(0)
				.Columns("Text2").Hidden = True
				.Columns("Text3").Hidden = True
			End With
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "SetExtraLayoutInfo")
		End Try
	End Sub
	Private Sub grd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Resize
		GridResize()
	End Sub

	Overridable Sub GridResize()
		Try
			If grd Is Nothing Then Exit Sub
			With grd
				.BeginUpdate()
				With .DisplayLayout.Bands(0)
					' The layout is expected to have exactly four columns: Count, Text, Text2 and
					' Text3.
					If .Columns.Count <> 4 Then grd.EndUpdate() : Exit Sub
					If grd.Width > (20 + .Columns("Count").Width) Then
						' Text fills the width left after Count and a 20-pixel margin, e.g. a
						' 300-wide grid with a 40-wide Count gives Text 240.
						.Columns("Text").Width = (grd.Width - 20) - .Columns("Count").Width
					End If
				End With
				.EndUpdate()
			End With
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "GridResize")
		End Try
	End Sub
	Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
		Try
			Select Case e.KeyData
				Case Keys.Up
					e.Handled = True

					If grd.ActiveCell IsNot Nothing Then
						' Up is ignored on the first row and Down on row 249, so focus never wraps
						' around the list.
						If grd.ActiveCell.Row.Index > 0 Then
							System.Windows.Forms.SendKeys.SendWait("+{TAB}")
						End If
					End If
				Case Keys.Down
					e.Handled = True

					If grd.ActiveCell IsNot Nothing Then
						If grd.ActiveCell.Row.Index < 249 Then
							System.Windows.Forms.SendKeys.SendWait("{TAB}")
						End If
					End If

				Case Else
					Exit Sub
			End Select
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "grd_keydown")
		End Try
	End Sub

	Private Sub cboConfig_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboConfig.InitializeLayout
		Try
			e.Layout.Bands(0).ColHeadersVisible = False
		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "InitializeLayout")
		End Try
	End Sub

	Sub setfontSize(ByVal fontSize As Integer)
		' Only the size changes; the font name, style and unit are kept.
		grd.Font = New System.Drawing.Font(grd.Font.Name, fontSize, grd.Font.Style, grd.Font.Unit)
		grd.Invalidate()
	End Sub

	Sub Reload()
		Try
			' Rebuilds all 250 slots from the stored file and name and re-sorts them under the
			' current ordering option.
			Me.Populate(msFile, msName)

		Catch ex As Exception
			Main.gLogger.WriteException(ex, "SpeakerUntrans", "switchOrder")
		End Try
	End Sub

End Class
