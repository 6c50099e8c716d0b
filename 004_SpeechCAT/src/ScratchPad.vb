''' <summary>
''' A dictation pad built on CtrlKCorrection that saves its text as loose .txt files in the scratch
''' pad folder.
''' </summary>
Public Class ScratchPad

    Inherits CtrlKCorrection

    Private mSizeSaver As FormSizeSaver
    ''' <summary>
    ''' Set only while NextDisplaySet runs the base display-set switch, so any SaveJob called during
    ''' that switch returns at once.
    ''' </summary>
    Private mfIgnoreSave As Boolean

    Public Sub New(ByVal sFile As String, Optional ByVal sTranscribeFile As String = "")

        MyBase.New(sFile, sTranscribeFile)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        If gOptions.PageViewScratchPad Then
            txtWords.ViewMode = TXTextControl.ViewMode.PageView
        End If

    End Sub

    Public Overrides Sub SaveSize()
        mSizeSaver.Save()
    End Sub

    Public Overrides Sub SetSize()
        mSizeSaver = New FormSizeSaver(Me, "ScratchPad", 1)
    End Sub

    ''' <summary>
    ''' Dictated text is saved straight to a new unique name with no questions asked. Typed changes
    ''' are saved only after the user confirms (when closing) and picks a file in the browse dialog,
    ''' with the unique name as the suggestion.
    ''' </summary>
    Public Overrides Function SaveJob(ByVal fRtfFileOnly As Boolean, ByVal fClosing As Boolean, ByVal fClearLastUtterance As Boolean, ByVal fAutoSave As Boolean, ByVal fFromUtteranceSummary As Boolean, ByVal fDoNotSaveSpeechFiles As Boolean) As Boolean

        If mfIgnoreSave Then
            gLogger.Write("Scratchpad is ignoring saves.")
            Exit Function
        End If

        PromptToSaveSpeechFiles(fFromUtteranceSummary)

        ' Empty text writes no file and leaves both change flags as they were.
        If mTranscript.TextLength <= 0 Then
            Exit Function
        End If

        Dim sNewName As String = UniqueNewFileName(gProduct.PathScratchPad, _
        "txt", Nothing, "", "", "")
        If Not mfDictatedWords Then
            ' For example, a typed edit that is saved while the pad stays open goes straight to
            ' the browse dialog. The same edit at close first needs a Yes answer, and with no
            ' edits the method returns without asking.
            If (Not mfSomethingChanged) OrElse (fClosing AndAlso MsgBox("Would you like to save your changes?", MsgBoxStyle.Question + _
            MsgBoxStyle.YesNo, "Save Changes?") <> MsgBoxResult.Yes) Then
                Exit Function
            Else
                If Not Utils.BrowseForTextFile(Me, gProduct.PathScratchPad, "Scratch File", sNewName, False, True) Then
                    Exit Function
                End If
            End If
        End If

        ' Clearing both flags after writing means that saving again with no new edits exits early.
        ' The title shows the saved path.
        mTranscript.SaveTextFile(sNewName)
        mfDictatedWords = False
        mfSomethingChanged = False
        Me.Text = sNewName

    End Function

    ''' <summary>
    ''' Saves are suppressed during the base switch, and the new display-set file is then stored in
    ''' the options so the scratch pad uses it next time.
    ''' </summary>
    Protected Overrides Sub NextDisplaySet(ByVal fForward As Boolean)

        Try
            mfIgnoreSave = True
            MyBase.NextDisplaySet(fForward)
            mfIgnoreSave = False
            gOptions.ScratchPadDisplaySetFile = mJob.DisplaySetFile
        Catch ex As Exception
            mfIgnoreSave = False
            gLogger.WriteException(ex, "ScratchPad", "NextDisplaySet")
        End Try

    End Sub

    Protected Overrides Function PromptToSave(ByRef fCancel As Boolean) As Boolean

        Try
            mStatus.Reset()
        Catch ex As Exception
            gLogger.WriteException(ex, "ScratchPad", "PromptToSave")
        End Try

        ' fCancel is never set.
        Return False  'cancel operation without prompting (also prevents a change from being made)

    End Function

End Class
