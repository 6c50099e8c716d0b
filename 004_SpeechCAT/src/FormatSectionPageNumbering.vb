''' <summary>
''' Holds a section's page-number settings: position, numbering style, format string, starting
''' number and font. Copy brings them over from another section.
''' </summary>
Public Class FormatSectionPageNumbering
    Inherits FormatSection

    Private mdTop As Double
    Private mdLeft As Double
    ''' <summary>
    ''' Until it is set, this is Digits, because Digits is the enum's zero value.
    ''' </summary>
    Private mntNumbers As NumberType
    Private msPageNumberFormat As String = ""
    ''' <summary>
    ''' Numbering starts at 1 in Courier New at size 14 unless these are changed.
    ''' </summary>
    Private miStartNumber As Integer = 1
    Private msFontName As String = "Courier New"
    Private miFontSize As Integer = 14

    Public Enum NumberType
        Digits
        BabyRomans
        BigRomans
    End Enum

    Public Property FontName() As String
        Get
            FontName = msFontName
        End Get
        Set(ByVal Value As String)
            msFontName = Value
        End Set
    End Property

    Public Property FontSize() As Integer
        Get
            FontSize = miFontSize
        End Get
        Set(ByVal Value As Integer)
            miFontSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Top and Left are stored exactly as given; nothing here checks their range or sets their
    ''' unit.
    ''' </summary>
    Public Property Top() As Double
        Get
            Top = mdTop
        End Get
        Set(ByVal Value As Double)
            mdTop = Value
        End Set
    End Property

    Public Property Left() As Double
        Get
            Left = mdLeft
        End Get
        Set(ByVal Value As Double)
            mdLeft = Value
        End Set
    End Property

    Public Property Numbers() As NumberType
        Get
            Numbers = mntNumbers
        End Get
        Set(ByVal Value As NumberType)
            mntNumbers = Value
        End Set
    End Property

    Public Property PageNumberFormat() As String
        Get
            PageNumberFormat = msPageNumberFormat
        End Get
        Set(ByVal Value As String)
            msPageNumberFormat = Value
        End Set
    End Property

    Public Property StartNumber() As Integer
        Get
            StartNumber = miStartNumber
        End Get
        Set(ByVal Value As Integer)
            miStartNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' The base fields are copied first, then this type's fields. fs must really be a
    ''' FormatSectionPageNumbering, or the cast throws; that exception is logged and swallowed,
    ''' leaving only the base fields copied. FontName and FontSize are copied as well, so the target
    ''' takes the source's font.
    ''' </summary>
    Public Overrides Sub Copy(ByVal fs As FormatSection)
        Try
            MyBase.Copy(fs)
            With CType(fs, FormatSectionPageNumbering)
                mdTop = .Top
                mdLeft = .Left
                mntNumbers = .Numbers
                msPageNumberFormat = .PageNumberFormat
                miStartNumber = .StartNumber
                msFontName = .FontName
                miFontSize = .FontSize
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionPageNumbering", "Copy")
        End Try
    End Sub
End Class
