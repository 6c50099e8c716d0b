Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel

Public Class SpeakerInformationMaintenance

    ''' <summary>
    ''' Wraps the Status bar panel and carries every warning and error message this form shows; the
    ''' toolbar handler resets it before each action.
    ''' </summary>
    Private mStatus As StatusWrapper

#Region "New/Load/Closing"

#Region "New"

    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent, since Status is not created until that call runs.
        mStatus = New StatusWrapper(Status)
    End Sub

#End Region 'New

#Region "Load"

    Private Sub SpeakerInformationMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Binding the shared speaker list here lets grid edits reach gSpeakerInfo directly;
            ' the grid's InitializeLayout handler runs on binding and applies the column layout.
            grd.DataSource = gSpeakerInfo.Speakers
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerInformationMaintenance", "Load")
            mStatus.ErrorMsg("There was a problem loading this screen.")
        End Try
    End Sub

#End Region 'Load

#Region "Closing"

    Private Sub SpeakerInformationMaintenance_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        Cursor = Cursors.WaitCursor
        Try
            With gSpeakerInfo
                ' Sorting and saving happen only when an edit or a delete set Dirty, so closing
                ' without changes writes nothing; a failure is logged and the close still goes
                ' ahead.
                If .Dirty Then
                    .Sort()
                    .Save()
                End If
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakInformtenance", "SpeakerInformationMaintenance")
        End Try

        ' Sits after the Try block so the wait cursor is cleared whether or not the save threw.
        Cursor = Cursors.Default
    End Sub

#End Region 'Closing

#End Region 'New/Load/Closing

#Region "Grid Specifc Handlers"

#Region "Initialize Layout"

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles grd.InitializeLayout
        SCUtils.SetSpeakerInformationGrid(e)
    End Sub

#End Region 'Initialize Layout

#Region "After cell update"

    Private Sub grd_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles grd.AfterCellUpdate
        Try
            ' Only marks the list as changed; the save is deferred to the Closing handler.
            gSpeakerInfo.Dirty = True

        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerInformationMaintenance", "AfterCellUpdate")
            mStatus.ErrorMsg("There was a problem updating the data.")
        End Try
    End Sub

#End Region 'After cell update

#End Region 'Grid Specifc Handlers

#Region "Toolbars Manager"

#Region "Tool Click"

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            ' Clears any earlier message first, so the status bar only reflects the current
            ' action.
            mStatus.Reset()

            ' These keys must match the tool keys set in the designer; a key not listed here does
            ' nothing.
            Select Case e.Tool.Key
                Case "Open"
                    Open()
                Case "Delete"
                    Delete()
                Case "New"
                    NewSpeakerInfo()
                Case "Import"
                    Import()
                Case "Export"
                    Export(True)
                Case "Export Specified Speakers"
                    Export(False)
            End Select

        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerInformationMaintenance", "ToolClick")
            mStatus.ErrorMsg("There was a problem performing that request.")

        End Try
    End Sub

#End Region 'Tool Click

#End Region 'Toolbars Manager

#Region "Methods"

    Private Sub Import()
        Try
            Using ofd As New OpenFileDialog
                Dim dbFolder As String = "C:\Bririzo Speaker Exports\"
                If Not System.IO.Directory.Exists(dbFolder) Then
                    System.IO.Directory.CreateDirectory(dbFolder)
                End If
                ofd.InitialDirectory = dbFolder
                ofd.Filter = "Bririzo DB Export (*.asdbe)|*.asdbe"
                ' The dialog result is not checked, but a cancelled dialog leaves FileName empty,
                ' so nothing is appended.
                ofd.ShowDialog()
                If ofd.FileName <> "" Then
                    gSpeakerInfo.Append(ofd.FileName)
                End If
                ' Rebinds on every path, including cancel, so appended speakers appear in the
                ' grid.
                grd.DataSource = gSpeakerInfo.Speakers
            End Using
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerInformationMaintenance", "Import")
            mStatus.ErrorMsg("There was a problem importing that file.")
        End Try
    End Sub

    Private Sub Export(fullExport As Boolean)
        Try
            Dim dbFolder As String = "C:\Bririzo Speaker Exports\"
            If Not System.IO.Directory.Exists(dbFolder) Then
                System.IO.Directory.CreateDirectory(dbFolder)
            End If
            Dim localnow As Date = Now()

            ' Names the file from the machine name and the local time, without zero padding, so
            ' 9:05:07 gives "9-5-7"; two exports in the same second produce the same name.
            Dim saveFile = dbFolder & My.Computer.Name & "_" & localnow.Year.ToString & "-" & localnow.Month.ToString & "-" & localnow.Day.ToString & "_" & localnow.Hour.ToString & "-" & localnow.Minute.ToString & "-" & localnow.Second.ToString & ".asdbe"
            If fullExport Then
                ' File.Copy does not overwrite, so an existing file of the same name throws; the
                ' catch logs and reports it, and the folder prompt is skipped.
                System.IO.File.Copy(gSpeakerInfo.filName, saveFile)
            Else
                ' The picker receives the target path and does the chosen-speaker export itself;
                ' this method only shows it modally.
                Using picker As New SpeakerListExporterPicker(saveFile)
                    picker.ShowDialog()
                End Using
            End If
            If MsgBox("Display Export Folder?", MsgBoxStyle.YesNo, "Export Finished") = MsgBoxResult.Yes Then
                Process.Start(dbFolder)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerInformationMaintenance", "Export")
            mStatus.ErrorMsg("There was a problem exporting the speakers.")
        End Try
    End Sub

    Private Sub Open()
        Try
            ' The guard needs both a row count and an active row, since an active row can be
            ' missing even when rows exist.
            If grd.Rows.Count > 0 AndAlso grd.ActiveRow IsNot Nothing Then
                With CType(grd.ActiveRow.ListObject, SpeakerInformation)
                    ShowSpeakerInfoForShortName(.ShortName, -1, .Created, Me)
                End With
                ' Redraws the bound rows so edits made in the speaker dialog show without
                ' rebinding.
                grd.Refresh()
            Else
                mStatus.WarningMsg("There is no speaker selected.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerInformationMaintenance", "Open")
            mStatus.ErrorMsg("There was a problem opening that speaker.")
        End Try
    End Sub

    Private Sub Delete()
        Try
            If grd.Rows.Count > 0 AndAlso grd.ActiveRow IsNot Nothing Then
                ' Set before every Find so the lookup by short name runs under the same setting
                ' each time.
                gSpeakerInfo.MatchComplete = True
                If gSpeakerInfo.Find(grd.ActiveRow.Cells("ShortName").Value, "") Then
                    ' Removes the entry Find located, and the grid is rebound so the deleted row
                    ' disappears; nothing is removed when Find returns False.
                    gSpeakerInfo.RemoveSelected()
                    gSpeakerInfo.Dirty = True
                    grd.DataSource = gSpeakerInfo.Speakers
                End If
            Else
                mStatus.WarningMsg("There is no speaker selected.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerInformationMaintenance", "Delete")
            mStatus.ErrorMsg("There was a problem deleting that speaker.")
        End Try
    End Sub

    Private Sub NewSpeakerInfo()
        Try
            ' Empty short name and created values open the speaker dialog with no existing
            ' speaker, and the rebind below shows any speaker it added.
            ShowSpeakerInfoForShortName("", -1, "", Me)
            grd.DataSource = gSpeakerInfo.Speakers

        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakInformtenance", "NewSpeakerInfo")
        End Try

    End Sub

#End Region 'Methods

End Class
