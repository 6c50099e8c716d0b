Partial Public Class Steno

    ''' <summary>
    ''' The status wrapper is built here rather than in Load because it needs the Status bar
    ''' that InitializeComponent has just created.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mStatus = New StatusWrapper(Me.Status)

    End Sub

#Region " Variables "
    ''' <summary>
    ''' Wraps txtSteno; every read, append, selection and save of the pane's text goes through
    ''' this object.
    ''' </summary>
    Private mMsRTF As MsRTF
    ''' <summary>
    ''' Declared WithEvents so that its Steno event reaches mStenoProducer_Steno below, which is
    ''' the only place this pane writes text.
    ''' </summary>
    Private WithEvents mStenoProducer As StenoProducer
    Private mStatus As StatusWrapper
#End Region

#Region " Methods "

    Private Sub Steno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mMsRTF = New MsRTF(Me.txtSteno)
        mStenoProducer = New StenoProducer
        ' If the producer is not ready, the form closes before the options, status text and
        ' top-most setting are applied.
        If Not mStenoProducer.Ready Then
            MsgBox("Steno could not be loaded.  The dictionary may not exist.", MsgBoxStyle.Information, "Steno Not Loaded")
            Me.Close()
            Exit Sub
        End If
        mStenoProducer.StenoShowsUnmatchedWords = gOptions.StenoShowsUnmatchedWords
        mStenoProducer.UseExtendedMatchRules = gOptions.UseStenoExtendedMatchRules
        Me.mStatus.AttentionMsg("Ready.")
        ForceToFront(Me)
        If gOptions.StenoPaneStaysOnTop Then
            Me.TopMost = True
        End If
    End Sub

    ' Sends text to this pane
    Public Sub Word(ByVal sText As String)

        Try
            ' A hidden pane drops the word and does not queue it.
            If Not Me.Visible Then Exit Sub
            mStenoProducer.Word = sText
        Catch ex As Exception
            gLogger.WriteException(ex, "Steno", "Word")
        End Try

    End Sub

    ''' <summary>
    ''' Each call appends one outline followed by a space at the end of the text, no matter
    ''' where the caret was.
    ''' </summary>
    Private Sub mStenoProducer_Steno(ByVal sSteno As String, ByVal fTranslated As Boolean) Handles mStenoProducer.Steno

        'Display the text.
        mMsRTF.SelectionStart = mMsRTF.TextLength
        mMsRTF.SelectedText = sSteno + " "

        ' Highlight any words we could not translate.
        If Not fTranslated Then
            ' BeginUpdate and EndUpdate wrap the recolouring. EndUpdate is outside the Try, so
            ' it is still reached when selecting fails.
            mMsRTF.BeginUpdate()
            Try
                ' For example, if "KAT" arrives and the text is 10 characters long after "KAT
                ' " is added, this selects 3 characters from 6 - 4. That colours the outline
                ' but not its trailing space.
                mMsRTF.SelectText(mMsRTF.TextLength - (sSteno.Length + 1), sSteno.Length)
                mMsRTF.SelectionForeColor = Color.Red
                ' Moving the caret back to the end stops the next append from replacing the
                ' red selection.
                mMsRTF.MoveToEnd()
            Catch ex As Exception
                gLogger.WriteException(ex, "StenoProducter", "Steno")
            End Try
            mMsRTF.EndUpdate()
        End If

    End Sub

    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick

        Try

            ' Clearing the status first means an earlier message never stays on show after a
            ' new action.
            mStatus.Reset()

            ' The keys match the ButtonTool keys set in the designer. Any other key does
            ' nothing.
            Select Case e.Tool.Key
                Case "Print"
                    Print()
                    Exit Sub
                Case "Save"
                    Save()
                    Exit Sub
                Case "Edit Dictionary"
                    EditDictionary()
                    Exit Sub
            End Select

        Catch ex As Exception
            gLogger.WriteException(ex, "Steno", "ToolClick")
            Me.mStatus.ErrorMsg("There was a problem performing that action.")
        End Try

    End Sub

    Private Sub Print()
    End Sub

    Private Sub Save()
        Try
            Dim sFile As String = Nothing
            ' The text is saved only when the dialog returns True, and sFile then holds the
            ' chosen path.
            If BrowseForTextFile(Me, "C:\", "Text File To Save", sFile, False, False) Then
                mMsRTF.SaveTextFile(sFile)
                Me.mStatus.GoodMsg("Steno text file saved as " + sFile.ToUpper, "Msg")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Steno", "Save")
            Me.mStatus.ErrorMsg("There was a problem saving the steno text file.")
        End Try
    End Sub

    Private Sub EditDictionary()

        Try

            Cursor = Cursors.WaitCursor
            ' The editor gets this pane's own producer instance. The wait cursor covers only
            ' the editor's construction, not the modal dialog.
            Using oSEditor As StenoEditior = New StenoEditior(mStenoProducer)
                Cursor = Cursors.Default
                oSEditor.ShowDialog(Me)
            End Using

        Catch ex As Exception
            Cursor = Cursors.Default
            gLogger.WriteException(ex, "Steno", "EditDictionary")
            Me.mStatus.ErrorMsg("There was a problem editing the steno dictionary.")
        End Try
    End Sub

#End Region

End Class
