Public Class ReplacementBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True selects phrase mode; the constructor sets it once, and ValidReplacement reads it to
    ''' skip the whitespace check and to word its warnings.
    ''' </summary>
    Protected mfIsPhrase As Boolean
    ''' <summary>
    ''' Built over the Status bar after InitializeComponent, since Status is still Nothing before
    ''' that call.
    ''' </summary>
    Protected mStatus As StatusWrapper

    Public Sub New(ByVal fIsPhrase As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mStatus = New StatusWrapper(Me.Status)
        mfIsPhrase = fIsPhrase

        If mfIsPhrase = True Then
            Me.Text = "Phrase Replacement"
            Me.lblWordOrPhrase.Text = "Phrase:"
        Else
            Me.Text = "Word Replacement"
            Me.lblWordOrPhrase.Text = "Word:"
        End If
    End Sub

    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, showing its warning and focusing
    ''' that field; for example, with both fields blank, only the word or phrase is reported.
    ''' Returns True only when every check passes.
    ''' </summary>
    Protected Function ValidReplacement() As Boolean
        ' IIf returns Object, hence the CStr.
        Dim strWordOrPhrase As String = CStr(IIf(mfIsPhrase, "phrase", "word"))

        If Me.txtWordPhrase.TextLength = 0 Then
            mStatus.WarningMsg("The " & strWordOrPhrase & " can not be blank.")
            Me.txtWordPhrase.Select()
        ElseIf (Not mfIsPhrase) AndAlso TextUtils.ContainsWhiteSpace(Me.txtWordPhrase.Text) Then
            mStatus.WarningMsg("The word to replace can not contain spaces, tabs, or new lines.  Use a phrase replacement instead.")
            Me.txtWordPhrase.Select()
        ElseIf Me.txtReplacement.TextLength = 0 Then
            mStatus.WarningMsg("The replacement text can not be blank.")
            Me.txtReplacement.Select()
        Else
            Return True
        End If

        Return False
    End Function

End Class
