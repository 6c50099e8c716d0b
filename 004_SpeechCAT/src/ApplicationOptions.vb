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

    ''' <summary>
    ''' The data the installer leaves in its base folder (C:\ProgramData\BririZoBase\ on Windows):
    ''' Save holds the data folder as shipped, and each "name.lnk.save" is a program shortcut.
    ''' </summary>
    Private Shared Function InstallBase() As String
        Return AddTrailingSlash(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "BririZoBase"))
    End Function

    ''' <summary>
    ''' Puts the shipped copy of a case or style back over the one in its data folder.
    ''' </summary>
    Private Sub ReloadShipped(ByVal sFolder As String, ByVal sFile As String, ByVal sDestinationPath As String, ByVal sWhat As String)
        Try
            ' Names are matched without regard to case, as on Windows (NONE.CASE is None.case).
            Dim sSource As String = ""
            If IO.Directory.Exists(InstallBase() & "Save") Then
                sSource = IO.Directory.GetFiles(InstallBase() & "Save", "*", IO.SearchOption.AllDirectories).FirstOrDefault(
                    Function(s) String.Compare(IO.Path.GetFileName(s), sFile, True) = 0 AndAlso
                                String.Compare(IO.Path.GetFileName(IO.Path.GetDirectoryName(s)), sFolder, True) = 0)
            End If
            If String.IsNullOrEmpty(sSource) Then
                mStatus.ErrorMsg("The installed " & sWhat & " wasn't found.")
            ElseIf SafeCopyFile(sSource, sDestinationPath & sFile, True) Then
                mStatus.GoodMsg("The " & sWhat & " was reloaded.")
            Else
                mStatus.ErrorMsg("The " & sWhat & " couldn't be reloaded.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ApplicationOptions", "ReloadShipped")
        End Try
    End Sub

    Private Sub ReloadNoneCase()
        ReloadShipped("Case", "None.case", gProduct.PathCase, "None " & gOptions.CaseIsCalled)
    End Sub

    Private Sub ReloadBasicStyle()
        ReloadShipped("Style", "Basic.style", gProduct.PathStyle, "Basic " & gOptions.StyleIsCalled)
    End Sub

    ''' <summary>
    ''' Puts the program shortcuts the installer keeps on the desktop again.
    ''' </summary>
    Private Sub CreateDesktopShortcuts()
        Try
            Dim sDesktop As String = AddTrailingSlash(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
            Dim iCount As Integer
            If IO.Directory.Exists(InstallBase()) Then
                For Each sSaved As String In IO.Directory.GetFiles(InstallBase(), "*.lnk.save")
                    If SafeCopyFile(sSaved, sDesktop & IO.Path.GetFileNameWithoutExtension(sSaved), True) Then iCount += 1
                Next
            End If
            If iCount = 0 Then
                mStatus.ErrorMsg("No shortcuts were created.")
            Else
                mStatus.GoodMsg(iCount & " shortcut(s) created on the desktop.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "ApplicationOptions", "CreateDesktopShortcuts")
        End Try
    End Sub

End Class
