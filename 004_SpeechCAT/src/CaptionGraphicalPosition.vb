Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Forms
Imports System.Drawing
Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' Lets the operator move a block of caption rows up and down a 15-row screen grid and set its row
''' count, line width and data channel. Load copies the CaptionPosition settings into the controls
''' and into miDisplayRow, which is the grid row of the block's bottom line. Up, Down, the row
''' counter and the width box change only that working state and invalidate the form, and Paint
''' redraws the grid and the block from it. Only the OK click writes the values back, so
''' CaptionPosition must be set before the form loads.
''' </summary>
Public Class CaptionGraphicalPosition

    'Description: Allows the User to visually place a Rollup or Rolldown caption vertically

    'Constants for drawing and positioning captions
    Private Const mkiRowSize As Integer = 25

    'Module level variables
    Private mCaptionPosition As CaptionPosition
    ''' <summary>
    ''' Choices offered in the data service combo; index 0 and 1 are what Load selects.
    ''' </summary>
    Private mDataService() As String = {"C1", "C2"}
    ''' <summary>
    ''' Sample text for the preview; its 40 digits are cut to the characters-per-line value, so
    ''' widths above 40 still show 40.
    ''' </summary>
    Private msCaptions As String = "1234567890123456789012345678901234567890"
    ''' <summary>
    ''' Bottom grid row of the caption block, kept between the rollup row count and 15 so the top
    ''' line never goes above row 1.
    ''' </summary>
    Private miDisplayRow As Integer

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property CaptionPosition() As CaptionPosition
        Get
            Return mCaptionPosition
        End Get
        Set(ByVal value As CaptionPosition)
            mCaptionPosition = value
        End Set
    End Property

    Private Sub CaptionGraphicalPosition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'The initial display row must always be greater than or equal to the
            'number of rollup rows.  This probably should have been set when the original
            'caption position object was created. But will do it here, anyway.
            If mCaptionPosition.RollupRows > mCaptionPosition.DisplayRow Then
                ' This changes the caller's object itself, so the adjustment stays even if the
                ' dialog is cancelled.
                mCaptionPosition.DisplayRow = mCaptionPosition.RollupRows
            End If
            miDisplayRow = mCaptionPosition.DisplayRow

            'Default the data feeds to C1 and C2.
            cboDataService.DataSource = mDataService
            ' Any value other than "C1", including an empty one, selects the second entry.
            If mCaptionPosition.DataService = "C1" Then
                cboDataService.SelectedIndex = 0
            Else
                cboDataService.SelectedIndex = 1
            End If

            'Set the Characters Per Line and RollupRows
            txtCharactersPerLine.Text = mCaptionPosition.CharactersPerLine
            ' Setting these raises TextChanged and ValueChanged, which apply their limits and
            ' repaint.
            udRollupRows.Value = mCaptionPosition.RollupRows

        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionGraphicalPosition", "CaptionGraphicalPosition_Load")
        End Try
    End Sub

    Private Sub CaptionGraphicalPosition_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try

            ' The grid is drawn first so the caption's black boxes cover its lines.
            DrawRows(e.Graphics)
            DrawCaption(e.Graphics)


        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionGraphicalPosition", "Paint")
        End Try
    End Sub

    Private Sub DrawCaption(ByVal g As Graphics)
        Dim iRowPosition As Integer
        Dim oFont As Font
        Dim oBrushFWhite As Brush
        Dim sCaption As String
        Dim oSize As SizeF
        Dim oRect As RectangleF
        Try
            ' The top line is placed so the block ends on miDisplayRow; for example, display row
            ' 15 with 3 rows gives 28 + 13 * 25 = 353, which is where DrawRows writes the label
            ' for row 13.
            iRowPosition = 28

            'Determine Start Position on Y axis
            iRowPosition = Convert.ToInt32(iRowPosition + ((miDisplayRow - udRollupRows.Value) + 1) * mkiRowSize)

            oFont = New Font("Courier New", 15, FontStyle.Bold, GraphicsUnit.Point)
            oBrushFWhite = Brushes.White
            ' One space is added on each side; an empty or non-numeric width still leaves a box
            ' two spaces wide, as far as SafeCInt returns 0 for it.
            sCaption = " " & Strings.Left(msCaptions, Utils.SafeCInt(txtCharactersPerLine.Text, False)) & " "
            oSize = g.MeasureString(sCaption, oFont)

            'Setup text block to draw Black background
            oRect.X = 29

            'put out one row at a time.
            'Rollup / RollDown
            For iIndex As Integer = 1 To CInt(udRollupRows.Value)

                ' The box starts 3 pixels above the text, and its left edge at 29 is 4 pixels
                ' right of the text start at 25.
                oRect.Y = iRowPosition - 3
                oRect.Width = oSize.Width
                oRect.Height = oSize.Height

                'draw black background
                g.FillRectangle(Brushes.Black, oRect)

                'draw text
                g.DrawString(sCaption, oFont, oBrushFWhite, 25, iRowPosition)

                ' Each later line moves down one 25-pixel grid row, so the block covers rows
                ' miDisplayRow minus rows plus 1 through miDisplayRow.
                iRowPosition = iRowPosition + mkiRowSize
            Next

        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionGraphicalPosition", "DrawCaption")
        Finally
            If oFont IsNot Nothing Then oFont.Dispose()
        End Try
    End Sub

    Private Sub DrawRows(ByVal g As Graphics)
        Dim iRowPosition As Integer
        Dim oPen As Pen
        Dim oFont As Font
        Dim oRedBrush As Brush
        Dim sRow As String
        Try
            oPen = New Pen(Color.Chartreuse, 3)

            ' The 16 lines run from y 50 to 425, marking the edges of 15 rows of 25 pixels each.
            iRowPosition = 50
            'Draw the 16 seperator lines
            For iIndex As Integer = 1 To 16
                g.DrawLine(oPen, 0, iRowPosition, Me.Width, iRowPosition)
                iRowPosition += mkiRowSize
            Next

            'draw the 15 row indicators
            iRowPosition = 53
            oFont = New Font("Courier New", 15, FontStyle.Bold, GraphicsUnit.Point)
            oRedBrush = Brushes.Red

            For iIndex As Integer = 1 To 15
                sRow = iIndex.ToString()
                ' Numbers below 10 get a leading space so every label is two characters wide.
                If sRow.Length = 1 Then sRow = " " & sRow
                g.DrawString(sRow, oFont, oRedBrush, 0, iRowPosition)
                iRowPosition += mkiRowSize
            Next

        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionGraphicalPosition", "DrawRows")
        Finally
            If oFont IsNot Nothing Then oFont.Dispose()
            If oPen IsNot Nothing Then oPen.Dispose()
        End Try
    End Sub

    Private Sub txtCharactersPerLine_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCharactersPerLine.TextChanged
        Try
            'Total Characters may not be more than 32
            If Utils.SafeCInt(txtCharactersPerLine.Text, False) > 32 Then
                ' Setting the text raises this handler again; the second time the value is 32, so
                ' it stops.
                txtCharactersPerLine.Text = 32
            End If
            If Utils.SafeCInt(txtCharactersPerLine.Text, False) < 0 Then txtCharactersPerLine.Text = 0
            Me.Invalidate()
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionGraphicalPosition", "txtCharactersPerLine_TextChanged")
        End Try
    End Sub

    Private Sub udRollupRows_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles udRollupRows.ValueChanged
        Try

            'Current position may not break rollup row spread
            If miDisplayRow < udRollupRows.Value Then
                ' With more rows, the bottom row is pushed down so the top line stays on row 1 or
                ' below.
                miDisplayRow = udRollupRows.Value
            End If
            Me.Invalidate()

        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionGraphicalPosition", "udRollupRows_ValueChanged")
        End Try
    End Sub

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        MoveUp()
    End Sub

    ''' <summary>
    ''' Moving up stops when the top line reaches row 1, when miDisplayRow equals the row count.
    ''' </summary>
    Private Sub MoveUp()
        'CurrentRow may not be less than Rollup Rows
        If miDisplayRow > udRollupRows.Value Then
            miDisplayRow -= 1
            Me.Invalidate()
        End If
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        MoveDown()
    End Sub

    ''' <summary>
    ''' Row 15 is the last grid row, so the block stops there.
    ''' </summary>
    Private Sub MoveDown()
        'Current row must be less than 16
        If miDisplayRow < 15 Then
            miDisplayRow += 1
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' The button's DialogResult closes the form after this runs; Cancel skips it, so settings
    ''' change only on OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mCaptionPosition.DisplayRow = miDisplayRow
        mCaptionPosition.RollupRows = udRollupRows.Value
        mCaptionPosition.CharactersPerLine = Utils.SafeCInt(txtCharactersPerLine.Text, False)
        ' The combo allows typing, so the saved text need not be one of the list entries.
        mCaptionPosition.DataService = cboDataService.Text

    End Sub
End Class
