Imports System.Drawing

''' <summary>
''' Holds seven grid and panel colours, read once from the Appearance section of the application
''' settings file. Each setter stores the new colour and writes it straight back.
''' </summary>
Public Class AppAppearance
	Inherits Appearance

	''' <summary>
	''' Fallbacks the constructor uses when a key is missing. The two grid fallbacks live in the
	''' base class.
	''' </summary>
	Dim mcolorDefaultCourtroom1 As Color = Color.FromArgb(255, 247, 248)
	Dim mcolorDefaultCourtroom2 As Color = Color.FromArgb(240, 206, 210)
	Dim mcolorDefaultHistory1 As Color = Color.FromArgb(245, 253, 246)
	Dim mcolorDefaultHistory2 As Color = Color.FromArgb(205, 239, 209)
	Dim mcolorDefaultGridGradient As Color = Color.Tan

	Dim mcolorGrid1 As Color
	Dim mcolorGrid2 As Color

	Dim mcolorGridGradient As Color
	Dim mcolorHistory1 As Color
	Dim mcolorHistory2 As Color
	Dim mcolorCourtroom1 As Color
	Dim mcolorCourtroom2 As Color

	Public Property ColorGridGradient() As Color
		Get
			Return mcolorGridGradient
		End Get
		Set(ByVal Value As Color)
			' WriteColor sets the field through ByRef before saving, so the getter returns the new
			' colour at once.
			WriteColor(mcolorGridGradient, "ColorGridGradient", Value)
		End Set
	End Property

	Public Property ColorGrid1() As Color
		Get
			ColorGrid1 = mcolorGrid1
		End Get
		Set(ByVal Value As Color)
			WriteColor(mcolorGrid1, "ColorGrid1", Value)
		End Set
	End Property

	Public Property ColorGrid2() As Color
		Get
			ColorGrid2 = mcolorGrid2
		End Get
		Set(ByVal Value As Color)
			WriteColor(mcolorGrid2, "ColorGrid2", Value)
		End Set
	End Property

	Public Property ColorHistory1() As Color
		Get
			ColorHistory1 = mcolorHistory1
		End Get
		Set(ByVal Value As Color)
			WriteColor(mcolorHistory1, "ColorHistory1", Value)
		End Set
	End Property

	Public Property ColorHistory2() As Color
		Get
			ColorHistory2 = mcolorHistory2
		End Get
		Set(ByVal Value As Color)
			WriteColor(mcolorHistory2, "ColorHistory2", Value)
		End Set
	End Property

	Public Property ColorCourtroom1() As Color
		Get
			ColorCourtroom1 = mcolorCourtroom1
		End Get
		Set(ByVal Value As Color)
			WriteColor(mcolorCourtroom1, "ColorCourtroom1", Value)
		End Set
	End Property

	Public Property ColorCourtroom2() As Color
		Get
			ColorCourtroom2 = mcolorCourtroom2
		End Get
		Set(ByVal Value As Color)
			WriteColor(mcolorCourtroom2, "ColorCourtroom2", Value)
		End Set
	End Property

	Public Sub New()
		' Opens the application settings file. Every colour is read before the constructor
		' returns.
		MyBase.New(gProduct.FileApplicationINI)

		With mIni
			mcolorGrid1 = ReadColor("ColorGrid1", mcolorDefaultGrid1)
			mcolorGrid2 = ReadColor("ColorGrid2", mcolorDefaultGrid2)
			mcolorHistory1 = ReadColor("ColorHistory1", mcolorDefaultHistory1)
			mcolorHistory2 = ReadColor("ColorHistory2", mcolorDefaultHistory2)
			mcolorCourtroom1 = ReadColor("ColorCourtroom1", mcolorDefaultCourtroom1)
			mcolorCourtroom2 = ReadColor("ColorCourtroom2", mcolorDefaultCourtroom2)
			mcolorGridGradient = ReadColor("ColorGridGradient", mcolorDefaultGridGradient)
		End With
	End Sub
End Class

''' <summary>
''' Shared colour reading and writing for settings files, always under the Appearance section.
''' </summary>
Public MustInherit Class Appearance
	Inherits TitledFile

	Protected mcolorDefaultGrid1 As Color = Color.FromArgb(246, 248, 252)
	Protected mcolorDefaultGrid2 As Color = Color.FromArgb(205, 215, 239)

	Public Sub New(ByVal sFile As String)
		MyBase.New(sFile, False)
	End Sub

	''' <summary>
	''' Colours are stored as ARGB integers. Color.Tan, for example, is saved as -2968436 because
	''' its alpha byte of 255 sets the sign bit, and FromArgb restores all four channels.
	''' </summary>
	Protected Function ReadColor(ByVal sKey As String, ByVal DefaultColor As Color) As Color
		Dim iColor As Integer

		With mIni
			.Section = "Appearance"
			.Key = sKey
			' GetValue fills iColor from this section and key, falling back to the default
			' colour's ARGB value.
			.GetValue(iColor, DefaultColor.ToArgb)
			ReadColor = Color.FromArgb(iColor)
		End With
	End Function

	Protected Sub WriteColor(ByRef ColorDest As Color, ByVal sKey As String, ByVal ColorSrc As Color)
		' The field is updated before the file is written, so it holds the new colour even if
		' saving fails.
		ColorDest = ColorSrc

		With mIni
			.Section = "Appearance"
			.Key = sKey
			.SetValue(ColorDest.ToArgb)
		End With
	End Sub
End Class
