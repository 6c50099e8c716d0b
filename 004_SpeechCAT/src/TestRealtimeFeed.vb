Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Base form that owns the toolbar, status bar and feed box, and leaves the actual connecting to
''' subclasses through Connect, which the Connect toggle drives.
''' </summary>
Public MustInherit Class TestRealtimeFeed
    Inherits System.Windows.Forms.Form
    Protected mStatus As StatusWrapper

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        mStatus = New StatusWrapper(Status)
    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Select Case e.Tool.Key
            Case "Connect"
                ' After a failed Connect the button is unchecked in code, so the next Connect
                ' click is skipped rather than treated as a disconnect request.
                If mfIgnoreConnectClick Then
                    mfIgnoreConnectClick = False
                    Return
                End If
                If Not Connect(CType(UltraToolbarsManager.Tools("Connect"), StateButtonTool).Checked) Then
                    mfIgnoreConnectClick = True
                    CType(UltraToolbarsManager.Tools("Connect"), StateButtonTool).Checked = False
                End If
        End Select
    End Sub

    Private mfIgnoreConnectClick As Boolean

    ''' <summary>
    ''' Return True when the requested state was reached; False makes the caller force the toggle
    ''' back to unchecked.
    ''' </summary>
    Protected MustOverride Function Connect(ByVal fChecked As Boolean) As Boolean
End Class
