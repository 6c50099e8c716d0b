''' <summary>
''' Exposes the designer's checkbox as a Boolean property, and wraps the status bar once
''' InitializeComponent has created the controls.
''' </summary>
Public Class PromptOpenMediaController

    Private mStatus As StatusWrapper

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        mStatus = New StatusWrapper(Status)
    End Sub

    Public Property OpenMediaController() As Boolean
        Get
            ' No separate field backs this; the checkbox itself holds the answer.
            Return chkOpenMediaController.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkOpenMediaController.Checked = Value
        End Set
    End Property

End Class
