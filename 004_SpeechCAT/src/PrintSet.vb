Imports Infragistics.Win.UltraWinGrid
Imports System.Drawing
Imports Sharp
''' <summary>
''' Holds one named print layout profile backed by a settings file, exposing margins, page size,
''' line-number offsets and five lists of format sections (page numbers, line numbers, images,
''' borders, text blocks). The constructor lets the base class open the file and then reads every
''' section list into typed arrays. SaveSections writes them back. Each list is stored as a Count
''' key plus keys suffixed with the entry index, under a section name taken from msSectionName by
''' the FormatType ordinal. Shared helpers fill empty page settings from a display profile, copy
''' margins onto a transcript, collect every profile file in the print set folder, configure a grid
''' band to show them, and sort them by Title through CompareTo.
''' </summary>
Public Class PrintSet
    Inherits Appearance
    Implements System.IComparable

    ' ****************************************************
    ' STATIC ROUTINES
    ' ****************************************************
    Public Shared Sub FixEmptyMargins(ByVal ps As PrintSet, ByVal ds As DisplaySet)
        ' Any exception is logged and swallowed, so a failed copy can leave the print set only
        ' partly updated.
        Try
            If ps Is Nothing OrElse ds Is Nothing Then
                Exit Sub
            End If
            ' Both page dimensions at zero is treated as an unset profile, since the size getters
            ' return 0 when no key exists. For example, height 0 and width 0 copy all six values
            ' from the display set, but height 11 with width 0 copies nothing, not even margins.
            If ps.PageSizeHeightInches = 0 AndAlso ps.PageSizeWidthInches = 0 Then
                ps.LeftMarginInches = ds.LeftMarginInches
                ps.RightMarginInches = ds.RightMarginInches
                ps.TopMarginInches = ds.TopMarginInches
                ps.BottomMarginInches = ds.BottomMarginInches
                ps.PageSizeHeightInches = ds.PageSizeHeightInches
                ps.PageSizeWidthInches = ds.PageSizeWidthInches
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "FixEmptyMargins")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the four margins and page size onto the transcript, mapping
    ''' PageSizeWidthInches/PageSizeHeightInches to PageWidthInches/PageHeightInches. Nothing is
    ''' copied if either argument is Nothing, and values are taken as they are, including zeros.
    ''' </summary>
    Public Shared Sub SetMarginsFromPrintSet(ByVal trans As Transcript, ByVal ps As PrintSet)
        Try
            If trans Is Nothing OrElse ps Is Nothing Then
                Exit Sub
            End If
            trans.TopMarginInches = ps.TopMarginInches
            trans.BottomMarginInches = ps.BottomMarginInches
            trans.LeftMarginInches = ps.LeftMarginInches
            trans.RightMarginInches = ps.RightMarginInches
            trans.PageWidthInches = ps.PageSizeWidthInches
            trans.PageHeightInches = ps.PageSizeHeightInches
        Catch ex As Exception
            gLogger.WriteException(ex, "DisplaySet", "SetMarginsFromDisplaySet")
        End Try
    End Sub

    ''' <summary>
    ''' The base constructor must run first because LoadSections reads through mIni, which the
    ''' section lists are loaded from; after construction every list is either filled or Nothing.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile)
        LoadSections()
    End Sub
    ''' <summary>
    ''' Default lets callers write ps(dest) for the X offset. The key is built as Offset +
    ''' destination + X, so Printer reads OffsetPrinterX with default 800; all three destinations
    ''' share that default. A value outside the three cases reads OffsetX with default 0.
    ''' </summary>
    Default Public Property OffsetLineNumberX(ByVal pd As PrintDestination) As Integer
        Get
            Dim iValue, iDefault As Integer
            With mIni
                .Section = "LineNumbers"
                .Key = "Offset"
                Select Case pd
                    Case PrintDestination.Printer
                        .Key &= "Printer"
                        iDefault = 800
                    Case PrintDestination.Preview
                        .Key &= "Preview"
                        iDefault = 800
                    Case PrintDestination.PDF
                        .Key &= "PDF"
                        iDefault = 800
                End Select
                .Key &= "X"
                .GetValue(iValue, iDefault)
            End With
            Return iValue
        End Get
        Set(ByVal value As Integer)
            With mIni
                .Section = "LineNumbers"
                .Key = "Offset"
                Select Case pd
                    Case PrintDestination.Printer
                        .Key &= "Printer"
                    Case PrintDestination.Preview
                        .Key &= "Preview"
                    Case PrintDestination.PDF
                        .Key &= "PDF"
                End Select
                .Key &= "X"
                .SetValue(value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Built the same way as the X offset, but the defaults differ by destination: OffsetPrinterY
    ''' defaults to 660, OffsetPreviewY to 580 and OffsetPDFY to 570. An unlisted destination falls
    ''' through to key OffsetY with default 0.
    ''' </summary>
    Public Property OffsetLineNumberY(ByVal pd As PrintDestination) As Integer
        Get
            Dim iValue, iDefault As Integer
            With mIni
                .Section = "LineNumbers"
                .Key = "Offset"
                Select Case pd
                    Case PrintDestination.Printer
                        .Key &= "Printer"
                        iDefault = 660
                    Case PrintDestination.Preview
                        .Key &= "Preview"
                        iDefault = 580
                    Case PrintDestination.PDF
                        .Key &= "PDF"
                        iDefault = 570
                End Select
                .Key &= "Y"
                .GetValue(iValue, iDefault)
            End With
            Return iValue
        End Get
        Set(ByVal value As Integer)
            With mIni
                .Section = "LineNumbers"
                .Key = "Offset"
                Select Case pd
                    Case PrintDestination.Printer
                        .Key &= "Printer"
                    Case PrintDestination.Preview
                        .Key &= "Preview"
                    Case PrintDestination.PDF
                        .Key &= "PDF"
                End Select
                .Key &= "Y"
                .SetValue(value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Stored in the Boxes section with a default of 10 when the key is absent.
    ''' </summary>
    Public Property OffsetDoubleBox() As Integer
        Get
            Dim iValue As Integer
            With mIni
                .Section = "Boxes"
                .Key = "OffsetDoubleBox"
                .GetValue(iValue, 10)
            End With
            Return iValue
        End Get
        Set(ByVal value As Integer)
            With mIni
                .Section = "Boxes"
                .Key = "OffsetDoubleBox"
                .SetValue(value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' The margin and page size properties read from and write to the Appearance section with a
    ''' default of 0. FixEmptyMargins relies on that 0 to detect a missing page size.
    ''' </summary>
    Public Property RightMarginInches() As Double
        Get
            Dim dValue As Double
            With mIni
                .Section = "Appearance"
                .Key = "RightMarginInches"
                .GetValue(dValue, 0)
            End With
            Return dValue
        End Get
        Set(ByVal value As Double)
            With mIni
                .Section = "Appearance"
                .Key = "RightMarginInches"
                .SetValue(value)
            End With
        End Set
    End Property
    Public Property LeftMarginInches() As Double
        Get
            Dim dValue As Double
            With mIni
                .Section = "Appearance"
                .Key = "LeftMarginInches"
                .GetValue(dValue, 0)
            End With
            Return dValue
        End Get
        Set(ByVal value As Double)
            With mIni
                .Section = "Appearance"
                .Key = "LeftMarginInches"
                .SetValue(value)
            End With
        End Set
    End Property
    Public Property TopMarginInches() As Double
        Get
            Dim dValue As Double
            With mIni
                .Section = "Appearance"
                .Key = "TopMarginInches"
                .GetValue(dValue, 0)
            End With
            Return dValue
        End Get
        Set(ByVal value As Double)
            With mIni
                .Section = "Appearance"
                .Key = "TopMarginInches"
                .SetValue(value)
            End With
        End Set
    End Property
    Public Property BottomMarginInches() As Double
        Get
            Dim dValue As Double
            With mIni
                .Section = "Appearance"
                .Key = "BottomMarginInches"
                .GetValue(dValue, 0)
            End With
            Return dValue
        End Get
        Set(ByVal value As Double)
            With mIni
                .Section = "Appearance"
                .Key = "BottomMarginInches"
                .SetValue(value)
            End With
        End Set
    End Property
    Public Property PageSizeHeightInches() As Double
        Get
            Dim dValue As Double
            With mIni
                .Section = "Appearance"
                .Key = "PageSizeHeightInches"
                .GetValue(dValue, 0)
            End With
            Return dValue
        End Get
        Set(ByVal value As Double)
            With mIni
                .Section = "Appearance"
                .Key = "PageSizeHeightInches"
                .SetValue(value)
            End With
        End Set
    End Property
    Public Property PageSizeWidthInches() As Double
        Get
            Dim dValue As Double
            With mIni
                .Section = "Appearance"
                .Key = "PageSizeWidthInches"
                .GetValue(dValue, 0)
            End With
            Return dValue
        End Get
        Set(ByVal value As Double)
            With mIni
                .Section = "Appearance"
                .Key = "PageSizeWidthInches"
                .SetValue(value)
            End With
        End Set
    End Property


    ''' <summary>
    ''' These drawing objects come from field initializers set to the shared black brush and pen.
    ''' The properties are read only and return those instances.
    ''' </summary>
    Public ReadOnly Property BrushLineNumbers() As System.Drawing.Brush
        Get
            Return mBrushLineNumbers
        End Get
    End Property
    Public ReadOnly Property BrushPageNumbers() As System.Drawing.Brush
        Get
            Return mBrushPageNumbers
        End Get
    End Property
    Public ReadOnly Property PenBoxes() As System.Drawing.Pen
        Get
            Return mPenBoxes
        End Get
    End Property
    ' ****************************************************
    ' SECTION LOADING
    ' ****************************************************
    Public Property FormatSection(ByVal type As FormatType) As FormatSection()
        Get
            ' Maps the FormatType to its typed array and returns it as a base FormatSection array.
            ' It can be Nothing when that list has no entries.
            Select Case type
                Case FormatType.Borders
                    Return mFormatsBorders
                Case FormatType.Images
                    Return mFormatsImages
                Case FormatType.LineNumbers
                    Return mFormatsLineNumbers
                Case FormatType.PageNumbers
                    Return mFormatsPageNumbers
                Case FormatType.TextBlocks
                    Return mFormatsTextBlocks
                Case Else
                    Return Nothing
            End Select
        End Get
        Set(ByVal value As FormatSection())
            ' The value is narrowed to the typed field, so the array's actual element type must
            ' match the subclass for that FormatType. An unlisted FormatType leaves every field
            ' unchanged.
            Select Case type
                Case FormatType.Borders
                    mFormatsBorders = value
                Case FormatType.Images
                    mFormatsImages = value
                Case FormatType.LineNumbers
                    mFormatsLineNumbers = value
                Case FormatType.PageNumbers
                    mFormatsPageNumbers = value
                Case FormatType.TextBlocks
                    mFormatsTextBlocks = value
            End Select
        End Set
    End Property
    Private mFormatsPageNumbers() As FormatSectionPageNumbering
    Private mFormatsLineNumbers() As FormatSectionLineNumbering
    Private mFormatsImages() As FormatSectionImages
    Private mFormatsBorders() As FormatSectionBorders
    Private mFormatsTextBlocks() As FormatSectionTextBlocks
    Private mBrushLineNumbers As Brush = Brushes.Black
    Private mBrushPageNumbers As Brush = Brushes.Black
    Private mPenBoxes As Pen = Pens.Black
    ''' <summary>
    ''' Index order must match the FormatType values. LoadSection and SaveSection use the enum
    ''' ordinal to choose the settings section, so PageNumbers (0) maps to Page Numbers and
    ''' TextBlocks (4) to Text Blocks.
    ''' </summary>
    Private msSectionName() As String = {"Page Numbers", "Line Numbers", "Images", "Borders", "Text Blocks"}

    ''' <summary>
    ''' The ordinals index msSectionName and the 0 to 4 loops in LoadSections and SaveSections.
    ''' Adding a type needs all three changed together.
    ''' </summary>
    Public Enum FormatType
        PageNumbers
        LineNumbers
        Images
        Borders
        TextBlocks
    End Enum

    ''' <summary>
    ''' Loops over every FormatType ordinal. Each LoadSection call catches its own errors, so one
    ''' bad section does not stop the others from loading.
    ''' </summary>
    Private Sub LoadSections()
        Try
            Dim i As Integer
            For i = 0 To 4
                LoadSection(i)
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "LoadSections")
        End Try
    End Sub
    ''' <summary>
    ''' Sets mIni.Section and then calls the typed loader. The loaders and LoadFormatSection only
    ''' set keys and never a section, so this order is required.
    ''' </summary>
    Private Sub LoadSection(ByVal i As Integer)
        Dim iCount As Integer
        Try
            With mIni
                .Section = msSectionName(i)
                .Key = "Count"
                .GetValue(iCount, 0)
                ' A missing Count key yields 0, and each loader then sets its list to Nothing
                ' instead of an empty array.
                Select Case CType(i, FormatType)
                    Case FormatType.Borders
                        LoadBorders(iCount)
                    Case FormatType.Images
                        LoadImages(iCount)
                    Case FormatType.LineNumbers
                        LoadLineNumbers(iCount)
                    Case FormatType.PageNumbers
                        LoadPageNumbers(iCount)
                    Case FormatType.TextBlocks
                        LoadTextBlocks(iCount)
                End Select
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "LoadSection")
        End Try
    End Sub
    ''' <summary>
    ''' Writes all five lists. Call it after changing lists through FormatSection so the file
    ''' matches memory.
    ''' </summary>
    Public Sub SaveSections()
        Try

            Dim i As Integer
            For i = 0 To 4
                SaveSection(i)
            Next

        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "SaveSections")
        End Try
    End Sub
    ''' <summary>
    ''' Count is written even for a Nothing list (as 0), so a later load yields Nothing for that
    ''' type. For example, three borders write Count=3 and keys suffixed 0, 1 and 2. Loading reads
    ''' only indices below Count.
    ''' </summary>
    Private Sub SaveSection(ByVal type As FormatType)
        Dim iCount As Integer
        Try
            If FormatSection(type) IsNot Nothing Then
                iCount = FormatSection(type).GetLength(0)
            End If
            With mIni
                .Section = msSectionName(type)
                .Key = "Count"
                .SetValue(iCount)
            End With
            ' The typed savers call GetUpperBound on their array, so they must not be reached with
            ' a Nothing list.
            If FormatSection(type) Is Nothing Then
                Exit Sub
            End If
            Select Case type
                Case FormatType.Borders
                    SaveBorders()
                Case FormatType.Images
                    SaveImages()
                Case FormatType.LineNumbers
                    SaveLineNumbers()
                Case FormatType.PageNumbers
                    SavePageNumbers()
                Case FormatType.TextBlocks
                    SaveTextBlocks()
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "SaveSection")
        End Try
    End Sub
    ' Format Sections
    Private Sub LoadFormatSection(ByVal fs As FormatSection, ByVal iIndex As Integer)
        ' Reads the fields shared by every section type, using keys suffixed with the entry index
        ' inside the section the caller already selected. Defaults are Name Untitled, pages 1 to
        ' 1, and both flags False.
        Try
            With mIni
                .Key = "Name" & iIndex.ToString
                .GetValue(fs.Name, "Untitled", False)
                .Key = "FirstPage" & iIndex.ToString
                .GetValue(fs.FirstPage, 1)
                .Key = "LastPage" & iIndex.ToString
                .GetValue(fs.LastPage, 1)
                .Key = "CountLastFromEnd" & iIndex.ToString
                .GetValue(fs.CountLastPageFromEnd, False)
                .Key = "NumberTillEnd" & iIndex.ToString
                .GetValue(fs.NumberTillEnd, False)
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "LoadFormatSection")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the border list from scratch. For Count=2 it creates indices 0 and 1, each first
    ''' filled with the common fields and then with four style integers and a rectangle.
    ''' </summary>
    Private Sub LoadBorders(ByVal iCount As Integer)
        Dim i, iU, iValue As Integer
        Try
            ' Zero entries gives Nothing, not an empty array. Readers of FormatSection must check
            ' for Nothing.
            If iCount = 0 Then
                mFormatsBorders = Nothing
                Exit Sub
            End If
            ReDim mFormatsBorders(iCount - 1)
            iU = mFormatsBorders.GetUpperBound(0)
            For i = 0 To iU
                mFormatsBorders(i) = New FormatSectionBorders
                LoadFormatSection(mFormatsBorders(i), i)
                With mIni
                    ' Each style is read as an integer into the shared iValue and then assigned to
                    ' the entry; a missing key gives style 0.
                    .Key = "StyleLeft" & i.ToString
                    .GetValue(iValue, 0)
                    mFormatsBorders(i).StyleLeft = iValue
                    .Key = "StyleTop" & i.ToString
                    .GetValue(iValue, 0)
                    mFormatsBorders(i).StyleTop = iValue
                    .Key = "StyleBottom" & i.ToString
                    .GetValue(iValue, 0)
                    mFormatsBorders(i).StyleBottom = iValue
                    .Key = "StyleRight" & i.ToString
                    .GetValue(iValue, 0)
                    mFormatsBorders(i).StyleRight = iValue
                    .Key = "Top" & i.ToString
                    .GetValue(mFormatsBorders(i).Top, 0)
                    .Key = "Left" & i.ToString
                    .GetValue(mFormatsBorders(i).Left, 0)
                    .Key = "Height" & i.ToString
                    .GetValue(mFormatsBorders(i).Height, 0)
                    .Key = "Width" & i.ToString
                    .GetValue(mFormatsBorders(i).Width, 0)
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "LoadBorders")
        End Try
    End Sub
    ''' <summary>
    ''' Each image entry gets the common fields, a position defaulting to 0,0, and a path defaulting
    ''' to an empty string.
    ''' </summary>
    Private Sub LoadImages(ByVal iCount As Integer)
        Dim i, iU As Integer
        Try
            If iCount = 0 Then
                mFormatsImages = Nothing
                Exit Sub
            End If
            ReDim mFormatsImages(iCount - 1)
            iU = mFormatsImages.GetUpperBound(0)
            For i = 0 To iU
                mFormatsImages(i) = New FormatSectionImages
                LoadFormatSection(mFormatsImages(i), i)
                With mIni
                    .Key = "Left" & i.ToString
                    .GetValue(mFormatsImages(i).Left, 0)
                    .Key = "Top" & i.ToString
                    .GetValue(mFormatsImages(i).Top, 0)
                    .Key = "ImagePath" & i.ToString
                    .GetValue(mFormatsImages(i).ImagePath, "", False)
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "LoadImages")
        End Try
    End Sub

    ''' <summary>
    ''' Line-number entries read a time stamp offset, a left position, a double-spacing flag and a
    ''' content mode.
    ''' </summary>
    Private Sub LoadLineNumbers(ByVal iCount As Integer)
        Dim i, iU, iValue As Integer
        Try
            If iCount = 0 Then
                mFormatsLineNumbers = Nothing
                Exit Sub
            End If
            ReDim mFormatsLineNumbers(iCount - 1)
            iU = mFormatsLineNumbers.GetUpperBound(0)
            For i = 0 To iU
                mFormatsLineNumbers(i) = New FormatSectionLineNumbering
                LoadFormatSection(mFormatsLineNumbers(i), i)
                With mIni
                    .Key = "TimeStampOffset" & i.ToString
                    .GetValue(mFormatsLineNumbers(i).TimeStampOffset, 0)
                    .Key = "Left" & i.ToString
                    .GetValue(mFormatsLineNumbers(i).Left, 0)
                    .Key = "DoubleSpaceLineNumbers" & i.ToString
                    .GetValue(mFormatsLineNumbers(i).DoubleSpaceLineNumbers, False)
                    .Key = "LineNumberContent" & i.ToString
                    ' The content mode is stored as the LineNumberContent ordinal, defaulting to
                    ' LineNumbers (0) when the key is absent.
                    .GetValue(iValue, LineNumberContent.LineNumbers)
                    mFormatsLineNumbers(i).LineNumberContent = iValue
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "LoadLineNumbers")
        End Try
    End Sub

    ''' <summary>
    ''' Page-number entries read a position, a numbering style integer, a format string, a start
    ''' number and a font.
    ''' The font defaults to Courier New at size 14 when those keys are absent.
    ''' </summary>
    Private Sub LoadPageNumbers(ByVal iCount As Integer)
        Dim i, iU, iValue As Integer
        Try
            If iCount = 0 Then
                mFormatsPageNumbers = Nothing
                Exit Sub
            End If
            ReDim mFormatsPageNumbers(iCount - 1)
            iU = mFormatsPageNumbers.GetUpperBound(0)
            For i = 0 To iU
                mFormatsPageNumbers(i) = New FormatSectionPageNumbering
                LoadFormatSection(mFormatsPageNumbers(i), i)
                With mIni
                    .Key = "Left" & i.ToString
                    .GetValue(mFormatsPageNumbers(i).Left, 0)
                    .Key = "Top" & i.ToString
                    .GetValue(mFormatsPageNumbers(i).Top, 0)
                    .Key = "Numbers" & i.ToString
                    .GetValue(iValue, 0)
                    mFormatsPageNumbers(i).Numbers = iValue
                    .Key = "FormatString" & i.ToString
                    .GetValue(mFormatsPageNumbers(i).PageNumberFormat, "", False)
                    .Key = "StartNumber" & i.ToString
                    .GetValue(mFormatsPageNumbers(i).StartNumber, mFormatsPageNumbers(i).StartNumber)
                    .Key = "FontName" & i.ToString
                    .GetValue(mFormatsPageNumbers(i).FontName, "Courier New", False)
                    .Key = "FontSize" & i.ToString
                    .GetValue(mFormatsPageNumbers(i).FontSize, 14)
                End With
            Next 'READ PAGE NUMBERS
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "LoadPageNumbers")
        End Try
    End Sub

    ''' <summary>
    ''' Text-block entries read a rectangle, four border styles, text, font attributes and two
    ''' alignment integers. Border values are cast from stored integers to
    ''' FormatSection.BorderStyle.
    ''' </summary>
    Private Sub LoadTextBlocks(ByVal iCount As Integer)
        Dim i, iU, iValue, iValue2 As Integer
        Try
            If iCount = 0 Then
                mFormatsTextBlocks = Nothing
                Exit Sub
            End If
            ReDim mFormatsTextBlocks(iCount - 1)
            iU = mFormatsTextBlocks.GetUpperBound(0)
            For i = 0 To iU
                mFormatsTextBlocks(i) = New FormatSectionTextBlocks
                LoadFormatSection(mFormatsTextBlocks(i), i)
                With mIni
                    .Key = "Left" & i.ToString
                    .GetValue(mFormatsTextBlocks(i).Left, 0)
                    .Key = "Top" & i.ToString
                    .GetValue(mFormatsTextBlocks(i).Top, 0)
                    .Key = "Width" & i.ToString
                    .GetValue(mFormatsTextBlocks(i).Width, 0)
                    .Key = "Height" & i.ToString
                    .GetValue(mFormatsTextBlocks(i).Height, 0)

                    .Key = "BorderTop" & i.ToString
                    .GetValue(iValue, 0)
                    mFormatsTextBlocks(i).BorderTop = CType(iValue, FormatSection.BorderStyle)
                    .Key = "BorderBottom" & i.ToString
                    .GetValue(iValue, 0)
                    mFormatsTextBlocks(i).BorderBottom = CType(iValue, FormatSection.BorderStyle)
                    .Key = "BorderLeft" & i.ToString
                    .GetValue(iValue, 0)
                    mFormatsTextBlocks(i).BorderLeft = CType(iValue, FormatSection.BorderStyle)
                    .Key = "BorderRight" & i.ToString
                    .GetValue(iValue, 0)
                    mFormatsTextBlocks(i).BorderRight = CType(iValue, FormatSection.BorderStyle)

                    .Key = "Text" & i.ToString
                    .GetValue(mFormatsTextBlocks(i).Text, "", False)
                    ' Stored text keeps line breaks as the <CR> marker so that one key can hold
                    ' several lines. Here they become real line breaks again, so Text is never
                    ' held in memory with the marker.
                    mFormatsTextBlocks(i).Text = mFormatsTextBlocks(i).Text.Replace("<CR>", vbNewLine)
                    .Key = "FontName" & i.ToString
                    ' The font name defaults to an empty string for text blocks, while page
                    ' numbers default to Courier New. The font size defaults to 12 here rather
                    ' than 14.
                    .GetValue(mFormatsTextBlocks(i).FontName, "", False)
                    .Key = "FontSize" & i.ToString
                    .GetValue(mFormatsTextBlocks(i).FontSize, 12)
                    .Key = "Bold" & i.ToString
                    .GetValue(mFormatsTextBlocks(i).Bold, False)
                    .Key = "Underline" & i.ToString
                    .GetValue(mFormatsTextBlocks(i).Underline, False)
                    .Key = "Italics" & i.ToString
                    .GetValue(mFormatsTextBlocks(i).Italics, False)
                    .Key = "AlignTextH" & i.ToString
                    ' Alignment uses a second scratch integer, iValue2, with 0 as the default for
                    ' both axes.
                    .GetValue(iValue2, 0)
                    mFormatsTextBlocks(i).AlignTextH = iValue2
                    .Key = "AlignTextV" & i.ToString
                    .GetValue(iValue2, 0)
                    mFormatsTextBlocks(i).AlignTextV = iValue2
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "LoadPageNumbers")
        End Try
    End Sub

    ' Format Sections
    Private Sub SaveFormatSection(ByVal fs As FormatSection, ByVal iIndex As Integer)
        ' Mirrors LoadFormatSection key for key, so that the common fields round-trip under the
        ' same indexed names. The caller must already have set mIni.Section.
        Try
            With mIni
                .Key = "Name" & iIndex.ToString
                .SetValue(fs.Name, False)
                .Key = "FirstPage" & iIndex.ToString
                .SetValue(fs.FirstPage)
                .Key = "LastPage" & iIndex.ToString
                .SetValue(fs.LastPage)
                .Key = "CountLastFromEnd" & iIndex.ToString
                .SetValue(fs.CountLastPageFromEnd)
                .Key = "NumberTillEnd" & iIndex.ToString
                .SetValue(fs.NumberTillEnd)
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "SaveFormatSeciton")
        End Try
    End Sub

    ''' <summary>
    ''' Enum-typed styles are written with CInt so that they match the integers LoadBorders reads
    ''' back. A Nothing list makes GetUpperBound throw, and the error is logged.
    ''' </summary>
    Private Sub SaveBorders()
        Dim i, iU As Integer
        Try
            iU = mFormatsBorders.GetUpperBound(0)
            For i = 0 To iU
                SaveFormatSection(mFormatsBorders(i), i)
                With mIni
                    .Key = "StyleLeft" & i.ToString
                    .SetValue(CInt(mFormatsBorders(i).StyleLeft))
                    .Key = "StyleTop" & i.ToString
                    .SetValue(CInt(mFormatsBorders(i).StyleTop))
                    .Key = "StyleBottom" & i.ToString
                    .SetValue(CInt(mFormatsBorders(i).StyleBottom))
                    .Key = "StyleRight" & i.ToString
                    .SetValue(CInt(mFormatsBorders(i).StyleRight))
                    .Key = "Top" & i.ToString
                    .SetValue(mFormatsBorders(i).Top)
                    .Key = "Left" & i.ToString
                    .SetValue(mFormatsBorders(i).Left)
                    .Key = "Height" & i.ToString
                    .SetValue(mFormatsBorders(i).Height)
                    .Key = "Width" & i.ToString
                    .SetValue(mFormatsBorders(i).Width)
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "SaveBorders")
        End Try
    End Sub
    ''' <summary>
    ''' Kept in the General section, apart from the format section lists. It reads as an empty
    ''' string when the key has never been written.
    ''' </summary>
    Public Property LastStyleUsed() As String
        Get
            Dim s As String = ""
            With mIni
                .Section = "General"
                .Key = "LastStyleUsed"
                .GetValue(s, "", False)
            End With
            Return s
        End Get
        Set(ByVal value As String)
            With mIni
                .Section = "General"
                .Key = "LastStyleUsed"
                .SetValue(value, False)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Writes each image's common fields, position and path under the indices matching their array
    ''' order.
    ''' </summary>
    Private Sub SaveImages()
        Dim i, iU As Integer
        Try
            iU = mFormatsImages.GetUpperBound(0)
            For i = 0 To iU
                SaveFormatSection(mFormatsImages(i), i)
                With mIni
                    .Key = "Left" & i.ToString
                    .SetValue(mFormatsImages(i).Left)
                    .Key = "Top" & i.ToString
                    .SetValue(mFormatsImages(i).Top)
                    .Key = "ImagePath" & i.ToString
                    .SetValue(mFormatsImages(i).ImagePath, False)
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "SaveImages")
        End Try
    End Sub
    ''' <summary>
    ''' The content mode is written as its integer ordinal, which LoadLineNumbers reads back into
    ''' LineNumberContent.
    ''' </summary>
    Private Sub SaveLineNumbers()
        Dim i, iU As Integer
        Try
            iU = mFormatsLineNumbers.GetUpperBound(0)
            For i = 0 To iU
                SaveFormatSection(mFormatsLineNumbers(i), i)
                With mIni
                    .Key = "TimeStampOffset" & i.ToString
                    .SetValue(mFormatsLineNumbers(i).TimeStampOffset)
                    .Key = "Left" & i.ToString
                    .SetValue(mFormatsLineNumbers(i).Left)
                    .Key = "DoubleSpaceLineNumbers" & i.ToString
                    .SetValue(mFormatsLineNumbers(i).DoubleSpaceLineNumbers)
                    .Key = "LineNumberContent" & i.ToString
                    .SetValue(CInt(mFormatsLineNumbers(i).LineNumberContent))
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "SaveLineNumbers")
        End Try
    End Sub
    ''' <summary>
    ''' Writes each page-number entry's common fields, position, numbering style as an integer,
    ''' format string, start number and font under the entry index.
    ''' </summary>
    Private Sub SavePageNumbers()
        Dim i, iU As Integer
        Try
            iU = mFormatsPageNumbers.GetUpperBound(0)
            For i = 0 To iU
                SaveFormatSection(mFormatsPageNumbers(i), i)
                With mIni
                    .Key = "Left" & i.ToString
                    .SetValue(mFormatsPageNumbers(i).Left)
                    .Key = "Top" & i.ToString
                    .SetValue(mFormatsPageNumbers(i).Top)
                    .Key = "Numbers" & i.ToString
                    .SetValue(CInt(mFormatsPageNumbers(i).Numbers))
                    .Key = "FormatString" & i.ToString
                    .SetValue(mFormatsPageNumbers(i).PageNumberFormat, False)
                    .Key = "StartNumber" & i.ToString
                    .SetValue(mFormatsPageNumbers(i).StartNumber)
                    .Key = "FontName" & i.ToString
                    .SetValue(mFormatsPageNumbers(i).FontName, False)
                    .Key = "FontSize" & i.ToString
                    .SetValue(mFormatsPageNumbers(i).FontSize)
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "SavePageNumbers")
        End Try
    End Sub
    ''' <summary>
    ''' Writes each text block's geometry, borders as integers, text, font and alignment under the
    ''' entry index.
    ''' </summary>
    Private Sub SaveTextBlocks()
        Dim i, iU As Integer
        Try
            iU = mFormatsTextBlocks.GetUpperBound(0)
            For i = 0 To iU
                SaveFormatSection(mFormatsTextBlocks(i), i)
                With mIni
                    .Key = "Left" & i.ToString
                    .SetValue(mFormatsTextBlocks(i).Left)
                    .Key = "Top" & i.ToString
                    .SetValue(mFormatsTextBlocks(i).Top)
                    .Key = "Width" & i.ToString
                    .SetValue(mFormatsTextBlocks(i).Width)
                    .Key = "Height" & i.ToString
                    .SetValue(mFormatsTextBlocks(i).Height)

                    .Key = "BorderTop" & i.ToString
                    .SetValue(CInt(mFormatsTextBlocks(i).BorderTop))
                    .Key = "BorderBottom" & i.ToString
                    .SetValue(CInt(mFormatsTextBlocks(i).BorderBottom))
                    .Key = "BorderLeft" & i.ToString
                    .SetValue(CInt(mFormatsTextBlocks(i).BorderLeft))
                    .Key = "BorderRight" & i.ToString
                    .SetValue(CInt(mFormatsTextBlocks(i).BorderRight))

                    .Key = "Text" & i.ToString
                    .SetValue(mFormatsTextBlocks(i).Text, False)
                    ' Line breaks are converted to the <CR> marker so that multi-line text fits a
                    ' single key. LoadTextBlocks reverses this.
                    .SetValue(mFormatsTextBlocks(i).Text.Replace(vbNewLine, "<CR>"), False)
                    .Key = "FontName" & i.ToString
                    .SetValue(mFormatsTextBlocks(i).FontName, False)
                    .Key = "FontSize" & i.ToString
                    .SetValue(mFormatsTextBlocks(i).FontSize)
                    .Key = "Bold" & i.ToString
                    .SetValue(mFormatsTextBlocks(i).Bold)
                    .Key = "Underline" & i.ToString
                    .SetValue(mFormatsTextBlocks(i).Underline)
                    .Key = "Italics" & i.ToString
                    .SetValue(mFormatsTextBlocks(i).Italics)
                    .Key = "AlignTextH" & i.ToString
                    .SetValue(CInt(mFormatsTextBlocks(i).AlignTextH))
                    .Key = "AlignTextV" & i.ToString
                    .SetValue(CInt(mFormatsTextBlocks(i).AlignTextV))
                End With
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PrintSet", "SaveTextBlocks")
        End Try
    End Sub
    ''' <summary>
    ''' Stored by ordinal under LineNumberContent keys, so reordering the members changes what
    ''' existing files mean.
    ''' </summary>
    Public Enum LineNumberContent
        LineNumbers
        TimeStamps
        Both
    End Enum
    ''' <summary>
    ''' Chooses which offset keys and defaults the line-number offset properties use.
    ''' </summary>
    Public Enum PrintDestination
        Printer
        PDF
        Preview
    End Enum
    ''' <summary>
    ''' Returns one PrintSet for each .printset file found in the print set folder, so each file is
    ''' fully loaded here. The result is Nothing if the file list call returns False. It is grown
    ''' one slot at a time with ReDim Preserve.
    ''' </summary>
    Public Shared Sub Gather(ByRef oPrintSets() As PrintSet)
        Dim sFiles() As String = Nothing
        Dim sFile As String
        Dim i, iL, iU As Integer
        oPrintSets = Nothing
        ' Unlike the instance methods, this has no exception handler, so an error while
        ' constructing any PrintSet reaches the caller.
        If FileUtils.GetFileList(gProduct.PathPrintSet, "printset", sFiles, 0) Then
            iU = sFiles.GetUpperBound(0)
            For i = 0 To iU
                sFile = sFiles(i)
                ReDim Preserve oPrintSets(iL)
                oPrintSets(iL) = New PrintSet(sFile)
                iL += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows only the title column, widened to 500 and captioned, plus Size when fShowSize is True.
    ''' Every other listed column is hidden by key, and those keys include this class's own readable
    ''' properties.
    ''' </summary>
    Public Shared Sub SetLayout(ByVal e As InitializeLayoutEventArgs, Optional ByVal fShowSize As Boolean = False)
        Dim oBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        oBand = e.Layout.Bands(0)
        oBand.Columns("Title").Width = 500
        oBand.Columns("Title").Header.Caption = "Print Set Title"
        oBand.Columns("Modified").Hidden = True
        oBand.Columns("Created").Hidden = True
        oBand.Columns("NameWithExtension").Hidden = True
        oBand.Columns("NameOnly").Hidden = True
        oBand.Columns("Size").Hidden = Not fShowSize
        oBand.Columns("OffsetDoubleBox").Hidden = True
        oBand.Columns("BrushLineNumbers").Hidden = True
        oBand.Columns("BrushPageNumbers").Hidden = True
        oBand.Columns("PenBoxes").Hidden = True
        ' The caption is changed only when Size is visible, and Size is labelled in bytes.
        If fShowSize Then oBand.Columns("Size").Header.Caption = "Size (Bytes)"
        oBand.Columns("File").Hidden = True
        oBand = Nothing
    End Sub
    ' ****************************************************
    ' System.IComparable
    ' ****************************************************
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Dim i As Integer
        ' Any argument that is not a PrintSet, including Nothing, raises ArgumentException instead
        ' of returning an order.
        If TypeOf obj Is PrintSet Then
            i = Me.Title.CompareTo(CType(obj, PrintSet).Title)
        Else
            Throw New System.ArgumentException("object is not a print set")
        End If
        Return i
    End Function

End Class
