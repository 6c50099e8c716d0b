Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors

Imports System.ComponentModel
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Dialog front end for a FindReplacer, which holds the search text, the options and the replace
''' count, and points at the Transcript being edited. Each checkbox handler copies its option into
''' the FindReplacer as soon as it changes, and SetFields copies the stored values back into the
''' controls when the form loads. Find Next, Replace and Replace All all go through LocalFind.
''' LocalFind turns the &lt;nl&gt; and &lt;t&gt; markers in the combo text into CrLf and tab, calls
''' FindReplacer.FindNext, and reports the result through the status bar and the AttentionMsg,
''' ErrorMsg and GoodMsg events. Replace All calls LocalFind repeatedly inside one editor
''' BeginUpdate/EndUpdate block and stops when a cancel flag is set. Closing only hides the form, so
''' the same instance and its settings are reused.
''' </summary>
Public Class FindReplace

    ''' <summary>
    ''' These events repeat the status bar messages for the host. GoodMsg is also raised with an
    ''' empty string each time the form becomes visible, so the host can clear its message.
    ''' </summary>
    Public Event AttentionMsg(ByVal sMsg As String)
    Public Event ErrorMsg(ByVal sMsg As String)
    Public Event GoodMsg(ByVal sMsg As String)
    Public Event DoneWithReplaceAll()

    Private mStatus As StatusWrapper
    ''' <summary>
    ''' Set only by the CancelReplaceAll handler and cleared at the start of each Replace All. The
    ''' loop checks it together with FindReplacer.Cancel after each replacement.
    ''' </summary>
    Private mfCancel As Boolean

    ''' <summary>
    ''' Declared WithEvents so mFindReplacer_CancelReplaceAll can handle its event. The initializer
    ''' runs right after MyBase.New, so the object already exists when the constructor first sets
    ''' Replace.
    ''' </summary>
    Private WithEvents mFindReplacer As New FindReplacer

    Public Sub New(ByVal fReplace As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.Replace = fReplace

        ' The wrapper is created after InitializeComponent because it needs the Status control
        ' that call creates.
        mStatus = New StatusWrapper(Me.Status)
    End Sub

    ''' <summary>
    ''' The mode is read back from the window caption, so any caption other than "Replace" reads as
    ''' Find mode. The setter must keep the caption and the controls in step. Turning Replace on
    ''' also resets the replace count.
    ''' </summary>
    Public Property Replace() As Boolean
        Get
            Replace = Me.Text = "Replace"
        End Get

        Set(ByVal Value As Boolean)
            If Value Then
                Me.Text = "Replace"

                Me.cboReplaceWith.Enabled = True
                Me.grpReplacementText.Enabled = True
                Me.btnReplaceAll.Enabled = True
                Me.btnReplace.Text = "&Replace"
                If Not mFindReplacer Is Nothing Then
                    mFindReplacer.ReplaceCount = 0
                End If
            Else
                Me.Text = "Find"

                Me.cboReplaceWith.Enabled = False
                Me.grpReplacementText.Enabled = False
                Me.btnReplaceAll.Enabled = False
                ' In Find mode this button only switches the form to Replace mode;
                ' btnReplace_Click checks this exact caption.
                Me.btnReplace.Text = "&To Replace"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Repeats the search with the FindText already stored, without reading the combo box or
    ''' showing the form. During Replace All the per-match report is skipped. Exceptions are logged
    ''' and not rethrown.
    ''' </summary>
    Public Sub FindNext(ByVal fReplace As Boolean, Optional ByVal fReplaceAll As Boolean = False)
        Try
            ' This event is fired by app in response to user action
            ' fireing event would cause form to show up in modal state
            Dim fSuccess As Boolean = mFindReplacer.FindNext(fReplace, fReplaceAll)
            If Not fReplaceAll Then
                ReportSuccess(fSuccess)
            End If
        Catch eEx As Exception
            gLogger.WriteException(eEx, "FindReplace", "FindNext")
        End Try
    End Sub

    Public Property FindText() As String
        Get
            FindText = mFindReplacer.FindText
        End Get
        Set(ByVal Value As String)
            mFindReplacer.FindText = Value
        End Set
    End Property

    ''' <summary>
    ''' The Transcript being searched. SetNewSearchStart and Replace All use it directly, so it must
    ''' be set before they run.
    ''' </summary>
    Property TextEditor() As Transcript
        Get
            TextEditor = mFindReplacer.TextEditor
        End Get
        Set(ByVal Value As Transcript)
            mFindReplacer.TextEditor = Value
        End Set
    End Property

    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        Try
            If Me.btnReplace.Text = "&To Replace" Then
                Me.Replace = True
                Exit Sub
            End If

            ' Passing False means the Replace All hint is left out of the status message.
            FindAttributesStatusMessage(False)
            ' ReplaceText is set before LocalFind because LocalFind compares it with FindText.
            mFindReplacer.ReplaceText = Me.cboReplaceWith.Text.Replace("<nl>", ControlChars.CrLf).Replace("<t>", ControlChars.Tab)
            mFindReplacer.ReplaceCount = 0
            LocalFind(True, False)
        Catch excep As Exception
            gLogger.WriteException(excep, "SpeechCAT", "btnReplace_Click")
        End Try
    End Sub

    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        FindAttributesStatusMessage(False)

        LocalFind(False, False)
    End Sub

    ''' <summary>
    ''' Returns True only when FindNext succeeds. It returns False for empty find text or when an
    ''' exception is caught. Cancel is cleared only for single operations, so a Cancel pressed
    ''' during Replace All still holds between passes.
    ''' </summary>
    Function LocalFind(ByVal fReplace As Boolean, ByVal fReplaceAll As Boolean) As Boolean
        If Not fReplaceAll Then
            mFindReplacer.Cancel = False
        End If
        Try
            Me.Show()
            With mFindReplacer
                Dim fMatchCase As Boolean
                ' Saves the user's MatchCase setting so the temporary override below can be undone
                ' after the search.
                fMatchCase = .MatchCase

                ' The find text is rebuilt from the combo box on every call. For example, "a<nl>b"
                ' becomes "a", CrLf, "b".
                .FindText = cboFindWhat.Text.Replace("<nl>", ControlChars.CrLf).Replace("<t>", ControlChars.Tab)
                If mFindReplacer.FindText.Length = 0 Then
                    mStatus.AttentionMsg("Please specify something to find.")
                    LocalFind = False
                    Exit Function
                End If
                Dim fCaseCorrected As Boolean
                ' When the find and replace texts differ only by case, for example "smith" and
                ' "Smith", matching ignoring case would also match the replaced text. Forcing
                ' MatchCase for this one call limits matches to the exact find text.
                If fReplace OrElse fReplaceAll Then
                    If mFindReplacer.FindText.ToUpper = mFindReplacer.ReplaceText.ToUpper Then
                        fCaseCorrected = True
                        mFindReplacer.MatchCase = True
                    End If
                End If

                If fReplaceAll Then
                    ' The caption becomes "Cancel" so btnClose_Click sets the cancel flag instead
                    ' of hiding the form. Refresh repaints the button immediately, before the
                    ' search starts.
                    Me.btnClose.Text = "Cancel"
                    Me.btnClose.Refresh()
                End If

                ' This event is fired by app in response to user action
                ' fireing event would cause form to show up in modal state
                Dim fSuccess As Boolean = .FindNext(fReplace, fReplaceAll)

                If fCaseCorrected Then
                    mFindReplacer.MatchCase = fMatchCase
                End If
                ' Rebinds the drop-down to the FindReplacer's current choices list.
                cboFindWhat.DataSource = .Choices

                ' Set back after every pass; during Replace All the next LocalFind call switches
                ' it to "Cancel" again.
                Me.btnClose.Text = "Close"

                ' Replace All reports one total at the end instead of a message per match.
                If Not fReplaceAll Then
                    ReportSuccess(fSuccess)
                End If
                LocalFind = fSuccess
            End With

        Catch excep As Exception
            gLogger.WriteException(excep, "FindReplace", "LocalFind")
            RaiseEvent ErrorMsg("There was a problem with that Find.")
            mStatus.ErrorMsg("There was a problem with that Find.")
            LocalFind = False
        End Try
    End Function

    Private Sub ReportSuccess(ByVal fSuccess As Boolean)
        Dim sMsg As String
        Try
            Dim sFind As String
            ' Converts CrLf and tab back into markers for display. For example, "a" CrLf "b" shows
            ' as 'a<nl>b'.
            sFind = Me.FindText.Replace(ControlChars.CrLf, "<nl>").Replace(ControlChars.Tab, "<t>")
            If fSuccess Then
                sMsg = "Found '" & sFind & "'."
                RaiseEvent GoodMsg(sMsg)
            Else
                sMsg = "The text: '" & sFind & "' was not found."
                RaiseEvent ErrorMsg(sMsg)
            End If
            ' With auto-hide on, the form hides and the message reaches the host only through the
            ' event. Otherwise it is also shown in the form's own status bar.
            If gOptions.AutoHideFindBox Then
                ' Always hide window
                Me.Hide()
            Else
                If Not fSuccess Then
                    mStatus.ErrorMsg(sMsg)
                Else
                    mStatus.GoodMsg(sMsg, "Msg")
                End If
            End If
        Catch excep As Exception
            gLogger.WriteException(excep, "FindReplace", "ReportSuccess")
        End Try
    End Sub

    Private Sub FindReplace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFields()
    End Sub

    ''' <summary>
    ''' Like the handlers below it, this writes the option straight into the FindReplacer, so it
    ''' takes effect on the next search.
    ''' </summary>
    Private Sub chkMatchCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMatchCase.CheckedChanged
        mFindReplacer.MatchCase = chkMatchCase.Checked
    End Sub

    Private Sub chkMatchWholeWord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMatchWholeWord.CheckedChanged
        mFindReplacer.MatchWholeWord = chkMatchWholeWord.Checked
    End Sub

    Private Sub chkSearchUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSearchUp.CheckedChanged
        mFindReplacer.SearchUp = chkSearchUp.Checked
    End Sub

    Private Sub chkMatchBold_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMatchBold.CheckedChanged
        mFindReplacer.MatchBold = chkMatchBold.Checked
    End Sub

    Private Sub chkMatchItalics_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMatchItalics.CheckedChanged
        mFindReplacer.MatchItalics = chkMatchItalics.Checked
    End Sub

    Private Sub chkMatchUnderline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMatchUnderline.CheckedChanged
        mFindReplacer.MatchUnderline = chkMatchUnderline.Checked
    End Sub

    Private Sub chkReplaceBolded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReplaceBolded.CheckedChanged
        mFindReplacer.ReplaceBolded = chkReplaceBolded.Checked
    End Sub

    Private Sub chkReplaceItalicized_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReplaceItalicized.CheckedChanged
        mFindReplacer.ReplaceItalicized = chkReplaceItalicized.Checked
    End Sub

    Private Sub chkReplaceUnderlined_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReplaceUnderlined.CheckedChanged
        mFindReplacer.ReplaceUnderlined = chkReplaceUnderlined.Checked
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Because btnClose is also the form's CancelButton, Escape does the same thing: it cancels
        ' a running Replace All or hides the form.
        If Me.btnClose.Text = "Cancel" Then
            mFindReplacer.Cancel = True
        Else
            Me.Hide()
        End If
    End Sub

    Private Function FindAttributesAreChecked() As Boolean
        ' Search up counts as a find attribute here; the three replacement-formatting boxes do
        ' not.
        FindAttributesAreChecked = Me.chkMatchCase.Checked OrElse Me.chkMatchWholeWord.Checked OrElse Me.chkSearchUp.Checked OrElse Me.chkMatchBold.Checked OrElse Me.chkMatchItalics.Checked OrElse Me.chkMatchUnderline.Checked
    End Function

    ''' <summary>
    ''' Both parts can join. For example, with an attribute checked and fReplaceAll True, the
    ''' message is "Searching with find attributes checked...Select Cancel to stop Replace All...".
    ''' An empty message clears the status bar. Refresh paints it before the search runs.
    ''' </summary>
    Private Sub FindAttributesStatusMessage(ByVal fReplaceAll As Boolean)
        Try
            Dim sMsg As String
            sMsg = ""
            If FindAttributesAreChecked() Then
                sMsg = sMsg & "Searching with find attributes checked..."
            End If

            If fReplaceAll Then
                sMsg = sMsg & "Select Cancel to stop Replace All..."
            End If

            If sMsg.Length <> 0 Then
                RaiseEvent AttentionMsg(sMsg)
                mStatus.AttentionMsg(sMsg)
            Else
                mStatus.Reset()
            End If
            mStatus.Refresh()
        Catch excep As Exception
            gLogger.WriteException(excep, "FindReplace", "FindAttributesStatusMessage")
        End Try
    End Sub

    ''' <summary>
    ''' Built from the search direction. When searching down it returns "The end of the document was
    ''' reached, start searching from the beginning?"; when searching up, "end" and "beginning" swap
    ''' places.
    ''' </summary>
    Function EndOfDocMsg() As String
        EndOfDocMsg = "The "
        If Not mFindReplacer.SearchUp Then
            EndOfDocMsg = EndOfDocMsg & "end "
        Else
            EndOfDocMsg = EndOfDocMsg & "beginning "
        End If

        EndOfDocMsg = EndOfDocMsg & "of the document was reached, start searching from the "
        If Not mFindReplacer.SearchUp Then
            EndOfDocMsg = EndOfDocMsg & "beginning"
        Else
            EndOfDocMsg = EndOfDocMsg & "end"
        End If
        EndOfDocMsg = EndOfDocMsg & "?"
    End Function

    ''' <summary>
    ''' Puts the caret at the far edge in the search direction so the next search starts a fresh
    ''' pass over the document.
    ''' </summary>
    Private Sub SetNewSearchStart()

        With mFindReplacer.TextEditor
            If Me.chkSearchUp.Checked Then
                .SelectionStart = .TextLength
            Else
                .SelectionStart = 0
            End If
        End With

    End Sub

    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        ' fLooped and fMessageDisplayed make sure the search wraps past the document edge at most
        ' once.
        Dim fLooped As Boolean
        Dim fMessageDisplayed As Boolean

        FindAttributesStatusMessage(True)
        Me.Cursor = Cursors.AppStarting

        ' Both cancel flags are cleared before the loop so a cancel from an earlier run cannot
        ' stop this one.
        mfCancel = False
        mFindReplacer.Cancel = False

        mFindReplacer.ReplaceCount = 0
        mFindReplacer.ResetReplaceAllValues()
        With mFindReplacer.TextEditor
            ' Repainting is suspended and the selection saved for the whole run. The matching
            ' RestoreSelection and EndUpdate below run even after an error, because both Try
            ' blocks catch every exception.
            .BeginUpdate()
            .SaveSelection(-1)
            Try
                ' Collapses the selection so the first search starts at the caret.
                .SelectionLength = 0

                ' Set correct location before Replace All
                If gOptions.ReplaceAllStartsAtBeginning Then
                    If Me.chkSearchUp.Checked Then
                        .SelectionStart = .TextLength
                    Else
                        .SelectionStart = 0
                    End If
                End If

                Dim fReplaceBeg As Boolean    'Should we replace at the beginning of the doc
                Try
                    mFindReplacer.ReplaceText = Me.cboReplaceWith.Text.Replace("<nl>", ControlChars.CrLf).Replace("<t>", ControlChars.Tab)
                    mFindReplacer.Cancel = False

                    ' True when the replacement contains the find text, ignoring case, for example
                    ' find "cat" and replace with "Cats". The loop then never wraps, since a
                    ' second pass would find the inserted text again.
                    fReplaceBeg = InStr(mFindReplacer.ReplaceText, Me.cboFindWhat.Text.Replace("<nl>", ControlChars.CrLf).Replace("<t>", ControlChars.Tab), CompareMethod.Text) > 0

                    Do
                        ' Replaces until no match is left. Exit Try leaves the inner Try, which
                        ' skips the summary message and goes straight to restoring the selection.
                        While LocalFind(True, True)
                            If mfCancel OrElse mFindReplacer.Cancel Then Exit Try
                        End While

                        If mfCancel OrElse mFindReplacer.Cancel Then Exit Try

                        ' Or evaluates both sides; either a set option or a replacement containing
                        ' the find text ends the run at the document edge.
                        If gOptions.ReplaceAllStopsAtEnd Or fReplaceBeg Then Exit Do

                        If gOptions.ReplaceAllWarnsAtEnd Then
                            ' EndUpdate is called only before the first question, so the editor
                            ' shows the replacements made so far while the box is open.
                            If Not fLooped Then .EndUpdate()
                            ' After a wrapped pass, fLooped is already True, so the run stops
                            ' without asking again.
                            If fLooped OrElse MsgBox(EndOfDocMsg(), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Not Found.  Continue Search?") = MsgBoxResult.No Then
                                Exit Do
                            End If
                            SetNewSearchStart()
                            fLooped = True
                        Else
                            ' Without the warning option the search wraps once silently;
                            ' fMessageDisplayed only marks that the wrap has happened.
                            If fMessageDisplayed Then
                                Exit Do
                            End If
                            SetNewSearchStart()
                            fMessageDisplayed = True
                        End If
                    Loop

                    If gOptions.AutoHideFindBox Then
                        Me.Hide()
                    End If
                    Dim sMsg As String
                    ' The plural depends on the count: 0 gives "Made 0 Replacements.", 1 gives
                    ' "Made 1 Replacement.", and 3 gives "Made 3 Replacements.".
                    sMsg = "Made " & mFindReplacer.ReplaceCount.ToString & IIf(mFindReplacer.ReplaceCount > 1 OrElse mFindReplacer.ReplaceCount = 0, " Replacements.", " Replacement.")

                    ' Adds a note only when the run did not wrap and did not start at the document
                    ' edge, so only part of the document was covered.
                    If fReplaceBeg AndAlso Not gOptions.ReplaceAllStartsAtBeginning Then
                        sMsg += "  Replaced from current position to " & IIf(Me.chkSearchUp.Checked, "beginning", "end") & " of document."
                    End If

                    RaiseEvent AttentionMsg(sMsg)
                    mStatus.AttentionMsg(sMsg)
                Catch excep As Exception
                    RaiseEvent ErrorMsg("There was a problem with that replacement.")
                    gLogger.WriteException(excep, "FindReplace", "btnReplaceAll_Click")
                End Try
            Catch excep As Exception
                RaiseEvent ErrorMsg("There was a problem replacing all.")
                gLogger.WriteException(excep, "FindReplace", "btnReplaceAll_Click")
            End Try

            .RestoreSelection(-1)
            .EndUpdate()
        End With

        Me.Cursor = Cursors.Default

        ' Only in auto-hide mode, where no status bar message was seen, is the host told that
        ' Replace All has finished.
        If gOptions.AutoHideFindBox Then
            RaiseEvent DoneWithReplaceAll()
        End If
    End Sub

    ''' <summary>
    ''' Saves the FindReplacer's state, then cancels the close and hides the form, so the instance
    ''' stays alive for the next use.
    ''' </summary>
    Private Sub FindReplace_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        mFindReplacer.Save()

        e.Cancel = True

        Me.Hide()
    End Sub

    WriteOnly Property ReplaceTextInEditAddress() As FindReplacer.ReplaceTextInEdit
        Set(ByVal Value As FindReplacer.ReplaceTextInEdit)
            ' The handler is passed straight to the FindReplacer, which keeps it.
            mFindReplacer.ReplaceTextInEditAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' Works the other way from the checkbox handlers. Setting Checked can fire those handlers, but
    ''' they only write the same values back. The find text is shown with CrLf and tab turned back
    ''' into markers.
    ''' </summary>
    Sub SetFields()
        With mFindReplacer
            Me.chkMatchCase.Checked = .MatchCase
            Me.chkMatchWholeWord.Checked = .MatchWholeWord
            Me.chkSearchUp.Checked = .SearchUp
            Me.chkMatchBold.Checked = .MatchBold
            Me.chkMatchItalics.Checked = .MatchItalics
            Me.chkMatchUnderline.Checked = .MatchUnderline

            Me.chkReplaceBolded.Checked = .ReplaceBolded
            Me.chkReplaceItalicized.Checked = .ReplaceItalicized
            Me.chkReplaceUnderlined.Checked = .ReplaceUnderlined

            cboFindWhat.DataSource = .Choices
            Me.cboFindWhat.Text = .FindText.Replace(ControlChars.CrLf, "<nl>").Replace(ControlChars.Tab, "<t>")
        End With
    End Sub

    Private Sub FindReplace_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            ' Each time the form appears, the old status is cleared and focus goes to the replace
            ' box in Replace mode, or to the find box in Find mode.
            If Me.Visible Then
                mStatus.Reset()
                RaiseEvent GoodMsg("")
                If cboReplaceWith.Enabled Then
                    cboReplaceWith.Select()
                Else
                    cboFindWhat.Select()
                End If
            End If
        Catch excep As Exception
            gLogger.WriteException(excep, "FindReplace", "FindReplace_VisibleChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the FindReplacer. The flag it sets ends the Replace All loop after the current
    ''' replacement.
    ''' </summary>
    Private Sub mFindReplacer_CancelReplaceAll() Handles mFindReplacer.CancelReplaceAll
        mfCancel = True
        mStatus.GoodMsg("Stopped Replace All.", "Msg")
        RaiseEvent GoodMsg("Stopped Replace All.")
    End Sub
End Class
