''' <summary>
''' Find Next closes with DialogResult.OK and Close with Cancel, so callers read SearchText and
''' SearchField after ShowDialog.
''' </summary>
Public Class FindJobList
    Inherits Form

#Region " Windows Form Designer generated code "
    
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Public ReadOnly Property SearchText() As String
        Get
            Return txtPrompt.Text
        End Get
    End Property

    ''' <summary>
    ''' Returns the checked item's DataValue: "Both", "Title" or "Note".
    ''' </summary>
    Public ReadOnly Property SearchField() As String
        Get
            Return CStr(optField.Value)
        End Get
    End Property

    ''' <summary>
    ''' Overrides the designer's default "Both" with the last saved search.
    ''' </summary>
    Private Sub FindJobList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtPrompt.Text = gOptions.LastFindInJobListText
        optField.Value = gOptions.LastFindInJobListField
    End Sub

End Class
