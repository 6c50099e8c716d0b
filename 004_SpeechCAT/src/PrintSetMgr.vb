Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel

''' <summary>
''' App Manager for print sets. Creates lists of print set files and allows basic toolbar
''' functionality such as open and delete.
''' </summary>
Public Class PrintSetMgr
    Inherits FileMgr
    ''' <summary>
    ''' Backing array bound to grdFiles by DataSrcSet; it is filled by SummaryAddFile and may be
    ''' pre-sized by SummarySetUpperBound, so its length can exceed the number of entries actually
    ''' loaded.
    ''' </summary>
    Private mPrintSet() As PrintSet
    ''' <summary>
    ''' Number of slots in mPrintSet filled so far, which is also the index the next SummaryAddFile
    ''' writes to; SummaryClear resets it to zero together with the array.
    ''' </summary>
    Private miCount As Integer

    ''' <summary>
    ''' Standard Constructor
    ''' </summary>
    ''' <remarks>
    ''' The constructor has to call the base class constructor with the parameters
    ''' that are unique to this specific FileMgr. In the case of print sets we have the following
    ''' <list>
    ''' <item>identifying string "printset" - which is used to check that we are actually forging
    '''       a print set file</item>
    ''' <item>Directory where the print set files should be found for the current product</item>
    ''' <item>Initial sort column</item>
    ''' <item>Default sort sequence (which we set to False for Ascending...</item>
    ''' </list>
    ''' </remarks>
    Public Sub New()

        ' The initial sort column "Title" is the same column that grdFiles_InitializeLayout
        ' renames to "Print Set Title".
        MyBase.New("printset", gProduct.PathPrintSet, "Title", False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'set title
        Me.Text = "Manage Print Sets"

        'set toolbar items, delete
        Me.ToolbarItemCaption("Delete") = "Delete Print Set"
        ' The key "Delete" used for the caption and the tool is the same string OnToolbarClick
        ' matches on, so a renamed key must be changed in both places.
        Me.ToolAdd(0, "Delete")

        ' Add copy button (see OnToolbarClick)
        Me.ToolbarItemCaption("Copy") = "Copy Print Set"
        ' As with Delete, the "Copy" key ties this button to the Copy case in OnToolbarClick.
        Me.ToolAdd(0, "Copy")

        'set initialwidths key
        mWidths.Section = "PrintSetMgr"

        'Turn off the menu.
        Me.ToolbarVisibility("Menu") = False
    End Sub

    ''' <summary>
    ''' OnToolbutn click process.
    ''' </summary>
    ''' <param name="toolName">
    ''' The code on the toolbar button.
    ''' </param>
    ''' <remarks>
    ''' When a toolbar within the parent form is clicked, then the OnToolBarClick 
    ''' routine within this class is entered.  Only those toolbar codes related to this class are 
    ''' processed, all other codes will be ignored. In this case we implement 
    ''' DELETE and COPY.
    ''' </remarks>
    Protected Overrides Sub OnToolbarClick(ByVal toolName As String)
        ' Both helpers have their own handlers, so this outer catch only sees failures that escape
        ' them; the tool name is added to the log entry to tell the two apart.
        Try
            ' Any tool name other than "Delete" or "Copy" matches no case and nothing is done
            ' here.
            Select Case toolName
                Case "Delete"
                    Me.DeletePrintSet()
                Case "Copy"
                    Me.CopyPrintSet()
            End Select

        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "OnToolbarClick " + toolName)
            mStatus.WarningMsg("There was a problem performing that task.")
        End Try
    End Sub
    ''' <summary>Set the active cell.</summary>
    ''' <param name="fDescending">
    ''' Direction of the sort.
    ''' </param>
    '''<remarks>
    ''' This Routine is the entry point to the SetActiveRow.
    ''' It is called from within the base class when a grid is
    ''' displayed or re-sorted. It calls the Derived SetActiveRow
    ''' included in the base class.
    ''' </remarks>
    Protected Overrides Sub SetActiveRow(ByVal fDescending As Boolean)
        ' Simply forwards the sort direction to the base class's DerivedSetActiveRow.
        Me.DerivedSetActiveRow(fDescending)
    End Sub
    ''' <summary>
    ''' Create a new print set.
    ''' </summary>
    ''' <remarks>
    ''' Open an editor without checking for a current name, with the title "Untitled".
    ''' </remarks>
    Public Overrides Sub NewFile()
        Try
            Dim sFile As String
            Dim psNew As PrintSet
            Dim dlg As PrintSetEditor
            ' The target file name is reserved in the print set directory before the editor opens,
            ' so the editor always works on a path that no existing print set uses.
            sFile = Utils.UniqueNewFileName(gProduct.PathPrintSet, "printset", Nothing, "", "", "")
            psNew = New PrintSet(sFile)
            dlg = New PrintSetEditor(False)
            ' Set after construction so it replaces whatever title the PrintSet constructor
            ' produced for the new path.
            psNew.Title = "Untitled"
            Me.Visible = False
            Try
                With dlg
                    .PrintSet = psNew
                    .ShowDialog(Me)
                    ' The dialog result and the reserved path are handed to the base class, which
                    ' decides what to do with the new file.
                    Me.HandleResult(.DialogResult, sFile)
                    .Dispose()
                End With
            Catch ex As Exception
                gLogger.WriteException(ex, "PrintSetMgr", "NewFile")
                mStatus.ErrorMsg("There was a problem creating the print set.")
            End Try

            Me.Visible = True
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "NewFile")
            mStatus.ErrorMsg("There was a problem creating the print set.")
        End Try
    End Sub
    ''' <summary>
    ''' Open the current print set.
    ''' </summary>
    ''' <remarks>
    ''' Get the path of the current print set and open the editor with that print set.
    ''' </remarks>
    Public Overrides Sub OpenFile()
        ' Flow mirrors NewFile, but the path comes from the selected grid row instead of a freshly
        ' reserved name.
        Try
            Dim sResult As String = Nothing
            Dim dpOpen As PrintSet
            Dim dlg As PrintSetEditor
            ' GetSelectedValue reads the "File" column of the current selection into sResult and
            ' returns False when nothing can be read, in which case the editor is never opened.
            If Utils.GetSelectedValue(Me.grdFiles, "File", sResult, 0) = False Then
                MsgBox("Please select a print set to open.", MsgBoxStyle.Information, "Please Select A Print Set To Open")
            Else
                Me.Visible = False
                Try
                    ' The PrintSet is built straight from the selected file path, so its contents
                    ' are read from disk rather than from the grid's copy.
                    dpOpen = New PrintSet(sResult)
                    dlg = New PrintSetEditor(False)
                    dlg.PrintSet = dpOpen
                    dlg.ShowDialog(Me)
                    dlg.Dispose()
                Catch ex As Exception
                    gLogger.WriteException(ex, "PrintSetMgr", "OpenFile2")
                    Me.mStatus.ErrorMsg("There was a problem opening the print set.")
                End Try
                ' Restored outside the inner Try so a failure while loading or editing still
                ' leaves the manager visible.
                Me.Visible = True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "OpenFile")
            Me.mStatus.ErrorMsg("There was a problem opening the print set.")
        End Try
    End Sub
    ''' <summary>
    ''' Clear a already existing list of print sets.
    ''' </summary>
    ''' <remarks>
    '''  clear an existing list of print sets.
    ''' <example>Set to nothing, miCount to zero.</example>
    ''' </remarks>
    Public Overrides Sub SummaryClear()
        ' Setting the array to Nothing makes the next SummaryAddFile take its growth branch and
        ' start again at index 0.
        Try
            Me.mPrintSet = Nothing
            Me.miCount = 0
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "SummaryClear")
            Me.mStatus.ErrorMsg("There was a problem clearing the list.")
        End Try
    End Sub

    ''' <summary>
    ''' Set the Data Source
    ''' </summary>
    ''' <remarks>
    ''' Set the data source of the Print Set grid with the list of print sets,
    ''' either collected or sorted.
    ''' </remarks>
    Public Overrides Sub DataSrcSet()
        Try
            ' Binding an array of PrintSet objects gives the grid one column per public property,
            ' which is why grdFiles_InitializeLayout has so many columns to hide.
            Me.grdFiles.DataSource = Me.mPrintSet
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "DataSrcSet")
            Me.mStatus.ErrorMsg("There was a problem setting the list.")
        End Try
    End Sub

    ''' <summary>
    ''' Add a particular print set to the summary.
    ''' </summary>
    ''' <param name="sFile">
    ''' The print set file.
    ''' </param>
    ''' <remarks>
    ''' ReDim the object to cover current conts + 1.
    ''' Create a new PrintSet object in the array using the print set file.
    ''' (The constructor reads the information from the file).
    ''' Increment the number of summaries.
    ''' </remarks>
    Public Overrides Sub SummaryAddFile(ByVal sFile As String)
        Try
            ' OrElse matters here, because GetUpperBound would throw on a Nothing array. Example:
            ' starting empty, count 0 triggers ReDim to upper bound 0 (one slot); on the next call
            ' count 1 exceeds bound 0 and the array grows to two slots. After
            ' SummarySetUpperBound(4) no growth happens until the count reaches 5.
            If Me.mPrintSet Is Nothing OrElse Me.miCount > Me.mPrintSet.GetUpperBound(0) Then
                ReDim Preserve Me.mPrintSet(Me.miCount)
            End If
            ' If the PrintSet constructor throws, miCount is not advanced, so the next file is
            ' written into the same slot.
            Me.mPrintSet(Me.miCount) = New PrintSet(sFile)
            Me.miCount += 1
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "SummaryAddFile")
            Me.mStatus.ErrorMsg("There was a problem adding a display set.")
        End Try
    End Sub

    ''' <summary>
    ''' Initialise Layout
    ''' </summary>
    ''' <param name="sender">
    ''' Standard sender.
    ''' </param>
    ''' <param name="e">
    ''' Standard Initialise Layout Event Object.
    ''' </param>
    ''' <remarks>
    ''' Set the user friendly names for the title column.
    ''' Remove the modified, created and last method of
    ''' printing used columns.
    ''' </remarks>
    Private Sub grdFiles_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles grdFiles.InitializeLayout

        Try
            Dim b As UltraGridBand

            ' A flat array yields a single band, so Bands(0) holds every column.
            b = e.Layout.Bands(0)
            ' Columns are looked up by property name; a key that does not exist throws, and every
            ' column after it in this list would then stay visible.
            b.Columns("Title").Header.Caption = "Print Set Title"
            b.Columns("LastStyleUsed").Hidden = True

            b.Columns("Modified").Hidden = True
            b.Columns("Created").Hidden = True
            b.Columns("OffsetDoubleBox").Hidden = True
            b.Columns("BrushLineNumbers").Hidden = True
            b.Columns("BrushPageNumbers").Hidden = True
            b.Columns("PenBoxes").Hidden = True
            b.Columns("LeftMarginInches").Hidden = True
            b.Columns("RightMarginInches").Hidden = True
            b.Columns("TopMarginInches").Hidden = True
            b.Columns("BottomMarginInches").Hidden = True
            b.Columns("PageSizeHeightInches").Hidden = True
            b.Columns("PageSizeWidthInches").Hidden = True

        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "PrintSetMgr")
            mStatus.ErrorMsg("There was a problem formatting the display.")
        End Try

    End Sub

    ''' <summary>
    ''' Double click to open a print set.
    ''' </summary>
    ''' <param name="sender">
    ''' Standard sender.
    ''' </param>
    ''' <param name="e">
    ''' Standard event argument.
    ''' </param>
    ''' <remarks>
    ''' Double clicking the grid is actually a one click model (mouse down),
    ''' when we start to support a two click model (mouse up), then we 
    ''' will have to add processing into that event handler.
    ''' </remarks>
    Private Sub grdFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFiles.DoubleClick
        Try
            ' mfIgnoreDoubleClick is a base-class flag; while it is set, double clicks do nothing.
            If Not mfIgnoreDoubleClick Then
                Me.OpenFile()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "grdFiles_DoubleClick")
            mStatus.ErrorMsg("There was a problem was double clicking.")
        End Try
    End Sub
    ''' <summary>
    ''' Delete a print set.
    ''' </summary>
    ''' <remarks>
    ''' Get the path of the selected print set.
    ''' Delete the print set file.
    ''' Free and redisplay the grid.
    ''' </remarks>
    Private Sub DeletePrintSet()
        Try
            Dim sResult As String = Nothing

            ' Same selection check as OpenFile, but here an empty selection only gives a status
            ' warning instead of a message box.
            If Utils.GetSelectedValue(Me.grdFiles, "File", sResult, 0) = False Then
                mStatus.WarningMsg("Please select a print set to delete.")
            Else
                ' The file is removed from disk first; the grid still holds the old PrintSet
                ' objects until Gather runs.
                Utils.SafeDelete(sResult)
                gMemory.Free()
                ' Gather is called after the file operation so the list that is shown again
                ' reflects it.
                Me.Gather()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "grdFiles_DoubleClick")
            mStatus.ErrorMsg("There was a problem deleting the print set.")
        End Try
    End Sub

    '*** Context and initial Print Set summary
    Public Overrides Sub SummarySetUpperBound(ByVal iUpperBound As Integer)
        Try
            ' ReDim without Preserve discards any entries already loaded; an upper bound of 4
            ' gives five empty slots. miCount is not changed here.
            ReDim Me.mPrintSet(iUpperBound)
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "SummarySetUpperBound")
            Me.mStatus.ErrorMsg("There was a problem opening the case editor.")
        End Try
    End Sub

    ''' <summary>
    ''' Copy a Print Set.
    ''' </summary>
    ''' <remarks>
    ''' Get the path of the selected print set.
    ''' Change the file name to a unique new file name.
    ''' Copy the original file to the new unique file name.
    ''' Change the title to Copy Of followed by the original title.
    ''' Free and redisplay the grid.
    ''' </remarks>
    Private Sub CopyPrintSet()
        ' Like NewFile, the copy gets a freshly reserved unique name in the print set directory,
        ' so the original file is never overwritten.
        Try
            Dim sResult As String = Nothing
            Dim sptNew As PrintSet

            If Utils.GetSelectedValue(Me.grdFiles, "File", sResult, 0) = False Then
                MsgBox("Please select a print set to copy.", MsgBoxStyle.Information, "Please Select A Print Set To Copy")
            Else
                Dim sOriginal As String
                ' The original path is kept because sResult is then reused for the new file name.
                sOriginal = sResult
                sResult = Utils.UniqueNewFileName(gProduct.PathPrintSet, "printset", Nothing, "", "", "")
                Utils.SafeCopyFile(sOriginal, sResult, False)
                ' The PrintSet is read from the copied file, so its title starts as the original's
                ' title.
                sptNew = New PrintSet(sResult)
                ' For example, a print set titled "Deposition" becomes "Copy of Deposition";
                ' copying that copy again gives "Copy of Copy of Deposition".
                sptNew.Title = "Copy of " + sptNew.Title
                ' The grid is gathered again so the new file shows up as its own row.
                Me.Gather()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSetMgr", "CopyPrintSet")
            mStatus.ErrorMsg("There was a problem copying the print set.")
        End Try
    End Sub

End Class
