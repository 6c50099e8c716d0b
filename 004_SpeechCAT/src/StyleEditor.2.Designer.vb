Partial Class StyleEditor
	Inherits System.Windows.Forms.Form

    Friend WithEvents btnUp As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnDown As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel13 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtList1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtList9 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtList8 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtList7 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtList6 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtList5 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtList4 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtList3 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtList2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents btnRemoveAttachment As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnAddAttachment As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents chkMarkersAddPunctuation As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
