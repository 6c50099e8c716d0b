Partial Class SoundSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkPlay5 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents cboWaveIn6 As System.Windows.Forms.ComboBox
    Friend WithEvents lblStereo5 As System.Windows.Forms.Label
    Friend WithEvents lblDeviceNotFound5 As System.Windows.Forms.Label
    Friend WithEvents lblChannel5 As System.Windows.Forms.Label
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents tbGain5 As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume5 As System.Windows.Forms.TrackBar
    Friend WithEvents UltraLabel16 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel22 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents panelChannel1 As System.Windows.Forms.Panel
    Friend WithEvents panelChannel2 As System.Windows.Forms.Panel
    Friend WithEvents panelChannel3 As System.Windows.Forms.Panel
    Friend WithEvents panelChannel4 As System.Windows.Forms.Panel
    Friend WithEvents PanelRecord As System.Windows.Forms.Panel
    Friend WithEvents panelChannel0 As System.Windows.Forms.Panel
    Friend WithEvents panelChannel5 As System.Windows.Forms.Panel
    Friend WithEvents lblVolume5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents panelButtons As System.Windows.Forms.Panel
End Class
