''' <summary>
''' Holds one marked-out passage; CompareTo orders instances by CharacterStart alone, so sorting a
''' list of them puts the passages in text order.
''' </summary>
Public Class BustOutSection
    Implements IComparable


    Private miCharacterStart As Integer
    Private miCharacterLength As Integer
    Private msText As String
    Private msTimeStart As String
    Private msTimeEnd As String

    ''' <summary>
    ''' sTimeEnd defaults to an empty string, which SecondsEnd reads as no end time and reports as
    ''' 0.0.
    ''' </summary>
    Public Sub New(ByVal iStart As Integer, ByVal iLength As Integer, _
                   ByVal sText As String, ByVal sTimeStart As String, Optional ByVal sTimeEnd As String = "")
        miCharacterStart = iStart
        miCharacterLength = iLength
        msText = sText
        msTimeStart = sTimeStart
        msTimeEnd = sTimeEnd
    End Sub

    Public ReadOnly Property CharacterStart() As Integer
        Get
            Return (miCharacterStart)
        End Get
    End Property

    Public ReadOnly Property CharacterLength() As Integer
        Get
            Return (miCharacterLength)
        End Get
    End Property

    Public ReadOnly Property Text() As String
        Get
            Return (msText)
        End Get
    End Property

    Public ReadOnly Property TimeStart() As String
        Get
            Return (msTimeStart)
        End Get
    End Property

    Public ReadOnly Property TimeEnd() As String
        Get
            Return (msTimeEnd)
        End Get
    End Property

    Public ReadOnly Property SecondsStart() As Double
        Get
            ' If the clock string cannot be converted, the error is logged and the getter ends
            ' without a Return, so the property yields the Double default of 0.
            Try
                Return (Garrozo.GarrozoClockToSeconds(msTimeStart))
            Catch ex As Exception
                Main.gLogger.WriteException(ex, "BustOutSection", "SecondsStart")
            End Try
        End Get
    End Property

    Public ReadOnly Property SecondsEnd() As Double
        Get
            ' A passage with an empty end time skips conversion and reports 0.0 seconds.
            If msTimeEnd.Length > 0 Then
                Return (Garrozo.GarrozoClockToSeconds(msTimeEnd))
            Else
                Return (0.0)
            End If
        End Get
    End Property


    ''' <summary>
    ''' Length, text and times are ignored, so two passages with the same start compare equal; for
    ''' starts 40 and 12, 40.CompareTo(12) is positive and the passage at 12 sorts first.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is BustOutSection Then
            Return miCharacterStart.CompareTo(DirectCast(obj, BustOutSection).CharacterStart)
        End If
        ' Any other argument, including Nothing, is logged before the ArgumentException is thrown.
        Main.gLogger.WriteException(New ArgumentException("object is not a bustout section"), "BustOutSection", "CompareTo")
        Throw New ArgumentException("object is not a bustout section")
    End Function 'CompareTo

End Class 'BustOutSection
