''' <summary>
''' The Job Manager's commands arrive through its toolbars manager: a click on a tool's item, as a
''' user makes it, reaches the program's handler by the tool's key;
''' a tool past the window's edge is reached through its toolbar's overflow. The tabs over the job
''' list select a list only when the user or the code picks one.
''' </summary>
Public Class ToolbarTests

    Public Sub New()
        Support.EnsureLogger()
    End Sub

    ''' <summary>The items that the manager shows for a key, in its bars and their menus.</summary>
    Friend Shared Function ItemsOf(ByVal ctl As Control, ByVal sKey As String) As List(Of ToolStripItem)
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
    Public Sub ExitRunsFromItsItem()
        Dim fSeen As Boolean
        Dim fClosed As Boolean
        Dim iItems As Integer
        TranscriptJobs.RunTool(Nothing,
            Sub(sJob, frm)
                fSeen = True
                Dim items As List(Of ToolStripItem) = ItemsOf(frm, "Exit")
                iItems = items.Count
                If iItems > 0 Then
                    items(0).PerformClick()
                    fClosed = frm.IsDisposed OrElse Not frm.Visible
                End If
            End Sub, sJob:="")

        Assert.True(fSeen)
        Assert.True(iItems > 0)
        Assert.True(fClosed)
    End Sub

    ''' <summary>
    ''' The Job Manager's last tool, past its window's edge, is clicked in its toolbar's overflow and
    ''' opens its window, with the overflow closed.
    ''' </summary>
    <Fact>
    Public Sub AToolPastTheWindowsEdgeRunsFromTheOverflow()
        Dim fOpened As Boolean
        Dim overflow As ToolStripDropDown = Nothing
        Dim run As JobRun = TranscriptJobs.RunTool(Nothing,
            Sub(sJob, frm)
                Dim item As ToolStripItem = ItemsOf(frm, "Scratch Pad").OfType(Of ToolStripButton).First
                overflow = item.Owner.OverflowButton.DropDown
                item.Owner.OverflowButton.ShowDropDown()
                ' Clicked as the mouse does, through the overflow.
                Dim pt As Drawing.Point = item.Bounds.Location + New Drawing.Size(item.Width \ 2, item.Height \ 2)
                frm.BeginInvoke(New Action(
                    Sub()
                        TranscriptJobs.Post(overflow, &H200, 0, pt.Y << 16 Or pt.X)
                        TranscriptJobs.ClickAt(overflow, pt)
                    End Sub))
            End Sub,
            Function(f)
                fOpened = fOpened OrElse TypeOf f Is ScratchPad AndAlso Not overflow.Visible
                Return True
            End Function, done:=Function() fOpened AndAlso Application.OpenForms.OfType(Of JobMgr).Single.Visible)
        Assert.True(fOpened, run.Describe)
    End Sub

    ''' <summary>
    ''' Transcriptionist shows the History tab before the Current one, and selects Current: no
    ''' History set-up runs, so Dictate and Copy Job stay on its toolbar.
    ''' </summary>
    <Fact>
    Public Sub TheStartsTabsLeaveDictateAndCopyJobOnTheToolbar()
        Dim asShown As New List(Of String)
        TranscriptJobs.RunTool(Nothing,
            Sub(sJob, frm)
                asShown.Add(If(frm.UltraTabStripControl.SelectedTab?.Key, ""))
                For Each sKey As String In {"Dictate", "Copy Job"}
                    If ItemsOf(frm, sKey).OfType(Of ToolStripButton).Any(Function(i) i.Available) Then asShown.Add(sKey)
                Next
            End Sub, sJob:="", sEdition:="Transcriptionist")
        Assert.Equal({"Current", "Dictate", "Copy Job"}, asShown)
    End Sub

    ''' <summary>Where the edition hides every tab, the job list, which all tabs share, still shows the jobs.</summary>
    <Fact>
    Public Sub TheJobListShowsWhereEveryTabIsHidden()
        Dim fShown As Boolean, iRows As Integer
        Dim run As JobRun = TranscriptJobs.RunTool(Nothing,
            Sub(sJob, frm)
                fShown = frm.grdFiles.Visible AndAlso frm.Contains(frm.grdFiles)
                iRows = CType(frm.grdFiles, DataGridView).Rows.Count
            End Sub, sEdition:="RemoteScopist")
        Assert.True(fShown, run.Describe)
        Assert.True(iRows > 0)
    End Sub

End Class
