' Lists the style files in the style folder in a grid and lets the user create, open, copy and
' delete them, as a FileMgr form. SummaryClear, SummarySetUpperBound and SummaryAddFile fill the
' mStyles array and the miCount counter, and DataSrcSet binds that array to grdFiles. To create or
' open a style, the form hides itself, shows a StyleEditor dialog, then shows itself again. Delete
' and copy work on the file in the selected row's File column, then call Gather to rebuild the
' list. Each action catches its own exceptions, logs them through gLogger and shows a status-bar
' error instead of passing the failure on.
Option Strict On
Option Explicit On 

Imports Infragistics.Win.UltraWinGrid

Public Class StyleMgr
    Inherits FileMgr

#Region "Member Variables"

    ''' <summary>
    ''' Style objects bound to the grid as its data source. The array is sized by
    ''' SummarySetUpperBound and grown one slot at a time by SummaryAddFile.
    ''' </summary>
    Private mStyles() As Style
    ''' <summary>
    ''' Number of slots filled so far in mStyles, and so the index SummaryAddFile writes next.
    ''' SummaryClear resets it to zero.
    ''' </summary>
    Private miCount As Integer

#End Region
    ''' <summary>
    ''' User-configured word for a style. It is read once in the constructor, so the caption and
    ''' toolbar text keep the value from the time the form was built.
    ''' </summary>
    Private msStyleIsCalled As String
    Public Sub New()
        ' Hands FileMgr the style folder from gProduct together with the "style" and "Title"
        ' values this manager works with.
        MyBase.New("style", gProduct.PathStyle, "Title", False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        msStyleIsCalled = gOptions.StyleIsCalled
        Me.Text = "Manage " & msStyleIsCalled & "s"

        ' Each caption is set before its tool is added with ToolAdd, so both buttons carry the
        ' configured style word.
        Me.ToolbarItemCaption("Delete") = "Delete " & msStyleIsCalled
        Me.ToolAdd(0, "Delete")
        Me.ToolbarItemCaption("Copy") = "Copy " & msStyleIsCalled
        Me.ToolAdd(0, "Copy")

        mWidths.Section = "StyleMgr"
        Me.ToolbarVisibility("Menu") = False

    End Sub

#Region "Toolbar Events"

    ''' <summary>
    ''' Dispatches the two tools this form adds. Any other tool name is ignored here, and a failure
    ''' in either action is logged with the tool name and reported in the status bar.
    ''' </summary>
    Protected Overrides Sub OnToolbarClick(ByVal toolName As String)
        Try
            Select Case toolName
                Case "Delete"
                    Me.DeleteStyle()
                Case "Copy"
                    Me.CopyStyle()
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "OnToolbarClick " & toolName)
            mStatus.ErrorMsg("There was a problem performing that task.")
        End Try
    End Sub

#End Region

#Region "Mgr Override"

    '---------------------------------------------------------------------------------------
    ' Procedure : SetActiveRow
    ' Purpose   : This method sets the active row.
    '---------------------------------------------------------------------------------------
    '
    Protected Overrides Sub SetActiveRow(ByVal fDescending As Boolean)
        ' Passes the sort direction straight to DerivedSetActiveRow without doing anything else.
        DerivedSetActiveRow(fDescending)
    End Sub

#End Region

#Region "Data and User Interface"

    ''' <summary>
    ''' Creates a style under a fresh file name with the title "Untitled", then edits it in a modal
    ''' StyleEditor while the manager is hidden. HandleResult receives the dialog result and the
    ''' file name so it can act on how the editor was closed.
    ''' </summary>
    Public Overrides Sub NewFile()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim sFile As String = Utils.UniqueNewFileName(gProduct.PathStyle, "style", Nothing, "", "", "")
            Dim oStyle As New Style(sFile)
            oStyle.Title = "Untitled"
            ' The manager stays hidden while the editor is open. The inner Try swallows editor
            ' errors, so the Visible = True line after it still runs and the form comes back.
            me.Visible = false
            Try
                Dim oStyleEditor As New StyleEditor(sFile)
                me.Cursor = Cursors.Default
                oStyleEditor.ShowDialog(Me)
                ' Unlike OpenFile, creating a style passes the editor's DialogResult on to
                ' HandleResult.
                HandleResult(oStyleEditor.DialogResult, sFile)
                oStyleEditor = Nothing
            Catch ex As Exception
                gLogger.WriteException(ex, "StyleMgr", "NewFile2")
                mStatus.ErrorMsg("There was a problem creating a new style.")
            End Try
            me.Visible = true
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "NewFile")
            mStatus.ErrorMsg("There was a problem creating a new style.")
        End Try
    End Sub

    Public Overrides Sub OpenFile()
        Try
            Dim sFile As String = Nothing
            ' Reads the File column of the selected grid row. When nothing is selected, the user
            ' gets a prompt and the editor is never opened.
            If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then
                MsgBox("Please select a style to open.", MsgBoxStyle.Information, "Please Select A Style To Open")
            Else
                Me.Visible = False
                Try
                    Me.Cursor = Cursors.WaitCursor
                    Dim oStyleEditor As New StyleEditor(sFile)
                    Me.Cursor = Cursors.Default
                    oStyleEditor.ShowDialog(Me)
                Catch ex As Exception
                    gLogger.WriteException(ex, "StyleMgr", "OpenFile2")
                    mStatus.ErrorMsg("There was a problem opening that style.")
                End Try
                ' Runs whether or not the editor failed, because the inner Catch handles editor
                ' errors, so the manager is always shown again after this step.
                Me.Visible = True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "OpenFile")
            mStatus.ErrorMsg("There was a problem opening that style.")
        End Try
    End Sub

    ''' <summary>
    ''' Drops the array and zeroes the count, so the next SummaryAddFile starts again at index 0.
    ''' </summary>
    Public Overrides Sub SummaryClear()
        Try
            mStyles = Nothing
            miCount = 0
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "SummaryClear")
            mStatus.ErrorMsg("There was a problem clearing the list.")
        End Try
    End Sub

    Public Overrides Sub DataSrcSet()
        Try
            ' Binds the array itself, which is Nothing right after SummaryClear.
            Me.grdFiles.DataSource = mStyles
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "DataSrcSet")
            mStatus.ErrorMsg("There was a problem creating the list.")
        End Try
    End Sub

    Public Overrides Sub SummarySetUpperBound(ByVal iUpperBound As Integer)
        Try
            ' Replaces the array with iUpperBound + 1 empty slots and does not touch miCount. For
            ' example, 4 gives slots 0 to 4.
            ReDim mStyles(iUpperBound)
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "SummarySetUpperBound")
            mStatus.ErrorMsg("There was a problem opening the style manager.")
        End Try
    End Sub

    Public Overrides Sub SummaryAddFile(ByVal sFile As String)
        Try
            ' Grows the array only when it is missing or full. With upper bound 2 (three slots)
            ' and miCount 3, ReDim Preserve mStyles(3) keeps slots 0 to 2 and adds slot 3. When
            ' SummarySetUpperBound has already made room, no reallocation happens.
            If mStyles Is Nothing OrElse miCount > mStyles.GetUpperBound(0) Then
                ReDim Preserve mStyles(miCount)
            End If

            mStyles(miCount) = New Style(sFile)

            miCount += 1
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "SummaryAddFile")
            mStatus.ErrorMsg("There was a problem creating the list.")
        End Try
    End Sub

#End Region

#Region "grdFiles"

    Private Sub grdFiles_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdFiles.InitializeLayout
        Try
            ' Column layout comes from the shared Style.SetLayout, so the grid shows the same
            ' columns that Style defines.
            Style.SetLayout(e, False)
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "InitGrid")
            mStatus.ErrorMsg("There was a problem formatting the display.")
        End Try
    End Sub

    Private Sub grdFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFiles.DoubleClick
        Try
            ' The inherited mfIgnoreDoubleClick flag can suppress opening the file when the row is
            ' double-clicked.
            If Not mfIgnoreDoubleClick Then
                Me.OpenFile()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "DoubleClick")
            mStatus.ErrorMsg("There was a problem double clicking.")
        End Try
    End Sub

#End Region

#Region "Private Sub"

    ''' <summary>
    ''' Deletes the selected style after several checks. It refuses when only one style file is
    ''' listed and asks for confirmation. It warns when cases refer to the style. It can also delete
    ''' the style's Cover, Cert and Layout files. Finally it refreshes the list.
    ''' </summary>
    Private Sub DeleteStyle()

        Try

            Dim sFile As String = Nothing
            Dim sStyleInUseBy As String() = Nothing
            Dim sUsedBy As String = ""

            If Not Utils.GetSelectedValue(Me.grdFiles, "File", sFile, 0) Then
                MsgBox("Please select a style to delete.", MsgBoxStyle.Information, "Please Select A Style To Delete")
            Else
                ' Upper-cased so that the later comparison with each case's StyleFile.ToUpper
                ' ignores letter case.
                sFile = sFile.ToUpper

                Dim oStyle As New Style(sFile)

                '
                ' Cannot delete last style
                '
                If Not Sharp.FileUtils.GetFileList(gProduct.PathStyle, "style", sStyleInUseBy, -1) OrElse sStyleInUseBy.GetUpperBound(0) = 0 Then
                    ' Reached when the style folder cannot be listed or the listing has exactly
                    ' one entry (upper bound 0), so the last remaining style is never deleted.
                    MsgBox("At least one style should exist.", MsgBoxStyle.Information, "Can't Delete Last Style")
                Else

                    '
                    ' Ask if you want to do it...
                    '
                    If MsgBox("The Style Titled: " & oStyle.Title & " will be deleted.  Are you sure?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Delete This Style?") = MsgBoxResult.Cancel Then Exit Sub

                    '
                    ' Check for cases referencing this style...
                    '
                    Dim iIndex As Integer

                    ' Reuses sStyleInUseBy, this time for the case file list. If the list cannot
                    ' be built, the reference check is skipped and deletion goes ahead.
                    If Sharp.FileUtils.GetFileList(gProduct.PathCase, "case", sStyleInUseBy, 0) Then

                        ' A single ASCase is created for the first case file, and its File is then
                        ' set to each case file in turn instead of building a new object per case.
                        Dim oCase As New ASCase(sStyleInUseBy(0))

                        '
                        ' Search all cases for existance of style...
                        '
                        Me.Cursor = Cursors.WaitCursor

                        For iIndex = 0 To sStyleInUseBy.GetUpperBound(0)

                            With oCase

                                .File = sStyleInUseBy(iIndex)

                                ' Each matching case adds a new line holding its title and
                                ' creation value, and those lines are shown in the next prompt.
                                If .StyleFile.ToUpper = sFile Then
                                    sUsedBy &= ControlChars.NewLine & .Title & ", " & .Created
                                End If

                            End With

                        Next iIndex

                        Me.Cursor = Cursors.Default

                        '
                        ' Check results...
                        '
                        If sUsedBy.Length > 0 Then
                            ' DefaultButton2 makes No the default answer. Choosing No leaves the
                            ' style and all its files untouched.
                            If MsgBox("This " & gOptions.StyleIsCalled & " is referenced.  Would you like to delete it anyway?  It is used by the following " & gOptions.CaseIsCalled & "(s):" & sUsedBy, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, gOptions.CaseIsCalled & "(s) Are Using This " & gOptions.StyleIsCalled) = MsgBoxResult.No Then Exit Sub
                        End If

                    End If

                    '
                    ' Check for unique includes
                    '
                    Dim sIncludesToDelete As String
                    ' Three flags: bIncludesToDelete means at least one include path is set,
                    ' bDeleteIncludes means the user agreed to delete them, and bDeletedIncludes
                    ' means they were actually deleted.
                    Dim bIncludesToDelete As Boolean
                    Dim bDeleteIncludes As Boolean
                    Dim bDeletedIncludes As Boolean
                    Dim sIncludesInUse As String

                    ' Whatever their names say, these three strings hold the Cover, Cert and
                    ' Layout sections of the prompt, in that order.
                    sIncludesToDelete = "Cover: " & ControlChars.NewLine
                    sIncludesInUse = "Cert: " & ControlChars.NewLine
                    Dim sIncludesWordList As String = "Layout: " & ControlChars.NewLine
                    ' Each non-empty include adds its bare file name to its section and sets
                    ' bIncludesToDelete. An empty one adds "None." instead.
                    If oStyle.Cover.Length > 0 Then
                        sIncludesToDelete &= System.IO.Path.GetFileName(oStyle.Cover) & ControlChars.NewLine & ControlChars.NewLine
                        bIncludesToDelete = True
                    Else
                        sIncludesToDelete &= "None." & ControlChars.NewLine & ControlChars.NewLine
                    End If
                    If oStyle.Cert.Length > 0 Then
                        sIncludesInUse &= System.IO.Path.GetFileName(oStyle.Cert) & ControlChars.NewLine & ControlChars.NewLine
                        bIncludesToDelete = True
                    Else
                        sIncludesInUse &= "None." & ControlChars.NewLine & ControlChars.NewLine
                    End If
                    If oStyle.Layout.Length > 0 Then
                        sIncludesWordList &= System.IO.Path.GetFileName(oStyle.Layout) & ControlChars.NewLine & ControlChars.NewLine
                        bIncludesToDelete = True
                    Else
                        sIncludesWordList &= "None." & ControlChars.NewLine & ControlChars.NewLine
                    End If


                    Dim sOtherStyles As String = Nothing

                    ' Asks only when some include exists, with No as the default. When no include
                    ' is set, the style file alone is deleted.
                    If bIncludesToDelete AndAlso MsgBox("The Style: " & oStyle.Title & " uses the following files:" & ControlChars.NewLine & ControlChars.NewLine & sIncludesToDelete & sIncludesInUse & sIncludesWordList & "Would you like to delete these files as well?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

                        bDeleteIncludes = True

                        ' When FindIncludesInOtherStyles returns False, all three includes are
                        ' deleted together. When it returns True, none are deleted, and
                        ' sOtherStyles is later shown in the warning.
                        If Not oStyle.FindIncludesInOtherStyles(sOtherStyles) Then
                            Utils.SafeDelete(oStyle.Cert)
                            Utils.SafeDelete(oStyle.Cover)
                            Utils.SafeDelete(oStyle.Layout)
                            bDeletedIncludes = True
                        End If

                    End If

                    '
                    ' Delete style...
                    '
                    Utils.SafeDelete(sFile)

                    '
                    ' Refresh display...
                    '
                    gMemory.Free()
                    ' Rebuilds the list after the style file is gone, so the deleted row
                    ' disappears from the grid.
                    Me.Gather()

                    '
                    ' Check for include problem...
                    '
                    If bDeleteIncludes AndAlso Not bDeletedIncludes Then
                        ' The user asked for the includes to go but they were kept, so the warning
                        ' says the style file itself was still deleted.
                        mStatus.WarningMsg("The Style was deleted but the includes were not.  At least one include was used in additional style(s): " & sOtherStyles & ".")
                    End If

                End If

            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "DeleteStyle")
            mStatus.ErrorMsg("There was a problem deleting the style.")
        End Try

    End Sub

#End Region

#Region "Manage Copies"

    ''' <summary>
    ''' Copies the selected style file to a fresh name in the style folder and prefixes the copy's
    ''' title. A title of "Report", for example, becomes "Copy of Report". Gather then rebuilds the
    ''' list so the copy appears.
    ''' </summary>
    Private Sub CopyStyle()
        Try
            Dim fSource As String = Nothing
            Dim fTarget As String
            If Not Utils.GetSelectedValue(Me.grdFiles, "File", fSource, 0) Then
                MsgBox("Please select a style to copy.", MsgBoxStyle.Information, "Please Select A Style To Copy")
            Else
                fTarget = Utils.UniqueNewFileName(gProduct.PathStyle, "style", Nothing, "", "", "")
                ' The copy must exist on disk before the Style object is built from fTarget in the
                ' next step.
                Utils.SafeCopyFile(fSource, fTarget, False)
                Dim oNewStyle As New Style(fTarget)
                oNewStyle.Title = "Copy of " & oNewStyle.Title
                Me.Gather()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleMgr", "CopyStyle")
            mStatus.ErrorMsg("There was a problem copying the style.")
        End Try
    End Sub

#End Region

End Class
