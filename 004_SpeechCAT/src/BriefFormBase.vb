Imports System.Windows.Forms

''' <summary>
''' Holds the shared fields and behavior for the short-form dialog, where the long form is either
''' typed text or an RTF file.
''' </summary>
Public Class BriefFormBase
    Inherits System.Windows.Forms.Form

    Protected mStatus As StatusWrapper
    ''' <summary>
    ''' Two entries, at indexes 0 and 1. Each item's Count is the combo's value and its Text is what
    ''' the user sees, so 0 means typed text and 1 means an RTF file.
    ''' </summary>
    Protected mLongFormType(1) As MemoryCountedText

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Wraps the "Msg" panel of the status bar so every handler can clear it with Reset.
        mStatus = New StatusWrapper(Status)

        'Initialize combo.
        mLongFormType(0) = New MemoryCountedText(0, "Text")
        mLongFormType(1) = New MemoryCountedText(1, "Rich Text File")

        With cboType
            ' The drop-down is as wide as the box, which matches the Text column width of Width -
            ' 5 set in cboType_InitializeLayout.
            .DropDownWidth = .Width
            .DataSource = mLongFormType
            .ValueMember = "Count"
            .DisplayMember = "Text"
            .Value = 0
        End With
        ' The Lite product hides the type choice and every RTF control, so only the plain-text
        ' long form can be entered; chkPreNewline stays disabled because the RTF type can't be
        ' chosen.
        If gProduct.GarrozoLite Then
            cboType.Visible = False
            lblLongFormType.Visible = False
            btnBrowse.Visible = False
            lblRTF.Visible = False
            txtRTF.Visible = False
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        Try
            ' Show Browse window.
            mStatus.Reset()
            ' The old status message is cleared before the browse window opens; the current txtRTF
            ' text is passed in.
            BrowseForFile(Me, gProduct.PathInclude, "RTF Long Form", txtRTF.Text, True, False, False, "")
        Catch ex As System.Exception
            gLogger.WriteException(ex, "BriefFormBase", "btnBrowse_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Protected so derived dialogs can return to a blank entry with type 0 (Text), for example
    ''' after saving one brief; focus goes to the short form last.
    ''' </summary>
    Protected Sub ResetForm()

        Try
            ' Reset form values.
            txtRTF.Text = ""
            txtText.Text = ""
            txtShortForm.Text = ""
            chkPreNewline.Checked = False
            cboType.Value = 0

            ' Put focus on the ShortForm.
            txtShortForm.Focus()
        Catch ex As System.Exception
            gLogger.WriteException(ex, "BriefFormBase", "ResetForm")
        End Try
    End Sub

#Region " Event Handlers "

    Private Sub cboType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboType.InitializeLayout
        Try
            With e.Layout
                ' Hide headers.
                .Bands(0).ColHeadersVisible = False

                ' Hide count.
                .Bands(0).Columns("Count").Hidden = True

                ' Set column widths.
                .Bands(0).Columns("Text").Width = cboType.Width - 5
            End With
        Catch ex As System.Exception
            gLogger.WriteException(ex, "BriefFormBase", "cboType_InitializeLayout")
        End Try
    End Sub

    Private Sub cboType_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cboType.RowSelected
        Try
            ' Value 0 is plain text; any other value is treated as an RTF file. The two sets of
            ' inputs are never enabled at the same time, and the newline option belongs to RTF
            ' only.
            If 0 = cboType.Value Then
                'Disable RTF
                txtRTF.Enabled = False
                lblRTF.Enabled = False
                btnBrowse.Enabled = False
                chkPreNewline.Enabled = False
                'Enable Text
                txtText.Enabled = True
                lblText.Enabled = True
            Else
                'Enable RTF
                txtRTF.Enabled = True
                lblRTF.Enabled = True
                btnBrowse.Enabled = True
                chkPreNewline.Enabled = True
                'Disable Text
                txtText.Enabled = False
                lblText.Enabled = False
            End If
        Catch ex As System.Exception
            gLogger.WriteException(ex, "BreifFormBase", "cboType_RowSelected")
        End Try
    End Sub

    Private Sub txtShortForm_KeyDown(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtShortForm.KeyDown
        ' Typing in any of the three inputs clears a stale status message.
        mStatus.Reset()
    End Sub

    Private Sub txtText_KeyDown(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyDown
        mStatus.Reset()
    End Sub

    Private Sub txtRTF_KeyDown(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRTF.KeyDown
        mStatus.Reset()
    End Sub

#End Region

End Class
