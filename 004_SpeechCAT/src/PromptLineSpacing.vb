Public Class PromptLineSpacing

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mStatus = New StatusWrapper(Status)
    End Sub

    Private mStatus As StatusWrapper
    Private mLineSpacing() As MemoryText


    Private Sub PromptLineSpacing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only fills the list when it is still empty, so rows already placed by the LineSpacing
        ' setter before the form is shown are not replaced by a call with 0.
        If cboLineSpacing.Rows Is Nothing OrElse cboLineSpacing.Rows.Count = 0 Then
            UtilsViewerSC.SetLineSpacing(0, cboLineSpacing, mLineSpacing)
        End If
    End Sub

    Private Sub chkCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustom.CheckedChanged
        ' Exactly one input is enabled at a time, matching the branch the LineSpacing getter
        ' reads.
        If chkCustom.Checked Then
            txtCustom.Enabled = True
            cboLineSpacing.Enabled = False
        Else
            txtCustom.Enabled = False
            cboLineSpacing.Enabled = True
        End If

    End Sub

    Private Sub cboLineSpacing_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLineSpacing.ValueChanged

        ' Copies the chosen preset's value into the custom box, so ticking Use Custom Size starts
        ' from it; selecting the third row puts "480" there.
        Select Case cboLineSpacing.SelectedRow.Index
            Case 0
                txtCustom.Text = "20"
            Case 1
                txtCustom.Text = "360"
            Case 2
                txtCustom.Text = "480"
            Case 3
                txtCustom.Text = "720"
        End Select
    End Sub

    Public Property LineSpacing() As Integer
        Get

            ' Non-numeric custom text such as "abc" makes the conversion throw; the exception is
            ' logged and the getter ends without a Return, yielding 0.
            Try
                If chkCustom.Checked Then
                    Return CType(txtCustom.Text, Integer)
                Else
                    Return Utils.GetLineSpacing(cboLineSpacing)
                End If
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "PromptLineSpacing", "LineSpacing")
            End Try
        End Get
        Set(ByVal Value As Integer)
            UtilsViewerSC.SetLineSpacing(Value, cboLineSpacing, mLineSpacing)
        End Set
    End Property

End Class
