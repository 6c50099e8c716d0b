''' <summary>
''' Lets the user set each channel's gain with one vertical slider per channel, and reports every
''' change through GainChanged. The sliders sit in a control array indexed by their Tag: 0 for the
''' VR slider and 1 to 6 for the others. Every handler turns a Tag into a channel index by
''' subtracting one when VR is off. Hovering over or focusing a slider highlights it and shows that
''' channel's name and device.
''' </summary>
Public Class Gains
    Private _isSixChannel As Boolean
    Private _useVR As Boolean
    Private _gain As ControlArrayTrackBar
    Private _gainChannels() As GainChannel
    Private _controlColor As Color = Color.Black
    Private _colorSelected As Color = Color.PowderBlue

    Public Event GainChanged(ByVal channel As Integer, ByVal value As Integer)

    Public Sub New(ByVal isSixChannel As Boolean, ByVal useVR As Boolean, ByVal gainChannels() As GainChannel)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._gainChannels = gainChannels
        Me._isSixChannel = isSixChannel
        Me._useVR = useVR
        ' Remembers the sliders' default background so ClearAll can undo the highlight.
        Me._controlColor = tbOne.BackColor
    End Sub
    Private Sub Gains_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' The order must match the Tag values, so each item's position equals its slider's
            ' Tag.
            _gain = New ControlArrayTrackBar( _
                New Object() _
                { _
                    tbVR, tbOne, tbTwo, tbThree, tbFour, tbFive, tbSix _
                } _
            )
            tbSix.Enabled = _isSixChannel
            tbVR.Enabled = _useVR

            ' Moves channel i onto slider i + offset, so without VR channel 0 lands on tbOne.
            Dim offset As Integer
            If (_useVR) Then
                offset = 0
            Else
                offset = 1
            End If

            For i = 0 To _gainChannels.GetUpperBound(0)
                _gain(i + offset).Enabled = True
                ' Sliders run from 0 to 7, and a value outside that range throws and ends the
                ' loop. A changed value fires ValueChanged, so the initial values are also
                ' reported through GainChanged.
                _gain(i + offset).Value = _gainChannels(i).InitialValue
            Next
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Gains", "Load")
        End Try
    End Sub
    Private Sub ClearAll()
        Try
            For index = 0 To _gain.Count - 1
                _gain(index).BackColor = _controlColor
            Next
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "Gains", "Clear All")
        End Try
    End Sub
    Private Sub SelectChannel(ByVal tag As Integer)
        Try
            ClearAll()
            _gain(tag).BackColor = _colorSelected
            Dim index As Integer = tag
            ' Any error here is swallowed after the highlight is set, such as the VR slider's Tag
            ' 0 giving index -1 when VR is off.
            If (_useVR = False) Then index -= 1
            lblChannel.Text = _gainChannels(index).Name
            lblDevice.Text = _gainChannels(index).Device
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tb_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSix.GotFocus, tbFour.GotFocus, tbOne.GotFocus, tbTwo.GotFocus, tbThree.GotFocus, tbFive.GotFocus, tbVR.GotFocus
        SelectChannel(sender.Tag)
    End Sub
    Private Sub tb_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSix.MouseEnter, tbFour.MouseEnter, tbOne.MouseEnter, tbTwo.MouseEnter, tbThree.MouseEnter, tbFive.MouseEnter, tbVR.MouseEnter
        SelectChannel(sender.Tag)
    End Sub
    Private Sub tb_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSix.ValueChanged, tbFour.ValueChanged, tbOne.ValueChanged, tbTwo.ValueChanged, tbThree.ValueChanged, tbFive.ValueChanged, tbVR.ValueChanged
        Try
            Dim index As Integer = sender.Tag
            If (_useVR = False) Then index -= 1
            RaiseEvent GainChanged(index, sender.Value)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "SpeechCAT", "ValueChanged")
        End Try
    End Sub
End Class
