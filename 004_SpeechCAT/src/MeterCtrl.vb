' Draws a bar whose length is LevelValue's share of LevelMax on a black background. Each setter
' stores its value and calls Invalidate, and OnPaint reads the fields to pick the colour and size
' the bar against the current client area.
Namespace Global.Meter

    ''' <summary>
    ''' A level meter: a bar filled to LevelValue out of LevelMax, upward when Vertical, else left
    ''' to right, green up to 70%, yellow to 90% and red above.
    ''' </summary>
    Public Class MeterCtrl
        Inherits System.Windows.Forms.Control

        Private miLevelMax As Integer = 100
        Private miLevelValue As Integer
        Private mfVertical As Boolean

        Public Sub New()
            MyBase.New()
            ' Painting only in WM_PAINT with double buffering avoids flicker, and ResizeRedraw
            ' repaints on resize because the bar scales with the client size.
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            BackColor = Color.Black
        End Sub

        Public Property LevelMax() As Integer
            Get
                Return miLevelMax
            End Get
            Set(ByVal Value As Integer)
                ' A floor of 1 keeps the division in OnPaint from dividing by zero.
                miLevelMax = Math.Max(1, Value)
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Kept between 0 and LevelMax.
        ''' </summary>
        Public Property LevelValue() As Integer
            Get
                Return miLevelValue
            End Get
            Set(ByVal Value As Integer)
                Value = Math.Max(0, Math.Min(miLevelMax, Value))
                ' Repaints only on a real change, so repeated equal levels cost nothing.
                If Value <> miLevelValue Then
                    miLevelValue = Value
                    Invalidate()
                End If
            End Set
        End Property

        Public Property Vertical() As Boolean
            Get
                Return mfVertical
            End Get
            Set(ByVal Value As Boolean)
                mfVertical = Value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' VB's / gives a Double even for two Integers: 75 of 100 gives 0.75, which is yellow.
            Dim dFraction As Double = miLevelValue / miLevelMax
            Dim clr As Color = If(dFraction > 0.9, Color.Red, If(dFraction > 0.7, Color.Yellow, Color.LimeGreen))
            ' A disabled meter is gray at any level.
            If Not Enabled Then clr = Color.Gray
            Dim rect As Rectangle
            If mfVertical Then
                Dim iHeight As Integer = CInt(ClientSize.Height * dFraction)
                ' With height 200 and 0.75, iHeight is 150 and the bar starts at y 50, so it rises
                ' from the bottom.
                rect = New Rectangle(0, ClientSize.Height - iHeight, ClientSize.Width, iHeight)
            Else
                rect = New Rectangle(0, 0, CInt(ClientSize.Width * dFraction), ClientSize.Height)
            End If
            Using brush As New SolidBrush(clr)
                e.Graphics.FillRectangle(brush, rect)
            End Using
        End Sub

    End Class

End Namespace
