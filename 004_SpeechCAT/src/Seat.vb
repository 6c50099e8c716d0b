''' <summary>
''' One seat on the chart. It holds an actual position, a separate display position, its shape and
''' colours, and the name shown in its label, all saved as keys suffixed with the seat's index.
''' </summary>
Public Class Seat

#Region " Fields and Properties "

    Private _seatShape As SeatShape = SeatShape.Square
    Private _seatType As SeatType = SeatType.Speaker 'speaker or untranslate

    ''' <summary>
    ''' Number is 1-based. SeatingChart subtracts one from it to index the speaker and untranslate
    ''' lists.
    ''' </summary>
    Private _number As Integer = 1   'Speaker number
    Private _height As Integer = 30  'for square-Actual Height ; circle-Vertical Diameter
    Private _width As Integer = 400   'for square-Actual Width ; circle-Horizontal Diameter

    ''' <summary>
    ''' Top and Left are used for hit testing and for painting when isDisplay is False. DisplayTop
    ''' and DisplayLeft are used only when Paint is called with isDisplay True.
    ''' </summary>
    Private _top As Integer = 0       'Actual Top
    Private _left As Integer = 0     'Actual Left

    Private _displayTop As Integer = 25    'Display Top
    Private _displayLeft As Integer = 25   'Display Left

    Private _textColor As Color = Color.Black
    Private _backColor As Color = Color.White

    Private _lineThickness As Integer = 3 'draw line width in pixels
    Private _fontSize As Integer = 12

    ''' <summary>
    ''' Holds only the name. Paint adds the "Spkr n: " or "Untrns n: " prefix in front of it.
    ''' </summary>
    Private _text As String = "Sample Text"
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property

    Public Property DisplayTop() As Integer
        Get
            Return _displayTop
        End Get
        Set(ByVal Value As Integer)
            _displayTop = Value
        End Set
    End Property

    Public Property DisplayLeft() As Integer
        Get
            Return _displayLeft
        End Get
        Set(ByVal Value As Integer)
            _displayLeft = Value
        End Set
    End Property

    Public Property Top() As Integer
        Get
            Return _top
        End Get
        Set(ByVal Value As Integer)
            _top = Value
        End Set
    End Property

    Public Property Left() As Integer
        Get
            Return _left
        End Get
        Set(ByVal Value As Integer)
            _left = Value
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property

    Public Property Width() As Integer
        Get
            Return _width
        End Get
        Set(ByVal Value As Integer)
            _width = Value
        End Set
    End Property

    Public Property Shape() As SeatShape
        Get
            Return _seatShape
        End Get
        Set(ByVal Value As SeatShape)
            _seatShape = Value
        End Set
    End Property

    Public Property Type() As SeatType
        Get
            Return _seatType
        End Get
        Set(ByVal Value As SeatType)
            _seatType = Value
        End Set
    End Property

    Public Property Number() As Integer
        Get
            Return _number
        End Get
        Set(ByVal Value As Integer)
            _number = Value
        End Set
    End Property

    Public Property TextColor() As Color
        Get
            Return _textColor
        End Get
        Set(ByVal Value As Color)
            _textColor = Value
        End Set
    End Property

    Public Property BackColor() As Color
        Get
            Return _backColor
        End Get
        Set(ByVal Value As Color)
            _backColor = Value
        End Set
    End Property

    Public Property FontSize() As Integer
        Get
            Return _fontSize
        End Get
        Set(ByVal Value As Integer)
            _fontSize = Value
        End Set
    End Property

    Public Property LineThickness() As Integer
        Get
            Return _lineThickness
        End Get
        Set(ByVal Value As Integer)
            _lineThickness = Value
        End Set
    End Property

#End Region

#Region " SeatShape, SeatType Enumerations "

    ''' <summary>
    ''' Shape and type are stored in the settings file as integers. Circle is 0, so Load's fallback
    ''' of 0 produces a circle speaker seat, not the square that the field initializer sets.
    ''' </summary>
    Public Enum SeatShape
        Circle
        Square
    End Enum

    Public Enum SeatType
        Speaker
        Untranslate
        ''' <summary>
        ''' ShapeOnly seats are drawn without a label. GetSeat returns one only when no labelled
        ''' seat covers the point.
        ''' </summary>
        ShapeOnly
    End Enum

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Each new seat starts from the index-0 keys of the SeatingChart section in the options file,
    ''' which is where SaveDefaultSeat writes. Those key names are the same ones the first seat of a
    ''' chart file uses.
    ''' </summary>
    Sub New()
        Me.Load(0, New Ini(gOptions.File, "SeatingChart", ""))
    End Sub

#End Region

    Public Sub SaveDefaultSeat()
        Save(0, New Ini(gOptions.File, "SeatingChart", ""))
    End Sub

    ''' <summary>
    ''' Hit testing uses the actual position and the full bounding rectangle, so a circle's corners
    ''' count as inside. Rectangle.Contains excludes the right and bottom edges. For a seat at 0,0
    ''' sized 100 by 50, (99,49) is inside and (100,50) is not. On an exception the function returns
    ''' the default, False.
    ''' </summary>
    Public Function Contains(ByVal point As Point) As Boolean
        Try
            Dim r As New Rectangle(_left, _top, _width, _height)
            Return r.Contains(point)
        Catch ex As Exception
            gLogger.WriteException(ex, "Seat", "Contains")
        End Try
    End Function

    Public Sub Load(ByVal i As Integer, ByVal ini As Ini)
        Try
            ' temp is reused for both enums and is converted implicitly. Any stored shape number
            ' other than Circle's is painted as a rectangle.
            Dim temp, tempColor As Integer
            ' Keys are read in the same order and with the same index suffix that Save writes, and
            ' the second GetValue argument is passed as the fallback. A failure partway through
            ' leaves the fields read so far changed and the rest at their earlier values.
            ini.Key = "SeatShape" & i.ToString
            ini.GetValue(temp, 0)
            _seatShape = temp
            ini.Key = "SeatType" & i.ToString
            ini.GetValue(temp, 0)
            _seatType = temp
            ini.Key = "Number" & i.ToString
            ini.GetValue(_number, 1)
            ini.Key = "Height" & i.ToString
            ini.GetValue(_height, 50)
            ini.Key = "Width" & i.ToString
            ini.GetValue(_width, 100)
            ini.Key = "Top" & i.ToString
            ini.GetValue(_top, 0)
            ini.Key = "Left" & i.ToString
            ini.GetValue(_left, 0)
            ini.Key = "DisplayTop" & i.ToString
            ini.GetValue(_displayTop, 25)
            ini.Key = "DisplayLeft" & i.ToString
            ini.GetValue(_displayLeft, 25)
            ini.Key = "TextColor" & i.ToString
            ' Colours are stored as signed ARGB integers, so they round-trip through ToArgb and
            ' FromArgb. Opaque black, for example, is stored as a negative number.
            ini.GetValue(tempColor, Color.Black.ToArgb)
            _textColor = Color.FromArgb(tempColor)
            ini.Key = "BackColor" & i.ToString
            ini.GetValue(tempColor, Color.White.ToArgb)
            _backColor = Color.FromArgb(tempColor)
            ini.Key = "LineThickness" & i.ToString
            ini.GetValue(_lineThickness, 3)
            ini.Key = "FontSize" & i.ToString
            ini.GetValue(_fontSize, 12)
        Catch ex As Exception
            gLogger.WriteException(ex, "Seat", "Load")
        End Try
    End Sub

    ''' <summary>
    ''' Every property is written under its name plus the index, for example "Width2" for the third
    ''' seat. An exception stops the writes midway, and only the earlier keys are updated.
    ''' </summary>
    Public Sub Save(ByVal i As Integer, ByVal ini As Ini)
        Try
            ini.Key = "SeatShape" & i.ToString
            ini.SetValue(CInt(_seatShape))
            ini.Key = "SeatType" & i.ToString
            ini.SetValue(CInt(_seatType))
            ini.Key = "Number" & i.ToString
            ini.SetValue(_number)
            ini.Key = "Height" & i.ToString
            ini.SetValue(_height)
            ini.Key = "Width" & i.ToString
            ini.SetValue(_width)
            ini.Key = "Top" & i.ToString
            ini.SetValue(_top)
            ini.Key = "Left" & i.ToString
            ini.SetValue(_left)
            ini.Key = "DisplayTop" & i.ToString
            ini.SetValue(_displayTop)
            ini.Key = "DisplayLeft" & i.ToString
            ini.SetValue(_displayLeft)
            ini.Key = "TextColor" & i.ToString
            ini.SetValue(_textColor.ToArgb)
            ini.Key = "BackColor" & i.ToString
            ini.SetValue(_backColor.ToArgb)
            ini.Key = "LineThickness" & i.ToString
            ini.SetValue(_lineThickness)
            ini.Key = "FontSize" & i.ToString
            ini.SetValue(_fontSize)
        Catch ex As Exception
            gLogger.WriteException(ex, "Seat", "Save")
        End Try
    End Sub

    ''' <summary>
    ''' isDisplay chooses between the display position and the actual position. Size, colours and
    ''' text are the same in both cases.
    ''' </summary>
    Public Sub Paint(ByVal isDisplay As Boolean, ByVal g As Graphics)
        Try
            Dim drawLeft, drawTop As Integer
            If isDisplay Then
                drawLeft = DisplayLeft
                drawTop = DisplayTop
            Else
                drawLeft = Me.Left
                drawTop = Me.Top
            End If

            '*** draw outline & fill with backcolor ***

            Dim p As New Pen(Color.Black, LineThickness)
            ' The same rectangle is used for the fill, the outline and the text box, so the label
            ' is centred and wrapped inside the seat's bounds.
            Dim r As New RectangleF(drawLeft, drawTop, Me.Width, Me.Height)
            Dim b As Brush = New SolidBrush(Me.BackColor)

            If Me.Shape = SeatShape.Circle Then
                g.FillEllipse(b, r)
                g.DrawEllipse(p, r)
            Else
                g.FillRectangle(b, r)
                ' The pen is centred on the edge, so about half of LineThickness lies outside the
                ' width and height that Contains tests.
                g.DrawRectangle(p, drawLeft, drawTop, Me.Width, Me.Height)
            End If
            p.Dispose()
            b.Dispose()

            '*** draw text***

            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            Dim bText As New SolidBrush(Me.TextColor)
            ' For speaker 2 with Text "Smith", the label is "Spkr 2: Smith". Any type other than
            ' Speaker that reaches this point, which can only be Untranslate, gets "Untrns".
            ' FontSize is in points.
            If Me.Type <> SeatType.ShapeOnly Then
                Using f As New Font("Arial", FontSize, FontStyle.Regular, GraphicsUnit.Point)
                    g.DrawString(IIf((Me.Type = SeatType.Speaker), "Spkr", "Untrns").ToString + " " + Me.Number.ToString + ": " + Me._text, f, bText, r, sf)
                End Using
            End If
            bText.Dispose()
            sf.Dispose()
        Catch ex As Exception
            gLogger.WriteException(ex, "Seat", "Paint")
        End Try
    End Sub

End Class
