#Region "Imports"

Imports System.Data.SqlClient
Imports System.Math
Imports System.Runtime.InteropServices.Marshal
Imports InfragisticsWinUltraWinGridHelper

Imports WMPLib
Imports System.Threading
Imports System.Management
Imports System.ComponentModel
Imports System.Drawing.Printing

#End Region

Partial Public Class SoundSetup
   Inherits System.Windows.Forms.Form

#Region "Members"

   ''' <summary>
   ''' Unbounded array fields start as Nothing, so reading Length or an element throws until an
   ''' array is assigned; the same holds for msPlaybackDevices2, _recordingDevices and
   ''' mWaveFileNames.
   ''' </summary>
   Private msPlaybackDevices() As String
   Private msPlaybackDevices2() As String
   ''' <summary>
   ''' Each element is an AudioScribeRecorder.RecordingDevices value, one per entry in the recording
   ''' device list.
   ''' </summary>
   Private _recordingDevices() As AudioScribeRecorder.RecordingDevices

   ''' <summary>
   ''' Because the field is WithEvents, assigning a new recorder moves every Handles-clause handler
   ''' to that instance, and setting it to Nothing detaches them, so event wiring follows whatever
   ''' object the field holds.
   ''' </summary>
   Private WithEvents mRecorder As MultiTrackRecorder

   ' Wavefile names to write/play.
   Private mWaveFileNames() As String

   ''' <summary>
   ''' Each ControlArray field wraps one kind of per-channel control and is Nothing until built, so
   ''' indexing through any wrapper before then throws a NullReferenceException.
   ''' </summary>
   Private mlblChannelName As ControlArrayLabel
   ''' <summary>
   ''' Gathers the name combos, which the designer numbers cboName1 to cboName6.
   ''' </summary>
   Private mcboNames As ControlArrayCombo
   ''' <summary>
   ''' Gathers the wave-in combos, numbered cboWaveIn1 to cboWaveIn6, one step higher than the
   ''' 0-based row controls.
   ''' </summary>
   Private mcboWaveIns As ControlArrayCombo
   Private mcboFormats As ControlArrayCombo
   Private mchkPlay As ControlArrayCheck
   Private mtbVolume As ControlArrayTrackBar
   Private mtbGain As ControlArrayTrackBar
   ''' <summary>
   ''' Gathers the meter controls, numbered Meter1 to Meter6.
   ''' </summary>
   Private mMeters As ControlArrayMeter
   Private mbtnClear As ControlArrayButton
   Private mlblDeviceNotFound As ControlArrayLabel
   ''' <summary>
   ''' Has its own UltraLabel wrapper type, matching lblVolume0 to lblVolume5, which are UltraLabel
   ''' controls rather than the plain Labels in the other label rows.
   ''' </summary>
   Private mlblVolume As ControlArrayUltraLabel
   Private mlblStereo As ControlArrayLabel
   Private mpnlChannels As ControlArrayPanel      ' to switch channels on or off

   Private mfIgnoreSelectChange As Boolean
   ''' <summary>
   ''' Starts at 0, as Integer fields do, so before any assignment it cannot be told apart from a
   ''' choice of the first 0-based row.
   ''' </summary>
   Private miPlaybackChannel As Integer
   Private mStatus As StatusWrapper

#End Region

   ''' <summary>
   ''' Meter1 to Meter6 are WithEvents, so their events can reach handlers in this form through
   ''' Handles clauses.
   ''' </summary>
   Friend WithEvents Meter2 As Meter.MeterCtrl
   Friend WithEvents Meter1 As Meter.MeterCtrl
   Friend WithEvents Meter3 As Meter.MeterCtrl
   Friend WithEvents Meter4 As Meter.MeterCtrl
   Friend WithEvents Meter5 As Meter.MeterCtrl
   Friend WithEvents Meter6 As Meter.MeterCtrl
   Friend WithEvents cboFormat2 As System.Windows.Forms.ComboBox
   Friend WithEvents cboFormat3 As System.Windows.Forms.ComboBox
   Friend WithEvents cboFormat4 As System.Windows.Forms.ComboBox
   Friend WithEvents cboFormat5 As System.Windows.Forms.ComboBox
   Friend WithEvents cboFormat6 As System.Windows.Forms.ComboBox
   Private components As System.ComponentModel.IContainer
    Friend WithEvents lblChannelCount As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel18 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel13 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel15 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel17 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents UltraLabel19 As Infragistics.Win.Misc.UltraLabel
   Friend WithEvents lblRecording As System.Windows.Forms.Label
   Friend WithEvents lblPlaying As System.Windows.Forms.Label
   Friend WithEvents lblRecordCounter As System.Windows.Forms.Label
   Friend WithEvents lblPlaybackCounter As System.Windows.Forms.Label
   Friend WithEvents lblDeviceNotFound1 As System.Windows.Forms.Label
   Friend WithEvents lblDeviceNotFound2 As System.Windows.Forms.Label
   Friend WithEvents lblDeviceNotFound3 As System.Windows.Forms.Label
   Friend WithEvents lblDeviceNotFound4 As System.Windows.Forms.Label
   ''' <summary>
   ''' The gain and volume track bars run from tbGain0/tbVolume0 to tbGain5/tbVolume5 and are split
   ''' across these lines by designer order.
   ''' </summary>
   Friend WithEvents tbGain1 As System.Windows.Forms.TrackBar
   Friend WithEvents tbVolume1 As System.Windows.Forms.TrackBar
   Friend WithEvents tbGain2 As System.Windows.Forms.TrackBar
   Friend WithEvents tbVolume2 As System.Windows.Forms.TrackBar
   Friend WithEvents tbGain3 As System.Windows.Forms.TrackBar
   Friend WithEvents tbVolume3 As System.Windows.Forms.TrackBar
   Friend WithEvents tbGain4 As System.Windows.Forms.TrackBar
   Friend WithEvents tbVolume4 As System.Windows.Forms.TrackBar
   Friend WithEvents lblStereo1 As System.Windows.Forms.Label
   Friend WithEvents lblStereo2 As System.Windows.Forms.Label
   Friend WithEvents lblStereo3 As System.Windows.Forms.Label
   Friend WithEvents lblStereo4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The record, rewind and fast-forward controls are check editors, so each keeps a checked
    ''' state until something clears it, unlike a push button.
    ''' </summary>
    Friend WithEvents chkRecord As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkRewind As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkFastForward As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    ''' <summary>
    ''' The status bar control; mStatus holds a separate StatusWrapper object.
    ''' </summary>
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraLabel21 As Infragistics.Win.Misc.UltraLabel

End Class
