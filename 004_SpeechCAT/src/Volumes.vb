Imports Infragistics.Win.Misc

Public Class Volumes
    Inherits System.Windows.Forms.Form


#Region " Private Variables "

    ''' <summary>
    ''' Built from the nine designer sliders in order, so index i here matches the slider whose Tag
    ''' is i; the Enter handler relies on that match.
    ''' </summary>
    Private mtbVolume As ControlArrayTrackBar  'Will, hold all the volume sliders to be used with a slider array

#End Region


#Region " Public Methods & Events "
    ''' <summary>
    ''' Reports a 1-based channel number and the slider value, which ranges from 0 to 100 because
    ''' each slider has Maximum 100.
    ''' </summary>
    Public Event VolumeChange(ByVal iChannel As Integer, ByVal iValue As Integer)

#End Region

    ''' <summary>
    ''' Only the first sChannelNames.Length sliders are enabled and given a value; with three names,
    ''' sliders one to three are enabled and the rest stay disabled. iVolumes needs at least as many
    ''' entries, each from 0 to 100, or the Value setter throws.
    ''' </summary>
    Public Sub New(ByVal sChannelNames() As String, ByVal iVolumes() As Integer)
        InitializeComponent()

        mtbVolume = New ControlArrayTrackBar(tbVolume1, tbVolume2, tbVolume3, tbVolume4, tbVolume5, tbVolume6, tbVolume7, tbVolume8, tbVolume9)

        For i As Integer = 0 To sChannelNames.GetUpperBound(0)
            ' The tooltip also serves as the stored channel name, which the Enter handler reads
            ' back.
            Me.ToolTip.SetToolTip(Me.mtbVolume(i), sChannelNames(i))
            With Me.mtbVolume(i)

                .Enabled = True
                .Value = iVolumes(i)

            End With

        Next

    End Sub

    Private Sub tbVolume_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVolume1.Scroll, tbVolume2.Scroll, tbVolume3.Scroll, tbVolume4.Scroll, tbVolume5.Scroll, tbVolume6.Scroll, tbVolume7.Scroll, tbVolume8.Scroll, tbVolume9.Scroll
        Dim tbSource As System.Windows.Forms.TrackBar = sender
        ' Tag holds the text "0" to "8", which is converted to a number here, so tbVolume3 (Tag
        ' "2") raises channel 3.
        RaiseEvent VolumeChange(tbSource.Tag + 1, tbSource.Value)

    End Sub

    Private Sub tbVolume_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVolume1.Enter, tbVolume2.Enter, tbVolume3.Enter, tbVolume4.Enter, tbVolume5.Enter, tbVolume6.Enter, tbVolume7.Enter, tbVolume8.Enter, tbVolume9.Enter
        Dim index As Integer = CType(sender, System.Windows.Forms.TrackBar).Tag
        lblChannelName.Text = ToolTip.GetToolTip(mtbVolume(index))
        ' The label stays hidden until a slider first gets focus; disabled sliders can't take
        ' focus, so only names of enabled channels appear.
        lblChannelName.Visible = True
    End Sub

End Class
