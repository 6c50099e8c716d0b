Partial Class StyleEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtAverageCharctersPerSend As Infragistics.Win.UltraWinEditors.UltraTextEditor
	Friend WithEvents UltraLabel19 As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents txtSendIntervalSeconds As Infragistics.Win.UltraWinEditors.UltraTextEditor
	Friend WithEvents UltraLabel20 As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents UltraTabPageControl13 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents chkUseTimeStamps As Infragistics.Win.UltraWinEditors.UltraCheckEditor
	Friend WithEvents cboDisplaySet As Infragistics.Win.UltraWinEditors.UltraComboEditor
	Friend WithEvents UltraLabel40 As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents UltraTabPageControl14 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents UltraTabPageControl15 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents Speakers As Speakers
	Friend WithEvents Untrans As SpeakerUntrans
	Friend WithEvents chkDotOrg As Infragistics.Win.UltraWinEditors.UltraCheckEditor
	Friend WithEvents chkHardDisconnect As Infragistics.Win.UltraWinEditors.UltraCheckEditor
	Friend WithEvents chkOpenMic As Infragistics.Win.UltraWinEditors.UltraCheckEditor
	Friend WithEvents chkInsertIncludeStripNewline As Infragistics.Win.UltraWinEditors.UltraCheckEditor

	Friend WithEvents lnkEncodersConnectionDetails As System.Windows.Forms.LinkLabel
	Friend WithEvents chkForceASCIIEncoding As Infragistics.Win.UltraWinEditors.UltraCheckEditor

	Private msCharacterSpacing() As String = {"Unused", "0.5", "1.0", "1.5", "2.0", "2.5", "3.0"}

	Public Sub New(ByVal sFile As String)
		InitializeComponent()
		msFile = sFile
		Text = Main.gOptions.StyleIsCalled() & " Editor"
		If Main.gProduct.GarrozoPro Or Main.gProduct.GarrozoLite Then
			chkBlockBadWords.Enabled = False
		End If
		If Main.gProduct.SpeechCATPro Then
			If Main.gOptions.ViewNumber = Options.View.CART Or Main.gOptions.ViewNumber = Options.View.Captioning Then
				tabStyle.Tabs("Includes").Visible = False
				tabStyle.Tabs("Attachments").Visible = False
				tabStyle.Tabs("Indexes").Visible = False
				tabStyle.Tabs("QAndA").Visible = False
				tabStyle.Tabs("Speaker2").Visible = False
				tabStyle.Tabs("Present").Visible = False
				tabStyle.Tabs("ReplacementFields").Visible = False
			End If
		End If
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
	Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents txtTitle As Infragistics.Win.UltraWinEditors.UltraTextEditor
	Friend WithEvents lblTitle As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
	Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents txtCover As Infragistics.Win.UltraWinEditors.UltraTextEditor
	Friend WithEvents btnBrowseCover As Infragistics.Win.Misc.UltraButton
	Friend WithEvents txtCert As Infragistics.Win.UltraWinEditors.UltraTextEditor
	Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents txtLayout As Infragistics.Win.UltraWinEditors.UltraTextEditor
	Friend WithEvents lblLayout As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents rtfSpeaker As RTFCodeEditor
	Friend WithEvents rtfQA As RTFCodeEditor
	Friend WithEvents tabStyle As Infragistics.Win.UltraWinTabControl.UltraTabControl
	Friend WithEvents btnDeleteReplacementField As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnAddReplacementField As Infragistics.Win.Misc.UltraButton
	Private WithEvents grdReplacementField As Infragistics.Win.UltraWinGrid.UltraGrid
	Friend WithEvents pageReplacementFields As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents btnBrowseLayout As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnBrowseCert As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnOpenLayout As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnOpenCert As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnOpenCover As Infragistics.Win.Misc.UltraButton
	Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
	Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents btnEditReplacementField As Infragistics.Win.Misc.UltraButton

End Class
