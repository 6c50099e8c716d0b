Public Class OptionsSpeechGate
	''' <summary>
	''' The Ini is built without a section, so every accessor sets both Section and Key before each
	''' read or write. CommandAndControl switches the shared Section to NaturallySpeaking, and a
	''' Settings property that skipped its own Section assignment would then use the wrong section.
	''' </summary>
	Private mIni As Ini = New Ini(gProduct.FileSpeechGateINI)

	Public Property LogState() As Boolean
		Get
			mIni.Section = "Settings"
			mIni.Key = "LogState"
			Dim b As Boolean
			mIni.GetValue(b)
			Return b
		End Get
		Set(ByVal Value As Boolean)
			mIni.Section = "Settings"
			mIni.Key = "LogState"
			mIni.SetValue(Value)
		End Set
	End Property

	Public Property GrowLog() As Boolean
		Get
			mIni.Section = "Settings"
			mIni.Key = "GrowLog"
			Dim b As Boolean
			mIni.GetValue(b)
			Return b
		End Get
		Set(ByVal Value As Boolean)
			mIni.Section = "Settings"
			mIni.Key = "GrowLog"
			mIni.SetValue(Value)
		End Set
	End Property

	Public Property ShowProgress() As Boolean
		Get
			mIni.Section = "Settings"
			mIni.Key = "ShowProgress"
			Dim b As Boolean
			mIni.GetValue(b)
			Return b
		End Get
		Set(ByVal Value As Boolean)
			mIni.Section = "Settings"
			mIni.Key = "ShowProgress"
			mIni.SetValue(Value)
		End Set
	End Property

	Public Property BlockModeSwitch() As Boolean
		Get
			mIni.Section = "Settings"
			mIni.Key = "BlockModeSwitch"
			Dim b As Boolean
			mIni.GetValue(b)
			Return b
		End Get
		Set(ByVal Value As Boolean)
			mIni.Section = "Settings"
			mIni.Key = "BlockModeSwitch"
			mIni.SetValue(Value)
		End Set
	End Property

	Public Property CommandAndControl() As Boolean
		Get
			' This is the only value kept outside the Settings section. After it runs, Section
			' stays NaturallySpeaking until another accessor resets it.
			mIni.Section = "NaturallySpeaking"
			mIni.Key = "CommandAndControl"
			Dim b As Boolean
			mIni.GetValue(b)
			Return b
		End Get
		Set(ByVal Value As Boolean)
			mIni.Section = "NaturallySpeaking"
			mIni.Key = "CommandAndControl"
			mIni.SetValue(Value)
		End Set
	End Property

	Public Property SuppressStateWarnings() As Boolean
		Get
			' Section is reassigned here even if it already holds Settings, so the result does not
			' depend on which property was called before.
			mIni.Section = "Settings"
			mIni.Key = "SuppressStateWarnings"
			Dim b As Boolean
			mIni.GetValue(b)
			Return b
		End Get
		Set(ByVal Value As Boolean)
			mIni.Section = "Settings"
			mIni.Key = "SuppressStateWarnings"
			mIni.SetValue(Value)
		End Set
	End Property

End Class
