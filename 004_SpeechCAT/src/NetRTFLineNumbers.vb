Option Strict On
Option Explicit On 

Imports System.Windows.Forms

''' <summary>
''' Same gutter numbering as the ActiveX-based line-number class, but drawn in a Windows Forms
''' RichTextBox; it has no TurnOff event and no page limit.
''' </summary>
Public Class NetRTFLineNumbers
    Inherits NetRTF

    Private mTextRTF As MsRTF
    Private miPageLineCount As Integer
    Private miPageCount As Integer
    Private miLineCount As Integer

    Private miLinesPerPage As Integer

    Public Sub New(ByVal txt As RichTextBox, ByVal oTextRTF As MsRTF)
        MyBase.New(txt)
        mTextRTF = oTextRTF
    End Sub

    ''' <summary>
    ''' Does nothing when Value is False; hiding the gutter is left to the caller.
    ''' </summary>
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

    Public Sub SyncAppearance(ByVal iLinesPerPage As Integer)
        BeginUpdate()
        SaveSelection(-1)
        Try
            ' Only the control-level font and colours are set here; unlike the ActiveX version, no
            ' explicit recolouring of the text already written is done.
            Me.Font = mTextRTF.Font
            Me.BackColor = mTextRTF.BackColor
            Me.ForeColor = mTextRTF.ForeColor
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
        ' Skipped while hidden or before SyncAppearance has stored a lines-per-page value, since
        ' the Mod below would otherwise divide by zero.
        If (Me.Visible = True) AndAlso (miLinesPerPage <> 0) Then
            BeginUpdate()
            Try
                Dim lLineCount As Long = mTextRTF.LineCount
                If miLineCount < lLineCount Then
                    For iIndex As Integer = (miLineCount + 1) To CInt(lLineCount)
                        SelectionStart = TextLength
                        Dim sLineNumber As String = ""
                        miPageLineCount += 1
                        ' With 50 lines per page, label 51 starts page 2 because 50 lines are
                        ' already counted; page and line are each right-aligned in three
                        ' characters, e.g. "  2  1".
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

                ' Aligns first the caret and then the scroll offsets with the transcript editor,
                ' so each number sits beside its line.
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
