Public Class OptionsStream
	''' <summary>
	''' Section is fixed to Settings at construction, so the accessors set only the Key. Every
	''' property goes through this one shared Ini, so Key must be reassigned on each access.
	''' </summary>
	Private mIni As Ini = New Ini(gProduct.FileStreamINI, "Settings")

	Public Property LogState() As Boolean
		Get
			mIni.Key = "LogState"
			Dim b As Boolean
			mIni.GetValue(b)
			Return b
		End Get
		Set(ByVal Value As Boolean)
			mIni.Key = "LogState"
			mIni.SetValue(Value)
		End Set
	End Property

	Public Property GrowLog() As Boolean
		Get
			mIni.Key = "GrowLog"
			Dim b As Boolean
			mIni.GetValue(b)
			Return b
		End Get
		Set(ByVal Value As Boolean)
			mIni.Key = "GrowLog"
			mIni.SetValue(Value)
		End Set
	End Property

	Public Property StripCorrectedCRLF() As Boolean
		Get
			mIni.Key = "StripCorrectedCRLF"
			Dim b As Boolean
			mIni.GetValue(b)
			Return b
		End Get
		Set(ByVal Value As Boolean)
			mIni.Key = "StripCorrectedCRLF"
			mIni.SetValue(Value)
		End Set
	End Property

End Class
