Option Strict On
Option Explicit On 

Imports Infragistics.Win.UltraWinGrid
Imports Sharp.FileUtils

''' <summary>
''' A file manager window for display set files: the Summary overrides fill mDisplaySet, DataSrcSet
''' binds that array to grdFiles, and the toolbar, double click and editor dialogs act on the file
''' path held in the selected row's File column.
''' </summary>
Public Class DisplaySetMgr
    Inherits FileMgr

    ''' <summary>
    ''' Holds one DisplaySet per listed file and is bound directly as the grid's data source; only
    ''' slots 0 to miCount - 1 are filled by SummaryAddFile, and any slots after them stay Nothing.
    ''' </summary>
    Private mDisplaySet() As DisplaySet
    ''' <summary>
    ''' Number of filled slots in mDisplaySet, which is also the index the next SummaryAddFile
    ''' writes to; SummaryClear resets it to 0 but SummarySetUpperBound leaves it alone.
    ''' </summary>
    Private miCount As Integer

    '----------------------------------------------------------------------------
    ' -- Class Name: DisplaySetMgr
    '----------------------------------------------------------------------------
    '
    ' -- History:
    '    20/03/07
    '        created
    '----------------------------------------------------------------------------
    Public Sub New()
        ' The "set" extension and gProduct.PathDisplaySet passed here are the same ones NewFile
        ' and DeleteDisplaySet use, so all three work on the same set of files.
        MyBase.New("set", Main.gProduct.PathDisplaySet, "Title", False)
        InitializeComponent()
        Me.Text = "Manage Display Sets"
        ' The key "Delete" must match the Case in OnToolbarClick, or clicking the tool does
        ' nothing.
        ToolbarItemCaption("Delete") = "Delete Display Set"
        ToolAdd(0, "Delete")
        ToolbarVisibility("Menu") = False

        ' Gives this window its own section name in mWidths, apart from other windows derived from
        ' FileMgr.
        mWidths.Section = "DisplaySetMgr"
    End Sub
    '-----------------------------------------------------------------------------------
    ' Procedure	:	OnToolbarClick
    ' DateTime	:	03/03/2007
    '
    ' Parameters	:	toolName As String
    '
    ' Modification history:
    '
    ' Date      By      Reason
    ' 03/03/07          Copied from BrowseRecordMgr
    '-----------------------------------------------------------------------------------
    Protected Overrides Sub OnToolbarClick(ByVal toolName As String)
        Try
            ' Only "Delete" is handled here; any other tool name passes through without action.
            Select Case toolName
                Case "Delete" : DeleteDisplaySet()
            End Select
        Catch ex As System.Exception
            ' The exception is caught here, so a failed toolbar action is logged and shown as a
            ' status bar warning instead of leaving the click handler.
            gLogger.WriteException(ex, "DisplaySetMgr", "OnToolbarClick " & toolName)
            mStatus.WarningMsg("There was a problem performing that task.")
        End Try
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure	:	SetActiveRow
    ' Purpose	:   required implementation
    '
    ' Created	:	03/03/2007
    ' Parameter	:   fDescending --> whether sorting in descending order
    '---------------------------------------------------------------------------------------
    '
    Protected Overrides Sub SetActiveRow(ByVal fDescending As Boolean)
        ' Passes the sort direction on unchanged; this override adds nothing of its own.
        DerivedSetActiveRow(fDescending)
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure	:	NewFile
    '
    ' Created	:	03/03/2007
    '---------------------------------------------------------------------------------------
    '
    Public Overrides Sub NewFile()
        Try
            Dim editor As DisplaySetEditor
            Dim sFile As String

            'get new file name
            sFile = UniqueNewFileName(gProduct.PathDisplaySet, "set", Nothing, "", "", "")

            'create new file so that it appears in the summary list
            With New Ini(sFile, "General", "Title")
                ' The title is written before the editor opens, so the file is already on disk
                ' whatever the user does in the editor; what happens to it on cancel is left to
                ' HandleResult.
                .SetValue("Untitled", False)

            End With

            editor = New DisplaySetEditor(sFile)
            ' ShowDialog is modal and blocks until the editor closes, so the DialogResult read on
            ' the next line is the final one.
            editor.ShowDialog(Me)

            ' HandleResult gets both the dialog result and the new path, so it can act on the file
            ' created above.
            HandleResult(editor.DialogResult, sFile)
            ' A form shown with ShowDialog is only hidden when it closes, not disposed, so it is
            ' disposed explicitly here.
            editor.Dispose()
            editor = Nothing
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetMgr", "NewFile")
            mStatus.ErrorMsg("There was a problem creating the display set.")
        End Try
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure	:	OpenFile
    '
    ' Created	:	03/03/2007
    '---------------------------------------------------------------------------------------
    '
    Public Overrides Sub OpenFile()
        Try
            ' Filled by GetSelectedValue from the selected row's File column, and left unused when
            ' no row is selected.
            Dim sFile As String = Nothing

            'make sure we have a selection
            If Not GetSelectedValue(grdFiles, "File", sFile, 0) Then
                ' Unlike DeleteDisplaySet, which writes to the status bar, this case shows a modal
                ' message box.
                MsgBox("Please select a display set to open.", MsgBoxStyle.Information, _
                            "Please Select A Display Set To Open")
                Return
            End If

            ' The editor's DialogResult is not checked, so the list below is gathered again
            ' whether the user saved or cancelled.
            Using editor As New DisplaySetEditor(sFile)
                editor.ShowDialog(Me)
            End Using

            ' Reloads the list so that a title changed in the editor shows in the grid.
            Gather()
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetMgr", "OpenFile")
            mStatus.ErrorMsg("There was a problem opening the display set.")
        End Try
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure	:	SummaryClear
    ' DateTime	:	03/03/2007
    ' Purpose	:	frees memory ready to gather new results
    '---------------------------------------------------------------------------------------
    '
    Public Overrides Sub SummaryClear()
        Try
            ' With the array set to Nothing, the next SummaryAddFile call allocates a new array
            ' and starts again at index 0.
            mDisplaySet = Nothing
            miCount = 0
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetMgr", "SummaryClear")
            mStatus.ErrorMsg("There was a problem clearing the list.")
        End Try
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure	:	DataSrcSet
    ' DateTime	:	03/03/2007
    ' Purpose	:   set the data source for the grid
    '---------------------------------------------------------------------------------------
    '
    Public Overrides Sub DataSrcSet()
        Try
            ' The grid binds to the array itself, so a later ReDim creates a new array that the
            ' grid does not see until this runs again.
            grdFiles.DataSource = mDisplaySet
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetMgr", "DataSrcSet")
            mStatus.ErrorMsg("There was a problem setting the list.")
        End Try
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure	:	SummarySetUpperBound
    ' DateTime	:	03/03/2007
    '---------------------------------------------------------------------------------------
    '
    Public Overrides Sub SummarySetUpperBound(ByVal iUpperBound As Integer)
        Try
            ' ReDim without Preserve discards the current entries; for example, an upper bound of
            ' 2 gives three empty slots, and since miCount is not reset here, SummaryAddFile keeps
            ' writing from its current count.
            ReDim mDisplaySet(iUpperBound)
        Catch ex As System.Exception
            gLogger.WriteException(ex, "CaseMgr", "SummarySetUpperBound")
            mStatus.ErrorMsg("There was a problem opening the case editor.")
        End Try

    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure	:	SummaryAddFile
    ' DateTime	:	03/03/2007
    '---------------------------------------------------------------------------------------
    '
    Public Overrides Sub SummaryAddFile(ByVal sFile As String)
        Try
            'grow the list if needed
            If (mDisplaySet Is Nothing) OrElse (miCount > mDisplaySet.GetUpperBound(0)) Then ReDim Preserve mDisplaySet(miCount)

            'add the thing
            mDisplaySet(miCount) = New DisplaySet(sFile)
            ' The count goes up only after the slot is assigned, so if the DisplaySet constructor
            ' throws, the count stays the same and the next file reuses that index.
            miCount += 1
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetMgr", "SummaryAddFile")
            mStatus.ErrorMsg("There was a problem adding a display set.")
        End Try
    End Sub
    '-----------------------------------------------------------------------------------
    ' Procedure	:	grdFiles_InitializeLayout
    ' DateTime	:	7/17/2006
    '
    ' Parameters	:	Sender As Object
    '                   e As InitializeLayoutEventArgs
    '
    ' Modification history:
    '
    ' Date      By      Reason
    ' 20/03/07          Copied from CaseMgr
    '-----------------------------------------------------------------------------------
    Private Sub grdFiles_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) _
            Handles grdFiles.InitializeLayout
        Try
            Dim band As UltraGridBand

            ' Stretches the last visible column to fill the rest of the grid's width; after the
            ' columns below are hidden, that is the title column or the File column.
            e.Layout.AutoFitStyle = AutoFitStyle.ExtendLastColumn

            ' Band 0 holds the columns the grid built from the bound DisplaySet objects; each name
            ' used below must match one of them, or the lookup fails and the Catch skips all the
            ' later hides.
            band = e.Layout.Bands(0)

            'label the title column
            band.Columns("Title").Header.Caption = "Display Set Title"

            'hide all the junk i dont want to see
            band.Columns("LastLineSpacing").Hidden = True
            band.Columns("ColorApplied").Hidden = True
            band.Columns("ColorField").Hidden = True
            band.Columns("ColorCurrentField").Hidden = True
            band.Columns("ColorDictation").Hidden = True
            band.Columns("ColorConflicts").Hidden = True
            band.Columns("ColorUtterance").Hidden = True
            band.Columns("FontName").Hidden = True
            band.Columns("ColorKeyboard").Hidden = True
            band.Columns("LineSpacing").Hidden = True
            band.Columns("FontSize").Hidden = True
            band.Columns("ColorBackground").Hidden = True
            band.Columns("LeftMarginInches").Hidden = True
            band.Columns("RightMarginInches").Hidden = True
            band.Columns("RealtimeLeftMarginInches").Hidden = True
            band.Columns("RealtimeRightMarginInches").Hidden = True
            band.Columns("UseRealtimeMargins").Hidden = True
            band.Columns("TopMarginInches").Hidden = True
            band.Columns("BottomMarginInches").Hidden = True
            band.Columns("PageSizeHeightInches").Hidden = True
            band.Columns("PageSizeWidthInches").Hidden = True
            band.Columns("ColorCorrection").Hidden = True
            band.Columns("ColorUntranslates1").Hidden = True
            band.Columns("ColorUntranslates2").Hidden = True
            band.Columns("ColorScriptBackground").Hidden = True
            band.Columns("ColorScriptForeground").Hidden = True
            band.Columns("ColorSpeakers1").Hidden = True
            band.Columns("ColorSpeakers2").Hidden = True
            ' File is not hidden here, so it stays in the grid, and both OpenFile and
            ' DeleteDisplaySet read the path from it.
            band.Columns("Modified").Hidden = True
            band.Columns("Created").Hidden = True
            band.Columns("Bold").Hidden = True
            band.Columns("Italic").Hidden = True
            band.Columns("Underline").Hidden = True
            band.Columns("AllCaps").Hidden = True
            band.Columns("ColorDictationCursor").Hidden = True
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetMgr", "DisplaySetMgr")
            mStatus.ErrorMsg("There was a problem formatting the display.")
        End Try

    End Sub
    '-----------------------------------------------------------------------------------
    ' Procedure	:	grdFiles_DoubleClick
    ' DateTime	:	06/04/2007
    '
    ' Modification history:
    '
    ' Date      By      Reason
    ' 06/04/07          Copied from FormMgr
    '-----------------------------------------------------------------------------------
    Private Sub grdFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles grdFiles.DoubleClick
        Try
            ' When mfIgnoreDoubleClick is True, a double click does nothing; otherwise it acts
            ' like opening the selected row.
            If Not mfIgnoreDoubleClick Then OpenFile()
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetMgr", "grdFiles_DoubleClick")
            mStatus.ErrorMsg("There was a problem was double clicking.")
        End Try
    End Sub
    '-----------------------------------------------------------------------------------
    ' Procedure		:	DeleteDisplaySet
    ' DateTime	    :	01/03/2007
    ' Description	: 	Delete a display set
    '-----------------------------------------------------------------------------------
    Private Sub DeleteDisplaySet()
        Try
            ' Filled by GetFileList with the display set files found on disk; this count, not the
            ' grid's rows, decides whether a delete is allowed.
            Dim sPath As String() = Nothing
            Dim sCur As String = Nothing

            'can't delete last display set
            If GetFileList(gProduct.PathDisplaySet, "set", sPath, 0) = False OrElse sPath.GetUpperBound(0) = 0 Then
                ' Reached when GetFileList returns False or finds exactly one file (upper bound
                ' 0); with two files the upper bound is 1 and the delete goes ahead. The file
                ' count is checked before the selection is.
                mStatus.WarningMsg("Can't delete this display set.  At least one display set should exist.")
                Exit Sub
            Else
                'make sure we have a selection
                If Not GetSelectedValue(grdFiles, "File", sCur, 0) Then
                    mStatus.WarningMsg("Please select a display set to delete.")
                    Exit Sub
                End If

                ' The selected file is deleted without asking the user first.
                SafeDelete(sCur)

                'reload 
                gMemory.Free()
                ' Rebuilds the grid from disk so that the deleted set no longer appears.
                Gather()
            End If
        Catch ex As System.Exception
            gLogger.WriteException(ex, "DisplaySetMgr", "grdFiles_DoubleClick")
            mStatus.ErrorMsg("There was a problem deleting the display set.")
        End Try
    End Sub
End Class
