Public Class BriefFormsRecordManager

	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub

	''' <summary>
	''' The embedded manager control is initialized when the window loads.
	''' </summary>
	Private Sub loadMe() Handles Me.Load
		Try
			BriefFormMgr1.Initialize()
		Catch ex As Exception
			gLogger.WriteException(ex, "BriefFormsRecordManager", "loadMe")
		End Try
	End Sub

	Private Sub resizeme() Handles Me.Resize
		Try
			' Centres Apply in the fixed bottom panel. That panel is 399 by 48 (333 minus 281
			' minus a 4-pixel splitter), so a 75 by 23 button lands at (162, 12).
			btnApply.Location = New Point(CInt((btnApply.Parent.Width - btnApply.Width) / 2), CInt((btnApply.Parent.Height - btnApply.Height) / 2))
		Catch ex As Exception
			gLogger.WriteException(ex, "BriefFormsRecordManager", "reziseme")
		End Try
	End Sub

	Private Sub btnApply_click() Handles btnApply.Click
		Try
			' Exceptions from the control's Apply are logged and the window stays open.
			BriefFormMgr1.Apply()
		Catch ex As Exception
			gLogger.WriteException(ex, "BreifFormsRecordManager", "btnApply_click")
		End Try
	End Sub

End Class
