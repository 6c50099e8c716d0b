Partial Public Class StyleEditor
    Inherits System.Windows.Forms.Form

    'Variables & fields

#Region "Variables & fields"
  
    ''' <summary>
    ''' The Style the form works on. Like every field in this class it starts at its type's default
    ''' value, so no code here may read it until something has assigned it.
    ''' </summary>
    Private mStyle As Style

    'Structure for saving the replacement fields in a style
    Private mReplacementField() As ReplacementFieldName
    ''' <summary>
    ''' Declared WithEvents, so any method with a Handles clause naming this field receives events
    ''' from whichever PromptText instance the field currently holds. Assigning a new instance moves
    ''' those handlers to it, and assigning Nothing detaches them. Keeping the new-field, edit-field
    ''' and new-index prompts in separate fields lets each one have its own handlers, even though
    ''' all three share one type.
    ''' </summary>
    Private WithEvents mfrmNewReplacementField As PromptText
    ''' <summary>
    ''' This field has the same type as the one above but is a separate field, so handlers bound to
    ''' it never fire for the new-field prompt. Replacing either instance leaves the other field's
    ''' handlers untouched.
    ''' </summary>
    Private WithEvents mfrmEditReplacementField As PromptText
    ''' <summary>
    ''' The same WithEvents rules apply here: handlers follow the field's current instance, not any
    ''' one PromptText object.
    ''' </summary>
    Private WithEvents mfrmNewIndex As PromptText

    ''' <summary>
    ''' Starts as Nothing. Instance methods called on it before assignment throw
    ''' NullReferenceException, while Len and the = operator in VB treat Nothing as zero-length
    ''' text.
    ''' </summary>
    Private msFile As String
    ''' <summary>
    ''' Not declared WithEvents, so no Handles clause can bind to events of the StatusWrapper it
    ''' holds. Any such handling would need AddHandler.
    ''' </summary>
    Private mStatus As StatusWrapper

    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is assigned or sized with ReDim.
    ''' Reading Length, indexing or calling UBound before then throws. ReDim Preserve keeps existing
    ''' elements when resizing, while a plain ReDim clears them.
    ''' </summary>
    Private mDisplaySets() As DisplaySet
    ''' <summary>
    ''' Follows the same rules as the display-set array: it is Nothing until sized, and ReDim
    ''' without Preserve discards existing elements.
    ''' </summary>
    Private mPrintSets() As PrintSet

    ''' <summary>
    ''' Another unsized array that is Nothing until assigned, so any loop over it must be guarded or
    ''' must run only after it is filled.
    ''' </summary>
    Private mLineSpacing() As MemoryText
  
    ''' <summary>
    ''' Friend lets other code in the same assembly reach these controls, and WithEvents lets
    ''' handlers bind to them through Handles clauses. Each field is Nothing until a control
    ''' instance is assigned to it.
    ''' </summary>
    Friend WithEvents chkCaptioningAddsNewLineAfterSentence As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkAddCommasToNumbers As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    ''' <summary>
    ''' A standard ListBox, whose SelectedIndex is -1 when no item is selected. Code that removes
    ''' the selected entry must check for -1 before using it as an index.
    ''' </summary>
    Friend WithEvents lstAttachments As System.Windows.Forms.ListBox
    Friend WithEvents btnRealtimeSettingsReceiver As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnRealtimeSettingsSender As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkBlockBadWords As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents rtfCustom As RTFCodeEditor
    Friend WithEvents UltraLabel16 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCustomText As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraTabPageControl9 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraLabel17 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCustomText2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents rtfCustom2 As RTFCodeEditor
    Friend WithEvents UltraTabPageControl10 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraLabel18 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCustomText3 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents rtfCustom3 As RTFCodeEditor
    Friend WithEvents UltraTabPageControl11 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl12 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents btnBrowse As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtOther As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel14 As Infragistics.Win.Misc.UltraLabel
    ''' <summary>
    ''' Holds one choice among its items. CheckedIndex is -1 while no item is checked, so readers of
    ''' the choice need to handle that case.
    ''' </summary>
    Friend WithEvents optWordProcessor As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents chkUsePresentFont As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    ''' <summary>
    ''' A standard GroupBox. Setting its Enabled to False also disables every child control, without
    ''' changing each child's own Enabled value.
    ''' </summary>
    Friend WithEvents grpPresentFont As System.Windows.Forms.GroupBox
    Friend WithEvents txtCustomLineSpacingSize As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkCustomLineSpacingSize As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkAllCaps As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkItalic As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkUnderline As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkBold As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraLabel34 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboFont As Infragistics.Win.UltraWinEditors.UltraFontNameEditor
    ''' <summary>
    ''' Value is a Decimal that must stay between Minimum and Maximum. Assigning a value outside
    ''' that range throws ArgumentOutOfRangeException, so any value copied in from stored settings
    ''' must fit that range.
    ''' </summary>
    Friend WithEvents udFontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents UltraLabel37 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboCharacterSpacing As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkUseSpeaker2Configuration As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents rtfSpeaker2 As RTFCodeEditor
    Friend WithEvents btnEditExceptionWords As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkCapAllWithExceptions As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtSpeakerConfigName2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblSpeakerConfig2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSpeakerConfigName1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblSpeakerConfig1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkTimeStampsAre24Hour As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkTimeStampsAreTimeOfDay As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents btnClearPrintSet As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel15 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboPrintSet As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chkUseDictationCursor As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkTildaMovesDictationCursor As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkUseFeedGovernor As Infragistics.Win.UltraWinEditors.UltraCheckEditor

#End Region


#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
