''' <summary>
''' Edits a CaptionPosition that the caller must set before the form loads, since Load reads it
''' straight away. Load copies its display row, rollup rows and characters per line into working
''' values (miDisplayRow, the rows spinner and the text box). Edits change only those working values
''' and repaint pnlDraw, whose Paint draws the numbered row grid and then the caption block. The
''' Update button writes the working values back and raises PositionUpdated. SetUpdateMe tracks
''' whether there are edits not yet applied.
''' </summary>
Public Class CaptionCurrentPosition

    Private mSizeSaver As FormSizeSaver
    ''' <summary>
    ''' Pixel height of one screen row; also the number of numbered rows, so it is the lowest row
    ''' MoveDown allows.
    ''' </summary>
    Private Const mkiRowSize As Integer = 15
    Private mCaptionPosition As CaptionPosition
    ''' <summary>
    ''' Sample text cut to the characters-per-line count for the preview; its 40 characters always
    ''' cover the cap of 32.
    ''' </summary>
    Private msCaptions As String = "1234567890123456789012345678901234567890"
    ''' <summary>
    ''' Working bottom row of the caption block, counted from 1, kept between the rollup row count
    ''' and 15.
    ''' </summary>
    Private miDisplayRow As Integer
    ''' <summary>
    ''' True while there are edits that Update has not yet applied.
    ''' </summary>
    Private mfUpdateMe As Boolean
    Private mcolorLines As System.Drawing.Color = System.Drawing.Color.FromArgb(&HFF8FBC8B)
    Private mcolorNumbers As System.Drawing.Color = System.Drawing.Color.FromArgb(&HFFBC8F8F)

    ''' <summary>
    ''' Raised after the values are written into CaptionPosition, so handlers can read them from
    ''' that object.
    ''' </summary>
    Public Event PositionUpdated()

    Public Property CaptionPosition() As CaptionPosition

        Get
            Return (mCaptionPosition)
        End Get
        Set(ByVal vNewValue As CaptionPosition)
            mCaptionPosition = vNewValue
            ' A window already open shows the new position, as Load shows the first.
            If Created Then
                miDisplayRow = vNewValue.DisplayRow
                txtCharactersPerLine.Text = vNewValue.CharactersPerLine
                udRollupRows.Value = vNewValue.RollupRows
                pnlDraw.Invalidate()
                SetUpdateMe(False)
            End If
        End Set
    End Property

    Private Sub CaptionCurrentPosition_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            mSizeSaver.Save()
        Catch exc As Exception
            gLogger.WriteException(exc, "CaptionCurrentPostion", "FormClosing")
        End Try
    End Sub

    Private Sub CaptionCurrentPosition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            mSizeSaver = New FormSizeSaver(Me, Nothing, 1)

            ' The display row is the block's bottom row, so it must be at least the rollup count;
            ' with 3 rollup rows and display row 1, it becomes 3.
            If mCaptionPosition.RollupRows > mCaptionPosition.DisplayRow Then
                mCaptionPosition.DisplayRow = mCaptionPosition.RollupRows
            End If

            miDisplayRow = mCaptionPosition.DisplayRow

            ' Setting these controls raises TextChanged and ValueChanged, which mark the form
            ' changed; that is why SetUpdateMe(False) must come after them.
            txtCharactersPerLine.Text = mCaptionPosition.CharactersPerLine
            udRollupRows.Value = mCaptionPosition.RollupRows


            SetUpdateMe(False)

        Catch exc As Exception
            gLogger.WriteException(exc, "CaptionGraphicalPosition", "CaptionGraphicalPosition_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Draws one black box with white sample text per rollup row, ending on miDisplayRow.
    ''' </summary>
    Private Sub DrawCaption(ByVal g As System.Drawing.Graphics)
        Dim iRow As Integer
        Dim font As System.Drawing.Font
        Dim whiteBrush As System.Drawing.Brush
        Dim sText As String
        Dim size As System.Drawing.SizeF
        Dim blackRectangle As New RectangleF


        Try
            ' Top of the first caption row is (display row - rollup rows) * 15 - 1; display row 15
            ' with 3 rows gives 179, so boxes start at 179, 194 and 209, covering rows 13 to 15.
            iRow = 0

            'Locate the first row
            iRow += ((miDisplayRow - udRollupRows.Value) * mkiRowSize) - 1

            font = New System.Drawing.Font("Courier New", 10, FontStyle.Bold, GraphicsUnit.Point)
            whiteBrush = System.Drawing.Brushes.White

            'Must add one space to text to ensure exactly Characters Per Line will fit within control.
            sText = Microsoft.VisualBasic.Left(msCaptions, Utils.SafeCInt(txtCharactersPerLine.Text, False)) & " "

            ' Measured with the trailing space, so the black box is as wide as the padded text.
            size = g.MeasureString(sText, font)

            ' Starts the boxes to the right of the two-character row numbers drawn at x = 0.
            blackRectangle.X = 20

            'use rollup rows to control how many captions to draw
            For i As Integer = 1 To udRollupRows.Value

                ' Box and text share the same top, and each pass moves down one row height.
                blackRectangle.Y = iRow
                blackRectangle.Width = size.Width
                blackRectangle.Height = size.Height
                g.FillRectangle(Brushes.Black, blackRectangle)
                g.DrawString(sText, font, whiteBrush, blackRectangle.X, iRow)
                iRow += mkiRowSize

            Next
        Catch exc As Exception
            gLogger.WriteException(exc, "CaptionGraphicalPosition", "DrawCaption")
        Finally
            If font IsNot Nothing Then font.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Draws 16 horizontal lines at y = 0, 15, ... 225 that bound 15 rows, then labels rows 1 to 15
    ''' with the label for row n at y = 1 + 15 * (n - 1).
    ''' </summary>
    Private Sub DrawRows(ByVal g As System.Drawing.Graphics)
        Dim row = 0
        Dim rowNumber = 1
        Dim rowNumberString As String
        Dim pen As Drawing.Pen
        Dim font As System.Drawing.Font
        Dim brush As Drawing.SolidBrush

        Try
            pen = New Drawing.Pen(mcolorLines, 1)

            For i As Integer = 1 To 16
                g.DrawLine(pen, 0, row, Size.Width, row)
                row += mkiRowSize
            Next

            row = 1
            font = New System.Drawing.Font("Courier New", 10, FontStyle.Bold, GraphicsUnit.Point)
            brush = New Drawing.SolidBrush(mcolorNumbers)

            For i As Integer = 1 To mkiRowSize
                rowNumberString = rowNumber.ToString
                ' Pads single digits so every label takes two characters and the numbers line up
                ' on the right.
                If rowNumberString.Length = 1 Then rowNumberString = " " & rowNumberString
                g.DrawString(rowNumberString, font, brush, 0, row)
                row += mkiRowSize
                rowNumber += 1
            Next
        Catch exc As Exception
            gLogger.WriteException(exc, "CaptionGraphicalPosition", "DrawRows")
        Finally
            If pen IsNot Nothing Then pen.Dispose()
            If font IsNot Nothing Then font.Dispose()
            If brush IsNot Nothing Then brush.Dispose()
        End Try
    End Sub

    Private Sub txtCharactersPerLine_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCharactersPerLine.TextChanged

        Try
            ' Assigning 32 raises TextChanged again; that pass sees 32 and only repaints.
            If Utils.SafeCInt(txtCharactersPerLine.Text, False) > 32 Then txtCharactersPerLine.Text = 32
            If Utils.SafeCInt(txtCharactersPerLine.Text, False) < 0 Then txtCharactersPerLine.Text = 0
            pnlDraw.Invalidate()
            SetUpdateMe(True)
        Catch exc As Exception
            gLogger.WriteException(exc, "CaptionGraphicalPosition", "txtCharactersPerLine_TextChanged")
        End Try
    End Sub

    Private Sub udRollupRows_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udRollupRows.ValueChanged
        Try
            ' Keeps the block from starting above row 1; with display row 2 and rows raised to 4,
            ' the display row becomes 4.
            If miDisplayRow < udRollupRows.Value Then
                miDisplayRow = udRollupRows.Value
            End If

            pnlDraw.Invalidate()
            SetUpdateMe(True)
        Catch exc As Exception
            gLogger.WriteException(exc, "CaptionGraphicalPosition", "udRollupRows_ValueChanged")
        End Try
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        MoveUp()
    End Sub

    Private Sub MoveUp()
        Try
            ' Moves up only while the block's top row is below row 1.
            If miDisplayRow > udRollupRows.Value Then
                miDisplayRow -= 1
                pnlDraw.Invalidate()
                SetUpdateMe(True)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionCurrentPosition", "MoveUp")
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        MoveDown()
    End Sub

    Private Sub MoveDown()
        Try
            ' Moves down only while the bottom row is above row 15.
            If miDisplayRow < mkiRowSize Then
                miDisplayRow += 1
                pnlDraw.Invalidate()
                SetUpdateMe(True)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionCurrentPosition", "MoveDown")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The only place the working values reach the shared CaptionPosition; the event and
            ' the cleared flag follow the write.
            mCaptionPosition.DisplayRow = miDisplayRow
            mCaptionPosition.RollupRows = udRollupRows.Value
            mCaptionPosition.CharactersPerLine = Utils.SafeCInt(txtCharactersPerLine.Text, False)

            RaiseEvent PositionUpdated()

            SetUpdateMe(False)

        Catch exc As Exception
            gLogger.WriteException(exc, "CaptionCurrentPostion", "btnOK_Click")
        End Try
    End Sub

    Private Sub pnlDraw_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlDraw.Paint
        Try

            ' Rows go first so the caption boxes paint over the grid lines.
            DrawRows(e.Graphics)
            DrawCaption(e.Graphics)

        Catch exc As Exception
            gLogger.WriteException(exc, "CaptionGraphicalPosition", "Paint")
        End Try

    End Sub


    Private Sub SetUpdateMe(ByVal fUpdateMe As Boolean)
        Try
            ' Exits early when the state is unchanged, so repeated edits do not reset the colours;
            ' red text marks unapplied edits, black marks applied ones.
            If mfUpdateMe = fUpdateMe Then Exit Sub
            mfUpdateMe = fUpdateMe

            If fUpdateMe Then
                btnOK.Appearance.ForeColor = Color.Red
            Else
                btnOK.BackColor = Me.BackColor
                btnOK.Appearance.ForeColor = Color.Black
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionCurrentPosition", "SetUpdateMe")
        End Try

    End Sub
End Class
