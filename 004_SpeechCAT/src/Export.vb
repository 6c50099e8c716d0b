Option Explicit On
Option Strict On

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Public MustInherit Class Export
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the dialog in a fixed order. The wait cursor set here stays on until the Load handler
    ''' resets it. The status wrapper is created before anything can report a message. The loading
    ''' notice stays up while the burner object probes the drives. The destination is the first
    ''' drive found, or the desktop folder when there is none. GenerateSetName is an override that
    ''' runs here, before the derived class's constructor body, so it cannot rely on anything that
    ''' body sets.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Cursor = Cursors.WaitCursor
        ' Exceptions that reach the UI thread's message loop are sent to Handler, which only logs
        ' them.
        AddHandler Application.ThreadException, New System.Threading.ThreadExceptionEventHandler(AddressOf Handler)

        ' Declared outside the Try so that the Catch block can close the notice if a later step
        ' throws.
        Dim oLoadMsg As Message = Nothing

        Main.gLogger.Write("Export is initializing...")

        Try
            ' Every message from this form and from the burner goes through mStatus, so it must
            ' exist before any other step can report.
            mStatus = New StatusWrapper(Status)

            oLoadMsg = New Message
            oLoadMsg.MessageText = "Getting Drive Information, Please Wait..."
            oLoadMsg.Show()
            oLoadMsg.BringToFront()
            oLoadMsg.Refresh()

            ' The burner is created with the form's one-shot timer. Because it is assigned to the
            ' WithEvents field, its PreparingBurn, Progress, BurnComplete and message events reach
            ' the handlers below.
            mBurner = New BurnerWindows(Me.timerOneShot)
            ' With no drive found, the desktop path becomes the destination and the dialog works
            ' as a copy-to-folder export.
            If (mBurner.FoundDrive) Then
                txtDestination.Text = mBurner.FirstDrive
            Else
                Dim sDesktopFolder As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                txtDestination.Text = Utils.AddTrailingSlash(sDesktopFolder)
            End If

            ' DVD support, the media name array and the combo and label are passed in together.
            ' Both controls start hidden in the designer, and cboCDDVD_ValueChanged ignores
            ' changes while the combo is hidden.
            Utils.PrepareComboCDDVD(mBurner.SupportsDVD(), msCDDVD, cboCDDVD, lblCDDVD)

            ' The notice is closed before GenerateSetName, so a derived class that shows its own
            ' UI does not sit behind it.
            If (Not oLoadMsg Is Nothing) Then
                oLoadMsg.Close()
            End If

            GenerateSetName()

            ' The three size panels are recoloured from the application's appearance, replacing
            ' the PaleTurquoise set in the designer.
            With Status
                .Panels.Item("MediaSize").Appearance.BackColor = Main.gAppAppearance.ColorGrid1
                .Panels.Item("Available").Appearance.BackColor = Main.gAppAppearance.ColorGrid1
                .Panels.Item("Selected").Appearance.BackColor = Main.gAppAppearance.ColorGrid1
            End With

        Catch e As Exception
            ' The constructor does not rethrow. The form still opens, and any step after the one
            ' that failed was skipped.
            Main.gLogger.WriteException(e, "Export", "New")
            If (Not oLoadMsg Is Nothing) Then
                oLoadMsg.Close()
            End If
        End Try

    End Sub

#Region " General Data Members "

    ''' <summary>
    ''' Wraps the Status bar. Its message methods target panels by key, such as "Msg", "Selected"
    ''' and "Progress".
    ''' </summary>
    Protected mStatus As StatusWrapper
    ''' <summary>
    ''' The key of the grid column whose cell text GetSelectedSize sums. A derived class must set it
    ''' to a column in the grid's band before rows can be selected.
    ''' </summary>
    Protected msSizeFieldName As String
    ''' <summary>
    ''' Running total in KB of the selected rows. It is rebuilt from zero on every GetSelectedSize
    ''' call and passed to every GetMediaSize call.
    ''' </summary>
    Protected mlSelectedSize As Long

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses bind. Setting it to Nothing when the form
    ''' closes detaches all of those handlers.
    ''' </summary>
    Protected WithEvents mBurner As Burner

    'If we are using the burner, this is true otherwise it is false.
    'If false then they should be copying to a folder and this means
    'we should NOT be capturing for DVD media.  
    Protected mfUsingBurner As Boolean

    ''' <summary>
    ''' Media total and free space in KB, both handed to GetMediaSize. CheckForSpace compares
    ''' mlAvailableSize against the selection.
    ''' </summary>
    Protected mlTotalSize As Long
    Protected mlAvailableSize As Long

    'This is used so we don't trigger a selection change event while we are
    'selecting everything.
    Private mfIgnoreSelectionChange As Boolean
    'This is used so we can manually change the selected item and not have the
    'error we get when we go over 25 ...
    Private mfIgnoreClickEvent As Boolean

    ''' <summary>
    ''' Media type names that PrepareComboCDDVD uses when it fills cboCDDVD.
    ''' </summary>
    Private msCDDVD() As String
    ''' <summary>
    ''' Set by every click of btnCancel. Once set, the BurnComplete handler reports "Operation was
    ''' canceled." in preference to any other outcome.
    ''' </summary>
    Protected mfCancel As Boolean

#End Region

#Region " Abstract Methods "

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			GenerateSetName
    ' DESCRIPTION:	This is called from the constructor, and is used to 
    '               generate the name of the set.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Protected MustOverride Sub GenerateSetName()

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			Gather
    ' DESCRIPTION:	This is called from the initial load, and is used to 
    '               gather data for the form.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Protected MustOverride Sub Gather()

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			BurnComplete
    ' DESCRIPTION:	This sub is used to handle the completion of a burn.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Protected MustOverride Sub BurnComplete()

#End Region

#Region " Name Validation "
    '///////////////////////////////////////////////////////////////////////////
    ' Function:		SetNameCheck
    ' Description:	This function checks to make sure they entered
    '               only supported characters
    '///////////////////////////////////////////////////////////////////////////
    Protected Function SetNameCheck(ByVal sName As String, ByVal oStatus As StatusWrapper) As Boolean

        ' Rejects a name containing any of / \ " ' : * ?, for example "Day 1: AM" fails on the
        ' colon. A rejected name shows an error and returns False. An accepted name clears the
        ' status and returns True. InStr returns 0 for an empty or Nothing string, so those pass.
        Dim fSuccess As Boolean

        If InStr(sName, "/") > 0 OrElse _
        InStr(sName, "\") > 0 OrElse _
        InStr(sName, """") > 0 OrElse _
         InStr(sName, "'") > 0 OrElse _
         InStr(sName, ":") > 0 OrElse _
     InStr(sName, "*") > 0 OrElse _
        InStr(sName, "?") > 0 Then

            oStatus.ErrorMsg("The following symbols can not be used in the Set Name: / \ """" '' : * ?")
            fSuccess = False

        Else
            oStatus.Reset()
            fSuccess = True
        End If

        Return fSuccess

    End Function
#End Region

#Region " Event Code "

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			BrowseFolder
    ' DESCRIPTION:	This procedure handles a user clicking the BrowseFolder button.
    '               It creates a BrowseFolderDIalog and allows the user to enter
    '               a folder.
    ' NOTES:		Created 10/1/03
    '///////////////////////////////////////////////////////////////////////////
    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        'Reset the status.
        Me.mStatus.Reset()

        ' Any earlier status message is cleared first, then the folder picker starts from the
        ' current destination text.
        BrowseForFolder(Me, txtDestination.Text)

    End Sub

    '////////////////////////////////////////////////////////////////////////////
    'Sub:           Handler
    'Description:   Handles exceptions
    '////////////////////////////////////////////////////////////////////////////
    Private Sub Handler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        ' Logging is wrapped so that a failure inside the exception handler cannot raise a second
        ' exception from it.
        Try
            Main.gLogger.WriteException(e.Exception, "Export", "Handler")
        Catch ex As Exception
            'Could not log the exception.
        End Try
    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			UltraToolbarsManager_ToolClick
    ' DESCRIPTION:	This function is used to handle the toolbar tool clicks.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick

        ' The keys must match the tool keys given in the designer. The "Include ..." state buttons
        ' have no case here, so their clicks do nothing in this handler.
        Dim oTool As ToolBase = e.Tool

        Select Case oTool.Key
            Case "Select All"
                SelectAll()
            Case "Unselect All"
                UnSelectAll()
            Case "Recalculate Free Space"
                RecalculateFreeSpace()
        End Select
    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			RecalculateFreeSpace
    ' DESCRIPTION:	Recalculates the amount of free space on the Zip Drive.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub RecalculateFreeSpace()

        ' Re-reads media and free space for the current destination on demand, with the same
        ' arguments used when the destination text changes.
        Try
            Me.Cursor = Cursors.WaitCursor

            gLogger.Write("RecalculateFreeSpace()")

            ' Only the final flag differs from the after-burn call, where it is True.
            GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, txtDestination.Text, True, cboCDDVD, False, False)

            Me.Cursor = Cursors.Default

        Catch e As Exception
            gLogger.WriteException(e, "Export", "RecalculateFreeSpace")
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			SelectAll
    ' DESCRIPTION:	Selects all sets in the grid
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub SelectAll()

        Dim iIndex As Integer

        ' Suppresses AfterSelectChange while rows are selected one by one. For 50 rows the total
        ' is then summed once below instead of 50 times.
        mfIgnoreSelectionChange = True

        ' With an empty grid the range is 0 To -1, so the loop body never runs.
        For iIndex = 0 To Me.grd.Rows.Count - 1
            Me.grd.Rows(iIndex).Selected = True
        Next

        mfIgnoreSelectionChange = False
        GetSelectedSize()

    End Sub

    ''' <summary>
    ''' Mirror of SelectAll. After the loop the selection is empty, so GetSelectedSize shows
    ''' "Selected: 0 KB".
    ''' </summary>
    Private Sub UnSelectAll()

        Dim iIndex As Integer

        mfIgnoreSelectionChange = True

        For iIndex = 0 To Me.grd.Rows.Count - 1
            Me.grd.Rows(iIndex).Selected = False
        Next

        mfIgnoreSelectionChange = False
        GetSelectedSize()

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			GetSelectedSize
    ' DESCRIPTION:	Gets the total size of the sets that are currently checked.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub grd_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grd.AfterSelectChange
        ' When the selection no longer fits, the flag makes the Click event that follows skip its
        ' status reset, so the space error stays visible.
        If Not mfIgnoreSelectionChange Then
            If Not GetSelectedSize() Then
                mfIgnoreClickEvent = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums the size column of the selected rows only and shows the total in the Selected panel.
    ''' For example, rows holding "700" and "1200" give "Selected: 1900 KB". It then returns whether
    ''' that fits the available space. If anything throws, the result stays at its default of False.
    ''' </summary>
    Protected Overridable Function GetSelectedSize() As Boolean
        Me.Cursor = Cursors.WaitCursor

        Dim fSuccess As Boolean

        Try

            mlSelectedSize = 0
            Dim iIndex As Integer
            For iIndex = 0 To grd.Selected.Rows.Count - 1
                ' Each cell's text goes through SafeCInt before it is added to the Long total.
                mlSelectedSize += SafeCInt(grd.Selected.Rows(iIndex).Cells(msSizeFieldName).Text)
            Next
            mStatus.ColorlessMsg("Selected: " & mlSelectedSize.ToString & " KB", "Selected")

            'Check that the selection fits.
            fSuccess = CheckForSpace(mlAvailableSize, mlSelectedSize, mStatus)

        Catch e As Exception
            gLogger.WriteException(e, "Export", "GetSelectedSize")

        End Try

        ' Reached on both the normal path and the exception path, so the wait cursor never
        ' outlives this call.
        Me.Cursor = Cursors.Default
        Return fSuccess

    End Function

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			mBurner_PreparingBurn
    ' DESCRIPTION:	This is used to show the progress while the burn is being
    '               prepared.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub mBurner_PreparingBurn(ByVal iSecondsRemaining As Integer) Handles mBurner.PreparingBurn

        Try
            gLogger.Write("Preparing Burn.")

            ' The progress bar starts at zero and is shown here. The BurnComplete handler hides it
            ' again.
            mStatus.PreparingBurn(iSecondsRemaining, "Progress")

            Me.Status.Panels("Progress").ProgressBarInfo.Value = 0
            Me.Status.Panels("Progress").Visible = True
        Catch e As Exception
            gLogger.WriteException(e, "Export", "Preparing Burn")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the remaining seconds while the disc is being finalised.
    ''' </summary>
    Private Sub mBurner_ClosingDisc(ByVal iSecondsRemaining As Integer) Handles mBurner.ClosingDisc

        gLogger.Write("Closing Disc.")

        mStatus.ClosingDisc(iSecondsRemaining)

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			btnCancel_Click
    ' DESCRIPTION:	This is used to handle if they click the cancel button on the
    '               Export
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The button's caption acts as its state. While a burn runs it asks the burner to cancel.
        ' Otherwise, when the caption reads "Close", it closes the form. In any other case it only
        ' resets the burner. It is also the form's CancelButton, so pressing Esc takes the same
        ' path.
        Try
            mfCancel = True

            With mBurner
                If .IsBurning Then
                    mStatus.AttentionMsg("Canceling. This may take a few minutes.")
                    .Cancel()
                ElseIf Me.btnCancel.Text = "Close" Then
                    Me.Cursor = Cursors.WaitCursor
                    Me.Close()
                    Exit Sub
                End If
            End With
            ' Also runs right after Cancel, so the burner is reset whenever the form stays open.
            mBurner.Reset()

        Catch ex As Exception
            gLogger.WriteException(ex, "Export", "Cancel")

            ' If the cancel or reset itself throws, the form closes rather than staying in an
            ' unknown burner state.
            mStatus.ErrorMsg("There was a problem canceling, Export will close.")

            Me.Close()

        End Try
    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			ValueChanged_txtDestination
    ' DESCRIPTION:	When they change the destination, we may need to get the
    '               MediaSize, Available, etc
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub txtDestination_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestination.ValueChanged

        'Have to add the visible check because AFTER they change the selected
        'index from the combo box to a ZIP drive, this triggers a value changed
        'somehow with the wrong value.
        If Me.txtDestination.Visible Then

            'Reset the status.
            Me.mStatus.Reset()

            ' ValueChanged fires on each edit, so media size and free space are recalculated for
            ' every change to the destination text.
            gLogger.Write("ValueChanged.")

            'Recalculate the media size.
            GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, Me.txtDestination.Text, True, cboCDDVD, False, False)

        End If

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			Click_grd
    ' DESCRIPTION:	This is used to handle if they click on the grid.  If
    '               they just selected something past the 25 selected items, we
    '               do not want to reset the status, and we set a flag to 
    '               indicate we don't need to actually process the next Click
    '               event.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub grd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Click

        'If mfIgnoreClickEvent is true, that means we have maxed out on the selected
        'rows AND we have just selected a NEW not already selected row, 
        'do not reset the status.
        If mfIgnoreClickEvent Then
            'Set this to false so we can handle clicking now like normal.
            mfIgnoreClickEvent = False
        Else
            'Otherwise reset the status.
            mStatus.Reset()
        End If

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			ValueChanged_txtName
    ' DESCRIPTION:	When the SetName changed, reset the status.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged

        'ValueChanged event gets raised when form is loading, causing status to be reset at worst moment.
        If Me.txtName.Visible Then
            ' Clears any earlier message, such as a rejected name, as soon as the user edits the
            ' name.
            mStatus.Reset()
        End If

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			UsingBurner_Load
    ' DESCRIPTION:	If we are using a Burner, we need to gather the information
    '               AFTER the form has been completely loaded.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub UsingBurner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Gather must fill the grid and set msSizeFieldName before the media size is read. Running
        ' after the constructor means the derived form is fully built.
        Try
            'Use this to gather all of the data.  This is different for each
            'derived form.  Sets go in the grid OR copies/moves a file, etc.
            Gather()

            gLogger.Write("After Gather.")

            'Get the media size.
            GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, Me.txtDestination.Text, True, cboCDDVD, False, False)

        Catch ex As Exception
            gLogger.WriteException(ex, "Export", "Load")

            ' The form stays open after a failed load, with only a warning shown.
            mStatus.WarningMsg("There was a problem loading this option.")
        End Try

        ' Clears the wait cursor that was set in the constructor, whether or not loading
        ' succeeded.
        Me.Cursor = Cursors.Default

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			mBurner_AfterBurnComplete
    ' DESCRIPTION:	This is used to handle the after burn complete event.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub mBurner_AfterBurnComplete() Handles mBurner.AfterBurnComplete

        ' The selected size is recomputed first so that GetMediaSize receives a current
        ' mlSelectedSize. The burner is reset last, ready for another burn.
        Try

            'For now, we don't need to gather the data again, however, we do
            'need to recalculate how much room is left on the drive.
            GetSelectedSize()

            gLogger.Write("After Burn Complete.")

            'Get the media size.
            GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, Me.txtDestination.Text, True, cboCDDVD, False, True)

            mBurner.Reset()

        Catch e As Exception
            gLogger.WriteException(e, "Export", "AfterBurnComplete")

            mStatus.WarningMsg("There was a problem after this burn completed.")
        End Try

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			mBurner_BurnComplete
    ' DESCRIPTION:	This is used to handle when the burn has completed.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub mBurner_BurnComplete(ByVal fError As Boolean) Handles mBurner.BurnComplete

        ' The caption becomes "Close", so the next click on btnCancel closes the form. The derived
        ' BurnComplete runs whenever both error flags are clear, even after a cancel. The status
        ' then reports in order of priority: canceled, success, file too large, then a general
        ' failure.
        Try
            gLogger.Write("Burn Complete.")

            btnCancel.Text = "Close"

            If Not fError AndAlso Not mBurner.IsError Then
                'Call the BurnComplete sub to handle the passed in variables.
                Me.BurnComplete()
            End If

            ' The progress bar is hidden for every outcome.
            Me.Status.Panels("Progress").Visible = False

            If mfCancel Then
                mStatus.GoodMsg("Operation was canceled.", "Msg")
            ElseIf Not fError AndAlso Not mBurner.IsError Then
                mStatus.AttentionMsg("Burn Complete.")
                MsgBox("The burn was successful.", MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground, "Burn Successful")
            ElseIf mBurner.IsFileToBig Then
                ' Only reached when the burn failed and the burner flagged the output as too big.
                mStatus.ErrorMsg("The resulting file would be too large.  For this burn, please select a maximum of 2,000,000 to 3,500,000 KB.  The available size varies depending on compressing the files.  Select fewer files and try again.")
                MsgBox("The resulting file would be too large." & vbCr & vbCr & "For this burn, please select a maximum of 2,000,000 to 3,500,000 KB.  The available size varies depending on compressing the files." & vbCr & vbCr & " Select fewer files and try again.", MsgBoxStyle.Exclamation, "Problem With Burn")
            Else
                mStatus.ErrorMsg("There was a problem with that burn.")
                MsgBox("There was a problem with that burn.", MsgBoxStyle.Exclamation, "Problem With Burn")
            End If

            ' The buttons are re-enabled for every outcome, including cancel and error.
            Me.grd.Refresh()
            Me.btnCopy.Enabled = True
            Me.btnArchive.Enabled = True

        Catch e As Exception
            gLogger.WriteException(e, "Export", "BurnComplete")
            mStatus.WarningMsg("There was a problem when this burn completed.")

        End Try

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			mBurner_Progress
    ' DESCRIPTION:	This is used to handle updating the progress.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub mBurner_Progress(ByVal iPercent As Integer) Handles mBurner.Progress

        ' The burner's percentage is written straight to the progress panel.
        Me.Status.Panels("Progress").ProgressBarInfo.Value = iPercent

    End Sub

    ''' <summary>
    ''' Burner messages are shown in the status bar and also logged. Good messages go to the "Msg"
    ''' panel.
    ''' </summary>
    Private Sub mBurner_GoodMessage(ByVal sMessage As String) Handles mBurner.GoodMessage
        mStatus.GoodMsg(sMessage, "Msg")

        gLogger.Write("Message From Burner: " & sMessage)

    End Sub

    Private Sub mBurner_ErrorMessage(ByVal sMessage As String) Handles mBurner.ErrorMessage
        mStatus.ErrorMsg(sMessage)

        gLogger.Write("ERROR Message From Burner: " & sMessage)

    End Sub

    Private Sub mBurner_WarningMessage(ByVal sMessage As String) Handles mBurner.WarningMessage
        mStatus.WarningMsg(sMessage)

        gLogger.Write("WARNING Message From Burner: " & sMessage)


    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			cboCDDVD_InitializeLayout
    ' DESCRIPTION:	Used to hide the header
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub cboCDDVD_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCDDVD.InitializeLayout
        ' The combo holds a single media column, so its header is hidden.
        e.Layout.Bands(0).ColHeadersVisible = False
    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			cboCDDVD_ValueChanged
    ' DESCRIPTION:	If they switched media types we need to change some things
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub cboCDDVD_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCDDVD.ValueChanged

        ' The selection flag is False until something has been selected. This event can fire
        ' during construction, when mlSelectedSize is still 0.
        gLogger.Write("Other value changed.")

        'Have to add the visible check because AFTER they change the selected
        'index from the combo box to a ZIP drive, this triggers a value changed
        'somehow with the wrong value.
        If Me.cboCDDVD.Visible Then

            'Hit ValueChanged right away in some cases.  Sometimes when this happens
            'this is called well before the form has loaded and we have values
            'for such variables as the Selected Size.  This resulted in some
            'funkiness with not being able to continue.
            GetMediaSize(mlTotalSize, mlAvailableSize, mlSelectedSize, mBurner, mStatus, Me.txtDestination.Text, mlSelectedSize <> 0, cboCDDVD, False, False)

        End If

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			Export_Closed
    ' DESCRIPTION:	This sub's purpose is to make sure the cursor is default.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Private Sub Export_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' Makes sure a wait cursor left by the cancel-and-close path does not outlast the form.
        Me.Cursor = Cursors.Default
        RemoveHandler Application.ThreadException, New System.Threading.ThreadExceptionEventHandler(AddressOf Handler)

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			Export_Closing
    ' DESCRIPTION:	This sub's purpose is to disconnect and release the burner
    '               object.
    ' NOTES:	AS OF 232, diconnecting is the way we get the encoding menu
    '       to work.	
    '///////////////////////////////////////////////////////////////////////////
    Private Sub Export_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' The burner is disconnected, then released. Releasing it through the WithEvents field
        ' detaches every burner handler, so later burner events no longer reach this form. A
        ' failure is only logged, and closing goes ahead.
        Try
            mBurner.Disconnect()
            mBurner = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "Export", "Closed")
        End Try

    End Sub

    '///////////////////////////////////////////////////////////////////////////
    ' SUB:			HideColumns
    ' DESCRIPTION:	Given the band for the SRE data, hides extra ones that aren't
    '               needed for this product.
    ' NOTES:		
    '///////////////////////////////////////////////////////////////////////////
    Protected Sub HideColumns(ByVal band As UltraGridBand)

        ' A derived class calls this with the grid's band after binding. The band must contain all
        ' seven of these columns.
        With band
            .Columns("SREHours").Hidden = True
            .Columns("SREMinutes").Hidden = True
            .Columns("SRESeconds").Hidden = True
            .Columns("CloudFolder").Hidden = True
            .Columns("CondensedFile").Hidden = True
            .Columns("BookmarkedFile").Hidden = True
            .Columns("PrintableIndexFile").Hidden = True
        End With

    End Sub

#End Region

End Class
