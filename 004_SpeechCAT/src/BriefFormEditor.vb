''' <summary>
''' Copies one brief form into the dialog's controls and, on OK, writes the controls back into it.
''' The BriefForm setter must run before the dialog is shown, and the caller reads the same property
''' once it closes. Errors are logged, not raised.
''' </summary>
Public Class BriefFormEditor
    Inherits BriefFormBase

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.Text = "Edit Brief Form"
    End Sub

    Private mBriefForm As BriefForm
    Public Property BriefForm() As BriefForm
        Get
            Return mBriefForm
        End Get
        Set(ByVal Value As BriefForm)
            ' Combo row 0 is plain text and row 1 rich text; the unused long-form box is blanked
            ' so only one kind shows.
            Try
                mBriefForm = Value
                With mBriefForm
                    Me.txtShortForm.Text = .ShortForm
                    If .BriefType = BriefForm.BriefFormType.BriefPlainText Then
                        Me.cboType.SelectedRow = Me.cboType.Rows(0)
                        Me.txtText.Text = .LongFormText
                        Me.txtRTF.Text = ""
                    Else
                        Me.txtText.Text = ""
                        Me.txtRTF.Text = .LongFormRTFPath
                        Me.chkPreNewline.Checked = .PreceedingNewline
                        Me.cboType.SelectedRow = Me.cboType.Rows(1)
                    End If
                End With
            Catch exErr As System.Exception
                gLogger.WriteException(exErr, "BriefFomrEditor", "BriefForm")
            End Try

        End Set
    End Property
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            With mBriefForm
                .ShortForm = Me.txtShortForm.Text
                .LongFormText = Me.txtText.Text
                .LongFormRTFPath = Me.txtRTF.Text
                .PreceedingNewline = chkPreNewline.Checked
                ' Only the exact caption "Text" gives plain text and any other gives rich text,
                ' while both the text and the path are stored whatever the type.
                If Me.cboType.Text = "Text" Then
                    .BriefType = BriefForm.BriefFormType.BriefPlainText
                Else
                    .BriefType = BriefForm.BriefFormType.BriefRichText
                End If
            End With
            Me.Close()
        Catch exErr As Exception
            gLogger.WriteException(exErr, "BriefFormEditor", "btnOK_Click")
        End Try

    End Sub
End Class
