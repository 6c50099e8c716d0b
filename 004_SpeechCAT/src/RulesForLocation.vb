Option Explicit On
imports Infragistics.Win.UltraWinStatusBar
imports Infragistics.Win.UltraWinToolbars
''' <summary>
''' Shows one location's rules by reading a word-rule file and a phrase-rule file into lstRules, one
''' RealtimeRulesPanel per rule. Edits and deletes write back to those files and then reload the
''' whole list. A modeless FindRule window drives text searches through its FindText event.
''' </summary>
Public Class RulesForLocation

    ''' <summary>
    ''' Created in Load rather than in the constructor, and saved when the form closes.
    ''' </summary>
    Private mSize As FormSizeSaver
    ''' <summary>
    ''' Paths of the phrase and word rule files. DeleteRule picks one of them by the rule's
    ''' IsPhraseReplacement flag, and ReplaceRule receives both.
    ''' </summary>
    Private msPhrases As String
    Private msWords As String
    Private mStatus As StatusWrapper
    Public Sub New(ByVal sLocation As String, ByVal sPhrases As String, ByVal sWords As String)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.mStatus = New StatusWrapper(Status)
        ' Appends the location to the designer caption, so a location of "Room 2" gives "Rules For
        ' Location: Room 2".
        Me.Text = Text & " " & sLocation
        Me.msPhrases = sPhrases
        Me.msWords = sWords

    End Sub
    ''' <summary>
    ''' The Find window is shown without an owner, so it would stay open after this form closes
    ''' unless it is closed here.
    ''' </summary>
    Private Sub RulesForLocation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            mSize.Save()
            If Not mfrmFind Is Nothing AndAlso Not mfrmFind.IsDisposed Then
                mfrmFind.Close()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "FormClosing")
        End Try
    End Sub

    Private Sub RulesForLocation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mSize = New FormSizeSaver(Me, Nothing, 1)
            LoadRules()
            ' Selecting the first rule gives Edit and Delete a target without a click; an empty
            ' list keeps SelectedIndex at -1.
            If Me.lstRules.Items.Count > 0 Then
                Me.lstRules.SelectedIndex = 0
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "Load")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the list from disk with the words file first, so word rules fill the top rows and
    ''' phrase rules follow. Edit and Delete call this after every change, which is why they
    ''' reselect a row afterwards.
    ''' </summary>
    Private Sub LoadRules()
        Try
            lstRules.Items.Clear()
            LoadFile(Me.msWords)
            LoadFile(Me.msPhrases)
            lstRules.Invalidate()
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "LoadRules")
        End Try
    End Sub
    ''' <summary>
    ''' A missing file is skipped without a message, so a location with only one kind of rule still
    ''' loads.
    ''' </summary>
    Private Sub LoadFile(ByVal sFile As String)
        Try
            If System.IO.File.Exists(sFile) Then
                Dim sData As String
                Dim rrp As RealtimeRulesPanel
                Dim sItems() As String = Nothing

                sData = TextFileToString(sFile)

                ' Splitting on CR alone leaves the LF of a CRLF pair at the start of each later
                ' piece, which the next line strips.
                For Each sRule As String In sData.Split(ControlChars.Cr)
                    If Microsoft.VisualBasic.Left(sRule, 1) = ControlChars.Lf Then sRule = Microsoft.VisualBasic.Mid(sRule, 2)
                    ' Each line holds LHS|RHS followed by zero or more unless fields. For example,
                    ' "a|b|c|d" gives LHS "a", RHS "b", and unless entries "c" and "d".
                    sItems = sRule.Split("|"c)
                    ' At least two fields are required, so blank lines and a trailing empty piece
                    ' after the final newline are dropped.
                    If sItems.GetUpperBound(0) >= 1 Then
                        rrp = New RealtimeRulesPanel
                        rrp.LHS = sItems(0)
                        rrp.RHS = sItems(1)
                        For N As Integer = 2 To sItems.GetUpperBound(0)
                            rrp.AddUnless(sItems(N), False)
                        Next
                        ' Every panel takes the list's ItemHeight, which the designer sets to 50,
                        ' so all rows are the same height.
                        rrp.Height = lstRules.ItemHeight
                        lstRules.Items.Add(rrp)
                    End If

                Next 'Next line or (/phrase)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "LoadFile")
        End Try
    End Sub
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            mStatus.Reset()
            ' Keys match the tool keys set in the designer; any other key does nothing.
            Select Case e.Tool.Key
                Case "Delete"
                    Delete()
                Case "Edit"
                    Edit()
                Case "Find"
                    Find()
                Case "Find Next"
                    FindNext()
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "UltraToolbarsManager_ToolClick")
        End Try
    End Sub
    Private Sub Delete()
        Try
            If Me.lstRules.SelectedIndex = -1 Then
                mStatus.WarningMsg("Please select a rule to delete.")
            Else
                Dim rrp As RealtimeRulesPanel = DirectCast(Me.lstRules.SelectedItem, RealtimeRulesPanel)
                ' The position is kept because LoadRules clears the list, which loses the
                ' selection.
                Dim N As Integer = lstRules.SelectedIndex

                ' DefaultButton2 makes No the default, so pressing Enter does not delete.
                If MsgBox("Are you sure you want to delete the selected rule (Rule Replace Text is '" & rrp.LHS & "')?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Delete Rule, Are You Sure?") = MsgBoxResult.Yes Then
                    DeleteRule(rrp.Rule, rrp.IsPhraseReplacement)
                    LoadRules()
                    mStatus.GoodMsg("Deleted rule.", "Msg")
                    ' Reselects the same row, which now holds the next rule. For example, with 5
                    ' rules and index 4 deleted, 4 rules remain and index 3 is selected; an empty
                    ' list gets -1.
                    If lstRules.Items.Count > N Then
                        lstRules.SelectedIndex = N
                    Else
                        lstRules.SelectedIndex = lstRules.Items.Count - 1
                    End If
                End If

            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "Delete")
        End Try
    End Sub

    ''' <summary>
    ''' Only chooses which file to change; RealtimeRulesPanel.DeleteRule locates the rule text
    ''' inside that file.
    ''' </summary>
    Private Sub DeleteRule(ByVal sRule As String, ByVal fPhrase As Boolean)
        Try
            Dim sFile As String = Nothing
            If fPhrase Then
                sFile = Me.msPhrases
            Else
                sFile = Me.msWords
            End If
            RealtimeRulesPanel.DeleteRule(sRule, sFile)
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "DeleteRule")
            Throw
        End Try
    End Sub
    Private Sub Edit()
        Try
            If Me.lstRules.SelectedIndex = -1 Then
                mStatus.WarningMsg("Please select a rule to edit.")
            Else
                Dim f As New EditRealtimeRule
                ' This form stays hidden while the dialog is open. The inner Try makes sure
                ' Visible is restored even if filling or saving the rule throws.
                Me.Visible = False
                Try
                    Dim rrp As RealtimeRulesPanel = DirectCast(Me.lstRules.SelectedItem, RealtimeRulesPanel)

                    f.txtLHS.Text = rrp.LHS
                    f.txtRHS.Text = rrp.RHS
                    ' f.rrp gets a copy of the selected rule for the dialog to edit. On OK, the
                    ' old and edited panels go to ReplaceRule together with both file paths.
                    f.rrp.LHS = rrp.LHS
                    f.rrp.RHS = rrp.RHS
                    f.rrp.UnlessClause = rrp.UnlessClause

                    If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        RealtimeRulesPanel.ReplaceRule(rrp, f.rrp, msPhrases, msWords)
                        LoadRules()
                        ' After the reload the old panel objects are gone, so the edited rule is
                        ' found again by its Rule text; if nothing matches, no row stays selected.
                        SelectRule(f.rrp.Rule)
                        mStatus.GoodMsg("Changed rule.", "Msg")
                    End If
                Catch ex As Exception
                    gLogger.WriteException(ex, "RulesForLocation", "Delete2")
                End Try
                Me.Visible = True
                f.Dispose()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "Delete")
        End Try
    End Sub
    ''' <summary>
    ''' Scans from the top and selects the first row whose Rule text equals sRule.
    ''' </summary>
    Private Sub SelectRule(ByVal sRule As String)
        Try
            For N As Integer = 0 To lstRules.Items.Count - 1
                If DirectCast(Me.lstRules.Items(N), RealtimeRulesPanel).Rule = sRule Then
                    lstRules.SelectedIndex = N
                    Exit For
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "SelectRule")
        End Try
    End Sub

    ''' <summary>
    ''' Only one FindRule window is kept. A new one is made only when none exists or the last one
    ''' was closed and disposed.
    ''' </summary>
    Private Sub Find()
        Try
            If mfrmFind Is Nothing OrElse mfrmFind.IsDisposed Then
                mfrmFind = New FindRule
                mfrmFind.Show()
            End If
            mfrmFind.BringToFront()
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "Delete")
        End Try
    End Sub
    ''' <summary>
    ''' F3 repeats the stored search, continuing from the selection. Until some search text has been
    ''' entered, it opens the Find window instead.
    ''' </summary>
    Private Sub FindNext()
        Try
            If msFindText.Length = 0 Then
                Find()
            Else
                LocalFindText(msFindText, mfMatchCase, mfSearchUp, True)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "Delete")
        End Try
    End Sub
    ''' <summary>
    ''' Searching for the same text again continues from the current row, while new text restarts
    ''' from the first row (or the last row when searching up). The options are stored for FindNext.
    ''' </summary>
    Private Sub mfrmFind_FindText(ByVal sText As String, ByVal fMatchCase As Boolean, ByVal fSearchUp As Boolean) Handles mfrmFind.FindText
        Try
            Dim fFindNext As Boolean = (sText = msFindText)

            msFindText = sText
            mfMatchCase = fMatchCase
            mfSearchUp = fSearchUp
            LocalFindText(sText, fMatchCase, fSearchUp, fFindNext)
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesForLocation", "Find")
        End Try
    End Sub
    ''' <summary>
    ''' Looks for sText as a substring of LHS, RHS or UnlessClause using the current culture, and
    ''' selects the first hit walking from nStart toward nEnd, without wrapping around.
    ''' </summary>
    Private Sub LocalFindText(ByVal sText As String, ByVal fMatchCase As Boolean, ByVal fSearchUp As Boolean, ByVal fFindNext As Boolean)

        Dim rrp As RealtimeRulesPanel
        Dim sc As System.StringComparison
        Dim nStart As Integer
        Dim nEnd As Integer
        Dim nStep As Integer
        Dim nPosn As Integer


        If fMatchCase Then
            sc = StringComparison.CurrentCulture
        Else
            sc = StringComparison.CurrentCultureIgnoreCase
        End If

        ' For example, with 10 rows, row 3 selected, searching up and continuing, rows 2, 1 and 0
        ' are checked; a fresh upward search starts at row 9.
        If fSearchUp Then
            If fFindNext Then
                nStart = lstRules.SelectedIndex - 1
                If lstRules.SelectedIndex < 0 Then
                    nStart = lstRules.Items.Count - 1
                End If
            Else
                nStart = lstRules.Items.Count - 1
            End If
            nEnd = 0
            nStep = -1
        Else
            ' Continuing down starts after the selection, so nothing is checked past the last row;
            ' with nothing selected, -1 + 1 starts at row 0.
            If fFindNext Then
                nStart = lstRules.SelectedIndex + 1
            Else
                nStart = 0
            End If
            nEnd = lstRules.Items.Count - 1
            nStep = 1
        End If

        ' With no items the start can be clamped to 0 or -1, and the loop would then index an
        ' empty list.
        If lstRules.Items.Count > 0 Then
            For nPosn = nStart To nEnd Step nStep
                rrp = DirectCast(lstRules.Items(nPosn), RealtimeRulesPanel)
                If rrp.LHS.IndexOf(sText, sc) > -1 _
                    OrElse rrp.RHS.IndexOf(sText, sc) > -1 _
                    OrElse rrp.UnlessClause.IndexOf(sText, sc) > -1 Then


                    lstRules.SelectedIndex = nPosn
                    Exit Sub
                End If
            Next
        End If
        ' A miss clears the selection; the message shows the start as a 1-based row, so nStart 4
        ' reads "row 5".
        lstRules.SelectedIndex = -1
        mStatus.WarningMsg("Starting from row " & (nStart + 1).ToString & ", searching " & CStr(IIf(fSearchUp, "up", "down")) & ", and " & CStr(IIf(fMatchCase, "matching", "not matching")) & " case, the text was not found.")
    End Sub

#Region " Form Designer Code "
    ''' <summary>
    ''' WithEvents ties mfrmFind_FindText to whichever FindRule instance is currently assigned here.
    ''' </summary>
    Private WithEvents mfrmFind As FindRule
    ''' <summary>
    ''' Starts empty so that FindNext opens the Find window first. FindText also compares against it
    ''' to decide between continuing and restarting.
    ''' </summary>
    Private msFindText As String = ""
    Private mfMatchCase As Boolean
    Private mfSearchUp As Boolean
#End Region


End Class
