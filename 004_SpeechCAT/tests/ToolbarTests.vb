''' <summary>
''' The Job Manager's commands arrive through its toolbars manager: a click on a tool's item, as a
''' user makes it, reaches the program's handler by the tool's key, and a disabled tool's does not.
''' </summary>
Public Class ToolbarTests

    Public Sub New()
        Support.EnsureLogger()
    End Sub

    ''' <summary>The items that the manager shows for a key, in its bars and their menus.</summary>
    Private Shared Function ItemsOf(ByVal ctl As Control, ByVal sKey As String) As List(Of ToolStripItem)
        Dim items As New List(Of ToolStripItem)
        Dim walk As Action(Of ToolStripItemCollection) = Nothing
        walk = Sub(col)
                   For Each item As ToolStripItem In col
                       If item.Name = sKey Then items.Add(item)
                       If TypeOf item Is ToolStripDropDownItem Then walk(CType(item, ToolStripDropDownItem).DropDownItems)
                   Next
               End Sub
        If TypeOf ctl Is ToolStrip Then walk(CType(ctl, ToolStrip).Items)
        For Each child As Control In ctl.Controls
            items.AddRange(ItemsOf(child, sKey))
        Next
        Return items
    End Function

    <Fact>
    Public Sub ExitRunsFromItsItemOnlyWhileEnabled()
        Dim fSeen As Boolean
        Dim fOpenAfterDisabledClick As Boolean
        Dim iItems As Integer
        Dim watch As Stopwatch = Stopwatch.StartNew()
        TranscriptJobs.RunTool(Nothing,
            Sub(sJob, frm)
                fSeen = True
                Dim items As List(Of ToolStripItem) = ItemsOf(frm, "Exit")
                iItems = items.Count
                If iItems > 0 Then
                    frm.UltraToolbarsManager.Tools("Exit").SharedProps.Enabled = False
                    items(0).PerformClick()
                    fOpenAfterDisabledClick = Not frm.IsDisposed AndAlso frm.Visible
                    frm.UltraToolbarsManager.Tools("Exit").SharedProps.Enabled = True
                    items(0).PerformClick()
                End If
            End Sub, sJob:="")

        Assert.True(fSeen)
        Assert.True(iItems > 0)
        Assert.True(fOpenAfterDisabledClick)
        Assert.True(watch.Elapsed.TotalSeconds < 60)
    End Sub

End Class
