Partial Public Class MCJobMgr
    Inherits JobMgr
    ' Class derived from JobMgr


    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' For Media Collection, turn off these tools
        Me("Scope") = False
        ' Disabling the toolbar item is a separate step from the default property set above.
        Me.ToolbarItemEnabled("Scope") = False

        Me("Scratch Pad") = False
        Me.ToolbarItemEnabled("Scratch Pad") = False
    End Sub

    ''' <summary>
    ''' Handle creation of new job
    ''' </summary>
    Public Overrides Sub NewFile()
        Dim dialog As New NewJobMC
        Dim res As DialogResult

        res = dialog.ShowDialog(Me)
        ' Any result except Cancel adds the file, and Yes also presents it, so the file is always
        ' added before it is opened.
        If res <> DialogResult.Cancel Then
            AddFile(dialog.File)
        End If
        If res = DialogResult.Yes Then
            Me.Present(dialog.File)
        End If
    End Sub

    Protected Overrides Sub Defaults()
        Dim opt As New MediaControllerOptions()

        opt.ShowDialog(Me)
        ' Runs after the dialog closes, whatever result it returned.
        gfLogState = gOptions.LogState
    End Sub
End Class
