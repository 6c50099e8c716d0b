Option Strict On
Option Explicit On

''' <summary>
''' Asks for one line of text. In prompt-once mode, OK closes the dialog. Otherwise each click
''' raises NewText and leaves the dialog open for more entries until Close is clicked.
''' </summary>
Public Class PromptText
    Inherits System.Windows.Forms.Form

    Private msPrompt As String
    Private msPromptAdditional As String
    Private mfPromptOnce As Boolean

    'Raised each time the user clicks the OK button
    Public Event NewText(ByVal sText As String)

    ''' <summary>
    ''' InitializeComponent must run first, because the lines below set properties on the controls
    ''' it creates.
    ''' </summary>
    Public Sub New(ByVal sInitialValue As String, ByVal sPrompt As String, ByVal sPromptAdditional As String, ByVal fPromptOnce As Boolean, ByVal sStatusMsg As String, ByVal sGoText As String)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        msPrompt = sPrompt
        msPromptAdditional = sPromptAdditional
        Me.Text = sPrompt
        Me.txtPrompt.Text = sInitialValue
        Me.lblPrompt.Text = sPrompt & ":"
        mfPromptOnce = fPromptOnce
        ' "Msg" must match the panel key set in the designer.
        Me.Status.Panels("Msg").Text = sStatusMsg
        Me.btnAdd.Text = sGoText
        If mfPromptOnce Then
            ' btnAdd is also the AcceptButton, so Enter closes the dialog in this mode too.
            Me.btnAdd.DialogResult = Windows.Forms.DialogResult.OK
        End If

        ' Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' Handlers receive the text before it is selected or the title changes.
        RaiseEvent NewText(Me.txtPrompt.Text)

        ' Select the text for the next entry if PromptAdditional is set
        If Me.msPromptAdditional.Length > 0 Then
            Me.txtPrompt.SelectAll()
            ' After the first entry, the title switches to the additional prompt.
            Me.Text = msPromptAdditional
        End If

    End Sub

    Private Sub txtPrompt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrompt.GotFocus

        ' Selecting everything on focus lets typing replace the old value.
        Me.txtPrompt.SelectAll()

    End Sub

    ''' <summary>
    ''' Reads the live box contents, so the typed text is still returned after Cancel.
    ''' </summary>
    Public Property LastNewText() As String

        Get

            Return Me.txtPrompt.Text


        End Get
        Set(ByVal value As String)
            Me.txtPrompt.Text = value
        End Set

    End Property
End Class
