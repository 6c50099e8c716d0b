Imports System.IO
Imports Sharp

''' <summary>
''' Lists the .rtf include files in gProduct.PathInclude and lets the user create, copy, delete and
''' open them. Load calls Gather, which wraps each file in a File object and binds the array to the
''' grid; the grid's hidden File column is the value the commands later read from the active row.
''' New and Copy show a modal PromptText and do their work inside its NewText handler, then call
''' Gather to refresh. Open looks up the style last used for the file, lets the user keep it or pick
''' another, stores the choice in gOptions and shows the Editor modally.
''' </summary>
Public Class IncludeDirectorySetup
#Region " Windows Form Designer generated code "

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mStatus = New StatusWrapper(Me.Status)
        ' Used only by the New handler to write an empty document to disk.
        mMsRTF = New MsRTF(Me.txtWords)
    End Sub

#End Region

    Private mStatus As StatusWrapper
    ''' <summary>
    ''' Rebuilt by every Gather call and bound directly as the grid's data source.
    ''' </summary>
    Private mFiles() As File
    Private mMsRTF As MsRTF
    ''' <summary>
    ''' WithEvents, so NewText fires into this form while the prompt is open.
    ''' </summary>
    Private WithEvents mfrmPromptFileNameNew As PromptText
    Private WithEvents mfrmPromptFileNameCopy As PromptText

    ''' <summary>
    ''' Double-clicking a row does the same as the Open tool; errors are logged instead of shown.
    ''' </summary>
    Private Sub grd_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.DoubleClick
        Try
            Open()
        Catch ex As Exception
            gLogger.WriteException(ex, "IncludeDirectorySetup", "grd_DoubleClick")
        End Try
    End Sub

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)
            With .Columns("NameOnly").Header
                .VisiblePosition = 0
                .Caption = "Name"
            End With
            .Columns("NameWithExtension").Hidden = True
            .Columns("NameOnly").Width = 500
            With .Columns("Size").Header
                .VisiblePosition = 1
                .Caption = "Size (Bytes)"
            End With
            ' Kept but hidden because Open, Copy and Delete read the file from this column.
            .Columns("File").Hidden = True
            .Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
            .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
        End With
    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        ' Clears the previous message before any command runs.
        mStatus.Reset()
        Select Case e.Tool.Key
            Case "New"
                NewFile()
            Case "Open"
                Open()
            Case "Copy"
                Copy()
            Case "Delete"
                Delete()
        End Select
    End Sub

    Private Sub grd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Click
        mStatus.Reset()
    End Sub

    Private Sub Gather()
        Dim sFileList() As String = Nothing
        ' Cleared first, so if GetFileList fails the grid is bound to Nothing and shows no rows.
        mFiles = Nothing
        Dim iMainCount As Int32
        If FileUtils.GetFileList(gProduct.PathInclude, "rtf", sFileList, 0) Then
            For ii As Int32 = 0 To sFileList.GetUpperBound(0)
                ' Grows the array one slot per file; with three files, iMainCount runs 0, 1, 2 and
                ' ends at 3.
                ReDim Preserve mFiles(iMainCount)
                mFiles(iMainCount) = New File(sFileList(ii))
                iMainCount += 1
            Next
        End If
        Me.grd.DataSource = mFiles
    End Sub

    Private Sub IncludeDirectorySetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Gather()
    End Sub

    Private Sub NewFile()
        Dim sNewFile As String
        sNewFile = Utils.UniqueNewFileName(SpeechCAT.gProduct.PathInclude, "rtf", Nothing, "", "", "")
        ' The suggested name is the unique name without path or extension.
        mfrmPromptFileNameNew = New PromptText(Path.GetFileNameWithoutExtension(sNewFile), "New File Name", "", True, "When entering the filename, paths and extensions are not required.", "Create")
        mfrmPromptFileNameNew.ShowDialog()
        ' Assigning Nothing detaches the NewText handler until the next call.
        mfrmPromptFileNameNew = Nothing
    End Sub

    Private Sub mfrmPromptFileNameNew_NewText(ByVal sText As String) Handles mfrmPromptFileNameNew.NewText
        Try
            UtilitiesWithDependencies.MakeFileName(sText)
            ' If the name already exists, nothing is created and no message is shown.
            If Not System.IO.File.Exists(sText) Then
                ' Clears the control before saving, so the new file starts empty.
                mMsRTF.ClearAll()
                mMsRTF.SaveFile(sText)
                Gather()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "PromptFileNameNew", "NewText")
        End Try
    End Sub

    Private Sub Delete()
        Try
            Dim sFile As String
            sFile = grd.ActiveRow.Cells("File").Text
            ' No is the default button, so pressing Enter does not delete.
            If MsgBox("Are you sure you want to delete the file: " & sFile & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                Utils.SafeDelete(sFile)
                Gather()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "IncludeDirectorySetup", "Delete")
        End Try
    End Sub

    Private Sub Copy()
        If grd.ActiveRow Is Nothing Then
            MsgBox("Select a file to copy.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim sNewFile As String
        sNewFile = Utils.UniqueNewFileName(SpeechCAT.gProduct.PathInclude, "rtf", Nothing, "", "", "")
        mfrmPromptFileNameCopy = New PromptText(Path.GetFileNameWithoutExtension(sNewFile), "Destination File Name", "", True, "When entering the filename, paths and extensions are not required.", "Copy")
        mfrmPromptFileNameCopy.ShowDialog()
        mfrmPromptFileNameCopy = Nothing
    End Sub

    Private Sub mfrmPromptFileNameCopy_NewText(ByVal sText As String) Handles mfrmPromptFileNameCopy.NewText
        Try
            UtilitiesWithDependencies.MakeFileName(sText)
            If Not System.IO.File.Exists(sText) Then
                ' Copies from the active row's file; the False argument is passed to SafeCopyFile
                ' as given.
                Utils.SafeCopyFile(grd.ActiveRow.Cells("File").Text, sText, False)
                Gather()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "PromptFileNameCopy", "NewText")
        End Try
    End Sub

    Private Sub Open()
        If Not grd.ActiveRow Is Nothing Then
            Dim sFile As String = grd.ActiveRow.Cells("File").Text
            Dim sStyleFile As String
            sStyleFile = gOptions.IncludeFileStyleFile(sFile)
            Dim tmpStyle As Style = Nothing
            ' An empty stored value means the file has no remembered style.
            If sStyleFile.Length > 0 Then
                tmpStyle = New Style(sStyleFile)
            End If
            ' OrElse stops before Title is read when no style was stored; answering No falls
            ' through to the style picker.
            If tmpStyle Is Nothing OrElse MsgBox("That include file was previously opened with the " & tmpStyle.Title & " style.  Select Yes to use this style or no to choose a new style.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Use The " & tmpStyle.Title & " Style?") = MsgBoxResult.No Then
                ' The wait cursor covers only the PromptStyle construction.
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                Dim frm As New PromptStyle
                Me.Cursor = System.Windows.Forms.Cursors.Default
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    ' Cancel leaves without saving, so the remembered style stays as it was.
                    frm.Dispose()
                    Exit Sub
                Else
                    sStyleFile = frm.StyleFile
                    frm.Dispose()
                End If
            End If
            ' Stored even when unchanged, so the next Open offers this same style.
            gOptions.IncludeFileStyleFile(sFile) = sStyleFile
            Dim e As Editor = New Editor(sFile, sStyleFile)
            e.ShowDialog(Me)
            e.Dispose()
        End If
    End Sub


End Class
