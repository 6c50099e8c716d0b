Option Strict On
Option Explicit On 
''' <summary>
''' Widths are stored under each column's key, within the current Section of the application
''' settings file. Section must be set before Size or Persist is called; while it is empty, both
''' methods do nothing.
''' </summary>
Public Class ColumnWidths
	Private mIni As Ini
	Private mgrd As Infragistics.Win.UltraWinGrid.UltraGrid

	Public Sub New(ByVal grd As Infragistics.Win.UltraWinGrid.UltraGrid)
		mIni = New Ini(gProduct.FileApplicationINI)
		mgrd = grd
	End Sub

	Public Property Section() As String
		Get
			Section = mIni.Section
		End Get
		Set(ByVal Value As String)
			mIni.Section = Value
		End Set
	End Property
	Public Sub Size()
		' A section that was never marked makes FirstLoad read as True, so loading is skipped and
		' the grid keeps its designed widths. The getter also moves mIni.Key, but the loop resets
		' Key for every column.
		If mIni.Section.Length <> 0 AndAlso Not FirstLoad Then
			Dim cols As Infragistics.Win.UltraWinGrid.ColumnsCollection = mgrd.DisplayLayout.Bands(0).Columns
			Dim i As Integer
			For i = 0 To cols.Count - 1
				mIni.Key = cols(i).Key
				' Width is handed to GetValue to be filled in, with 200 as the default.
				mIni.GetValue(cols(i).Width, 200)
			Next
		End If
	End Sub
	''' <summary>
	''' Persist saves the widths under the same keys that Size reads. It leaves the FirstLoad key
	''' untouched.
	''' </summary>
	Public Sub Persist()
		If mIni.Section.Length <> 0 Then
			Dim cols As Infragistics.Win.UltraWinGrid.ColumnsCollection = mgrd.DisplayLayout.Bands(0).Columns
			Dim i As Integer
			For i = 0 To cols.Count - 1
				mIni.Key = cols(i).Key
				mIni.SetValue(cols(i).Width)
			Next
		End If
	End Sub
	Public Property FirstLoad() As Boolean
		Get
			' Reading this property changes mIni.Key as a side effect.
			mIni.Key = "FirstLoad"
			mIni.GetValue(FirstLoad, True)
		End Get
		Set(ByVal Value As Boolean)
			' A value set while Section is empty is discarded.
			If mIni.Section.Length <> 0 Then
				mIni.Key = "FirstLoad"
				mIni.SetValue(Value)
			End If
		End Set
	End Property
End Class
