Imports System.Windows.Forms

''' <summary>
''' Restores a form's Left, Top, Width and Height from an INI section when constructed, and Save
''' writes them back. When the configuration is not 1, its number is appended to each key, so
''' configuration 2 uses "Width2".
''' </summary>
Public Class FormSizeSaver

	Private mIni As Ini
	Private mFrm As Form
	Private mDefaultLocation As System.Drawing.Point
	Private mDefaultSize As System.Drawing.Size
	''' <summary>
	''' With the value 1, the keys have no suffix.
	''' </summary>
	Private miConfiguration As Integer = 1

	Public Sub New(ByVal frm As Form, ByVal DefaultLocation As System.Drawing.Point, ByVal DefaultSize As System.Drawing.Size, Optional ByVal sName As String = Nothing, Optional ByVal iConfiguration As Integer = 1)

		Try

			mIni = New Ini(gProduct.FileApplicationINI)
			mFrm = frm

			If Not sName Is Nothing Then
				mIni.Section = sName
			Else
				mIni.Section = frm.Name
			End If

			mDefaultLocation = DefaultLocation
			mDefaultSize = DefaultSize

			miConfiguration = iConfiguration

			Load()

			' It could be that the form was minimized when its
			' coordinates were saved - make sure it is never left minimized.
			If frm.WindowState = FormWindowState.Minimized Then
				frm.WindowState = FormWindowState.Maximized
			End If
			frm.BringToFront()


		Catch ex As Exception
			gLogger.WriteException(ex, "FormSizeSaver", "New")
		End Try

	End Sub

	''' <summary>
	''' Without explicit defaults, the form falls back to the origin and the full working area of
	''' the screen there. Unlike the other constructor, this one leaves a minimized form as it is.
	''' </summary>
	Public Sub New(ByVal frm As Form, Optional ByVal sName As String = Nothing, Optional ByVal iConfiguration As Integer = 1)

		Try

			mIni = New Ini(gProduct.FileApplicationINI)
			mFrm = frm

			If Not sName Is Nothing Then
				mIni.Section = sName
			Else
				mIni.Section = frm.Name
			End If

			mDefaultLocation = New System.Drawing.Point(0, 0)
			System.Windows.Forms.Screen.FromPoint(mDefaultLocation)
			Dim rect As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(mDefaultLocation)
			mDefaultSize = New Size(rect.Width, rect.Height)

			miConfiguration = iConfiguration

			Load()

		Catch ex As Exception
			gLogger.WriteException(ex, "FormSizeSaver", "New")
		End Try

	End Sub

	''' <summary>
	''' How a form is placed, as some callers name it: KeepOnScreen brings a restored position that
	''' lies off every screen back onto the nearest one.
	''' </summary>
	Public Enum enumSize
		KeepOnScreen
	End Enum

	''' <summary>
	''' What is kept of the form: its size and location, which is what this class keeps.
	''' </summary>
	Public Enum PartsToSave
		SizeAndLocation
	End Enum

	Public Sub New(ByVal frm As Form, ByVal sName As String, ByVal eSize As enumSize)
		Me.New(frm, sName)
		Try
			Dim area As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(frm)
			If Not area.IntersectsWith(frm.Bounds) Then frm.Location = area.Location
		Catch ex As Exception
			gLogger.WriteException(ex, "FormSizeSaver", "New")
		End Try
	End Sub

	Public Sub New(ByVal frm As Form, ByVal sName As String, ByVal eParts As PartsToSave)
		Me.New(frm, sName)
	End Sub

	Private Sub Load()

		Dim i As Integer

		Try

			' With the option off, the form keeps its existing bounds.
			If Not gOptions.AdjustScreenSizes Then Exit Sub

			If mFrm.WindowState = FormWindowState.Minimized Then
				mFrm.WindowState = FormWindowState.Normal
			End If

			With mIni

				.Key = "Width"
				If miConfiguration <> 1 Then
					.Key &= miConfiguration.ToString
				End If
				' Width is read first as a gate, using the default size when nothing is stored. A
				' result of 0 applies nothing, so the form keeps its current bounds.
				.GetValue(i, mDefaultSize.Width)
				If i = 0 Then Exit Sub ' bail out - safety check
				gLogger.Write("Setting Form Width(" & .Section & "):" & i.ToString)
				mFrm.Width = i

				.Key = "Left"
				If miConfiguration <> 1 Then
					.Key &= miConfiguration.ToString
				End If
				' Left, Top and Height go straight into the form, falling back to the default
				' location and height.
				.GetValue(mFrm.Left, mDefaultLocation.X)

				.Key = "Top"
				If miConfiguration <> 1 Then
					.Key &= miConfiguration.ToString
				End If
				.GetValue(mFrm.Top, mDefaultLocation.Y)

				.Key = "Height"
				If miConfiguration <> 1 Then
					.Key &= miConfiguration.ToString
				End If
				.GetValue(mFrm.Height, mDefaultSize.Height)
			End With

		Catch ex As Exception
			gLogger.WriteException(ex, "FormSizeSaver", "Load")
		End Try

	End Sub

	Public Sub Save()

		Try

			gLogger.Write("Saving Form Width(" & mIni.Section & ") - width should follow...")

			' Bounds taken from a minimized or zero-sized window would overwrite the good values
			' that Load restores later, so nothing is saved then.
			If mFrm.WindowState = FormWindowState.Minimized OrElse (mFrm.Width = 0) OrElse (mFrm.Height = 0) Then
				gLogger.Write("Save form width exiting early.")
				Exit Sub
			End If

			With mIni
				.Key = "Left"
				If miConfiguration <> 1 Then
					.Key &= miConfiguration.ToString
				End If
				.SetValue(mFrm.Left)
				.Key = "Top"
				If miConfiguration <> 1 Then
					.Key &= miConfiguration.ToString
				End If
				.SetValue(mFrm.Top)

				.Key = "Height"
				If miConfiguration <> 1 Then
					.Key &= miConfiguration.ToString
				End If
				.SetValue(mFrm.Height)

				' Width is written last, after the other three keys, so its log line marks a
				' completed save.
				.Key = "Width"
				If miConfiguration <> 1 Then
					.Key &= miConfiguration.ToString
				End If

				gLogger.Write("Saving form width: " & mFrm.Width.ToString)
				.SetValue(mFrm.Width)
			End With

		Catch ex As Exception
			gLogger.WriteException(ex, "FormSizeSaver", "Save")
		End Try

	End Sub

End Class
