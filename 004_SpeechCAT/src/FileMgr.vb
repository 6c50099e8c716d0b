Option Strict On
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports TXTextControl
Imports System.IO
Imports System.Threading

Partial Public MustInherit Class FileMgr

    ''' <summary>
    ''' Status bar wrapper that every handler uses for warnings, errors and Reset. It stays Nothing
    ''' until the constructor's Try block assigns it, which is why Handler tests it before use.
    ''' </summary>
    Protected mStatus As StatusWrapper
    ''' <summary>
    ''' Column width helper bound to grdFiles. Load calls Size after the grid has columns, and
    ''' Closing calls Persist.
    ''' </summary>
    Protected mWidths As ColumnWidths
    Protected mfIgnoreDoubleClick As Boolean
    Protected mUltraToolbarHelper As UltraToolbarHelper

    ''' <summary>
    ''' Stores the file extension, folder, sort column and direction for later use. Nothing is
    ''' loaded here: the Load event calls Gather and SetTopRow, which read these fields.
    ''' InitializeComponent must run first, because the wrappers below wrap Status, grdFiles and
    ''' UltraToolbarsManager, which it creates.
    ''' </summary>
    Public Sub New(ByVal sExtension As String, ByVal sPath As String, ByVal sSortField As String, ByVal fDescending As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The handler is hooked before the Try block creates mStatus. An exception raised during
        ' the rest of construction can therefore reach Handler while mStatus is still Nothing.
        AddHandler Application.ThreadException, AddressOf Handler

        Try
            'Add any initialization after the InitializeComponent() call
            mUltraToolbarHelper = New UltraToolbarHelper(UltraToolbarsManager)
            ' Status exists only after InitializeComponent, so this assignment cannot move above
            ' that call.
            mStatus = New StatusWrapper(Status)
            mWidths = New ColumnWidths(grdFiles)
            mfDescending = fDescending
            msExtension = sExtension
            msPath = sPath
            msSortField = sSortField
            ' Starts with no toolbar click in progress, so the first ToolClick is always
            ' processed.
            mfProcessingClick = False
            ' picSC9 is hidden in the designer. Only its Image is used, as the grid's background
            ' in grdFiles_InitializeLayout.
            picSC9.SendToBack()
        Catch exc As Exception
            ' A failure here is only logged. Any fields after the failing step keep their
            ' defaults, and the form still opens.
            gLogger.WriteException(exc, "FileMgr", "New")
        End Try

    End Sub

    ' <Begin> <Properties>
#Region " Properties "

    ' <Begin> <Property> <ToolbarItemVisibility>
#Region " ToolbarItemVisibility "

    ''' <summary>
    ''' Get or Set whether the specified tool should appear on any
    ''' toolbar on which it has been placed.
    ''' </summary>
    ''' <remarks>Recommended Minimum Namespace: SpeechCAT</remarks>
    Protected Default Property ToolbarItemVisibility(ByVal toolName As String) As Boolean
        Get
            ' The getter makes no existence check, so an unknown key goes straight to the Tools
            ' indexer. The setter below checks first and silently ignores unknown names.
            Return UltraToolbarsManager.Tools(toolName).SharedProps.Visible
        End Get
        Set(ByVal visibility As Boolean)
            If ToolExists(toolName) Then
                ' SharedProps belong to the tool itself, so this shows or hides every instance of
                ' it, in menus and on toolbars alike.
                UltraToolbarsManager.Tools(toolName).SharedProps.Visible = visibility
            End If
        End Set
    End Property

    ''' <summary>
    ''' Delegates to the three-argument overload with instanceProp False, so it always reads and
    ''' writes the shared visibility. The difference from the one-argument form is that the setter
    ''' also requires the tool to be on the named toolbar.
    ''' </summary>
    Protected Default Property ToolbarItemVisibility(ByVal toolbarName As String, ByVal toolName As String) As Boolean
        Get
            Return ToolbarItemVisibility(toolbarName, toolName, False)
        End Get
        Set(ByVal visibility As Boolean)
            ToolbarItemVisibility(toolbarName, toolName, False) = visibility
        End Set
    End Property

    ''' <summary>
    ''' Get or Set whether the specified tool should appear on the named
    ''' toolbar on which it has been placed. If instanceProp is True, the
    ''' instance visibility of the tool on that toolbar is used; it reads
    ''' as True only when the instance property is set to True. Otherwise
    ''' the shared visibility of the tool is used.
    ''' </summary>
    ''' <remarks>Recommended Minimum Namespace: SpeechCAT</remarks>
    Protected Default Property ToolbarItemVisibility(ByVal toolbarName As String, ByVal toolName As String, ByVal instanceProp As Boolean) As Boolean
        Get
            ' Get Visibility given toolbarName' and toolName.
            Dim visibility As Boolean
            ' InstanceProps.Visible is a DefaultableBoolean. Only an explicit True counts here, so
            ' an instance left at Default reads False even when the tool is shared-visible.
            If (instanceProp) Then
                ' Get instance visibility for the specified instance.
                visibility = (UltraToolbarsManager.Toolbars(toolbarName).Tools(toolName).InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.True)
            Else
                ' Get shared visibility.
                visibility = UltraToolbarsManager.Toolbars(toolbarName).Tools(toolName).SharedProps.Visible
            End If

            Return visibility
        End Get
        Set(ByVal visibility As Boolean)
            ' Set Visibility given toolbarName' and toolName.
            If ToolExists(toolbarName, toolName) Then
                If (instanceProp) Then
                    ' IIf returns Object, so Option Strict requires the CType back to
                    ' DefaultableBoolean. This setting affects only this toolbar's instance.
                    UltraToolbarsManager.Toolbars(toolbarName).Tools(toolName).InstanceProps.Visible = CType(IIf(visibility, Infragistics.Win.DefaultableBoolean.True, Infragistics.Win.DefaultableBoolean.False), Infragistics.Win.DefaultableBoolean)
                Else
                    ' The tool is reached through one toolbar, but SharedProps is shared, so every
                    ' placement of the tool changes.
                    UltraToolbarsManager.Toolbars(toolbarName).Tools(toolName).SharedProps.Visible = visibility
                End If
            End If
        End Set
    End Property

#End Region
    ' <End> <Property> <ToolbarItemVisibility>

    ' <Begin> <Property> <ToolbarItemEnabled>
#Region " ToolbarItemEnabled "

    ''' <summary>
    ''' Get or set whether the specified tool should be enabled.
    ''' </summary>
    ''' <remarks>Recommended Minimum Namespace: SpeechCAT</remarks>
    Protected Property ToolbarItemEnabled(ByVal toolName As String) As Boolean
        Get
            ' Like the visibility getter, this reads without checking that the tool exists.
            Return UltraToolbarsManager.Tools(toolName).SharedProps.Enabled
        End Get
        Set(ByVal enabled As Boolean)
            If ToolExists(toolName) Then
                UltraToolbarsManager.Tools(toolName).SharedProps.Enabled = enabled
            End If
        End Set
    End Property

    ''' <summary>
    ''' Get or set whether the specified tool should be enabled.
    ''' </summary>
    ''' <remarks>Recommended Minimum Namespace: SpeechCAT</remarks>
    Protected Property ToolbarItemEnabled(ByVal toolbarName As String, ByVal toolName As String) As Boolean
        Get
            ' Get the Enabled property of the specified tool on the specified toolbar.
            If ToolExists(toolbarName, toolName) Then
                ' The setter and getter both check that the toolbar and the tool on it exist.
                Return UltraToolbarsManager.Toolbars(toolbarName).Tools(toolName).SharedProps.Enabled
            Else
                ' A missing toolbar or tool reads as disabled here instead of raising an error.
                Return False
            End If
        End Get
        Set(ByVal enabled As Boolean)
            ' Set the Enabled property of the specified tool on the specified toolbar.
            If ToolExists(toolbarName, toolName) Then
                UltraToolbarsManager.Toolbars(toolbarName).Tools(toolName).SharedProps.Enabled = enabled
            End If
        End Set
    End Property

#End Region
    ' <End> <Property> <ToolbarItemEnabled>

    ' <Begin> <Property> <ToolbarItemCaption>
#Region " ToolbarItemCaption "

    ''' <summary>
    ''' Get or set the Caption of the specified tool.
    ''' </summary>
    ''' <remarks>Recommended Minimum Namespace: SpeechCAT</remarks>
    Protected Property ToolbarItemCaption(ByVal toolName As String) As String
        Get
            Return UltraToolbarsManager.Tools(toolName).SharedProps.Caption
        End Get
        Set(ByVal caption As String)
            If ToolExists(toolName) Then
                ' A caption set on SharedProps appears on every instance of the tool.
                UltraToolbarsManager.Tools(toolName).SharedProps.Caption = caption
            End If
        End Set
    End Property

#End Region
    ' <End> <Property> <ToolbarItemCaption>

    ' <Begin> <Property> <ToolbarVisibility>
#Region " ToolbarVisibility "

    ''' <summary>
    ''' Get or set the Visibility of the named toolbar. If it is shared with another
    ''' form, such as, for instance a MDI child form, the toolbar will be shown or hidden there
    ''' as well. This may be a problem in a dialog that could be sharing a toolbar with
    ''' an MDI child. In particular if the dialog is showing a toolbar on which there are
    ''' tools which need to be enabled or disabled based on the current state of the dialog,
    ''' it is unlikely that even hiding the toolbar will alleviate the problem, because the
    ''' MDI child is unlikely to be modal to the dialog.
    ''' </summary>
    ''' <remarks>Recommended Minimum Namespace: SpeechCAT</remarks>
    Protected Property ToolbarVisibility(ByVal toolbarName As String) As Boolean
        Get
            ' Reads the toolbar without checking that it exists. The setter ignores unknown
            ' toolbar names.
            Return UltraToolbarsManager.Toolbars(toolbarName).Visible
        End Get
        Set(ByVal visibility As Boolean)
            If ToolbarExists(toolbarName) Then
                UltraToolbarsManager.Toolbars(toolbarName).Visible = visibility
            End If
        End Set
    End Property

#End Region
    ' <End> <Property> <ToolbarVisibility>

#End Region
    ' <End> <Properties>

    ' <Begin> <Methods>
#Region " Methods "

    ' <Begin> <Method> <Adding/Removing Tools>
#Region " Adding/Removing Tools "

    ''' <summary>
    ''' Adds the tool only when the toolbar lacks it, so repeated calls never create duplicate
    ''' instances. The index form relies on ToolbarExists(Integer) to validate the position.
    ''' </summary>
    protected Sub ToolAdd(ByVal toolbarIndex As Integer, ByVal toolName As String)
        ' Add tool if it doesn't exist.
        If Not ToolExists(toolbarIndex, toolName) Then
            UltraToolbarsManager.Toolbars(toolbarIndex).Tools.AddTool(toolName)
        End If
    End Sub

    ''' <summary>
    ''' Name-based form of the same idempotent add. If the toolbar name is unknown, ToolExists
    ''' returns False and the AddTool call is still attempted.
    ''' </summary>
    protected Sub ToolAdd(ByVal toolbarName As String, ByVal toolName As String)
        ' Add tool if it doesn't exist.
        If Not ToolExists(toolbarName, toolName) Then
            UltraToolbarsManager.Toolbars(toolbarName).Tools.AddTool(toolName)
        End If
    End Sub

#End Region
    ' <End> <Method> <Adding/Removing Tools>

    ' <Begin> <Method> <ToolbarOperations>
#Region " ToolbarOperations "

    ''' <summary>
    ''' Set the DockedRow of the specified toolbar given toolbarName.
    ''' </summary>
    ''' <remarks>Recommended Minimum Namespace: SpeechCAT</remarks>
    protected Sub ToolbarSetDockedRow(ByVal toolbarName As String, ByVal dockedRowValue As Integer)
        ' No existence check is made, so the toolbar name must match one defined in the designer,
        ' such as "Main" or "Menu".
        UltraToolbarsManager.Toolbars(toolbarName).DockedRow = dockedRowValue
    End Sub

#End Region
    ' <End> <Method> <ToolbarOperations>

    ' <Begin> <Method> <Internals>
#Region " Internals "

    ' <Begin> <Method> <ToolExists>
#Region " ToolExists "

    ''' <summary>
    ''' Searches the manager's root Tools collection. That covers every defined tool, whether or not
    ''' any toolbar or menu shows it.
    ''' </summary>
    Private Function ToolExists(ByVal toolName As String) As Boolean
        ' Return true if tool exists.
        Return UltraToolbarsManager.Tools.Exists(toolName)
    End Function

    ''' <summary>
    ''' Returns False for an unknown toolbar instead of letting the Toolbars indexer be reached.
    ''' </summary>
    Private Function ToolExists(ByVal toolbarName As String, ByVal toolName As String) As Boolean
        ' Return true if tool exists.
        If ToolbarExists(toolbarName) Then
            Return UltraToolbarsManager.Toolbars(toolbarName).Tools.Exists(toolName)
        Else
            Return False
        End If
    End Function

    Private Function ToolExists(ByVal toolbarIndex As Integer, ByVal toolName As String) As Boolean
        ' Return true if tool exists.
        If ToolbarExists(toolbarIndex) Then
            Return UltraToolbarsManager.Toolbars(toolbarIndex).Tools.Exists(toolName)
        Else
            Return False
        End If
    End Function

#End Region
    ' <End> <Method> <ToolExists>

    ' <Begin> <Method> <Exists>
#Region " Exists "

    Private Function ToolbarExists(ByVal toolbarName As String) As Boolean
        Return UltraToolbarsManager.Toolbars.Exists(toolbarName)
    End Function

    Private Function ToolbarExists(ByVal toolbarIndex As Integer) As Boolean
        ' Only the upper bound is compared. The designer adds two toolbars, so Count is 2: indices
        ' 0 and 1 pass, and 2 gives 1 >= 2, which is False.
        Return UltraToolbarsManager.Toolbars.Count - 1 >= toolbarIndex
    End Function

#End Region
    ' <End> <Method> <Exists>

#End Region
    ' <End> <Internals>

#End Region
    ' <End> <Methods>

    Private msPath As String
    ''' <summary>
    ''' Key of the grid column used by SetTopRow. If no such column exists, the sort is skipped and
    ''' the missing name is logged.
    ''' </summary>
    Private msSortField As String
    ''' <summary>
    ''' Passed to GetFileList. Gather compares it case-insensitively with "job" to decide whether to
    ''' apply the job count limit.
    ''' </summary>
    Private msExtension As String
    ''' <summary>
    ''' Sort direction. It drives both the column's SortIndicator and the row chosen by
    ''' DerivedSetActiveRow.
    ''' </summary>
    Private mfDescending As Boolean
    ''' <summary>
    ''' Re-entrancy guard for ToolClick. A second click that arrives while a command is still
    ''' running is dropped.
    ''' </summary>
    Private mfProcessingClick As Boolean

    ''' <summary>
    ''' Derived forms keep the file summary behind the grid. Gather calls SummaryClear,
    ''' SummarySetUpperBound, SummaryAddFile for each file and then DataSrcSet, in that order.
    ''' AddFile calls only SummaryAddFile and DataSrcSet.
    ''' </summary>
    Public MustOverride Sub SummaryClear()
    ''' <summary>
    ''' Receives the array's upper bound, not its count. For example, three files give 2.
    ''' </summary>
    Public MustOverride Sub SummarySetUpperBound(ByVal iUpperBound As Integer)
    Public MustOverride Sub SummaryAddFile(ByVal sFile As String)
    Public MustOverride Sub DataSrcSet()
    Public MustOverride Sub NewFile()
    Public MustOverride Sub OpenFile()

    ''' <summary>
    ''' Catches unhandled exceptions on the UI thread and always logs them. The user sees a warning
    ''' only when the exception source does not start with "infragistics". The first 12 characters
    ''' are lower-cased, so a source such as "Infragistics.Win" is logged silently.
    ''' </summary>
    Private Sub Handler(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        Try
            gLogger.WriteException(e.Exception, "FileMgr", "Handler")
            If mStatus IsNot Nothing AndAlso Strings.Left(e.Exception.Source, 12).ToLower <> "infragistics" Then
                mStatus.WarningMsg("An error was logged.  Exit and re-enter if possible.")
            End If
        Catch exc As Exception
            ' Everything is caught here, so a failure while reporting never escapes back into the
            ' message loop.
            gLogger.WriteException(exc, "FileMgr", "Handler - CatchBlock")
        End Try
    End Sub

    Private Sub FileMgr_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        RemoveHandler Application.ThreadException, AddressOf Handler
    End Sub

    Private Sub FileMgr_FormClosing(ByVal sender As Object, ByVal e As Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' UpdateData commits any cell still in edit mode to the bound source before the form
            ' closes. CellClickAction EditAndSelectText lets the user leave a cell in edit mode.
            grdFiles.UpdateData()
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "FormClosing")
        End Try
    End Sub

    Private Sub File_Mgr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Order matters. Gather binds the data, SetTopRow sorts and activates a row, and only
            ' then does mWidths.Size have columns to size.
            Gather()
            SetTopRow()
            mWidths.Size()
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "File_Mgr_Load")
        End Try
    End Sub

    Protected WriteOnly Property Path() As String
        Set(ByVal Value As String)
            Try
                ' Assigning the same path again does nothing. A new path clears the list, rescans
                ' the folder and reapplies the sort.
                If Value <> msPath Then
                    msPath = Value
                    Gather()
                    SetTopRow()
                End If
            Catch exc As Exception
                gLogger.WriteException(exc, "FileMgr", "Path")
            End Try
        End Set
    End Property

    Protected Sub Gather()
        Dim i As Integer
        Dim rgFile() As String = Nothing
        Try
            If gfLogState Then
                gLogger.Write("Gathering using path: " & msPath & ", and extension: " & msExtension & ".")
            End If
            ' The summary is cleared before the scan. If GetFileList fails, DataSrcSet below still
            ' rebinds the grid, now to an empty summary.
            SummaryClear()
            'Only load "x" jobs
            Dim jobamount As Integer = 0
            ' jobamount stays 0 for non-job extensions and when LoadAllJobs is True. Only job
            ' listings with LoadAllJobs off pass gOptions.JobAmountLimit.
            If msExtension.ToLower() = "job" Then
                If gOptions.LoadAllJobs = False Then
                    jobamount = gOptions.JobAmountLimit
                End If
            End If
            ' rgFile is filled through the by-reference argument. The summary is populated only
            ' when the call returns True.
            If Sharp.FileUtils.GetFileList(msPath, msExtension, rgFile, jobamount) Then
                ' <Top>
                SummarySetUpperBound(rgFile.GetUpperBound(0))
                For i = 0 To rgFile.GetUpperBound(0)
                    SummaryAddFile(rgFile(i))
                Next
                ' </Top>
            End If

            If gfLogState Then
                gLogger.Write("Data Src Set")
            End If
            DataSrcSet()
            ' Runs after DataSrcSet, because it works on the grid as rebound to the new source.
            Utils.SetNullable(grdFiles)
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "Gather")
        End Try
        ' Written even after a caught failure and regardless of gfLogState, unlike the messages
        ' above.
        gLogger.Write("Done Gathering.")
    End Sub

    Private Sub UltraToolbarsManager_BeforeToolbarListDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolbarListDropdownEventArgs) Handles UltraToolbarsManager.BeforeToolbarListDropdown
        ' Cancelling this stops users from opening the toolbar list to hide toolbars, in line with
        ' AllowHiding False in the designer.
        e.Cancel = True
    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        If Not mfProcessingClick Then
            Try
                ' Set before dispatching so that a click arriving while a command is still running
                ' is logged and dropped. Finally clears the flag even when the command throws.
                mfProcessingClick = True
                ' Each command starts with a cleared status line, so only messages from the
                ' current command are shown.
                mStatus.Reset()
                Select Case e.Tool.Key
                    Case "New"
                        NewFile()
                    ' "Realtime" shares the open path with "Open". Every other key, including menu
                    ' items, goes to OnToolbarClick.
                    Case "Open", "Realtime"
                        OpenFile()
                    Case Else
                        OnToolbarClick(e.Tool.Key)
                End Select
            Catch exc As Exception
                gLogger.WriteException(exc, "FileMgr", "ToolClick")
            Finally
                mfProcessingClick = False
            End Try
        Else
            gLogger.Write("Toolbar clicked while processing previous click.")
        End If
    End Sub

    ''' <summary>
    ''' Hook for derived forms. The base version ignores every key that New, Open and Realtime do
    ''' not handle.
    ''' </summary>
    Protected Overridable Sub OnToolbarClick(ByVal toolName As String)

    End Sub

    Private Sub grdFiles_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdFiles.InitializeLayout
        Try
            ' <Top>
            e.Layout.Appearance.ImageBackground = Me.picSC9.Image
            e.Layout.Appearance.BackColor = Color.White
            e.Layout.Appearance.BackColor2 = gAppAppearance.ColorGridGradient
            e.Layout.Appearance.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
            ' One cell at a time, no column selection, and extended row selection, so users can
            ' select several rows.
            e.Layout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
            e.Layout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
            e.Layout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
            e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
            e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
            e.Layout.Override.RowSelectorStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand

            With e.Layout.Bands(0)
                ' These keys are accessed without a check, so the bound source must supply them. A
                ' missing key sends control to the outer Catch, which skips the remaining layout
                ' steps and shows an error.
                .Columns("NameWithExtension").Hidden = True
                .Columns("NameOnly").Hidden = True
                .Columns("Size").Hidden = True
                .Columns("File").Hidden = True
                .Columns("Title").Width = 300

                Try
                    ' tempRichTextFile is optional, so its key is tested first, and any failure on
                    ' this column is swallowed.
                    If .Columns.IndexOf("tempRichTextFile") >= 0 Then
                        .Columns("tempRichTextFile").Hidden = True
                    End If
                Catch
                End Try
                ' Row and alternate row colours come from the application appearance settings,
                ' replacing the designer's window colour.
                .Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
                .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
            End With
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "grdFiles_InitializeLayout")
            mStatus.ErrorMsg("There was a problem loading the File Manager.")
        End Try
    End Sub

    Protected Sub HandleResult(ByVal Result As System.Windows.Forms.DialogResult, ByVal sFile As String)
        Try
            ' Abort means the file is discarded and deleted from disk. Any other result, OK or
            ' Cancel alike, adds the file to the list.
            If Result = Windows.Forms.DialogResult.Abort Then
                Kill(sFile)
            Else
                AddFile(sFile)
            End If
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "HandleResult")
            mStatus.ErrorMsg("There was a problem handling a result")
        End Try
    End Sub

    Protected Sub AddFile(ByVal sFile As String)
        Try
            ' Appends one entry and rebinds without rescanning the folder. SetTopRow then
            ' re-sorts, so the new file takes its sorted place.
            SummaryAddFile(sFile)
            DataSrcSet()
            SetTopRow()
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "AddFile")
            mStatus.ErrorMsg("There was a problem adding a file.")
        End Try
    End Sub

    Private Sub grdFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFiles.Click
        Try
            ' Clicking the grid clears any message left over from an earlier command.
            mStatus.Reset()
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "grdFiles_Click")
            mStatus.ErrorMsg("There was a problem clicking on a file.")
        End Try
    End Sub

    Private Sub FileMgr_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            With mWidths
                ' Saves the current widths, then clears FirstLoad.
                .Persist()
                .FirstLoad = False
            End With
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "Closing")
            mStatus.ErrorMsg("There was a problem closing.")
        End Try
    End Sub

    Protected Sub SetTopRow()
        Try
            ' Set the active row on the first file to be first row.
            With grdFiles
                If Not .DisplayLayout Is Nothing AndAlso _
                    Not .DisplayLayout.Bands Is Nothing AndAlso _
                    .DisplayLayout.Bands.Count > 0 Then
                    ' Remove current sort column if any.
                    .DisplayLayout.Bands(0).SortedColumns.Clear()

                    ' Make sure the column exists.
                    If .DisplayLayout.Bands(0).Columns.Exists(msSortField) Then
                        ' Set the sort column on the first band.
                        If mfDescending Then
                            .DisplayLayout.Bands(0).Columns(msSortField).SortIndicator = SortIndicator.Descending
                        Else
                            .DisplayLayout.Bands(0).Columns(msSortField).SortIndicator = SortIndicator.Ascending
                        End If
                    Else
                        gLogger.Write("Sort field does not exist: " & msSortField)
                    End If
                End If
                ' Runs even when the band check fails or the sort column is missing. SetActiveRow
                ' handles an empty grid itself.
                SetActiveRow(mfDescending)
            End With
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "SetTopRow")
            gLogger.Write("Sort field was: " & msSortField)
        End Try
    End Sub

    Protected Overridable Sub SetActiveRow(ByVal fDescending As Boolean)
        Try
            With grdFiles
                If .Rows.Count > 0 Then
                    ' Makes active the first row visible in the scroll region. This is the top row
                    ' after sorting, whatever the direction.
                    .ActiveRow = .ActiveRowScrollRegion.FirstRow
                End If
            End With
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "SetActiveRow")
        End Try
    End Sub
    Protected Sub DerivedSetActiveRow(ByVal fDescending As Boolean)
        Try
            With grdFiles
                If .Rows.Count > 0 Then
                    ' Direction comes from the mfDescending field. With 5 rows and descending
                    ' order, Rows(4) becomes active; with ascending order, Rows(0) does.
                    If mfDescending Then
                        .ActiveRow = .Rows(.Rows.Count - 1)
                    Else
                        .ActiveRow = .Rows(0)
                    End If
                End If
            End With
        Catch exc As Exception
            gLogger.WriteException(exc, "FileMgr", "DerivedSetActiveRow")
        End Try
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub btnShowHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowHide.Click
        ' ImageIndex doubles as the panel state: 1 means the search panel is shown. The designer
        ' starts at 0 with SplitContainer2 hidden, so the first click shows it.
        If Me.btnShowHide.ImageIndex = 1 Then
            Me.btnShowHide.ImageIndex = 0
            Me.SplitContainer2.Visible = False
        Else
            Me.btnShowHide.ImageIndex = 1
            Me.SplitContainer2.Visible = True
        End If
    End Sub

    Private Sub UltraTabStripControl_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabStripControl.SelectedTabChanged

    End Sub
End Class
