Imports System.IO

Public Class RealtimeRulesPanel
    Public Enum RuleLocation
        Job
        [ASCase]
        Style
        ViewCourt
        ViewCART
        ViewCaptioning
        Main
    End Enum
#Region "Properties"
    ''' <summary>
    ''' Left-hand side of the rule, the text to be matched; it is painted in the first section and
    ''' is the first field of the rule line.
    ''' </summary>
    Private msLHS As String = ""
    ''' <summary>
    ''' Right-hand side, the replacement text; it is painted in the second section and is the second
    ''' field of the rule line.
    ''' </summary>
    Private msRHS As String = ""
    ''' <summary>
    ''' Unless entries in the order given. Nothing, not an empty array, means the rule has none, and
    ''' every member tests for Nothing before looping.
    ''' </summary>
    Private msUnlessClause() As String

    ''' <summary>
    ''' Joins the unless entries with "|" on get and splits on "|" on set, so entries "a" and "b"
    ''' read back as "a|b". Setting Nothing or "" clears the list, which makes HasUnlessClause
    ''' False.
    ''' </summary>
    Public Property UnlessClause() As String
        Get
            Dim sTarget As String = ""

            If msUnlessClause Is Nothing = False Then
                For ndx As Integer = 0 To msUnlessClause.GetUpperBound(0)
                    sTarget &= msUnlessClause(ndx)
                    If ndx <> msUnlessClause.GetUpperBound(0) Then
                        sTarget &= "|"
                    End If
                Next
            End If
            Return sTarget
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing OrElse Value.Length = 0 Then
                msUnlessClause = Nothing
            Else
                msUnlessClause = Value.Split("|")
            End If
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Builds the rule line written to the rule files: LHS|RHS, then each unless entry. When RHS
    ''' begins with LHS, RHS is appended once more. For example, "cat" and "cats" with no unless
    ''' entries give "cat|cats|cats". Parsed back by Rule, that third field becomes an unless entry,
    ''' so such a rule is classed as a phrase replacement. Any exception, such as a Nothing RHS
    ''' reaching StartsWith, is logged and "" is returned.
    ''' </summary>
    Public ReadOnly Property Rule() As String
        Get
            Dim s As String = ""
            Try
                s = msLHS & "|" & msRHS
                If msUnlessClause Is Nothing = False Then
                    For ndx As Integer = 0 To msUnlessClause.GetUpperBound(0)
                        s &= "|" & msUnlessClause(ndx)
                    Next
                End If
                If msRHS.StartsWith(msLHS) Then
                    s &= "|" & msRHS
                End If
                Return s
            Catch ex As Exception
                gLogger.WriteException(ex, "RealtimeRulesPanel", "Rule")
            End Try
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Default property, so panel(s) tests whether s is one of the unless entries. StrComp with
    ''' CompareMethod.Text ignores case, so "The" matches "the". It is False when there are no
    ''' entries.
    ''' </summary>
    Default Public ReadOnly Property IsInUnless(ByVal sUnless As String) As Boolean
        Get
            Try
                If msUnlessClause Is Nothing Then Return False
                For ndx As Integer = 0 To msUnlessClause.GetUpperBound(0)
                    If StrComp(msUnlessClause(ndx), sUnless, CompareMethod.Text) = 0 Then
                        Return True
                    End If
                Next
            Catch ex As Exception
                gLogger.WriteException(ex, "RealtimeRulesPanel", "IsInUnless")
            End Try
            Return False
        End Get
    End Property
    Public ReadOnly Property HasUnlessClause() As Boolean
        Get
            Return Not (msUnlessClause Is Nothing)
        End Get
    End Property
    Public Property LHS() As String
        Get
            Return msLHS
        End Get
        Set(ByVal Value As String)
            msLHS = Value
            Me.Invalidate()
        End Set
    End Property
    Public Property RHS() As String
        Get
            Return msRHS
        End Get
        Set(ByVal Value As String)
            msRHS = Value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Grows the unless array by one slot and stores the new entry last. Passing fPaint False skips
    ''' the repaint, so a caller adding several entries can invalidate once at the end.
    ''' </summary>
    Public Sub AddUnless(ByVal sUnlessClause As String, Optional ByVal fPaint As Boolean = True)
        Try
            If msUnlessClause Is Nothing Then
                ReDim msUnlessClause(0)
            Else
                ' GetLength is the current count, so redimming to that upper bound adds exactly
                ' one slot and keeps the existing entries.
                ReDim Preserve msUnlessClause(msUnlessClause.GetLength(0))
            End If

            msUnlessClause(msUnlessClause.GetUpperBound(0)) = sUnlessClause

            If fPaint = True Then Me.Invalidate()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "AddUnless")
        End Try
    End Sub
    ''' <summary>
    ''' Drops the newest unless entry. When only one is left, the field goes back to Nothing instead
    ''' of a zero-length array, so HasUnlessClause and IsPhraseReplacement see no unless list.
    ''' </summary>
    Public Sub RemoveLastUnless()
        Try
            If msUnlessClause Is Nothing Then Exit Sub

            If msUnlessClause.GetLength(0) = 1 Then
                msUnlessClause = Nothing
            Else
                ReDim Preserve msUnlessClause(msUnlessClause.GetUpperBound(0) - 1)
            End If

            Me.Invalidate()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "RemoveLastUnless")
        End Try
    End Sub
    ''' <summary>
    ''' Classifies the rule from its current fields using the same test that
    ''' Rule.IsPhraseReplacement uses. That keeps a panel and a parsed file line in agreement about
    ''' which file the rule belongs in.
    ''' </summary>
    Public ReadOnly Property IsPhraseReplacement() As Boolean
        Get
            Try
                Return LocalIsPhraseReplacement(msLHS, msRHS, msUnlessClause)
            Catch ex As Exception
                gLogger.WriteException(ex, "RealtimeRulesPanel", "IsPhraseReplacement")
            End Try
            Return False
        End Get
    End Property
#End Region

#Region "Construction"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Painting"
    ''' <summary>
    ''' One bold 15-point Courier New font, shared by every section and bar drawn by this panel.
    ''' </summary>
    Private mFont As New Font("Courier New", 15, FontStyle.Bold, GraphicsUnit.Point)
    Private Sub RealtimeRulesPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        DrawControl(e.Graphics)
    End Sub
    ''' <summary>
    ''' Splits the control width evenly into one section per field: LHS, RHS, then each unless
    ''' entry. For example, a width of 255 with one unless entry gives 3 sections of 85 pixels. A
    ''' bar is drawn after every section except the last.
    ''' </summary>
    Private Sub DrawControl(ByVal g As Graphics)
        Try
            Dim iCount As Integer = 2
            If msUnlessClause Is Nothing = False Then
                iCount += msUnlessClause.GetLength(0)
            End If

            ' CInt rounds the quotient, so the sections can fall a few pixels short of the width
            ' or run past it.
            Dim iWidth As Integer = CInt(Me.Width / iCount)

            For ndx As Integer = 0 To iCount - 1
                DrawSection(g, ndx, iWidth)
                If ndx <> iCount - 1 Then DrawBar(g, ndx, iWidth)
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "DrawControl")
        End Try
    End Sub
    ''' <summary>
    ''' Draws the same layout into any Graphics, confined to the given rectangle, with every
    ''' position offset by bounds.X and bounds.Y. Unlike the Paint path, it does not depend on this
    ''' control's own size.
    ''' </summary>
    Public Sub DrawControl(ByVal g As Graphics, ByVal bounds As Rectangle)
        Try
            Dim iCount As Integer = 2
            If msUnlessClause Is Nothing = False Then
                iCount += msUnlessClause.GetLength(0)
            End If

            Dim iWidth As Integer = CInt(bounds.Width / iCount)

            For ndx As Integer = 0 To iCount - 1
                DrawSection(g, ndx, iWidth, bounds)
                If ndx <> iCount - 1 Then DrawBar(g, ndx, iWidth, bounds)
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "DrawControl")
        End Try
    End Sub
    ''' <summary>
    ''' Draws one field centred both ways in section i. Index 0 is the LHS, 1 is the RHS, and 2
    ''' onward map to unless entry i - 2.
    ''' </summary>
    Private Sub DrawSection(ByVal g As Graphics, ByVal i As Integer, ByVal iWidth As Integer)
        Try
            Dim sf As New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            Dim r As New Rectangle(i * iWidth, 0, iWidth, Me.Height)

            Dim s As String = ""
            If i = 0 Then
                s = msLHS
            ElseIf i = 1 Then
                s = msRHS
            Else
                s = msUnlessClause(i - 2)
            End If

            g.DrawString(s, mFont, Brushes.Black, r, sf)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "DrawSection")
        End Try
    End Sub
    ''' <summary>
    ''' Works like the other DrawSection, but the section rectangle starts at bounds.X + i * iWidth
    ''' and spans the full height of bounds.
    ''' </summary>
    Private Sub DrawSection(ByVal g As Graphics, ByVal i As Integer, ByVal iWidth As Integer, ByVal bounds As Rectangle)
        Try
            Dim sf As New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            Dim r As New Rectangle(bounds.X + i * iWidth, bounds.Y + 0, iWidth, bounds.Height)

            Dim s As String = ""
            If i = 0 Then
                s = msLHS
            ElseIf i = 1 Then
                s = msRHS
            Else
                s = msUnlessClause(i - 2)
            End If

            g.DrawString(s, mFont, Brushes.Black, r, sf)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "DrawSection")
        End Try
    End Sub
    ''' <summary>
    ''' Draws the "|" separator at the right edge of section i, which is x = iWidth * (i + 1), 15
    ''' pixels above the control's vertical middle.
    ''' </summary>
    Private Sub DrawBar(ByVal g As Graphics, ByVal i As Integer, ByVal iWidth As Integer)
        Try
            Dim sf As New StringFormat()
            g.DrawString("|", mFont, Brushes.Black, iWidth * (i + 1), Me.Height / 2 - 15, sf)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "DrawBar")
        End Try
    End Sub
    ''' <summary>
    ''' Places the separator the same way as the other DrawBar, offset into bounds, so its x
    ''' position is bounds.X + iWidth * (i + 1).
    ''' </summary>
    Private Sub DrawBar(ByVal g As Graphics, ByVal i As Integer, ByVal iWidth As Integer, ByVal bounds As Rectangle)
        Try
            Dim sf As New StringFormat()
            g.DrawString("|", mFont, Brushes.Black, bounds.X + iWidth * (i + 1), bounds.Y + (bounds.Height / 2 - 15), sf)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "DrawBar")
        End Try
    End Sub
    ''' <summary>
    ''' Repainting on resize makes the section widths divide the new width.
    ''' </summary>
    Private Sub RealtimeRulesPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Me.Invalidate()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "Resize")
        End Try
    End Sub
#End Region

#Region "Add and Remove"
    ''' <summary>
    ''' Appends this rule's line to the word or phrase file picked by GenerateFileName from the
    ''' location, file and folder. The file must already exist: otherwise the StreamReader throws,
    ''' the error is logged, and nothing is written.
    ''' </summary>
    Public Sub Add(ByVal location As RuleLocation, ByVal sFile As String, Optional ByVal sFolder As String = Nothing)
        Try
            Dim sTarget As String = GenerateFileName(location, sFile, IsPhraseReplacement, sFolder)
            Dim sContents As String = ""

            Using sr As New StreamReader(sTarget)
                sContents = sr.ReadToEnd()
                sr.Close()
            End Using

            ' The rule files are Windows text files: their readers split lines at CR LF, on any system.
            Dim sw As New StreamWriter(sTarget, True) With {.NewLine = vbCrLf}

            ' A line break is written first only when the file is at least five characters long
            ' and neither its second-last character is CR nor its last is LF. This keeps the new
            ' rule off the end of an unterminated last line.
            If sContents.Length >= 5 Then
                If Convert.ToByte(sContents.Chars(sContents.Length - 2)).ToString <> "13" Then
                    If Convert.ToByte(sContents.Chars(sContents.Length - 1)).ToString <> "10" Then
                        sw.WriteLine()
                    End If
                End If
            End If

            sw.WriteLine(Me.Rule)
            sw.Close()
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "Add")
        End Try
    End Sub
    Public Shared Function GenerateFileName(ByVal location As RuleLocation, ByVal sFile As String, ByVal fPhrase As Boolean, Optional ByVal sFolder As String = Nothing) As String
        Try
            Dim sTarget As String = gProduct.PathHardCodedData
            If sFolder Is Nothing = False Then
                sTarget = sTarget & "Rules\" & sFolder & "\"
                If fPhrase = True Then
                    sTarget = sTarget & "phrasereplacements.txt"
                Else
                    sTarget = sTarget & "wordreplacements.txt"
                End If
                Return sTarget
            End If
            If location = RuleLocation.Main Then
                If fPhrase = True Then
                    sTarget = sTarget & "phrasereplacements.txt"
                Else
                    sTarget = sTarget & "wordreplacements.txt"
                End If
                Return sTarget
            Else
                sTarget = sTarget & "Rules\"
            End If

            If location = RuleLocation.ViewCourt OrElse location = RuleLocation.ViewCART OrElse location = RuleLocation.ViewCaptioning Then
                Select Case location
                    Case RuleLocation.ViewCaptioning
                        sTarget = sTarget & "Captioning."
                    Case RuleLocation.ViewCART
                        sTarget = sTarget & "CART."
                    Case RuleLocation.ViewCourt
                        sTarget = sTarget & "CourtReporting."
                End Select

                If fPhrase = True Then
                    sTarget = sTarget & "phrasereplacement.txt"
                Else
                    sTarget = sTarget & "wordreplacement.txt"
                End If

                Return sTarget
            ElseIf location = RuleLocation.Job OrElse location = RuleLocation.ASCase OrElse location = RuleLocation.Style Then
                If sFile Is Nothing = False Then
                    sFile = Path.GetFileNameWithoutExtension(sFile)
                    Select Case location
                        Case RuleLocation.Job
                            sTarget = sTarget & sFile & ".job"
                        Case RuleLocation.ASCase
                            sTarget = sTarget & sFile & ".case"
                        Case RuleLocation.Style
                            sTarget = sTarget & sFile & ".style"
                    End Select

                    If fPhrase = True Then
                        Return sTarget & ".phrasereplacement.txt"
                    Else
                        Return sTarget & ".wordreplacement.txt"
                    End If
                End If
            End If

            Return sTarget & "unknown.txt"
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "GenerateFileName")
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Reads every rule from both files, then rewrites both files from scratch. Each rule goes to
    ''' the phrase or word file according to the current test, so rules that were misfiled move, and
    ''' blank or one-field lines disappear. Both files are created when they are missing.
    ''' </summary>
    Public Shared Sub Optimize(ByVal sPhrases As String, ByVal sWords As String, ByVal status As StatusWrapper)
        Dim iRules As Integer = 0
        Try
            Dim rgs() As String = Nothing
            Dim fields() As String = Nothing
            Dim rules() As Rule = Nothing

            If IO.File.Exists(sPhrases) = True Then
                ' Lines are split on CR and a leading LF is stripped, so both CRLF and bare CR
                ' endings parse. Only lines with at least two "|" fields become rules.
                rgs = Utils.TextFileToString(sPhrases).Split(ControlChars.Cr)
                ' The array is sized to the line count, an upper bound on the number of rules.
                ' iRules counts the filled slots, and only those are written back.
                ReDim rules(0 To rgs.GetUpperBound(0))

                For ndx As Integer = 0 To rgs.GetUpperBound(0)
                    If Strings.Left(rgs(ndx), 1) = ControlChars.Lf Then rgs(ndx) = Mid(rgs(ndx), 2)

                    fields = rgs(ndx).Split("|")
                    If fields.GetUpperBound(0) >= 1 Then
                        rules(iRules) = New Rule(fields)
                        iRules += 1
                    End If
                Next
            End If

            If IO.File.Exists(sWords) = True Then
                rgs = Utils.TextFileToString(sWords).Split(ControlChars.Cr)
                If rules Is Nothing Then
                    ReDim rules(rgs.GetUpperBound(0))
                Else
                    ' Grows the array by the word file's line count, keeping the phrase rules
                    ' already parsed at the front.
                    ReDim Preserve rules(rules.GetUpperBound(0) + rgs.GetUpperBound(0) + 1)
                End If

                For ndx As Integer = 0 To rgs.GetUpperBound(0)
                    If Strings.Left(rgs(ndx), 1) = ControlChars.Lf Then rgs(ndx) = Mid(rgs(ndx), 2)

                    fields = rgs(ndx).Split("|")
                    If fields.GetUpperBound(0) >= 1 Then
                        rules(iRules) = New Rule(fields)
                        iRules += 1
                    End If
                Next
            End If

            ' Opening with append False truncates both files before the rewrite, so an exception
            ' part way through leaves them partly written.
            Dim swPhrases As New StreamWriter(sPhrases, False) With {.NewLine = vbCrLf}
            Dim swWords As New StreamWriter(sWords, False) With {.NewLine = vbCrLf}

            If rules Is Nothing = False Then
                For ndx As Integer = 0 To iRules - 1
                    If rules(ndx).IsPhraseReplacement = True Then
                        swPhrases.WriteLine(rules(ndx).Text)
                    Else
                        swWords.WriteLine(rules(ndx).Text)
                    End If
                Next
            End If

            swPhrases.Close()
            swWords.Close()

            status.GoodMsg("Optimized Rules (" & Now.TimeOfDay.ToString & ").", "Msg")
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "Optimize")
        End Try
    End Sub
#End Region

#Region "Other Functions"
    ''' <summary>
    ''' Appends destination names to the combo box without clearing it, then selects the first item.
    ''' "Main" is always added first. The view-specific entries depend on which view gOptions
    ''' reports. Style and Case (or Consumer and Subject, Station and Program) and the final Job
    ''' entry are added only when a job is given.
    ''' </summary>
    Public Shared Sub SetDestinations(ByVal cbo As ComboBox, ByVal job As Job)
        Try
            Dim fJob As Boolean = job Is Nothing = False

            cbo.Items.Add("Main")

            If gOptions.ViewIs(Options.View.All, True) = True Then
                cbo.Items.Add("Court Reporting")
                cbo.Items.Add("Captioning")
                cbo.Items.Add("CART")

                If fJob = True Then
                    cbo.Items.Add("Style")
                    cbo.Items.Add("Case")
                End If
            Else
                If gOptions.ViewIs(Options.View.CourtReporting, False) = True Then
                    cbo.Items.Add("Court Reporting")
                    If fJob = True Then
                        cbo.Items.Add("Style")
                        cbo.Items.Add("Case")
                    End If
                ElseIf gOptions.ViewIs(Options.View.CART, False) = True Then
                    cbo.Items.Add("CART")
                    If fJob = True Then
                        cbo.Items.Add("Consumer")
                        cbo.Items.Add("Subject")
                    End If
                ElseIf gOptions.ViewIs(Options.View.Captioning, False) = True Then
                    cbo.Items.Add("Captioning")
                    If fJob = True Then
                        cbo.Items.Add("Station")
                        cbo.Items.Add("Program")
                    End If
                End If
            End If

            If fJob = True Then cbo.Items.Add("Job")

            cbo.SelectedIndex = 0
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "SetDestinations")
        End Try
    End Sub
    ''' <summary>
    ''' Public wrapper around the phrase test, used by Rule. If an exception escapes, it is logged
    ''' and the function returns the Boolean default, False.
    ''' </summary>
    Public Shared Function PhraseReplacementTest(ByVal sLHS As String, ByVal sRHS As String, ByVal sUnless() As String) As Boolean
        Try
            Return LocalIsPhraseReplacement(sLHS, sRHS, sUnless)
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "PhraseReplacementTest")
        End Try
    End Function
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Decides phrase versus word replacement. Any unless list makes it a phrase. So does a
    ''' &lt;nl&gt;, &lt;np&gt;, &lt;s&gt; or &lt;e&gt; tag anywhere in the LHS, matched ignoring
    ''' case. A one-character LHS is always a word, even "?". Otherwise the LHS is a phrase when any
    ''' character is whitespace or "?". So "new york" and "what?" are phrases, while "cat" and an
    ''' empty LHS are words.
    ''' </summary>
    Private Shared Function LocalIsPhraseReplacement(ByVal sLHS As String, ByVal sRHS As String, ByVal sUnless() As String) As Boolean
        Try
            If sUnless Is Nothing = False Then Return True
            If InStr(sLHS, "<nl>", CompareMethod.Text) > 0 OrElse _
                InStr(sLHS, "<np>", CompareMethod.Text) > 0 OrElse _
                InStr(sLHS, "<s>", CompareMethod.Text) > 0 OrElse _
                InStr(sLHS, "<e>", CompareMethod.Text) > 0 Then Return True
            If sLHS.Length = 1 Then Return False
            Dim ch As String
            For ndx As Integer = 1 To sLHS.Length
                ch = Mid(sLHS, ndx, 1)
                If TextUtils.IsWhiteSpace(ch) = True OrElse ch = "?" Then Return True
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "IsPhraseReplacement")
        End Try
        Return False
    End Function
#End Region

#Region "Rule Editing"
    ''' <summary>
    ''' Removes the first rule whose rejoined line equals sRule exactly and rewrites the file. Lines
    ''' are parsed the same way as in Optimize, so the rewrite also drops blank and one-field lines.
    ''' When nothing matches, or the file is missing, the file is left untouched.
    ''' </summary>
    Public Shared Sub DeleteRule(ByVal sRule As String, ByVal sFile As String)
        Try

            If IO.File.Exists(sFile) = False Then Exit Sub
            Dim s As String = Utils.TextFileToString(sFile)
            Dim rgs() As String = Nothing
            Dim fields() As String = Nothing

            rgs = s.Split(ControlChars.Cr)
            Dim rules(0 To rgs.GetUpperBound(0)) As Rule
            Dim iRules As Integer = 0

            For ndx As Integer = 0 To rgs.GetUpperBound(0)
                If Strings.Left(rgs(ndx), 1) = ControlChars.Lf Then rgs(ndx) = Mid(rgs(ndx), 2)

                fields = rgs(ndx).Split("|")
                If fields.GetUpperBound(0) >= 1 Then
                    rules(iRules) = New Rule(fields)
                    iRules += 1
                End If
            Next

            If iRules > 0 Then
                ' Trims the array to the parsed rules, so the match and write loops never meet an
                ' empty slot.
                ReDim Preserve rules(0 To iRules - 1)

                Dim fFound As Boolean = False

                For ndx As Integer = 0 To rules.GetUpperBound(0)
                    ' The comparison is against Text, the fields rejoined with "|", not the raw
                    ' line. A line with stray spaces still matches as long as its field text is
                    ' identical.
                    If rules(ndx).Text = sRule Then
                        rules(ndx) = Nothing
                        fFound = True
                        Exit For
                    End If
                Next

                If fFound = True Then
                    Dim swOutput As New StreamWriter(sFile, False) With {.NewLine = vbCrLf}

                    For ndx As Integer = 0 To rules.GetUpperBound(0)
                        If rules(ndx) Is Nothing = False Then swOutput.WriteLine(rules(ndx).Text)
                    Next

                    swOutput.Close()
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "DeleteRule")
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Swaps the original panel's rule for the new one in the given files. When the two fall in
    ''' different classes, the old rule is deleted from its file and the new one is appended to the
    ''' other file, which the append creates if it is missing. Otherwise the first matching line in
    ''' the shared file is replaced in place and the file is rewritten. When no line matches, the
    ''' file is left as it was and the new rule is not added.
    ''' </summary>
    Public Shared Sub ReplaceRule(ByVal rrpOriginal As RealtimeRulesPanel, ByVal rrpNew As RealtimeRulesPanel, ByVal sPhrases As String, ByVal sWords As String)
        Try
            Dim sw As StreamWriter = Nothing

            If rrpOriginal.IsPhraseReplacement <> rrpNew.IsPhraseReplacement Then
                DeleteRule(rrpOriginal.Rule, IIf(rrpOriginal.IsPhraseReplacement, sPhrases, sWords))
                sw = New StreamWriter(IIf(rrpNew.IsPhraseReplacement, sPhrases, sWords), True) With {.NewLine = vbCrLf}
                sw.WriteLine(rrpNew.Rule)
                sw.Close()
                Exit Sub
            End If
            Dim sFile As String = IIf(rrpNew.IsPhraseReplacement, sPhrases, sWords)
            If IO.File.Exists(sFile) = False Then Exit Sub
            Dim s As String = Utils.TextFileToString(sFile)
            Dim rgs() As String = Nothing
            Dim fields() As String = Nothing

            rgs = s.Split(ControlChars.Cr)
            Dim rules(0 To rgs.GetUpperBound(0)) As Rule
            Dim iRules As Integer = 0

            For ndx As Integer = 0 To rgs.GetUpperBound(0)
                If Strings.Left(rgs(ndx), 1) = ControlChars.Lf Then rgs(ndx) = Mid(rgs(ndx), 2)

                fields = rgs(ndx).Split("|")
                If fields.GetUpperBound(0) >= 1 Then
                    rules(iRules) = New Rule(fields)
                    iRules += 1
                End If
            Next

            If iRules > 0 Then
                ReDim Preserve rules(0 To iRules - 1)

                Dim fFound As Boolean = False

                For ndx As Integer = 0 To rules.GetUpperBound(0)
                    ' The search is for the original panel's Rule text. A rule stored with a
                    ' different field layout, for example with the extra RHS field that Rule
                    ' appends, will not be found.
                    If rules(ndx).Text = rrpOriginal.Rule Then
                        rules(ndx) = New Rule(rrpNew.Rule.Split("|"))
                        fFound = True
                        Exit For
                    End If
                Next

                If fFound = True Then
                    sw = New StreamWriter(sFile, False) With {.NewLine = vbCrLf}

                    For ndx As Integer = 0 To rules.GetUpperBound(0)
                        If rules(ndx) Is Nothing = False Then sw.WriteLine(rules(ndx).Text)
                    Next

                    sw.Close()
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeRulesPanel", "ReplaceRule")
        End Try
    End Sub
#End Region

End Class

''' <summary>
''' One parsed rule line: the LHS, the RHS and any further fields as unless entries. Used to read,
''' compare and rewrite the rule files.
''' </summary>
Public Class Rule
    Private msLHS As String = ""
    Private msRHS As String = ""
    Private msUnless() As String = Nothing

#Region "Construction"
    ''' <summary>
    ''' With fewer than two fields it returns early, leaving an empty LHS and RHS. Fields 2 and
    ''' onward are copied into the unless array. For example, "a|b|c|d" gives LHS a, RHS b and
    ''' unless entries c and d.
    ''' </summary>
    Public Sub New(ByVal sFields() As String)
        Try
            If sFields.GetUpperBound(0) < 1 Then Exit Sub

            msLHS = sFields(0)
            msRHS = sFields(1)

            If sFields.GetUpperBound(0) > 1 Then
                ReDim msUnless(0 To sFields.GetUpperBound(0) - 2)

                For ndx As Integer = 0 To msUnless.GetUpperBound(0)
                    msUnless(ndx) = sFields(ndx + 2)
                Next
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Rule", "New")
        End Try
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Rejoins the fields with "|". This is the exact text written back to the files and compared
    ''' by DeleteRule and ReplaceRule.
    ''' </summary>
    Public ReadOnly Property Text() As String
        Get
            Dim sRule As String = msLHS & "|" & msRHS
            If msUnless Is Nothing = False Then
                For ndx As Integer = 0 To msUnless.GetUpperBound(0)
                    sRule &= "|" & msUnless(ndx)
                Next
            End If
            Return sRule
        End Get
    End Property
    ''' <summary>
    ''' Uses the panel's shared phrase test, so a parsed line is filed the same way a panel would
    ''' file it.
    ''' </summary>
    Public ReadOnly Property IsPhraseReplacement() As Boolean
        Get
            Return RealtimeRulesPanel.PhraseReplacementTest(msLHS, msRHS, msUnless)
        End Get
    End Property
#End Region

End Class
