Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors
Partial Public Class ApplicationOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the dialog's controls first, then wraps the Status bar in a StatusWrapper kept in
    ''' mStatus; this order matters because Status is only filled in once InitializeComponent has
    ''' created the controls, so swapping the two lines would hand the wrapper Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        mStatus = New StatusWrapper(Status)
    End Sub

    ''' <summary>
    ''' Follows the standard Windows Forms dispose pattern: the disposing flag is True only for an
    ''' explicit Dispose or Close, not for finalization, so managed components are released only on
    ''' that path.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components may be Nothing when no designer component needed a container, so the check
        ' avoids a NullReferenceException; AndAlso also skips the check entirely when disposing is
        ' False.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always runs, even when components is Nothing, so the base Form still releases its window
        ' handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
