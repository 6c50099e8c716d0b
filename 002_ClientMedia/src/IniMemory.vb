''' <summary>
''' Holds one settings file parsed into sections, kept sorted by name so lookups can use binary
''' search; instances are ordered and searched by their file path.
''' </summary>
Public Class IniFile
    Implements IComparable

    Private msName As String
    ''' <summary>
    ''' Stays Nothing when the file is missing or has no section header, and every lookup then
    ''' reports not found.
    ''' </summary>
    Private mSections() As Section = Nothing

    Public Sub New(ByVal sFile As String, ByVal fPartialLoad As Boolean)

        msName = sFile
        Load()

    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return msName
        End Get
    End Property

    ''' <summary>
    ''' Parsing happens once, from the constructor, and anything held in memory is replaced by what
    ''' is on disk.
    ''' </summary>
    Private Sub Load()

        If Not System.IO.File.Exists(msName) Then Return

        Dim iPos As Integer
        Dim iPosL As Integer
        Dim iPosR As Integer
        Dim iCount As Integer

        Dim sKey As String = Nothing
        Dim sValue As String = Nothing
        Dim sSection As String = Nothing

        Dim lines() As String = Split(Utils.TextFileToString(msName), vbCrLf)

        If lines Is Nothing Then
            gLogger.Write("Load is exiting on file: " & msName)
            Exit Sub
        End If

        mSections = Nothing

        ' Each line is read either as a key line or as a section header; a line with an equals
        ' sign is always taken as a key, even if it also has brackets.
        For i As Integer = 0 To lines.GetUpperBound(0)
            '  No try/catch - too much overhead

            iPos = InStr(lines(i), "=")
            If iPos > 0 Then
                ' Key lines that come before the first section header are dropped, since there is
                ' no section to hold them.
                If mSections IsNot Nothing Then
                    ' The line is split at the first equals sign only, so "a = b=c" gives key "a"
                    ' and value "b=c", both trimmed.
                    sKey = Left(lines(i), iPos - 1).Trim
                    sValue = Mid(lines(i), iPos + 1).Trim

                    ' Keys go to the last element, which is the section read most recently because
                    ' Add appends and sorting is held back until the whole file is parsed.
                    mSections(mSections.GetUpperBound(0)).Add(sKey, sValue)
                    iCount += 1
                End If
            Else
                iPosL = InStr(lines(i), "[")
                If iPosL > 0 Then
                    iPosR = InStr(lines(i), "]")
                    If iPosR > iPosL Then
                        ' For "[Main]", iPosL is 1 and iPosR is 6, so Mid takes 4 characters
                        ' starting at 2, giving "Main".
                        sSection = Mid(lines(i), iPosL + 1, iPosR - iPosL - 1)
                        Add(sSection, True)
                    End If
                End If
            End If
        Next

        If mSections Is Nothing Then Exit Sub

        ' Sorting sections and then their keys only after parsing is what makes the binary
        ' searches in FindSection and Section valid.
        Sort()
        For i As Integer = 0 To mSections.GetUpperBound(0)
            mSections(i).Sort()
        Next

    End Sub

    ''' <summary>
    ''' Strings are accepted as well as other instances so that Array.BinarySearch can compare each
    ''' cached file directly against a path string.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is IniFile Then
            Return (msName.CompareTo(CType(obj, IniFile).Name))
        ElseIf TypeOf obj Is String Then
            Return (msName.CompareTo(CStr(obj)))
        Else
            Throw New ArgumentException("object is not a inifile or a string")
        End If
    End Function

    Public Function GetValue(ByVal sSection As String, ByVal sKey As String, _
                             ByRef fFound As Boolean) As String

        Dim s As Section = FindSection(sSection)

        If s Is Nothing Then
            fFound = False
            Return Nothing
        End If

        Return s.GetValue(sKey, fFound)

    End Function

    Private Function Add(ByVal sSection As String, ByVal fPreAllocate As Boolean) As Section

        If mSections Is Nothing Then
            ReDim mSections(0)
        Else
            ' The array grows by one slot: a length of 3 gives a new upper bound of 3, and the new
            ' section goes at index 3.
            ReDim Preserve mSections(mSections.GetLength(0))
        End If

        mSections(mSections.GetUpperBound(0)) = New Section(sSection, fPreAllocate)
        Return mSections(mSections.GetUpperBound(0))

    End Function

    Private Sub Sort()

        If mSections Is Nothing Then Exit Sub

        Array.Sort(mSections)

    End Sub

    Public Sub SetValue(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String)

        Dim s As Section = FindSection(sSection)

        If s Is Nothing Then
            ' The new section is added at the end and the array is then re-sorted, so later
            ' lookups still find it; the reference in s stays valid after sorting.
            s = Add(sSection, False)
            Sort()
        End If

        If s Is Nothing Then Exit Sub

        s.SetValue(sKey, sValue)

    End Sub

    Private Function FindSection(ByVal sSection As String) As Section

        If mSections Is Nothing Then Return Nothing

        ' Binary search relies on mSections being sorted by name; an unsorted array could miss
        ' sections that are present.
        Dim iFound As Integer = Array.BinarySearch(mSections, sSection)

        If iFound < 0 Then Return Nothing

        Return mSections(iFound)

    End Function

    Public Function GetText() As String

        Dim s As String = ""
        If mSections IsNot Nothing Then
            For i As Integer = 0 To mSections.GetUpperBound(0)
                s &= mSections(i).GetText
            Next
        End If

        ' When there are no sections to write, a single line break is returned rather than an
        ' empty string.
        If s.Length = 0 Then s = vbCrLf
        Return s

    End Function

End Class

''' <summary>
''' Caches settings files by path: reads go through the cache with a fallback default,
''' and writes go both to disk and to the cached copy.
''' </summary>
Public Class IniMemory

    Private msFile As String = Nothing
    Private msSection As String = Nothing
    Private msKey As String = Nothing
    Private msDefault As String = ""
    Private msBlockedWritesFile As String = ""
    Private mfPartialLoad As Boolean = False
    ''' <summary>
    ''' Kept sorted by path after every load so that FindFile can use binary search.
    ''' </summary>
    Private mFiles() As IniFile

    Public Property BlockedWritesFile() As String
        Get
            Return msBlockedWritesFile
        End Get
        Set(ByVal sNew As String)
            ' Kept as given like File, so that the comparison in SetStringValue matches the path
            ' in the case the file system needs.
            msBlockedWritesFile = sNew
        End Set
    End Property

    Public Property PartialLoad() As Boolean
        Get
            Return mfPartialLoad
        End Get
        Set(ByVal fNew As Boolean)
            mfPartialLoad = fNew
        End Set
    End Property

    Public Property File() As String
        Get
            Return msFile
        End Get
        Set(ByVal sNew As String)
            msFile = sNew
        End Set
    End Property

    Public Property Section() As String
        Get
            Return msSection
        End Get
        Set(ByVal sNew As String)
            msSection = sNew
        End Set
    End Property

    Public Property Key() As String
        Get
            Return msKey
        End Get
        Set(ByVal sNew As String)
            msKey = sNew
        End Set
    End Property

    Public Property DefaultValue() As String
        Get
            Return msDefault
        End Get
        Set(ByVal sNew As String)
            msDefault = sNew
        End Set
    End Property

    ''' <summary>
    ''' The file is loaded on first use, and the result is cached even when the file does not exist,
    ''' so the default is returned until a value is set.
    ''' </summary>
    Public Function GetStringValue() As String

        Dim fFound As Boolean

        Dim i As IniFile = FindFile()
        Dim sValue As String = Nothing

        If i Is Nothing Then i = LoadFile()
        If i Is Nothing Then
            sValue = msDefault
        Else
            sValue = i.GetValue(msSection, msKey, fFound)
            If Not fFound OrElse sValue Is Nothing Then
                sValue = msDefault
            End If
        End If

        Return sValue

    End Function

    Public Sub SetStringValue(ByVal sNew As String)

        If msFile Is Nothing Then Exit Sub
        If msFile.Length = 0 Then Exit Sub

        If msSection Is Nothing Then Exit Sub
        If msSection.Length = 0 Then Exit Sub

        If msKey Is Nothing Then Exit Sub
        If msKey.Length = 0 Then Exit Sub

        ' Line breaks are removed because Load splits the file on CRLF, and an embedded break
        ' would split one value into two lines.
        sNew = Replace(sNew, vbCr, "")
        sNew = Replace(sNew, vbLf, "")

        ' While this file is blocked, a change exists only in memory until
        ' WriteAndClearBlockedFile writes the whole file.
        If msBlockedWritesFile <> msFile Then Win32API.WritePrivateProfileString(msSection, msKey, sNew, msFile)

        ' Only a file already in the cache is updated, except the blocked file, which is loaded
        ' first; otherwise the next read loads it from disk, where the value was just written.
        Dim i As IniFile = FindFile()
        If i Is Nothing AndAlso msBlockedWritesFile = msFile Then i = LoadFile()
        If i Is Nothing Then Exit Sub
        i.SetValue(msSection, msKey, sNew)

    End Sub

    Private Function FindFile(Optional ByVal sFile As String = Nothing) As IniFile

        If sFile Is Nothing Then sFile = msFile
        If sFile Is Nothing Then Return Nothing
        If sFile.Length = 0 Then Return Nothing
        If mFiles Is Nothing Then Return Nothing

        Dim iFile As Integer = Array.BinarySearch(mFiles, sFile)
        If iFile < 0 Then Return Nothing

        Return mFiles(iFile)

    End Function

    Private Function LoadFile() As IniFile

        If msFile Is Nothing Then Return Nothing
        If msFile.Length = 0 Then Return Nothing

        If mFiles Is Nothing Then
            ReDim mFiles(0)
        Else
            ReDim Preserve mFiles(mFiles.GetLength(0))
        End If

        Dim iniFile As New IniFile(msFile, mfPartialLoad)
        mFiles(mFiles.GetUpperBound(0)) = iniFile

        Array.Sort(mFiles)

        Return iniFile

    End Function


    Public Sub WriteAndClearBlockedFile()

        Try
            If gProduct Is Nothing Then Exit Sub

            Dim sBlocked As String = msBlockedWritesFile
            Dim sTemp As String
            sTemp = UniqueNewFileName(gProduct.PathTemp, "temp", Nothing, "", "")
            ' The block is cleared before writing begins, so writes made from now on go to disk
            ' again even if this rewrite fails.
            msBlockedWritesFile = ""

            Try

                Dim i As IniFile = FindFile(sBlocked)
                If i Is Nothing Then Exit Sub

                Dim s As String = i.GetText()
                If s Is Nothing Then Exit Sub

                ' The new text is written to a temporary file first, and the real file is only
                ' replaced once that file exists.
                StringToTextFile(s, sTemp)

                If Not System.IO.File.Exists(sTemp) Then Exit Sub

                ' The current file, if there is one, is kept as a backup under the .Back name before
                ' the temporary file is moved into its place.
                SafeDelete(sBlocked & ".Back")
                If System.IO.File.Exists(sBlocked) Then System.IO.File.Move(sBlocked, sBlocked & ".Back")
                SafeDelete(sBlocked)
                System.IO.File.Move(sTemp, sBlocked)

            Catch ex As Exception
                gLogger.WriteException(ex, "IniMemory", "WriteAndClearBlockedFile2")
            End Try

        Catch ex As Exception
            gLogger.WriteException(ex, "IniMemory", "WriteAndClearBlockedFile2")
        End Try

    End Sub


    Public Sub Free()

        Try

            ' All cached files are dropped, so the next read loads its file again from disk.
            mFiles = Nothing
            GC.Collect()

        Catch ex As Exception
            gLogger.WriteException(ex, "IniMemory", "WriteAndClearBlockedFile2")
        End Try

    End Sub

End Class
