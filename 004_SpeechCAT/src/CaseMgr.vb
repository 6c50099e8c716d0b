Imports Infragistics.Win.UltraWinGrid

Partial Public Class CaseMgr
    Inherits FileMgr

    ''' <summary>
    ''' Where a tool goes: eRight is the Main toolbar (index 0), where the other managers add
    ''' their Delete and Copy tools.
    ''' </summary>
    Private Enum ToolLocation
        eRight = 0
    End Enum

    Private mCases() As ASCase
    Private miCount As Integer
    Private msStyle As String       'style of first case
    Private mfShowStyle As Boolean
    Private msCaseIsCalled As String
    Private msStyleIsCalled As String

    Public Sub New()
        MyBase.New("case", gProduct.PathCase, "Title", False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        msCaseIsCalled = gOptions.CaseIsCalled
        msStyleIsCalled = gOptions.StyleIsCalled

        Me.Text = "Manage " & msCaseIsCalled & "s"

        'ADD TOOLBAR BUTTONS
        MyBase.ToolbarItemCaption("Delete") = "Delete " & msCaseIsCalled
        ToolAdd(ToolLocation.eRight, "Delete")
        MyBase.ToolbarItemCaption("Copy") = "Copy " & msCaseIsCalled
        ToolAdd(ToolLocation.eRight, "Copy")

        'BEGIN COLUMN WIDTH PERSISTENCE CODE
        mWidths.Section = "CaseMgr"
        'END COLUMN WIDTH PERSISTENCE CODE
        MyBase.ToolbarVisibility("Menu") = False
    End Sub

    Protected Overrides Sub OnToolbarClick(ByVal toolName As String)
        Try
            'DETERMINE WHICH TOOLBAR BUTTON WAS CLICKED AND REDIRECT IT TO THE APPROPRIATE SUB
            Select Case toolName
            Case "Delete" : Call DeleteCase()
            Case "Copy" : Call CopyCase()
            End Select

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "OnToolbarClick " & toolName)
            mStatus.ErrorMsg("There was a problem performing an action.")
        End Try
    End Sub

    Public Overrides Sub DataSrcSet()
        Try
            'SET DATA SOURCE TO CASE SUMMARY ARRAY
            'NOTE: arrays that serve as datasources must be resized as items are added dynamicaly
            grdFiles.DataSource = mCases

            'IF THERE IS NO "NONE" CASE, CREATE ONE AND MAKE SURE THAT THERE IS A RECORD FOR IT IN mCases
            Dim fExists As Boolean
            For Each oCase As ASCase In If(mCases, New ASCase() {})
                If oCase.Title.ToUpper = "NONE" Then
                    fExists = True
                    Exit For
                End If
            Next
            If fExists = False Then
                Call Main.CreateCase(False, "NONE")
                Gather()
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "DataSrcSet")
            mStatus.ErrorMsg("There was a problem showing the case list.")
        End Try

    End Sub

    Protected Overloads Overrides Sub SetActiveRow(ByVal fDescending As Boolean)
        DerivedSetActiveRow(fDescending)
    End Sub

    Public Overloads Overrides Sub NewFile()
        Try
            Dim sNewFile As String = Main.CreateCase(False, "Untitled")

            Cursor = Cursors.WaitCursor
            Dim oCaseEditor As New OnlyCaseEditor(sNewFile)
            Cursor = Cursors.Default
            Visible = False
            Try
                With oCaseEditor
                    .ShowDialog(Me)
                    HandleResult(.DialogResult, sNewFile)
                    .Dispose()
                End With
                oCaseEditor = Nothing
            Catch ex As Exception
                gLogger.WriteException(ex, "CaseMgr", "NewFile2")
            End Try
            Visible = True

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "NewFile")
            mStatus.ErrorMsg("There was a problem creating the new file.")
        End Try
    End Sub

    Public Overloads Overrides Sub OpenFile()
        Dim sFile As String = Nothing

        Try
            'IF NO CASE IS SELECTED PROMPT USER TO SELECT ONE
            If Not Utils.GetSelectedValue(grdFiles, "File", sFile, 0) Then
                mStatus.AttentionMsg("Please select a case to open.")
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor
            Dim oCaseEditor As New OnlyCaseEditor(sFile)
            Cursor = Cursors.Default
            Visible = False
            Try
                oCaseEditor.ShowDialog(Me)
                oCaseEditor.Dispose()
                oCaseEditor = Nothing
            Catch ex As Exception
                gLogger.WriteException(ex, "CaseMgr", "OpenFile2")
            End Try
            Visible = True

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "OpenFile")
            mStatus.ErrorMsg("There was a problem opening the case editor.")
        End Try
    End Sub

    Public Overrides Sub SummaryAddFile(ByVal sFile As String)
        Try
            'IF THE ARRAY IS NOT YET DECLARED OR IT'S NOT LARGE ENOUGH, RESIZE IT 
            If mCases Is Nothing OrElse miCount > mCases.GetUpperBound(0) Then
                ReDim Preserve mCases(miCount)
            End If
            mCases(miCount) = New ASCase(sFile)

            'DETERMINE IF STYLE COLUMN NEEDS TO SHOWN
            If miCount = 0 Then 'if this is the first case, get its style
                msStyle = mCases(miCount).Style
            ElseIf mfShowStyle = False AndAlso mCases(miCount).Style <> msStyle Then
                mfShowStyle = True
            End If

            miCount += 1

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "SummaryAddFile")
            mStatus.ErrorMsg("There was a problem opening the case editor.")
        End Try
    End Sub

    Public Overrides Sub SummaryClear()
        Try
            miCount = 0
            mCases = Nothing
            mfShowStyle = False

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "SummaryClear")
            mStatus.ErrorMsg("There was a problem opening the case editor.")
        End Try
    End Sub

    Public Overrides Sub SummarySetUpperBound(ByVal iUpperBound As Integer)
        Try
            ReDim mCases(iUpperBound)

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "SummarySetUpperBound")
            mStatus.ErrorMsg("There was a problem opening the case editor.")
        End Try
    End Sub


    Private Sub grdFiles_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) _
    Handles grdFiles.InitializeLayout

        Try
            Dim oBand As UltraGridBand = e.Layout.Bands(0)
            With oBand
                Dim oColumn As UltraGridColumn = .Columns("Title")
                oColumn.Header.VisiblePosition = 1
                oColumn.Header.Caption = msCaseIsCalled

                .Columns("Modified").Hidden = True
                .Columns("Style").Hidden = Not mfShowStyle
                If mfShowStyle Then
                    .Columns("Style").Header.VisiblePosition = 2
                    .Columns("Style").Header.Caption = msStyleIsCalled
                End If
                .Columns("StyleFile").Hidden = True
            End With
            oBand = Nothing

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "grdFiles_InitializeLayout")
            mStatus.ErrorMsg("There was a problem displaying the case grid.")
        End Try
    End Sub

    Private Sub grdFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFiles.DoubleClick
        Try
            If Not mfIgnoreDoubleClick Then Call OpenFile()

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "grdFiles_DoubleClick")
            mStatus.ErrorMsg("There was a problem double clicking.")
        End Try
    End Sub


    Private Sub DeleteCase()
        Try
            Dim sFile As String = Nothing

            'IF NO CASE IS SELECTED PROMPT USER TO SELECT ONE
            If Not Utils.GetSelectedValue(grdFiles, "File", sFile, 0) Then
                MsgBox("Please select a case to delete.", MsgBoxStyle.Information, "Please Select A Case To Delete")
                Exit Sub
            End If

            sFile = sFile.ToUpper()
            Dim oCase As New ASCase(sFile)
            If oCase.Title.ToUpper().Trim <> "NONE" Then
                'IF THE CASE CAN NOT BE DELETED EXIT SUB
                If JobsExist(gProduct.PathJob, sFile, "Current") OrElse JobsExist(gProduct.PathHistory, sFile, "History") Then Exit Sub
            Else
                MsgBox("NONE Case cannot be deleted")
                Exit Sub
            End If

            Utils.SafeDelete(sFile)
            gMemory.Free()
            Gather()

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "DeleteCase")
            mStatus.ErrorMsg("There was a problem double clicking.")
        End Try
    End Sub

    Public Function JobsExist(ByVal sPath As String, ByVal sJobFile As String, ByVal sModifier As String) As Boolean
        Try
            'LOOK FOR JOBS THAT USE THE CASE TO BE DELETED
            Dim sList As String = ""
            Dim asFiles() As String = Nothing
            If Sharp.FileUtils.GetFileList(sPath, "job", asFiles, 0) Then
                Dim oCase As New Job(asFiles(0))
                Cursor = Cursors.WaitCursor
                For i As Integer = 0 To asFiles.GetUpperBound(0)
                    With oCase
                        .File = asFiles(i)
                        If .CaseFile.ToUpper = sJobFile Then sList &= vbCrLf & .Title & ", " & .DisplayDate
                    End With
                Next
                Cursor = Cursors.Default

                'IF THERE ARE ANY JOBS LISTED, EXIT SUB
                If sList.Length > 0 Then
                    MsgBox("This Case can not be deleted because the following " & sModifier & _
                    " Jobs are using it:" & sList, MsgBoxStyle.Information, "Jobs Are Using This Case")
                    Return True
                End If
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "JobsExist")
            mStatus.ErrorMsg("There was a problem double clicking.")
            Return True
        End Try
    End Function

    Private Sub CopyCase()
        Try
            Dim sFile As String = Nothing

            'IF NO FILE IS SELECTED PROMPT USER TO SELECT ONE
            If Not Utils.GetSelectedValue(grdFiles, "File", sFile, 0) Then
                MsgBox("Please select a " & Main.gOptions.CaseIsCalled & " to copy.", _
                       MsgBoxStyle.Information, "Please Select A Style To Copy")
                Exit Sub
            End If

            'DETERMINE A UNIQUE FILE NAME FOR NEW CASE
            Dim sSrcFile As String = sFile
            sFile = Utils.UniqueNewFileName(gProduct.PathCase, "case", Nothing, "", "", "")

            'CREATE A NEW CASE
            Utils.SafeCopyFile(sSrcFile, sFile, False)

            'UPDTE THE TITLE OF THE CREATED CASE
            Dim oCase As New ASCase(sFile)
            oCase.Title = "Copy of " & oCase.Title

            'RE-OPEN CASE LIST
            Gather()

        Catch ex As Exception
            gLogger.WriteException(ex, "CaseMgr", "CopyCase")
            mStatus.ErrorMsg("There was a problem copying the case.")
        End Try
    End Sub
End Class
