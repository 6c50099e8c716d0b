Public Class ViewChoices
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Choices are added in array order. sChoices must not be Nothing, because LBound raises an
    ''' error on it.
    ''' </summary>
    Public Sub New(ByVal sOriginalText As String, ByVal sChoices() As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        '**MUST** GO AFTER InitializeComponent() so that Text isn't reset
        ' to its value on the form (designer)
        Me.Text &= " For Text: " & sOriginalText
        Dim i As Integer
        For i = LBound(sChoices) To UBound(sChoices)
            lstChoices.Items.Add(sChoices(i))
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Starts empty, so a caller reading ReplacementText after the dialog closes with nothing
    ''' selected gets "".
    ''' </summary>
    Private msText As String = ""
    Public ReadOnly Property ReplacementText() As String
        Get
            Return msText
        End Get

    End Property
    Private Sub lstChoices_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstChoices.DoubleClick
        ' A double-click first selects the item, so ReplacementText already holds it when the
        ' dialog returns OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    Private Sub lstChoices_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstChoices.SelectedIndexChanged
        'this is where we set msText, so it can be used by a calling program when the dialog is finished.
        With lstChoices
            ' Copied on every selection change, so the last item selected before the dialog closes
            ' is the one returned.
            msText = .Items(.SelectedIndex)
        End With
    End Sub
End Class
