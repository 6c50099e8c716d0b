Option Strict On
Option Explicit On

Imports System
Imports System.Windows.Forms

''' <summary>
''' Edits the media controller settings held in the shared gOptions object: Load copies each option
''' into its control and Apply copies them back. OK and Apply both call Apply, so OK saves and then
''' closes the form with DialogResult.OK, while Apply saves and leaves the dialog open. Cancel saves
''' nothing, so edits made since the last Apply are lost.
''' </summary>
Public Class MediaControllerOptions

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When the stored option is True, setting chkUseStandardAudioPath here raises its
    ''' CheckedChanged handler, which disables the custom path controls to match.
    ''' </summary>
    Private Sub MediaControllerOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkLogState.Checked = gOptions.LogState
        chkMultipleJobDeletion.Checked = gOptions.MultipleJobDeletion
        chkUseStandardAudioPath.Checked = gOptions.UseStandardAudioPath
        txtNewAudioPath.Text = gOptions.NewAudioPath
        ' The start-screen option set uses data values 0 to 3, so the enum is turned into an Int32
        ' to select the matching item.
        optMCStarts.Value = CType(gOptions.MediaControllerStartScreen, Int32)
        chkMP3sAreTwoChannel.Checked = gOptions.MP3sAreTwoChannel
        chkGarrozoLiteDataPath.Checked = gOptions.GarrozoLiteDataPath
    End Sub

    Private Sub Apply()
        gOptions.LogState = chkLogState.Checked
        gOptions.MultipleJobDeletion = chkMultipleJobDeletion.Checked
        gOptions.UseStandardAudioPath = chkUseStandardAudioPath.Checked
        ' The path text is saved even when the standard path is chosen and the text box is
        ' disabled.
        gOptions.NewAudioPath = txtNewAudioPath.Text
        gOptions.MediaControllerStartScreen = CType(optMCStarts.Value, Options.MediaControllerStarts)
        gOptions.MP3sAreTwoChannel = chkMP3sAreTwoChannel.Checked
        gOptions.GarrozoLiteDataPath = chkGarrozoLiteDataPath.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Apply()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Apply()
    End Sub

    Private Sub chkUseStandardAudioPath_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseStandardAudioPath.CheckedChanged
        If chkUseStandardAudioPath.Checked Then
            lblNewAudioPath.Enabled = False
            txtNewAudioPath.Enabled = False
        Else
            lblNewAudioPath.Enabled = True
            txtNewAudioPath.Enabled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub
End Class
