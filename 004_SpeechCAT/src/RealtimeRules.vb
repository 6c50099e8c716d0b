Imports System.IO

''' <summary>
''' Routes this dialog's buttons to per-location rule files. The Advanced tab reads the location
''' from cboDestination, and the Manage Rules tab reads it from cboManageLocation through
''' SetLocation. Child dialogs open modally while this form is hidden.
''' </summary>
Public Class RealtimeRules

    ''' <summary>
    ''' Shared with the Utils and RealtimeRulesPanel helpers so they can post messages to the status
    ''' bar. It can only be built after InitializeComponent, because Status does not exist before
    ''' then.
    ''' </summary>
    Private mStatus As StatusWrapper

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mStatus = New StatusWrapper(Me.Status)

        ' Both combos are filled the same way, because the Select Case blocks below compare their
        ' text against the same four names: "Main", "Court Reporting", "Captioning" and "CART".
        RealtimeRulesPanel.SetDestinations(Me.cboDestination, Nothing)
        RealtimeRulesPanel.SetDestinations(Me.cboManageLocation, Nothing)
    End Sub

    Private Sub btnWordReplacements_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWordReplacements.Click

        Try
            Dim fileName As String = Nothing
            ' Text that matches no case leaves fileName as Nothing, so the click opens nothing.
            Select Case cboDestination.Text
                Case "Main"
                    ' False as the third argument selects the word file for the location. The
                    ' phrase button passes True for the same location.
                    fileName = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Main, Nothing, False, Nothing)
                Case "Court Reporting"
                    fileName = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCourt, Nothing, False, Nothing)
                Case "Captioning"
                    fileName = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCaptioning, Nothing, False, Nothing)
                Case "CART"
                    fileName = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCART, Nothing, False, Nothing)
            End Select
            If Not (fileName Is Nothing) Then
                ' A missing file is first created holding a single line break, so there is always
                ' an existing file to open.
                If Not IO.File.Exists(fileName) Then Utils.StringToTextFile(vbCrLf, fileName)
                Utils.ShowInNotepad(fileName, mStatus)
            End If
        Catch ex As Exception
            ' Failures are only logged, and the user sees no message.
            gLogger.WriteException(ex, "RealtimeRules", "WordReplacementsClick")
        End Try
    End Sub

    Private Sub btnPhraseReplacements_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhraseReplacements.Click

        Try
            Dim fileName As String = Nothing
            Select Case cboDestination.Text
                Case "Main"
                    ' True as the third argument selects the phrase file, which Optimize and
                    ' Edit/Delete also use as their first input.
                    fileName = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Main, Nothing, True, Nothing)
                Case "Court Reporting"
                    fileName = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCourt, Nothing, True, Nothing)
                Case "Captioning"
                    fileName = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCaptioning, Nothing, True, Nothing)
                Case "CART"
                    fileName = RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.ViewCART, Nothing, True, Nothing)
            End Select
            If Not (fileName Is Nothing) Then
                If Not IO.File.Exists(fileName) Then Utils.StringToTextFile(vbCrLf, fileName)
                Utils.ShowInNotepad(fileName, mStatus)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRules", "PhraseReplacementsClick")
        End Try

    End Sub

    Private Sub btnEditPrefixes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditPrefixes.Click
        ' Prefixes and suffixes are not kept per location. This is one shared file, and the name
        ' is appended to PathHardCodedData directly, so that path must end with a separator.
        Utils.ShowInNotepad(gProduct.PathHardCodedData & "prefixes.txt", mStatus)
    End Sub

    Private Sub btnEditSuffixes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSuffixes.Click
        Utils.ShowInNotepad(gProduct.PathHardCodedData & "suffixes.txt", mStatus)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            ' No location from either combo is passed here. The Add dialog always receives
            ' Options.View.All.
            Dim add As New AddRealtimeRules(Nothing, Options.View.All, Nothing, False, Nothing, False)
            ' The form is hidden while the child dialog is open. The inner Try makes sure Visible
            ' is set back to True even if ShowDialog throws.
            Me.Visible = False
            Try
                add.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "Realtime Rules", "btnAdd_Click2")
            End Try
            Me.Visible = True
            add.Dispose()

        Catch ex As Exception
            gLogger.WriteException(ex, "Realtime Rules", "btnAdd_Click")
        End Try
    End Sub

    Private Sub btnOptimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptimize.Click
        Try
            Dim ruleLocation As RealtimeRulesPanel.RuleLocation = SetLocation()
            ' For the chosen location, the True-flag file is passed to Optimize as input and the
            ' False-flag file as output. For Captioning, for example, the phrase file feeds the
            ' word file.
            Dim inputExFileName As String = RealtimeRulesPanel.GenerateFileName(ruleLocation, Nothing, True, Nothing) 'exfile
            Dim outputFileName As String = RealtimeRulesPanel.GenerateFileName(ruleLocation, Nothing, False, Nothing) 'pcxfile
            RealtimeRulesPanel.Optimize(inputExFileName, outputFileName, mStatus)

        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRules", "btnOptimize_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Maps the Manage Rules combo text to a RuleLocation. Empty or unmatched text falls back to
    ''' Main, unlike the Advanced buttons, which do nothing in that case.
    ''' </summary>
    Private Function SetLocation() As RealtimeRulesPanel.RuleLocation
        Try
            Select Case Me.cboManageLocation.Text
                Case "Main"
                    Return RealtimeRulesPanel.RuleLocation.Main
                Case "Court Reporting"
                    Return RealtimeRulesPanel.RuleLocation.ViewCourt
                Case "Captioning"
                    Return RealtimeRulesPanel.RuleLocation.ViewCaptioning
                Case "CART"
                    Return RealtimeRulesPanel.RuleLocation.ViewCART
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRules", "SetLocation")
        End Try
        Return RealtimeRulesPanel.RuleLocation.Main
    End Function

    Private Sub btnEditDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDelete.Click
        Try
            Dim ruleLocation As RealtimeRulesPanel.RuleLocation = SetLocation()
            Dim inputExFileName As String = RealtimeRulesPanel.GenerateFileName(ruleLocation, Nothing, True, Nothing) 'exfile
            Dim inputPcxFileName As String = RealtimeRulesPanel.GenerateFileName(ruleLocation, Nothing, False, Nothing) 'pcxfile

            ' The dialog gets the combo's display text together with both file names, so the two
            ' files must be generated for the same location.
            Dim formEditDelete As New RulesForLocation(Me.cboManageLocation.Text, inputExFileName, inputPcxFileName)
            ' The same hide-then-restore pattern as Add keeps only one of the two windows visible
            ' at a time.
            Me.Visible = False
            Try
                formEditDelete.ShowDialog(Me)
            Catch ex As Exception
                gLogger.WriteException(ex, "RealtimeRules", "EditDelete")
            End Try
            Me.Visible = True
            formEditDelete.Dispose()

        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRules", "EditDeleteClick")
        End Try
    End Sub

End Class
