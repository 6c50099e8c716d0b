Imports System.IO

''' <summary>
''' Holds an INI file as an array of Section objects kept sorted by name so lookups can use a binary
''' search; IniFile objects themselves compare by file name.
''' </summary>
Public Class IniFile
    Implements IComparable

#Region " Local Variables "
    Private msName As String
    ''' <summary>
    ''' Stays Nothing until the first section is added; it must be sorted before any FindSection
    ''' call.
    ''' </summary>
    Private mSections() As Section = Nothing

#End Region

    Public Sub New(ByVal sFile As String)
        msName = sFile
        Load()
    End Sub

#Region " Properties "
    Public ReadOnly Property Name() As String
        Get
            Return msName
        End Get
    End Property
#End Region

#Region " Methods "
    ''' <summary>
    ''' A missing file leaves the object with no sections; otherwise lines split on CRLF are read in
    ''' order, with key = value lines going to the section most recently appended and lines before
    ''' the first section header ignored.
    ''' </summary>
    Private Sub Load()

        Dim i As Integer
        Dim iStart As Integer
        Dim iEnd As Integer
        Dim sLines() As String
        Dim sEntry As String
        Dim sKey As String
        Dim sValue As String
        Dim iEntry As Integer

        Dim sFile As String = Win32API.ActualPath(msName)
        If IO.File.Exists(sFile) Then

            sLines = Split(Utils.TextFileToString(sFile), vbCrLf)

            If sLines Is Nothing Then
                gLogger.Write("Load is exiting on file: " & msName)
                Return
            End If

            sEntry = Nothing
            sKey = Nothing
            sValue = Nothing

            mSections = Nothing

            For i = 0 To sLines.GetUpperBound(0)

                ' check for key = value
                iEnd = InStr(sLines(i), "=", CompareMethod.Binary)

                If (iEnd > 0) Then
                    ' found it so get parameters 
                    If Not (mSections Is Nothing) Then

                        sKey = Left(sLines(i), iEnd - 1).Trim
                        sValue = Mid(sLines(i), iEnd + 1).Trim
                        ' Sorting is deferred until all lines are read, so the last array element
                        ' is still the current section here; a repeated section name creates a
                        ' second Section object.
                        mSections(mSections.GetUpperBound(0)).Add(sKey, sValue)
                        iEntry = iEntry + 1
                    End If
                Else
                    ' check for section name
                    iStart = InStr(sLines(i), "[", CompareMethod.Binary)
                    If (iStart > 0) Then
                        ' The "]" is searched from the start of the line, so "[Main]" gives
                        ' "Main", while a line whose first "]" comes before its "[" is skipped.
                        iEnd = InStr(sLines(i), "]", CompareMethod.Binary)
                        If (iEnd > iStart) Then
                            sEntry = Mid(sLines(i), iStart + 1, iEnd - iStart - 1)
                            Add(sEntry, True)
                        End If
                    End If
                End If

            Next

            ' Sections and then each section's entries are sorted once, after parsing, so that
            ' binary searches work.
            If Not (mSections Is Nothing) Then
                Sort()
                For i = 0 To mSections.GetUpperBound(0)
                    mSections(i).Sort()
                Next
            End If

        End If


    End Sub


    ''' <summary>
    ''' Accepts either another IniFile or a plain string and compares names with String.CompareTo;
    ''' any other type throws ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo

        ' use string alphabetized comparison
        If TypeOf obj Is IniFile Then
            Return msName.CompareTo(CType(obj, IniFile).Name)
        ElseIf TypeOf obj Is String Then
            Return msName.CompareTo(CStr(obj))
        Else
            Throw New ArgumentException("object is not a inifile or a string")
        End If
    End Function
    ''' <summary>
    ''' A missing section returns Nothing with fFound False; otherwise the section's own lookup
    ''' decides both the value and fFound.
    ''' </summary>
    Public Function GetValue(ByVal sSection As String, ByVal sKey As String, ByRef fFound As Boolean) As String

        Dim oSection As Section

        oSection = FindSection(sSection)
        If (oSection Is Nothing) Then
            fFound = False
            Return Nothing
        Else
            Return oSection.GetValue(sKey, fFound)
        End If

    End Function

    ''' <summary>
    ''' Grows the array by one each time: with 3 sections it is resized to 4 and the new section
    ''' goes at index 3; the array is left unsorted, so callers must sort before searching.
    ''' </summary>
    Private Function Add(ByVal sSection As String, ByVal fPreAllocate As Boolean) As Section


        If (mSections Is Nothing) Then
            ReDim mSections(0)
        Else
            ReDim Preserve mSections(mSections.GetLength(0))
        End If

        mSections(mSections.GetUpperBound(0)) = New Section(sSection, fPreAllocate)

        Return mSections(mSections.GetUpperBound(0))

    End Function

    Private Sub Sort()
        If Not (mSections Is Nothing) Then
            ' Ordering comes from the Section type's own comparison.
            Array.Sort(mSections)
        End If
    End Sub


    ''' <summary>
    ''' A missing section is appended and the array re-sorted before the value is set, so later
    ''' FindSection calls still work.
    ''' </summary>
    Public Sub SetValue(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String)

        Dim oSection As Section

        oSection = FindSection(sSection)

        If (oSection Is Nothing) Then
            oSection = Add(sSection, False)
            Sort()
        End If

        If Not (oSection Is Nothing) Then
            oSection.SetValue(sKey, sValue)
        End If

    End Sub

    Private Function FindSection(ByVal sSection As String) As Section
        Dim i As Integer

        If mSections Is Nothing Then
            Return Nothing
        Else
            ' Searches with a plain string, which relies on the array being sorted and on each
            ' Section comparing itself against a string; a negative result means not found.
            i = Array.BinarySearch(mSections, sSection)
            If (i < 0) Then
                Return Nothing
            Else
                Return mSections(i)
            End If
        End If
    End Function

    ''' <summary>
    ''' Joins each section's text in sorted order; with no sections, or only empty text, the result
    ''' is a single CRLF rather than an empty string.
    ''' </summary>
    Public Function GetText() As String

        Dim i As Integer
        Dim s As String

        s = ""

        If Not (mSections Is Nothing) Then
            For i = 0 To mSections.GetUpperBound(0)
                s &= mSections(i).GetText()
            Next
        End If

        If (s.Length = 0) Then s &= vbCrLf

        Return s

    End Function

#End Region
End Class
