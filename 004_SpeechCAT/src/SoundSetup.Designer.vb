Partial Class SoundSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbGain0 As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume0 As System.Windows.Forms.TrackBar
    Friend WithEvents UltraLabel23 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel24 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblDeviceNotFound0 As System.Windows.Forms.Label
    Friend WithEvents lblStereo0 As System.Windows.Forms.Label
    Friend WithEvents cboWaveIn1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboWaveIn2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboWaveIn3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboWaveIn4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboWaveIn5 As System.Windows.Forms.ComboBox
    Friend WithEvents cboFormat1 As System.Windows.Forms.ComboBox
    Friend WithEvents chkPlay0 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPlay1 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPlay2 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPlay3 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPlay4 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraLabel26 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel28 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel29 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents numChannelCount As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents btnUp As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnDown As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cboName2 As System.Windows.Forms.ComboBox
    Friend WithEvents UltraLabel27 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel30 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboName1 As System.Windows.Forms.ComboBox
    Friend WithEvents UltraLabel31 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboName3 As System.Windows.Forms.ComboBox
    Friend WithEvents UltraLabel32 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel33 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboName4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboName5 As System.Windows.Forms.ComboBox
    Friend WithEvents timerPlayback As System.Windows.Forms.Timer
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _ShowFiles_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ShowFiles_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ShowFiles_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ShowFiles_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraLabel34 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblConfiguration As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblVolume1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblVolume2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblVolume3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblVolume4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblVolume0 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblChannel1 As System.Windows.Forms.Label
    Friend WithEvents lblChannel2 As System.Windows.Forms.Label
    Friend WithEvents lblChannel3 As System.Windows.Forms.Label
    Friend WithEvents lblChannel4 As System.Windows.Forms.Label
    Friend WithEvents lblChannel0 As System.Windows.Forms.Label
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboName6 As System.Windows.Forms.ComboBox

End Class
