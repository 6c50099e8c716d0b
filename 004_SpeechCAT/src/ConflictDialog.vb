''' <summary>
''' Lists the realtime rules that are defined more than once with different replacements among
''' the rules that are loaded: the Main rules when they are on, then each user folder that is on,
''' in the order Translations.Load reads them. Where one word or phrase has several replacements,
''' the first one read is the one in use.
''' </summary>
Public Class ConflictDialog

    Private Sub ConflictDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            ' Each rule is {type, word or phrase, replacement, folder}, in load order.
            Dim oRules As New List(Of String())
            If gOptions.DefaultRulesLoaded Then
                AddRules(oRules, "Phrase", RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Main, Nothing, True), "Main")
                AddRules(oRules, "Word", RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Main, Nothing, False), "Main")
            End If
            If IO.Directory.Exists(gProduct.PathHardCodedData & "Rules\") Then
                For Each sPath As String In gTranslations.UserDefinedFolders()
                    Dim sFolder As String = IO.Path.GetFileName(sPath)
                    If gTranslations(sFolder) Then
                        AddRules(oRules, "Phrase", RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Main, Nothing, True, sFolder), sFolder)
                        AddRules(oRules, "Word", RealtimeRulesPanel.GenerateFileName(RealtimeRulesPanel.RuleLocation.Main, Nothing, False, sFolder), sFolder)
                    End If
                Next
            End If
            ShowConflicts(oRules)
        Catch ex As Exception
            gLogger.WriteException(ex, "ConflictDialog", "Load")
            lblSummary.Text = "There was a problem reading the realtime rules."
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the "word|replacement|..." lines of one rules file; lines without both are skipped, as
    ''' Translations skips them.
    ''' </summary>
    Private Sub AddRules(ByVal oRules As List(Of String()), ByVal sType As String, ByVal sFile As String, ByVal sFolder As String)
        If Not IO.File.Exists(sFile) Then Exit Sub
        For Each sLine As String In Split(TextFileToString(sFile), vbCrLf)
            Dim sFields() As String = Split(sLine, "|")
            If sFields.GetUpperBound(0) >= 1 AndAlso sFields(0).Length > 0 AndAlso sFields(1).Length > 0 Then
                oRules.Add(New String() {sType, sFields(0), sFields(1), sFolder})
            End If
        Next
    End Sub

    Private Sub ShowConflicts(ByVal oRules As List(Of String()))
        Dim oGroups As New Dictionary(Of String, List(Of String()))
        For Each asRule As String() In oRules
            Dim sKey As String = asRule(0) & vbTab & asRule(1)
            If Not oGroups.ContainsKey(sKey) Then oGroups(sKey) = New List(Of String())
            oGroups(sKey).Add(asRule)
        Next

        Dim iConflicts As Integer
        lvwConflicts.BeginUpdate()
        lvwConflicts.Items.Clear()
        For Each oGroup As List(Of String()) In oGroups.Values
            If oGroup.Exists(Function(asRule) asRule(2) <> oGroup(0)(2)) Then
                iConflicts += 1
                For i As Integer = 0 To oGroup.Count - 1
                    Dim oItem As New ListViewItem(New String() {oGroup(i)(1), oGroup(i)(2), oGroup(i)(3), oGroup(i)(0), IIf(i = 0, "Yes", "")})
                    ' Alternate shading tells one word or phrase from the next.
                    If iConflicts Mod 2 = 0 Then oItem.BackColor = Color.WhiteSmoke
                    lvwConflicts.Items.Add(oItem)
                Next
            End If
        Next
        lvwConflicts.EndUpdate()

        If iConflicts = 0 Then
            lblSummary.Text = "No conflicts were found among the " & oRules.Count.ToString & " realtime rules that are loaded."
        Else
            lblSummary.Text = iConflicts.ToString & " word" & IIf(iConflicts = 1, " or phrase has", "s or phrases have") & _
                " more than one replacement.  The one marked In Use is read first and is the one applied."
        End If
    End Sub

End Class
