Public Class OptionsRecorder
	''' <summary>
	''' One Ini is tied to the recorder settings file and fixed to the Settings section. Each
	''' accessor sets Key just before it reads or writes, because Key is shared state left by
	''' whichever property ran last.
	''' </summary>
	Private mIni As Ini = New Ini(gProduct.FileRecorderINI, "Settings")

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

	Public Property AdditionalPlaybackDevice() As String
		Get
			Dim s As String = ""
			mIni.Key = "AdditionalPlaybackDevice"
			mIni.GetValue(s)
			Return s
		End Get
		Set(ByVal Value As String)
			mIni.Key = "AdditionalPlaybackDevice"
			mIni.SetValue(Value)
		End Set
	End Property

	Public Property MicShortcutIsEnabled() As Boolean
		Get
			mIni.Key = "MicShortcutIsEnabled"
			Dim d As Boolean
			' Unlike the other getters here, this one passes True as a second argument to
			' GetValue.
			mIni.GetValue(d, True)
			Return d
		End Get
		Set(ByVal Value As Boolean)
			mIni.Key = "MicShortcutIsEnabled"
			mIni.SetValue(Value)
		End Set
	End Property

End Class
