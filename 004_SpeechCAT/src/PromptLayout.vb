Public Class PromptLayout
    ''' <summary>
    ''' Wraps the Status bar so every handler writes to and clears its "Msg" panel the same way; it
    ''' is built in the constructor after InitializeComponent because Status must exist first.
    ''' </summary>
    Private mStatus As StatusWrapper
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mStatus = New StatusWrapper(Status)

    End Sub

    ''' <summary>
    ''' Stays 0 unless TargetSectionCount is set before the user verifies, and CountSections
    ''' compares against it.
    ''' </summary>
    Private miTargetSectionCount As Integer

    Public WriteOnly Property TargetSectionCount() As Integer
        Set(ByVal Value As Integer)
            miTargetSectionCount = Value
        End Set
    End Property

    Public Property LayoutFile() As String
        Get
            Return txtLayout.Text
        End Get

        Set(ByVal Value As String)
            txtLayout.Text = Value
        End Set
    End Property

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        mStatus.Reset()
        Utils.BrowseForFile(Me, Main.gProduct.PathLayout, "Layout", txtLayout.Text, True, False, False, "")
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        mStatus.Reset()
        Main.ViewFile(txtLayout.Text, mStatus)
    End Sub

    Private Sub btnCountSections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCountSections.Click
        CountSections()
    End Sub

    Public Sub DisplayCount(ByVal iSectionCount As Integer, ByVal iTargetSectionCount As Integer)
        If Not System.IO.File.Exists(txtLayout.Text) Then
            mStatus.WarningMsg("The layout does not exist.")
        Else
            If iSectionCount = iTargetSectionCount Then
                mStatus.AttentionMsg("This layout has the correct number of sections (" & iTargetSectionCount.ToString & ")")
            Else
                mStatus.WarningMsg("This layout has the wrong number of sections (expected: " & iTargetSectionCount.ToString & ", found: " & iSectionCount.ToString & ")")
            End If
        End If
    End Sub

    Private Sub txtLayout_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLayout.ValueChanged
        ' Only clears the message while the editor is visible, so assigning LayoutFile before the
        ' form is shown leaves the status bar alone.
        If txtLayout.Visible Then
            mStatus.Reset()
        End If
    End Sub

    ''' <summary>
    ''' Returns False for a missing file without writing any status message, so OK then goes
    ''' straight to the confirmation box.
    ''' </summary>
    Private Function CountSections() As Boolean
        If Not System.IO.File.Exists(txtLayout.Text) Then
            CountSections = False
        Else
            Dim iSectionCount As Integer
            ' iSectionCount starts at 0 and is filled ByRef by the handler; with no handler
            ' attached it stays 0. Example: target 3, handler reports 5, status shows "expected:
            ' 3, found: 5" and the result is False.
            RaiseEvent GetSectionCount(txtLayout.Text, iSectionCount)
            DisplayCount(iSectionCount, miTargetSectionCount)
            CountSections = iSectionCount = miTargetSectionCount
        End If
    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' OrElse shows the question only when the count check fails; choosing Cancel leaves
        ' DialogResult unset and the dialog open.
        If CountSections() OrElse MsgBox("The section count is wrong.  Do you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "Wrong Section Count, Continue?") = MsgBoxResult.Ok Then
            DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' The ByRef parameter is how a subscriber hands the counted sections back to CountSections.
    ''' </summary>
    Public Delegate Sub GetSectionCountEventHandler(ByVal sFile As String, ByRef iSectionCount As Integer)
    Public Event GetSectionCount As GetSectionCountEventHandler
End Class
