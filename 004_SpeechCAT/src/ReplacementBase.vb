Public Class ReplacementEditor
#Region "Subs"
    Public Sub New(ByVal fIsPhrase As Boolean)
        ' The base constructor stores fIsPhrase in mfIsPhrase, which the title below reads, so the
        ' base call has to come first.
        MyBase.New(fIsPhrase) 'This should be the first call in the constructor

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Text = "Edit " + IIf(mfIsPhrase, "Phrase Replacement", "Word Replacement")
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Maps to the word or phrase box; callers set it before showing the dialog and read it back
    ''' after an OK result.
    ''' </summary>
    Public Property Text1() As String
        Get
            Return txtWordPhrase.Text
        End Get
        Set(ByVal Value As String)
            txtWordPhrase.Text = Value
        End Set
    End Property

    Public Property Text2() As String
        Get
            Return txtReplacement.Text
        End Get
        Set(ByVal Value As String)
            txtReplacement.Text = Value
        End Set
    End Property

#End Region

#Region "Events"
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            ' A failed ValidReplacement leaves the dialog open with no DialogResult set.
            If Not ValidReplacement() Then Exit Sub
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementEditor", "btnOK_Click")
        End Try
    End Sub
#End Region

End Class

Public Class ReplacementAdd
#Region "Subs"
    Public Sub New(ByVal fIsPhrase As Boolean)
        MyBase.New(fIsPhrase) 'This should be the first call in the constructor

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        btnOK.Text = "Add"
        btnCancel.Text = "Close"
        Me.Text = "Add " + IIf(mfIsPhrase, "Phrase Replacement", "Word Replacement")
    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' fCancel is ByRef, so a handler sets it to True to reject the entry, for example when it is a
    ''' duplicate.
    ''' </summary>
    Public Event Add(ByVal msWordPhrase As String, ByVal msReplacement As String, ByRef fCancel As Boolean)

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Starts as False, so when no handler is attached the entry is reported as added.
        Dim fCancel As Boolean
        If Not ValidReplacement() Then Exit Sub
        RaiseEvent Add(txtWordPhrase.Text, txtReplacement.Text, fCancel)
        If fCancel Then
            MsgBox(txtWordPhrase.Text & " already exists!", MsgBoxStyle.Information, "Replacement Already Exists")
            Exit Sub
        End If
        Dim msWord As String = IIf(mfIsPhrase, "Phrase", "Word")
        mStatus.GoodMsg("Added " & msWord & " Replacement: '" & txtWordPhrase.Text & "'.", "Msg")
        ' On success the dialog stays open, clears both boxes and puts the cursor back in the word
        ' box, ready for the next entry.
        ResetForm()
        Me.txtWordPhrase.Select()
    End Sub

#End Region

#Region "Methods"

    Private Sub ResetForm()
        Try
            Me.txtReplacement.Text = ""
            Me.txtWordPhrase.Text = ""
        Catch ex As Exception
            gLogger.WriteException(ex, "ReplacementAdd", "ResetForm")
        End Try
    End Sub

#End Region

End Class
