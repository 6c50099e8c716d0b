''' <summary>
''' A correction window that, on first load, turns the job's macros into recognized text and, on
''' every save, offers to also write a plain-text copy.
''' </summary>
Public Class Homework2
    Inherits CtrlKCorrection

    ''' <summary>
    ''' Created in SetSize and used by SaveSize; calling SaveSize before SetSize would hit a null
    ''' reference.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver

    Public Sub New(ByVal sFile As String, ByVal sTranscribeFile As String)
        MyBase.New(sFile, sTranscribeFile)
        If gOptions.PageViewHomework Then txtWords.ViewMode = TXTextControl.ViewMode.PageView
    End Sub

    Public Overrides Sub SaveSize()
        mSizeSaver.Save()
    End Sub

    Public Overrides Sub SetSize()
        mSizeSaver = New FormSizeSaver(Me, "Homework2", 1)
    End Sub

    ''' <summary>
    ''' Display colors are applied both before and after the base load, and the macro conversion
    ''' runs only while the job is not yet marked DidHomework; if anything throws, the error is
    ''' logged and the function returns False, while the wait cursor is always restored.
    ''' </summary>
    Public Overrides Function LoadJob() As Boolean
        Dim fLoad As Boolean

        Me.Cursor = Cursors.WaitCursor
        Try
            DisplaySet.SetColorsFromDisplaySet(mDisplaySet, mTranscript)
            fLoad = MyBase.LoadJob()
            DisplaySet.SetColorsFromDisplaySet(mDisplaySet, mTranscript)
            If Not mJob.DidHomework Then
                ConvertToDictatedText()
            End If
            Return fLoad
        Catch exp As Exception
            gLogger.WriteException(exp, "Homework2", "LoadJob")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Public Overrides Function SaveJob(ByVal fRtfFileOnly As Boolean, ByVal fClosing As Boolean, ByVal fClearLastUtterance As Boolean, ByVal fAutoSave As Boolean, ByVal fFromUtteranceSummary As Boolean, ByVal fDoNotSaveSpeechFiles As Boolean) As Boolean

        ' No separator is added between folder and title, so a title "Smith" gives PathScratchPad
        ' followed directly by "Smith.txt"; PathScratchPad must already end with a separator.
        Dim sTextFile As String = String.Format("{0}{1}.txt", gProduct.PathScratchPad, mJob.Title)

        ' DefaultButton2 makes No the default answer; the base save below runs whether or not the
        ' text file is written.
        If MsgBox(String.Format("Save Text File to {0}?", sTextFile), MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            mTranscript.SaveTextFile(sTextFile)
        End If
        SaveJob = MyBase.SaveJob(fRtfFileOnly, fClosing, fClearLastUtterance, fAutoSave, fFromUtteranceSummary, fDoNotSaveSpeechFiles)
    End Function

    Private Sub ConvertToDictatedText()
        Dim iNearPosition As Integer
        Dim iEndPosition As Integer
        Dim iStartPosition As Integer
        Dim sText As String

        Try

            ' dictate everything as sre text

            sText = Nothing
            mStatus.AttentionMsg("Converting macros to SRE Text, Please Wait...")
            mStatus.Refresh()
            ' Starting from position 0, each call reports the next span and its text; the span is
            ' selected and replaced by that text plus a trailing space, then the search position
            ' moves forward by the text length.
            Do While mStream.GetNextSREText(iNearPosition, iStartPosition, iEndPosition, sText)
                mTranscript.SelectText(iStartPosition, iEndPosition)
                ReplaceSelection(sText & " ", False, True, Nothing)
                iNearPosition += sText.Length()
            Loop
            mStatus.GoodMsg("Converted.", "Msg")

        Catch ex As Exception
            gLogger.WriteException(ex, "Homework2", "ConvertToDictatedText")
        End Try
    End Sub

End Class
