''' <summary>
''' Edits one dictionary entry: the constructor fills the steno and text boxes, and the caller reads
''' the edited values back after the dialog closes. The steno passed in is also kept apart from its
''' box, so a changed key can be detected.
''' </summary>
Public Class PromptDictionaryEntry
    Inherits System.Windows.Forms.Form

    Private msOriginalSteno As String

    Public Sub New(ByVal sSteno As String, ByVal sText As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        msOriginalSteno = sSteno
        txtSteno.Text = sSteno
        txtText.Text = sText
    End Sub

    Public ReadOnly Property OriginalSteno() As String
        Get
            Return msOriginalSteno
        End Get
    End Property

    Public ReadOnly Property Steno() As String
        Get
            Return txtSteno.Text
        End Get
    End Property

    Public ReadOnly Property EntryText() As String
        Get
            Return txtText.Text
        End Get
    End Property
End Class
