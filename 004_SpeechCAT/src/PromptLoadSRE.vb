Public Class PromptLoadSRE

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Maps straight onto the check box, so a caller sets it before showing the dialog and reads it
    ''' back after OK.
    ''' </summary>
    Property ScopeLoadsTheSpeechEngine() As Boolean
        Get
            Return chkScopeLoadsTheSpeechEngine.Checked
        End Get

        Set(ByVal Value As Boolean)
            chkScopeLoadsTheSpeechEngine.Checked = Value
        End Set

    End Property

End Class
