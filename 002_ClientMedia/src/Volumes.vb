Partial Public Class Volumes
    ''' <summary>
    ''' Channel is one-based: the slider tagged "0" reports channel 1.
    ''' </summary>
    Public Event VolumeChange(ByVal iChannel As Integer, ByVal iValue As Integer)

    Private mtbVolume As ControlArrayTrackBar

    Public Sub New(ByVal sChannelNames() As String, ByVal iVolumes() As Integer)
        InitializeComponent()

        ' Order matches the sliders' Tag values 0 to 8, so an index and a Tag name the same
        ' channel.
        mtbVolume = New ControlArrayTrackBar(tbVolume1, tbVolume2, tbVolume3, tbVolume4, tbVolume5, tbVolume6, tbVolume7, tbVolume8, tbVolume9)

        'Set initial values and tooltips
        For i As Integer = 0 To sChannelNames.GetUpperBound(0)
            ' Only named channels get enabled; the rest stay disabled. Allows at most nine names,
            ' and iVolumes needs as many entries, each within 0 to 100.
            ToolTip.SetToolTip(mtbVolume(i), sChannelNames(i))
            With mtbVolume(i)
                .Enabled = True
                .Value = iVolumes(i)
            End With
        Next
    End Sub

    Private Sub tbVolume_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVolume9.Scroll, tbVolume8.Scroll, tbVolume7.Scroll, tbVolume6.Scroll, tbVolume5.Scroll, tbVolume4.Scroll, tbVolume3.Scroll, tbVolume2.Scroll, tbVolume1.Scroll
        Dim tb As TrackBar = sender
        ' The string Tag is converted to a number before one is added.
        RaiseEvent VolumeChange((tb.Tag + 1), tb.Value)
    End Sub

    Private Sub tbVolume_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVolume9.Enter, tbVolume8.Enter, tbVolume7.Enter, tbVolume6.Enter, tbVolume5.Enter, tbVolume4.Enter, tbVolume3.Enter, tbVolume2.Enter, tbVolume1.Enter
        ' Shows the name stored as that slider's tooltip in the constructor.
        lblChannelName.Text = Me.ToolTip.GetToolTip(mtbVolume(CType(sender, TrackBar).Tag))
        lblChannelName.Visible = True
    End Sub
End Class
