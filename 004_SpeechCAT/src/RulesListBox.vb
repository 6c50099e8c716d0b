''' <summary>
''' Owner-drawn list whose items must all be RealtimeRulesPanel objects. Each item is painted in its
''' own fixed-height row, and the item draws its own contents into that row.
''' </summary>
Public Class RulesListBox
    Inherits OwnerDrawnListBox
    Sub New()
        MyBase.New()
        ' Every row is 50 pixels high. OnPaint advances curTop by this value for each row, so the
        ' row tops run 0, 50, 100 and so on.
        Me.ItemHeight = 50
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        Try
            MyBase.OnResize(e)
            Dim i As Integer
            ' Each panel's width is kept equal to the list's width so that DrawControl fills the
            ' whole row. An item of any other type throws at the cast. The exception is logged and
            ' Invalidate is skipped.
            For i = 0 To Items.Count - 1
                CType(Items(i), RealtimeRulesPanel).Width = Me.Width
            Next
            Invalidate()
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesListbox", "OnResize")
        End Try
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Try
            ' Rows are drawn into the OffScreen bitmap first, and the finished image is copied to
            ' the screen in one step.
            Dim g As Graphics = Graphics.FromImage(OffScreen)
            Using bgBrush As New SolidBrush(Me.BackColor)
                g.FillRectangle(bgBrush, Me.ClientRectangle)
            End Using
            Dim curTop As Integer = 0
            Dim fillBrush As SolidBrush = Nothing
            Dim r As Rectangle
            Dim rObj As RealtimeRulesPanel
            ' Only the visible rows are drawn, starting at the scroll position. For example, Value
            ' 3 with DrawCount 4 draws items 3 to 6 at tops 0, 50, 100 and 150. The loop stops
            ' early once it passes the last item.
            For i As Integer = VScrollBar.Value To VScrollBar.Value + DrawCount - 1
                r.X = 0
                r.Y = curTop
                r.Height = ItemHeight
                r.Width = Me.Width
                If i >= Items.Count Then Exit For
                rObj = CType(Items(i), RealtimeRulesPanel)
                ' The selected row is filled cornflower blue. Other rows get one of two greys,
                ' which tells phrase replacements apart from the other rules.
                If i = SelectedIndex Then
                    g.FillRectangle(Brushes.CornflowerBlue, r)
                Else
                    If rObj.IsPhraseReplacement Then
                        fillBrush = New SolidBrush(Color.FromArgb(158, 165, 170))
                    Else
                        fillBrush = New SolidBrush(Color.FromArgb(171, 160, 163))
                    End If
                    g.FillRectangle(fillBrush, r)
                    fillBrush.Dispose()
                End If
                g.DrawRectangle(Pens.Blue, r)
                rObj.DrawControl(g, r)
                curTop += ItemHeight
            Next
            ' The image is placed at offset 1,1 so that it sits inside the one-pixel black border
            ' drawn by OnPaintBackground.
            e.Graphics.DrawImage(OffScreen, 1, 1)
            g.Dispose()
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesListBox", "OnPaint")
        End Try
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        Using borderPen As New Pen(Color.Black)
            e.Graphics.DrawRectangle(borderPen, 0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)
        End Using
    End Sub

    Private Sub RulesListBox_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        Try
            ' One wheel notch has a delta of 120, which moves the scroll position by 12 rows.
            ' Rolling the wheel down gives a negative delta and so increases Value. A result
            ' outside the scroll bar's range is held at the nearest end of that range.
            VScrollBar.Value = Math.Max(VScrollBar.Minimum, Math.Min(VScrollBar.Maximum, CInt(VScrollBar.Value + e.Delta / (-10))))
        Catch ex As Exception
            gLogger.WriteException(ex, "RulesListBox", "MouseWheel")
        End Try

    End Sub

End Class
