Partial Public Class ApplicationOptionsCART
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' Private and not declared WithEvents, so no Handles clause can attach to events of the
    ''' StatusWrapper it refers to. It is Nothing until something assigns it, so any use before
    ''' assignment would hit a null reference.
    ''' </summary>
    Private mStatus As StatusWrapper
#End Region

    ''' <summary>
    ''' Friend WithEvents lets any code in the same assembly read or replace the control, and lets
    ''' methods of this class handle its events through Handles clauses. If the field is given a new
    ''' instance, those handlers move to the new control and stop firing for the old one.
    ''' Declaration order here has no effect on layout; a control sits on whichever page's Controls
    ''' collection it is added to.
    ''' </summary>
    Friend WithEvents UltraTabPageControl12 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    ''' <summary>
    ''' Holds free text typed by the user, so it can be empty or contain characters that are not
    ''' valid in a folder name. Nothing in the declaration restricts what it accepts.
    ''' </summary>
    Friend WithEvents txtDropboxFolderName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl11 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    ''' <summary>
    ''' Each check editor reports its state through Checked as a Boolean. If ThreeState is switched
    ''' on, CheckState can also be Indeterminate, and Checked alone does not show that third state.
    ''' </summary>
    Friend WithEvents chkPageViewScratchPad As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPageViewScope As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPageViewRealtime As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraTabPageControl10 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraLabel15 As Infragistics.Win.Misc.UltraLabel
    ''' <summary>
    ''' The pickers come in numbered pairs for courtroom, history and grid, plus a single gradient
    ''' picker. Each one's Color property holds the chosen System.Drawing.Color, and the labels
    ''' declared beside them carry no link to their picker beyond layout.
    ''' </summary>
    Friend WithEvents colorCourtroom2 As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents UltraLabel16 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents colorCourtroom1 As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    ''' <summary>
    ''' Another plain GroupBox; it places the logging check boxes together on screen and does not
    ''' link their states.
    ''' </summary>
    Friend WithEvents grpLogging As System.Windows.Forms.GroupBox
    Friend WithEvents chkNoPresentSet As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkScopeLogsForStream As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkNoSpeechGATEDisconnect As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSuppressStateWarnings As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSeparateSettings As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkIgnoreSREs As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkGrowRecorderLog As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkGrowSpeechLog As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkGrowStreamLog As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkGrowProgramLog As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLogRecorderState As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLogSpeechState As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLogStreamState As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLogState As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkAdjustScreenSizes As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkShowDebugTools As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPromptNewCase As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    ''' <summary>
    ''' Despite its prefix, this field is typed as a tab page control. Code using it sees a tab
    ''' page's members such as Controls and Tab, not a combo box's items or selection.
    ''' </summary>
    Friend WithEvents cboPromptForNewCase As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents chkOldRealtimeRulesHotkeys As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkJobSpeakersUpdateCase As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSpellCheckAsYouType As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkCopyUntranslatesFromCase As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkCopySpeakersFromCase As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkUseLogin As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    ''' <summary>
    ''' Groups the ASCII name and path fields. The path editor is free text like the other paths, so
    ''' the folder it names may not exist.
    ''' </summary>
    Friend WithEvents grpASCII As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtASCIIPath As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtASCIIName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkMultipleJobDeletion As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkExportJobsIncludeAudio As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkShowOpenMediaController As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkOpenInCourtroom As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkUseDisplaySetFromStyle As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lblSeconds As System.Windows.Forms.Label
    Friend WithEvents chkAutoSaveDefault As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    ''' <summary>
    ''' The numeric editor's Value is typed as Object. It needs converting to a number of seconds
    ''' before use, and the conversion should allow for an unset value.
    ''' </summary>
    Friend WithEvents numAutoSaveSeconds As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents lblAutoSave As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    ''' <summary>
    ''' The field has the same name as its type. Inside this class the bare name WordSwapMgr refers
    ''' to this field first, so references meant for the type need care.
    ''' </summary>
    Friend WithEvents WordSwapMgr As WordSwapMgr
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    ''' <summary>
    ''' The field name is plural while its type, BriefFormMgr, is singular. Code must use the field
    ''' name BriefFormsMgr to reach the instance.
    ''' </summary>
    Friend WithEvents BriefFormsMgr As BriefFormMgr
    ''' <summary>
    ''' Controls placed on a shared controls page appear on every tab of the owning tab control,
    ''' rather than on a single page.
    ''' </summary>
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    ''' <summary>
    ''' The tab control that hosts all the numbered tab pages. Its selected tab determines which
    ''' page's controls are visible at a time.
    ''' </summary>
    Friend WithEvents tabDefaults As Infragistics.Win.UltraWinTabControl.UltraTabControl
    ''' <summary>
    ''' A private Boolean that starts False until assigned. Only code inside this class can change
    ''' it.
    ''' </summary>
    Private mfWordSwaps As Boolean
    ''' <summary>
    ''' An IContainer holds IComponent instances so that they can be disposed together when the
    ''' container itself is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Apply, Cancel and OK are Infragistics buttons declared WithEvents. Their click handling
    ''' comes from Handles clauses on methods of this class, not from anything in these
    ''' declarations.
    ''' </summary>
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    ''' <summary>
    ''' The status bar named Status is a separate field from mStatus. One is the on-screen
    ''' Infragistics bar and the other holds a StatusWrapper, so the two must not be confused when
    ''' changing status code.
    ''' </summary>
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
