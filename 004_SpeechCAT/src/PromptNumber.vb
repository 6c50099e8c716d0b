Public Class PromptNumber

    Private msPrompt As String
    Private miNumber As Int32

    Public Sub New(ByVal sPrompt As String, Optional ByVal sButtonText As String = "Insert", Optional ByVal sCaption As String = Nothing)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        msPrompt = sPrompt
        ' With no caption the title is built from the prompt: "Speaker" gives "Enter Speaker
        ' Number To Insert".
        If (sCaption Is Nothing) Then
            Text = "Enter " + sPrompt + " Number To Insert"
        Else
            Text = sCaption
        End If
        ' A prompt containing "Roman" (case-sensitive) overrides sButtonText, turning the dialog
        ' into a convert prompt.
        If (sPrompt.Contains("Roman")) Then
            lblPrompt.Text = "Number to Convert:"
            btnAdd.Text = "Convert"
        Else
            lblPrompt.Text = sPrompt + " Number:"
            btnAdd.Text = sButtonText
        End If
    End Sub

    Public Property Number() As Int32
        Get
            ' Empty or non-numeric text returns -1 instead of throwing, so the caller gets a
            ' number in every case.
            Try
                Return CType(txtPrompt.Text, Int32)
            Catch ex As Exception
                Return -1
            End Try


        End Get
        Set(ByVal Value As Int32)
            If Not txtPrompt Is Nothing Then
                txtPrompt.Text = Value.ToString
            End If
        End Set
    End Property

    ''' <summary>
    ''' Selecting everything on focus lets a value preset through Number be typed over at once.
    ''' </summary>
    Private Sub txtPrompt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrompt.GotFocus
        txtPrompt.SelectAll()
    End Sub
End Class
