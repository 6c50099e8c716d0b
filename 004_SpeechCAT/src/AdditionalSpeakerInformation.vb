Option Explicit On

''' <summary>
''' Edits a SpeakerInformation object in place, so the caller sees the changes on the same object it
''' passed in. The constructor stores the speaker and whether it already exists, Load copies the
''' speaker's fields into the controls, and OK writes them back only when a short name is present.
''' The toolbar either fills the non-name fields from another speaker found by short name in
''' gSpeakerInfo, or closes the form with Abort to request deletion. The caller tells these outcomes
''' apart by DialogResult: OK, Abort or Cancel. Pressing Enter in any field moves focus to the next
''' field.
''' </summary>
Public Class AdditionalSpeakerInformation
    Inherits System.Windows.Forms.Form

    Private msShortName As String
    Private mSpeaker As SpeakerInformation
    Private mStatus As StatusWrapper
    ''' <summary>
    ''' Controls whether the Delete tool is visible and whether Load stamps today's date on the
    ''' speaker.
    ''' </summary>
    Private mfAlreadyExists As Boolean

    Sub New(ByVal Speaker As SpeakerInformation, ByVal fAlreadyExists As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        mSpeaker = Speaker
        mStatus = New StatusWrapper(Status)
        msShortName = Speaker.ShortName
        mfAlreadyExists = fAlreadyExists
        UltraToolbarsManager.Tools("Delete").SharedProps.Visible = fAlreadyExists

        ' txtKeyUp turns only an unmodified Enter into Tab, so Ctrl+Enter is left to the multiline
        ' Address and Notes editors.
        mStatus.GoodMsg("For the Address and Note fields, use Ctrl + Enter to add a new line.", "Msg")
    End Sub

    ReadOnly Property Speaker() As SpeakerInformation
        Get
            Return mSpeaker
        End Get
    End Property

    Private Sub AdditionalSpeakerInformation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With mSpeaker
                lblDate.Text = .Created
                txtShortName.Text = .ShortName
                txtTitle.Text = .Title
                txtFirst.Text = .First
                txtMiddle.Text = .Middle
                txtLast.Text = .Last
                txtJudiciaryFirm.Text = .JudiciaryFirm
                txtRepresents.Text = .Represents
                txtAddress.Text = .Address
                txtNotes.Text = .Notes
                chkAscii.Checked = .Ascii
                chkCondensed.Checked = .Condensed
                chkCopy.Checked = .Copy
                ' For a new speaker the date is written into mSpeaker itself as two-digit
                ' month/day/year, so it stays on the object even if the dialog is later cancelled.
                If Not mfAlreadyExists Then
                    .DateField = Format(Now, "MM/dd/yy")
                End If
                txtDate.Text = .DateField
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "AdditionalSpeakerInfo", "Load")
            mStatus.ErrorMsg("There was a problem showing that speaker information.")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            mStatus.Reset()

            ' btnOK has DialogResult OK, so clicking it would close the form; setting None here
            ' keeps the dialog open. Only an empty string is rejected, so a short name of spaces
            ' passes this check.
            If txtShortName.Text.Length = 0 Then
                mStatus.ErrorMsg("The Short Name can not be blank!")
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            With mSpeaker
                .ShortName = txtShortName.Text
                .Title = txtTitle.Text
                .First = txtFirst.Text
                .Middle = txtMiddle.Text
                .Last = txtLast.Text
                .JudiciaryFirm = txtJudiciaryFirm.Text
                .Represents = txtRepresents.Text
                .Address = txtAddress.Text
                .Notes = txtNotes.Text
                .Ascii = chkAscii.Checked
                .Condensed = chkCondensed.Checked
                .Copy = chkCopy.Checked
                .DateField = txtDate.Text
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "AdditionalSpeakerInformation", "Click")
            mStatus.ErrorMsg("There was a problem saving that speaker.")
            Me.DialogResult = Windows.Forms.DialogResult.None
        End Try
    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            mStatus.Reset()
            ' These keys are the tool keys given to the ButtonTools in InitializeComponent.
            Select Case e.Tool.Key
                Case "Copy From Speaker"
                    CopyFromSpeaker()
                Case "Delete"
                    Delete()
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "AdditionalSpeakerInformation", "ToolClick")
        End Try
    End Sub

    Private Sub Delete()
        Try
            ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, which is YesNoCancel, so the box shows
            ' Yes/No/Cancel and only Yes deletes.
            If MsgBox("Delete this speaker's information from the database?", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, "Delete This Speaker?") = MsgBoxResult.Yes Then
                ' Abort tells the caller to delete this speaker.
                Me.DialogResult = Windows.Forms.DialogResult.Abort
                Me.Close()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AdditionalSpeakerInformation", "Delete")
        End Try
    End Sub

    Private Sub CopyFromSpeaker()
        Try
            If gSpeakerInfo.Empty Then
                mStatus.WarningMsg("There are no speakers to copy from.")
            Else
                mStatus.Reset()
                Dim fReturn As Boolean

                ' The current position in gSpeakerInfo is saved here and put back after the
                ' prompt, whether or not a match was found.
                Dim nSpeaker As Integer = gSpeakerInfo.Index
                Using PromptShortNameTemp As New PromptShortName
                If PromptShortNameTemp.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    gSpeakerInfo.MatchComplete = True
                    fReturn = gSpeakerInfo.Find(PromptShortNameTemp.LastNewText, "")
                    If fReturn Then
                        ' Only the firm, party, address, notes and option boxes are copied, along
                        ' with today's date. The short name and the name parts stay as they were.
                        With gSpeakerInfo.Speaker
                            txtDate.Text = Format(Now, "MM/dd/yy")
                            txtJudiciaryFirm.Text = .JudiciaryFirm()
                            txtRepresents.Text = .Represents()
                            txtAddress.Text = .Address()
                            txtNotes.Text = .Notes()
                            chkAscii.Checked = .Ascii()
                            chkCondensed.Checked = .Condensed()
                            chkCopy.Checked = .Copy()
                        End With
                        mStatus.AttentionMsg("Copied from speaker.")
                    End If
                End If
                End Using
                gSpeakerInfo.Index = nSpeaker
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AdditionalSpeakerInformation", "CopyFromSpeaker")
        End Try
    End Sub

    Private Sub txtKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress.KeyUp, txtNotes.KeyUp, txtDate.KeyUp, txtShortName.KeyUp, txtTitle.KeyUp, txtFirst.KeyUp, txtMiddle.KeyUp, txtLast.KeyUp, txtJudiciaryFirm.KeyUp, chkAscii.KeyUp, chkCondensed.KeyUp, chkCopy.KeyUp, txtRepresents.KeyUp
        Try
            ' KeyUp fires after the key has been processed, and SendWait then sends Tab and waits
            ' for it to be handled. This moves focus in TabIndex order, from txtShortName (1)
            ' through txtNotes (13) to OK (14).
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If e.Alt Then
                ElseIf e.Control Then
                ElseIf e.Shift Then
                Else
                    e.Handled = True
                    SendKeys.SendWait("{TAB}")
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "AdditionalSpeakerInformation", "KeyUp")
        End Try
    End Sub
End Class
