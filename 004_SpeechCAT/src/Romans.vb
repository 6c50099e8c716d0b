''' <summary>
''' Each level is built from three symbols: level 0 from I, V, X, level 1 from X, L, C, and level 2
''' from C, D, M. Places above the hundreds never use these levels.
''' </summary>
Public Class Romans

    ''' <summary>
    ''' Holds one entry per decimal place: index 0 is the units, 1 the tens and 2 the hundreds.
    ''' </summary>
    Private mLevels() As RomanLevel


    Public Sub New()
        ReDim mLevels(2)
        mLevels(0) = New RomanLevel("I", "V", "X")
        mLevels(1) = New RomanLevel("X", "L", "C")
        mLevels(2) = New RomanLevel("C", "D", "M")
    End Sub


    ''' <summary>
    ''' d is one decimal digit and l is its place, counted from 0 at the units. Any d outside 1 to
    ''' 9, including 0, returns an empty string.
    ''' </summary>
    Public Function RomanDigit(ByVal d As Integer, ByVal l As Integer) As String
        If l > 2 Then
            Dim seriesM As String = ""
            Dim p As Integer
            ' Thousands and above become runs of M. For d=4 and l=3 there are 4 Ms. For d=2 and
            ' l=4 there are 2*10^1 = 20 Ms.
            For p = 1 To d * 10 ^ (l - 3)
                seriesM = seriesM & "M"
            Next
            Return seriesM
        End If
        Select Case d
            Case 1
                Return mLevels(l).I

            Case 2
                Return mLevels(l).I & mLevels(l).I

            Case 3
                Return mLevels(l).I & mLevels(l).I & mLevels(l).I

            Case 4
                Return mLevels(l).I & mLevels(l).V

            Case 5
                Return mLevels(l).V

            Case 6
                Return mLevels(l).V & mLevels(l).I

            Case 7
                Return mLevels(l).V & mLevels(l).I & mLevels(l).I

            Case 8
                Return mLevels(l).V & mLevels(l).I & mLevels(l).I & mLevels(l).I

            Case 9
                Return mLevels(l).I & mLevels(l).X

            Case Else
                Return ""

        End Select

    End Function


    ''' <summary>
    ''' Walks the digit string from left to right and joins the parts in order. For "4005", the 4
    ''' gets place 3 (MMMM), both zeros give nothing, and the 5 is handled at level 0. A character
    ''' that is not a digit makes Convert.ToInt32 throw a FormatException.
    ''' </summary>
    Public Function NumberToRoman(ByVal sNumber As String) As String
        Dim roman As String = ""
        Dim x As Integer
        For x = 0 To sNumber.Length - 1
            roman = roman & RomanDigit(Convert.ToInt32(Mid(sNumber, x + 1, 1)), sNumber.Length - x - 1)
        Next
        Return roman
    End Function


End Class
