Option Strict On
Option Explicit On 

Imports System.Windows.Forms

''' <summary>
''' Mirrors the line layout of the transcript editor passed as oTextRTF, writing one page-and-line
''' label per transcript line into its own rich text control so the two can scroll side by side.
''' </summary>
Public Class MsRTFLineNumbers
    Inherits MsRTF

    ''' <summary>
    ''' Raised from SyncLines once 150 or more pages have been numbered; the sync in that same call
    ''' still goes ahead.
    ''' </summary>
    Public Event TurnOff()

    Private mTextRTF As MsRTF
    ''' <summary>
    ''' Running counters kept between calls, so each SyncLines only appends labels for transcript
    ''' lines added since the last call; existing labels are never removed here.
    ''' </summary>
    Private miPageLineCount As Integer
    Private miPageCount As Integer
    Private miLineCount As Integer

    Private miLinesPerPage As Integer

    Public Sub New(ByVal txt As AxRICHTEXTLib.AxRichTextBox, ByVal oTextRTF As MsRTF)
        MyBase.New(txt)
        mTextRTF = oTextRTF
    End Sub

    Public Sub SetVisible(ByVal iLinesPerPage As Integer, ByVal Value As Boolean)
        If Value = True Then
            BeginUpdate()
            Try
                SyncAppearance(iLinesPerPage)
            Catch ex As System.Exception
                gLogger.WriteException(ex, "MsRTFLineNumbers", "Property Visible")
            End Try
            EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Copies the font, colours and line spacing from the editor inside a saved selection, then
    ''' renumbers; SyncLines runs after EndUpdate and outside the Try, so it runs even when the
    ''' copying fails.
    ''' </summary>
    Public Sub SyncAppearance(ByVal iLinesPerPage As Integer)
        BeginUpdate()
        SaveSelection(-1)
        Try
            SelectAll()
            mtxt.Font = mTextRTF.Font
            Me.BackColor = mTextRTF.BackColor
            Me.ForeColor = mTextRTF.ForeColor
            Me.TextColorChange(True, mTextRTF.ForeColor, 0, Me.TextLength)
            Me.LineSpacing = mTextRTF.LineSpacing
            miLinesPerPage = iLinesPerPage
        Catch ex As Exception
            gLogger.WriteException(ex, "MsRTFLineNumbers", "SyncAppearance")
        End Try
        RestoreSelection(-1)
        EndUpdate()

        SyncLines()
    End Sub

    Public Sub SyncLines()
        If mtxt.Visible = True AndAlso miLinesPerPage <> 0 Then
            If miPageCount >= 150 Then
                RaiseEvent TurnOff()
            End If
            BeginUpdate()
            Try
                Dim lLineCount As Long = mTextRTF.LineCount
                If miLineCount < lLineCount Then
                    For iIndex As Integer = (miLineCount + 1) To CInt(lLineCount)
                        SelectionStart = TextLength
                        Dim sLineNumber As String = ""
                        miPageLineCount += 1
                        If (iIndex = 1) OrElse (miLineCount Mod miLinesPerPage = 0) Then
                            miPageCount += 1
                            miPageLineCount = 1
                            sLineNumber = RSet(miPageCount.ToString, 3)
                        Else
                            sLineNumber = "   "
                        End If
                        miLineCount += 1
                        sLineNumber = sLineNumber & RSet(miPageLineCount.ToString, 3)
                        SelectedText = sLineNumber & vbCrLf
                    Next
                    miLineCount = CInt(lLineCount)
                End If

                ' Puts the caret on the editor's current line and then copies the editor's scroll
                ' offsets, so the gutter stays level with the transcript.
                If Me.LineNumber <> mTextRTF.LineNumber Then
                    SelectionStart = LineToCharacter(mTextRTF.LineNumber)
                End If
                Dim x As Integer
                Dim y As Integer
                mTextRTF.GetScrollPosition(x, y)
                If gfLogState Then
                    gLogger.Write("x: " & x.ToString & " y:" & y.ToString)
                End If
                SetScrollPosition(x, y)
            Catch ex As Exception
                gLogger.WriteException(ex, "MsRTFLineNumbers", "Sync")
            End Try
            EndUpdate()
        End If
    End Sub


End Class
