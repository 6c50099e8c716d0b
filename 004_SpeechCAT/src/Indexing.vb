''' <summary>
''' Holds the entries of one index and turns them into a text table sorted by page, then by line,
''' recording where each entry's page number sits in that table.
''' </summary>
Public Class Index

    Private mItem() As IndexItem
    Private msTable As String

    Public Sub New(ByVal iItemCount As Integer)
        Try
            ' A count of zero gives an empty array; every slot starts as Nothing and must be
            ' filled through the default property before BuildTable runs.
            ReDim mItem(iItemCount - 1)
        Catch e As Exception
            gLogger.WriteException(e, "Index", "New")
        End Try
    End Sub

    ''' <summary>
    ''' Default indexer over the item array, so index(i) reads or replaces one entry; an
    ''' out-of-range i throws.
    ''' </summary>
    Default Public Property IndexItem(ByVal iIndex As Integer) As IndexItem
        Get
            Return mItem(iIndex)
        End Get
        Set(ByVal Value As IndexItem)
            mItem(iIndex) = Value
        End Set
    End Property

    Public ReadOnly Property ItemCount() As Integer
        Get
            Return mItem.GetLength(0)
        End Get
    End Property

    ''' <summary>
    ''' Fills msTable with one line per entry, "name, tab, tab, page, CRLF", and stores each entry's
    ''' Position; callers read the result through ItemTable.
    ''' </summary>
    Public Sub BuildTable(ByVal fPadWithSpaces As Boolean)
        Try
            ' Make sure array sorted
            Do
                ' Re-sorts until IndexArrayIsSorted agrees; the Count check stops an empty index
                ' from looping, and customIndexSort orders entries by page first, then by line
                ' within each page.
                If mItem.Count > 0 Then
                    customIndexSort(mItem)
                End If
            Loop Until IndexArrayIsSorted() OrElse mItem.Count = 0
            ' From here on out it's a given that the array is sorted

            msTable = ""

            Dim sLine As String
            Dim iPosition As Integer = 0
            Dim i As Integer = 0
            Dim iPadLength As Integer = 0

            ' Padding every name to the longest one makes the tab columns line up; for "Jones" and
            ' "Smithson", "Jones" becomes "Jones   " (eight characters).
            If fPadWithSpaces Then
                For i = 0 To ItemCount - 1
                    If IndexItem(i).Name.Length > iPadLength Then
                        iPadLength = IndexItem(i).Name.Length
                    End If
                Next
            End If

            For i = 0 To ItemCount - 1
                Dim ii As IndexItem = IndexItem(i)
                If fPadWithSpaces Then
                    sLine = ii.Name.PadRight(iPadLength)
                Else
                    sLine = ii.Name
                End If

                ' Names were stripped of CRLF and tabs in IndexItem's constructor, so each entry
                ' stays on one line and the two tabs always separate name from page.
                msTable &= sLine & vbTab & vbTab & ii.Page.ToString & vbCrLf

                ' Position is the offset of the page number from the start of the table, counting
                ' each line break as one character; for "Jones" (padded to 5) on page 5 with
                ' iPosition 0, Position is 0+5+2=7, and the next line starts at 7+1+1=9.
                ii.Position = iPosition + sLine.Length + 2 ' +2 for the tabs
                iPosition = ii.Position + ii.Page.ToString.Length + 1 ' +1 for the carriage return
                ii = Nothing
            Next

        Catch e As Exception
            gLogger.WriteException(e, "Index", "BuildTable")
        End Try
    End Sub

    ''' <summary>
    ''' Empty only after BuildTable runs; before that it is Nothing.
    ''' </summary>
    Public ReadOnly Property ItemTable() As String
        Get
            Return msTable
        End Get
    End Property

    Private miIndexNumber As Integer
    Public Property IndexNumber() As Integer
        Get
            Return miIndexNumber
        End Get
        Set(ByVal Value As Integer)
            miIndexNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Compares only pages, not lines; an array of zero or one item counts as sorted, and an
    ''' exception (such as an unfilled slot) also returns True so the sort loop in BuildTable ends.
    ''' </summary>
    Private Function IndexArrayIsSorted() As Boolean
        Dim i As Integer
        Try
            For i = 0 To mItem.GetUpperBound(0) - 1
                If mItem(i).Page > mItem(i + 1).Page Then
                    Return False
                End If
            Next
            Return True
        Catch e As Exception
            gLogger.WriteException(e, "Index", "IndexArrayIsSorted")
            Return True
        End Try
    End Function

    Private Sub customIndexSort(ByRef Items() As IndexItem)
        Try
            ' Orders the whole array by page first, so each page's items can then be regrouped.
            Array.Sort(mItem, Function(x, y) x.Page.CompareTo(y.Page))
            Dim pgArrayLst As New ArrayList
            Dim finSortedList As New ArrayList
            Dim lineList As List(Of IndexItem)

            ' Walks every page number from 0 to the highest page, collecting that page's items in
            ' line order, so the final list is page-major, line-minor.
            For page As Integer = 0 To mItem.Max(Function(x) x.Page)
                Dim pageVal As Integer = page
                pgArrayLst = New ArrayList(mItem.Where(Function(x) x.Page = pageVal).ToList)

                'Sort each page by line
                If pgArrayLst.Count > 0 Then
                    lineList = pgArrayLst.Cast(Of IndexItem).OrderBy(Function(x) x.Line).ToList()
                    For Each item As IndexItem In lineList
                        finSortedList.Add(item)
                    Next
                End If
            Next

            'Copy the finally sorted arraylist into a Index Item array
            For i As Integer = 0 To finSortedList.Count - 1
                ' Writes the regrouped items back over mItem in place, starting at slot 0.
                Me.mItem(i) = CType(finSortedList.Item(i), IndexItem)
            Next

        Catch e As Exception
            gLogger.WriteException(e, "Index", "customIndexSort")
        End Try
    End Sub
End Class

''' <summary>
''' Replaces every index marker in the transcript with its built table and, when the job uses the
''' audio-linked stream, mirrors the text and adds one label per page number in the stream.
''' </summary>
Public Class IndexBuilder

    Private mTranscript As Transcript
    Private mJob As Job
    Private mIndexes() As Index
    Private mStream As UtteranceStreamLib.UtteranceStream

    Public Sub New(ByVal transcript As Transcript, ByVal job As Job, ByVal stream As UtteranceStreamLib.UtteranceStream)
        mTranscript = transcript
        mJob = job
        mStream = stream
    End Sub

    Public Sub Create()
        Dim index As Index
        Dim iIndexNumber As Integer
        Dim iPosition As Integer
        Dim iMarkerLength As Integer

        Try
            ' Clears any indexes from an earlier run before the transcript is scanned again.
            mIndexes = Nothing
            index = Nothing

            ' FindIndex yields the marker's position, its length and the index number it refers
            ' to; the loop ends when no marker is left.
            While mTranscript.FindIndex(iPosition, iMarkerLength, iIndexNumber)
                If Not IndexExists(iIndexNumber, index) Then
                    BuildIndex(iIndexNumber, index)
                End If
                ' The marker is replaced first because BuildIndexInStream places labels at
                ' iPosition plus each item's Position, offsets that are relative to the start of
                ' the inserted table.
                ReplaceWithIndex(index, iPosition, iMarkerLength)
                BuildIndexInStream(index, iPosition)
                ' Moves the search position past the inserted table so the next search starts
                ' after it.
                iPosition += index.ItemTable.Length
            End While

            If Not mJob.UseStream Then Return
            ' Only jobs that use the stream need its indexes refreshed, and only after all markers
            ' are replaced.
            mStream.UpdateIndexes()
        Catch e As Exception
            gLogger.WriteException(e, "IndexBuilder", "Create")
        End Try
    End Sub

    ''' <summary>
    ''' Linear search of mIndexes by IndexNumber; on a match the Index is handed back through the
    ''' ByRef parameter, otherwise the result is False.
    ''' </summary>
    Private Function IndexExists(ByVal iIndexNumber As Integer, ByRef index As Index) As Boolean
        Dim i As Integer
        Try
            If mIndexes Is Nothing Then Return False
            For i = 0 To mIndexes.GetUpperBound(0)
                If mIndexes(i).IndexNumber = iIndexNumber Then
                    index = mIndexes(i)
                    Return True
                End If
            Next
        Catch e As Exception
            gLogger.WriteException(e, "IndexBuilder", "IndexExists")
        End Try

        Return False
    End Function

    Private Sub BuildIndex(ByVal iIndexNumber As Integer, ByRef index As Index)
        Try
            ' Entry count, names, pages, lines and IDs all come from the job, looked up by index
            ' number and entry ordinal.
            index = New Index(mJob.IndexCount(iIndexNumber))
            With index
                Dim i As Integer
                For i = 0 To .ItemCount - 1
                    .IndexItem(i) = New IndexItem(mJob.IndexName(iIndexNumber, i), mJob.IndexPage(iIndexNumber, i), CStr(mJob.IndexLine(iIndexNumber, i)))
                    .IndexItem(i).ID = mJob.IndexItemID(iIndexNumber, i)
                Next
                ' Built with padding so the names form an even column before the two tabs.
                .BuildTable(True)
                .IndexNumber = iIndexNumber
            End With
        Catch e As Exception
            gLogger.WriteException(e, "IndexBuilder", "BuildIndex")
        End Try
    End Sub

    Private Sub ReplaceWithIndex(ByVal index As Index, ByVal iPosition As Integer, ByVal iMarkerLength As Integer)
        Try
            ' select the marker and delete it, replacing it with the index string
            With mTranscript
                ' Selecting the marker and then assigning SelectedText swaps the marker for the
                ' table text in one edit.
                .SelectText(iPosition, iMarkerLength)
                .SelectedText = index.ItemTable
            End With
            If Not mJob.UseStream Then Return
            ' delete marker and replace it with index text
            If Not mStream.Modify(index.ItemTable, "", True, iMarkerLength, iPosition, UtteranceStreamLib.state_t.ST_VALID, True, False) Then
                gLogger.Write("Modify failed at: ReplaceWithIndex")
            End If

        Catch e As Exception
            gLogger.WriteException(e, "IndexBuilder", "ReplaceWithIndex")
        End Try
    End Sub

    Private Sub BuildIndexInStream(ByVal index As Index, ByVal iPosition As Integer)
        Try
            If Not mJob.UseStream Then Return
            Dim i As Integer
            For i = 0 To index.ItemCount - 1
                ' Each label covers exactly the page number's digits, at its absolute position:
                ' iPosition plus the item's table offset, with the digit count as its length.
                mStream.AddIndexLabel(iPosition + index.IndexItem(i).Position, index.IndexItem(i).Page.ToString.Length, index.IndexItem(i).ID)
            Next
        Catch e As Exception
            gLogger.WriteException(e, "IndexBuilder", "BuildIndexInStream")
        End Try
    End Sub
End Class

''' <summary>
''' One index entry: its display name, page, line, stream ID and the page number's offset inside the
''' built table.
''' </summary>
Public Class IndexItem
    Implements IComparable
    Private msName As String
    Private miPage As Integer
    Private miPosition As Integer
    Private miID As Integer

    Public Property ID() As Integer
        Get
            Return miID
        End Get
        Set(ByVal Value As Integer)
            miID = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of digits in the page number, for example 3 for page 123.
    ''' </summary>
    Public ReadOnly Property Length() As Integer
        Get
            Return miPage.ToString.Length
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return msName
        End Get
    End Property

    Public ReadOnly Property Page() As Integer
        Get
            Return miPage
        End Get
    End Property

    ''' <summary>
    ''' Set by Index.BuildTable; it is zero until the table has been built.
    ''' </summary>
    Public Property Position() As Integer
        Get
            Return miPosition
        End Get
        Set(ByVal Value As Integer)
            miPosition = Value
        End Set
    End Property

    Private miLine As Integer
    Public Property Line() As Integer
        Get
            Return miLine
        End Get
        Set(ByVal Value As Integer)
            miLine = Value
        End Set
    End Property

    Public Sub New(ByVal sName As String, ByVal iPage As Integer)
        Try
            ' Line breaks and tabs become spaces so a name can never split a table row or add a
            ' tab column.
            msName = sName.Replace(vbCrLf, " ").Replace(vbTab, " ")
            miPage = iPage
        Catch e As Exception
            gLogger.WriteException(e, "IndexItem", "New")
        End Try
    End Sub

    Public Sub New(ByVal sName As String, ByVal iPage As Integer, ByVal sLine As String)
        Try
            Dim iNewLine As Integer = 0
            Integer.TryParse(sLine, iNewLine)

            msName = sName.Replace(vbCrLf, " ").Replace(vbTab, " ")
            miPage = iPage
            miLine = iNewLine
        Catch e As Exception
            gLogger.WriteException(e, "IndexItem", "NewWithLine")
        End Try
    End Sub

    ''' <summary>
    ''' Compares by name only, against either another item or a plain string; any other type raises
    ''' an exception that is logged, not passed on.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Try
            If TypeOf obj Is IndexItem Then
                Return Me.msName.CompareTo(CType(obj, IndexItem).Name)

            ElseIf TypeOf obj Is String Then
                Return Me.msName.CompareTo(CStr(obj))

            Else
                Throw New ArgumentException("object is not an index item or a string")
            End If
        Catch e As Exception
            gLogger.WriteException(e, "IndexItem", "CompareTo")
        End Try
    End Function

End Class
