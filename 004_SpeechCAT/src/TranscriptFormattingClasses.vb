''' <summary>
''' Base record for one layout section of a printed page: a name and a page range with two range
''' flags; each subclass adds its own layout fields and extends Copy to carry them over.
''' </summary>
Public Class FormatSection

#Region " Local Variables "

    ''' <summary>
    ''' New sections start as "Untitled" covering page 1 to page 1.
    ''' </summary>
    Private msName As String = "Untitled"
    Private miFirstPage As Integer = 1
    Private miLastPage As Integer = 1
    ''' <summary>
    ''' Held as an Int32 though exposed as a Boolean; the property converts in both directions.
    ''' </summary>
    Private mfCountLastPageFromEnd As Int32
    Private mfNumberTillEnd As Boolean

#End Region

#Region " Properties "

    Public Property Name() As String
        Get
            Return msName
        End Get
        Set(ByVal sValue As String)
            msName = sValue
        End Set
    End Property

    Public Property FirstPage() As Integer
        Get
            Return miFirstPage
        End Get
        Set(ByVal iValue As Integer)
            miFirstPage = iValue
        End Set
    End Property

    Public Property LastPage() As Integer
        Get
            Return miLastPage
        End Get
        Set(ByVal iValue As Integer)
            miLastPage = iValue
        End Set
    End Property

    ''' <summary>
    ''' Setting True stores CInt(True), which is -1 in Visual Basic, and False stores 0; reading
    ''' returns True for any nonzero value, so True and False round-trip unchanged.
    ''' </summary>
    Public Property CountLastPageFromEnd() As Boolean
        Get
            Return CBool(mfCountLastPageFromEnd)
        End Get
        Set(ByVal fValue As Boolean)
            mfCountLastPageFromEnd = CInt(fValue)
        End Set
    End Property

    Public Property NumberTillEnd() As Boolean
        Get
            Return mfNumberTillEnd
        End Get
        Set(ByVal fValue As Boolean)
            mfNumberTillEnd = fValue
        End Set
    End Property

#End Region

#Region " Enumerantions "

    ''' <summary>
    ''' Edge styles shared by the border and text-block sections; an unset field holds None because
    ''' it is the zero member.
    ''' </summary>
    Public Enum BorderStyle
        None
        SingleLine
        DoubleLine
    End Enum

#End Region

#Region " Methods "

    ''' <summary>
    ''' Copies the page range and flags and names this section "Copy of " plus the source name, so
    ''' copying "Header" gives "Copy of Header" and copying that copy gives "Copy of Copy of
    ''' Header"; if fs is Nothing the first read throws before any field changes, and the error is
    ''' only logged.
    ''' </summary>
    Public Overridable Sub Copy(ByVal fs As FormatSection)
        Try
            msName = "Copy of " & fs.Name
            miFirstPage = fs.FirstPage
            miLastPage = fs.LastPage
            mfCountLastPageFromEnd = CInt(fs.CountLastPageFromEnd)
            mfNumberTillEnd = fs.NumberTillEnd
        Catch exp As Exception
            gLogger.WriteException(exp, "FormatSection", "Copy")
        End Try
    End Sub

#End Region

End Class

''' <summary>
''' A section that draws a rectangle at a position and size given as Doubles, with a separate style
''' for each of its four edges.
''' </summary>
Public Class FormatSectionBorders
    Inherits FormatSection

#Region " Local Variables "

    ''' <summary>
    ''' All four edge styles default to None until set.
    ''' </summary>
    Private mbsTop As FormatSection.BorderStyle
    Private mbsLeft As FormatSection.BorderStyle
    Private mbsBottom As FormatSection.BorderStyle
    Private mbsRight As FormatSection.BorderStyle
    Private mdTop As Double
    Private mdLeft As Double
    Private mdWidth As Double
    Private mdHeight As Double

#End Region

#Region " Properties "

    Public Property StyleTop() As BorderStyle
        Get
            Return mbsTop
        End Get
        Set(ByVal bs As BorderStyle)
            mbsTop = bs
        End Set
    End Property

    Public Property StyleLeft() As BorderStyle
        Get
            Return mbsLeft
        End Get
        Set(ByVal bs As BorderStyle)
            mbsLeft = bs
        End Set
    End Property

    Public Property StyleBottom() As BorderStyle
        Get
            Return mbsBottom
        End Get
        Set(ByVal bs As BorderStyle)
            mbsBottom = bs
        End Set
    End Property

    Public Property StyleRight() As BorderStyle
        Get
            Return mbsRight
        End Get
        Set(ByVal bs As BorderStyle)
            mbsRight = bs
        End Set
    End Property

    Public Property Top() As Double
        Get
            Return mdTop
        End Get
        Set(ByVal dValue As Double)
            mdTop = dValue
        End Set
    End Property

    Public Property Left() As Double
        Get
            Return mdLeft
        End Get
        Set(ByVal dValue As Double)
            mdLeft = dValue
        End Set
    End Property

    Public Property Width() As Double
        Get
            Return mdWidth
        End Get
        Set(ByVal dValue As Double)
            mdWidth = dValue
        End Set
    End Property

    Public Property Height() As Double
        Get
            Return mdHeight
        End Get
        Set(ByVal dValue As Double)
            mdHeight = dValue
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Copies the shared fields first, then casts; if fs is not a FormatSectionBorders the cast
    ''' throws after the base fields (including the new name) are already copied, so the border
    ''' fields keep their old values and the error is only logged.
    ''' </summary>
    Public Overrides Sub Copy(ByVal fs As FormatSection)
        Try
            MyBase.Copy(fs)
            Dim fsb As FormatSectionBorders = CType(fs, FormatSectionBorders)
            mbsTop = fsb.StyleTop
            mbsLeft = fsb.StyleLeft
            mbsBottom = fsb.StyleBottom
            mbsRight = fsb.StyleRight
            mdTop = fsb.Top
            mdLeft = fsb.Left
            mdWidth = fsb.Width
            mdHeight = fsb.Height
        Catch exp As Exception
            gLogger.WriteException(exp, "FormatSectionBorders", "Copy")
        End Try
    End Sub

#End Region

End Class

''' <summary>
''' A section that places an image file at a top and left position.
''' </summary>
Public Class FormatSectionImages
    Inherits FormatSection

#Region " Local Variables "

    Private mdTop As Double
    Private mdLeft As Double
    ''' <summary>
    ''' Nothing until assigned; Copy carries the path string over as it is.
    ''' </summary>
    Private msImagePath As String

#End Region

#Region " Properties "

    Public Property Top() As Double
        Get
            Return mdTop
        End Get
        Set(ByVal dValue As Double)
            mdTop = dValue
        End Set
    End Property

    Public Property Left() As Double
        Get
            Return mdLeft
        End Get
        Set(ByVal dValue As Double)
            mdLeft = dValue
        End Set
    End Property

    Public Property ImagePath() As String
        Get
            Return msImagePath
        End Get
        Set(ByVal sValue As String)
            msImagePath = sValue
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Follows the same order as the other Copy overrides: base fields first, then the cast, so a
    ''' source of another section type leaves this object partly updated.
    ''' </summary>
    Public Overrides Sub Copy(ByVal fs As FormatSection)
        Try
            MyBase.Copy(fs)
            Dim fsi As FormatSectionImages = CType(fs, FormatSectionImages)
            mdTop = fsi.Top
            mdLeft = fsi.Left
            msImagePath = fsi.ImagePath
        Catch exp As Exception
            gLogger.WriteException(exp, "FormatSectionBorders", "Copy")
        End Try
    End Sub

#End Region

End Class

''' <summary>
''' A section that controls line numbering: a left offset, whether numbers are double spaced, what
''' the numbers contain, and a time stamp offset.
''' </summary>
Public Class FormatSectionLineNumbering
    Inherits FormatSection

#Region " Local Variables "

    Private mdLeft As Double
    Private mfDoubleSpaceLineNumbers As Boolean
    Private mlnc As PrintSet.LineNumberContent
    Private miTimeStampOffset As Integer

#End Region

#Region " Properties "
    ''' <summary>
    ''' Stored and copied as is; nothing in this class reads or limits its value.
    ''' </summary>
    Public Property TimeStampOffset() As Integer
        Get
            Return miTimeStampOffset
        End Get
        Set(ByVal iValue As Integer)
            miTimeStampOffset = iValue
        End Set
    End Property

    Public Property LineNumberContent() As PrintSet.LineNumberContent
        Get
            Return mlnc
        End Get
        Set(ByVal lncValue As PrintSet.LineNumberContent)
            mlnc = lncValue
        End Set
    End Property


    Public Property Left() As Double
        Get
            Return mdLeft
        End Get
        Set(ByVal dValue As Double)
            mdLeft = dValue
        End Set
    End Property

    Public Property DoubleSpaceLineNumbers() As Boolean
        Get
            Return mfDoubleSpaceLineNumbers
        End Get
        Set(ByVal fValue As Boolean)
            mfDoubleSpaceLineNumbers = fValue
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Base fields are copied before the cast, so a mismatched source type leaves the numbering
    ''' fields as they were and only logs the error.
    ''' </summary>
    Public Overrides Sub Copy(ByVal fs As FormatSection)
        Try
            MyBase.Copy(fs)
            Dim fsln As FormatSectionLineNumbering = CType(fs, FormatSectionLineNumbering)
            mdLeft = fsln.Left
            mfDoubleSpaceLineNumbers = fsln.DoubleSpaceLineNumbers
            mlnc = fsln.LineNumberContent
            miTimeStampOffset = fsln.TimeStampOffset

        Catch exp As Exception
            gLogger.WriteException(exp, "FormatSectionLineNumbering", "Copy")
        End Try
    End Sub

#End Region

End Class

''' <summary>
''' A section holding a bordered text box: position and size, a style for each edge, the text
''' itself, horizontal and vertical alignment, and font name, size and style flags.
''' </summary>
Public Class FormatSectionTextBlocks
    Inherits FormatSection

#Region " Local Variables "

    Private mdTop As Double
    Private mdLeft As Double
    Private mdWidth As Double
    Private mdHeight As Double
    Private mbsTop As FormatSection.BorderStyle
    Private mbsLeft As FormatSection.BorderStyle
    Private mbsBottom As FormatSection.BorderStyle
    Private mbsRight As FormatSection.BorderStyle
    ''' <summary>
    ''' Text and font name stay Nothing and font size stays 0 until assigned.
    ''' </summary>
    Private msText As String
    ''' <summary>
    ''' Alignment defaults to Left and Top, the zero members of their enums.
    ''' </summary>
    Private mTextAlignH As TextAlignH
    Private mTextAlignV As TextAlignV
    Private msFontName As String
    Private miFontSize As Integer
    Private mfBold As Boolean
    Private mfUnderline As Boolean
    Private mfItalics As Boolean

#End Region

#Region " Properties "

    Public Property AlignTextH() As FormatSectionTextBlocks.TextAlignH
        Get
            Return mTextAlignH
        End Get
        Set(ByVal tah As FormatSectionTextBlocks.TextAlignH)
            mTextAlignH = tah
        End Set
    End Property

    Public Property AlignTextV() As FormatSectionTextBlocks.TextAlignV
        Get
            Return mTextAlignV
        End Get
        Set(ByVal tav As FormatSectionTextBlocks.TextAlignV)
            mTextAlignV = tav
        End Set
    End Property

    Public Property Top() As Double
        Get
            Return mdTop
        End Get
        Set(ByVal dValue As Double)
            mdTop = dValue
        End Set
    End Property

    Public Property Left() As Double
        Get
            Return mdLeft
        End Get
        Set(ByVal dValue As Double)
            mdLeft = dValue
        End Set
    End Property

    Public Property Width() As Double
        Get
            Return mdWidth
        End Get
        Set(ByVal dValue As Double)
            mdWidth = dValue
        End Set
    End Property

    Public Property Height() As Double
        Get
            Return mdHeight
        End Get
        Set(ByVal dValue As Double)
            mdHeight = dValue
        End Set
    End Property

    Public Property BorderTop() As BorderStyle
        Get
            Return mbsTop
        End Get
        Set(ByVal bs As BorderStyle)
            mbsTop = bs
        End Set
    End Property

    Public Property BorderLeft() As BorderStyle
        Get
            Return mbsLeft
        End Get
        Set(ByVal bs As BorderStyle)
            mbsLeft = bs
        End Set
    End Property

    ''' <summary>
    ''' Each edge style defaults to None; the four edges are set and copied independently.
    ''' </summary>
    Public Property BorderRight() As BorderStyle
        Get
            Return mbsRight
        End Get
        Set(ByVal bs As BorderStyle)
            mbsRight = bs
        End Set
    End Property

    Public Property BorderBottom() As BorderStyle
        Get
            Return mbsBottom
        End Get
        Set(ByVal bs As BorderStyle)
            mbsBottom = bs
        End Set
    End Property

    Public Property Text() As String
        Get
            Return msText
        End Get
        Set(ByVal sValue As String)
            msText = sValue
        End Set
    End Property

    Public Property FontName() As String
        Get
            Return msFontName
        End Get
        Set(ByVal sValue As String)
            msFontName = sValue
        End Set
    End Property

    Public Property FontSize() As Integer
        Get
            Return miFontSize
        End Get
        Set(ByVal iValue As Integer)
            miFontSize = iValue
        End Set
    End Property

    Public Property Bold() As Boolean
        Get
            Return mfBold
        End Get
        Set(ByVal bvalue As Boolean)
            mfBold = bvalue
        End Set
    End Property

    Public Property Underline() As Boolean
        Get
            Return mfUnderline
        End Get
        Set(ByVal bvalue As Boolean)
            mfUnderline = bvalue
        End Set
    End Property

    Public Property Italics() As Boolean
        Get
            Return mfItalics
        End Get
        Set(ByVal bvalue As Boolean)
            mfItalics = bvalue
        End Set
    End Property

#End Region

#Region " Enumerations "

    ''' <summary>
    ''' Horizontal placement of the text inside the block.
    ''' </summary>
    Public Enum TextAlignH
        Left
        Center
        Right
    End Enum

    ''' <summary>
    ''' Vertical placement of the text inside the block.
    ''' </summary>
    Public Enum TextAlignV
        Top
        Center
        Bottom
    End Enum

#End Region

#Region " Methods "

    ''' <summary>
    ''' Copies the whole block (geometry, edges, text, alignment and font) after the base fields; a
    ''' source of another section type throws at the cast, so only the base part is applied.
    ''' </summary>
    Public Overrides Sub Copy(ByVal fs As FormatSection)
        Try
            MyBase.Copy(fs)
            Dim fstb As FormatSectionTextBlocks = CType(fs, FormatSectionTextBlocks)
            mdTop = fstb.Top
            mdLeft = fstb.Left
            mdWidth = fstb.Width
            mdHeight = fstb.Height
            mbsTop = fstb.BorderTop
            mbsLeft = fstb.BorderLeft
            mbsBottom = fstb.BorderBottom
            mbsRight = fstb.BorderRight
            msText = fstb.Text
            mTextAlignH = fstb.AlignTextH
            mTextAlignV = fstb.AlignTextV
            msFontName = fstb.FontName
            miFontSize = fstb.FontSize
            mfBold = fstb.Bold
            mfUnderline = fstb.Underline
            mfItalics = fstb.Italics
        Catch exp As Exception
            gLogger.WriteException(exp, "FormatSectionTextBlocks", "Copy")
        End Try
    End Sub

#End Region

End Class
