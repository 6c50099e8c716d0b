''' <summary>
''' Adds brief forms one after another: each OK raises Add with the entry, and the dialog stays
''' open with blank boxes for the next one until Close. A handler sets fCancel to refuse an entry,
''' for example a short form that already exists.
''' </summary>
Public Class BriefFormAdd
    Inherits BriefFormBase

    Public Event Add(ByVal sShortForm As String, ByVal fIsRTF As Boolean, ByVal sTextOrPath As String, ByRef fCancel As Boolean, ByVal sPreNL As Boolean)

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        btnOK.Text = "Add"
        btnCancel.Text = "Close"
        Me.Text = "Add Brief Form"
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Combo value 0 is plain text and 1 a rich text file, as in BriefFormBase.
            Dim fIsRTF As Boolean = CInt(cboType.Value) <> 0
            Dim sShortForm As String = txtShortForm.Text.Trim
            Dim sTextOrPath As String = IIf(fIsRTF, txtRTF.Text, txtText.Text)
            Dim fCancel As Boolean

            If sShortForm.Length = 0 Then
                mStatus.WarningMsg("The short form can not be blank.")
                txtShortForm.Focus()
                Exit Sub
            ElseIf TextUtils.ContainsWhiteSpace(sShortForm) Then
                mStatus.WarningMsg("The short form can not contain spaces, tabs, or new lines.")
                txtShortForm.Focus()
                Exit Sub
            ElseIf sTextOrPath.Length = 0 Then
                mStatus.WarningMsg(IIf(fIsRTF, "Please choose the rich text file.", "The long form can not be blank."))
                Exit Sub
            End If

            RaiseEvent Add(sShortForm, fIsRTF, sTextOrPath, fCancel, fIsRTF AndAlso chkPreNewline.Checked)
            If fCancel Then
                MsgBox(sShortForm & " already exists!", MsgBoxStyle.Information, "Brief Form Already Exists")
                Exit Sub
            End If
            mStatus.GoodMsg("Added Brief Form: '" & sShortForm & "'.", "Msg")
            ResetForm()
        Catch ex As Exception
            gLogger.WriteException(ex, "BriefFormAdd", "btnOK_Click")
        End Try
    End Sub

End Class
