Option Explicit On
Imports System.IO

''' <summary>
''' Base for a record file with one record per line and fields split on the pipe character. Derived
''' classes parse lines, sort the records and locate them by ShortName, while this class handles
''' loading, backup rotation on save, and the duplicate-range search.
''' </summary>
Public MustInherit Class Database

    ''' <summary>
    ''' The current record, or -1 when there is none. It is set by LocalFind and by the Index
    ''' property.
    ''' </summary>
    Protected miIndex As Integer = -1
    ''' <summary>
    ''' Bounds of the run of records that share the searched ShortName. Both are -1 until Find
    ''' computes them.
    ''' </summary>
    Protected miIndexRangeFirst As Integer = -1
    Protected miIndexRangeLast As Integer = -1
    Protected mfDirty As Boolean
    ''' <summary>
    ''' When False, Find skips the duplicate-range walk and keeps only what LocalFind set.
    ''' </summary>
    Protected mfMatchComplete As Boolean = True
    Protected msFile As String
    Protected msFileBackup As String
    Public MustOverride Sub ProcessLine(ByVal sFields() As String)
    Public MustOverride Sub Sort()
    Public MustOverride Sub WriteData(ByVal sFile As String)
    Public MustOverride Sub LocalFind(ByVal sShortName As String)
    Public MustOverride Sub RemoveSelected()
    Protected MustOverride Sub AddObject(ByVal oData As Object)
    Default Protected MustOverride Property ShortName(ByVal iIndex As Integer) As String
    Protected MustOverride Property Created(ByVal iIndex As Integer) As String
    Protected MustOverride ReadOnly Property Count() As Integer

    Protected Sub Load()
        Dim lsFile As String
        Dim lsFields() As String
        Dim lsLine As String
        Dim lsr As StreamReader

        Try
            ' which file to load, initial or backup
            If IO.File.Exists(msFile) Then
                lsFile = msFile
            ElseIf IO.File.Exists(msFileBackup) Then
                lsFile = msFileBackup
            Else
                gLogger.Write("Database not created")
                Return
            End If

            ' read all the text file lines
            lsr = New StreamReader(lsFile)
            Do
                lsLine = lsr.ReadLine()
                If lsLine Is Nothing Then Exit Do

                ' tokenify the line and process
                lsFields = Split(lsLine, "|")
                Me.ProcessLine(lsFields)
            Loop
            lsr.Close()

            ' make sure we are sorted
            Me.Sort()

        Catch ex As Exception
            gLogger.WriteException(ex, "Database", "Load")
        Finally
            If lsr IsNot Nothing Then lsr.Close()
        End Try
    End Sub


    Public Sub Append(ByVal AppendFile As String)
        Dim lsFields() As String
        Dim lsLine As String
        Dim lsr As StreamReader

        Try
            ' read all the text file lines
            lsr = New StreamReader(AppendFile)
            Do
                lsLine = lsr.ReadLine()
                If lsLine Is Nothing Then Exit Do

                ' tokenify the line and process
                lsFields = Split(lsLine, "|")
                Me.ProcessLine(lsFields)
            Loop
            lsr.Close()

            ' make sure we are sorted
            Me.Sort()
            ' Save writes only when mfDirty is set, so the appended records mark it.
            mfDirty = True
            Me.Save()

        Catch ex As Exception
            gLogger.WriteException(ex, "Database", "Append")
            Throw
        Finally
            If lsr IsNot Nothing Then lsr.Close()
        End Try
    End Sub

    Public Function Empty() As Boolean
        Empty = (Count() = 0)
    End Function

    Public Sub Save()
        Try
            ' only save if dirty
            If Not mfDirty Then Exit Sub

            If IO.File.Exists(msFile) Then
                ' The previous backup is dropped and the current file becomes the backup before
                ' the new one is written, so at most one older copy is kept.
                If IO.File.Exists(msFileBackup) Then SafeDelete(msFileBackup)
                IO.File.Move(msFile, msFileBackup)
            End If

            WriteData(msFile)

            ' Cleared only after WriteData returns normally. If it throws, the flag stays set and
            ' the next Save tries again.
            mfDirty = False

        Catch ex As Exception
            gLogger.WriteException(ex, "Database", "Save")
        End Try
    End Sub

    ''' <summary>
    ''' Searches for a record matching sShortName.  If found, sets miIndex, miIndexRangeFirst and miIndexRangeLast
    ''' indices to reflect where items are within the range. If sShortName is part of a range of identically valued
    ''' indexed items then find the item where the secondary index Created = sCreated.
    ''' </summary>
    ''' <param name="sShortName">The value of the primary index we are scanning for.</param>
    ''' <param name="sCreated">A value for the secondary index to narrow the search when the primary is not unique.</param>
    Public Function Find(ByVal sShortName As String, Optional ByVal sCreated As String = "") As Boolean
        Dim liIndex As Integer
        Try
            ' Pending changes are sorted and saved first, so LocalFind searches ordered data that
            ' matches the file.
            If mfDirty Then
                Sort()
                Save()
            End If

            miIndexRangeFirst = -1
            miIndexRangeLast = -1
            Me.LocalFind(sShortName)

            ' For example, with ShortNames A, B, B, B, C, LocalFind landing on 2 and no sCreated,
            ' the walks give first 1 and last 3. DuplicateCount is then 2 and Find returns True.
            If miIndex >= 0 AndAlso mfMatchComplete Then
                ' if Created provided look for it in the range of occurances of ShortName
                If sCreated.Length > 0 AndAlso Created(miIndex) = sCreated Then
                    Return True
                End If

                ' work our way to the first occurance and check if the secondary index created is a match
                miIndexRangeFirst = miIndex
                ' Walks backwards until the name changes or index 0 is reached, stepping forward
                ' one when it overshoots onto a different name.
                While miIndexRangeFirst > 0
                    miIndexRangeFirst -= 1
                    If ShortName(miIndexRangeFirst) <> sShortName Then
                        miIndexRangeFirst += 1
                        Exit While
                    End If
                    If sCreated.Length > 0 AndAlso Created(miIndexRangeFirst) = sCreated Then
                        miIndexRangeLast = miIndexRangeFirst
                        miIndex = miIndexRangeFirst
                        Return True
                    End If
                End While

                ' work our way to the last occurance and check if the secondary index created is a match
                miIndexRangeLast = miIndex
                While miIndexRangeLast < Count() - 1
                    miIndexRangeLast += 1
                    If ShortName(miIndexRangeLast) <> sShortName Then
                        miIndexRangeLast -= 1
                        Exit While
                    End If
                    ' In the example with sCreated matching record 3, the backward walk finds
                    ' nothing, and this sets miIndex and both bounds to 3.
                    If sCreated.Length > 0 AndAlso Created(miIndexRangeLast) = sCreated Then
                        miIndexRangeFirst = miIndexRangeLast
                        miIndex = miIndexRangeLast
                        Return True
                    End If
                End While
            End If

            ' If sCreated was given but matched nothing, this still returns True with miIndex at
            ' LocalFind's record. On an exception the function returns the default, False.
            Find = (miIndex >= 0)

        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerInformationDatabase", "Find")
        End Try
    End Function

    Public Sub Add(ByVal oData As Object, ByVal fSort As Boolean)
        Try

            Me.AddObject(oData)

            ' Passing False lets a caller add many records and sort once at the end.
            If fSort Then
                Me.Sort()
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerInformationDatabase", "Add")
        End Try
    End Sub

    Public ReadOnly Property Selected() As Boolean
        Get
            ' Falls through to the default False when miIndex is negative or past the last record.
            If miIndex >= 0 AndAlso Count() > 0 AndAlso miIndex < Count() Then Return True
        End Get
    End Property

    Public Property Dirty() As Boolean
        Get
            Return mfDirty
        End Get
        Set(ByVal fDirty As Boolean)
            mfDirty = fDirty
        End Set
    End Property

    Public Property MatchComplete() As Boolean
        Get
            Return mfMatchComplete
        End Get
        Set(ByVal fMatchComplete As Boolean)
            mfMatchComplete = fMatchComplete
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return miIndex
        End Get
        Set(ByVal iIndex As Integer)
            miIndex = iIndex
            ' Any value outside the current record range becomes -1.
            If Not Selected Then miIndex = -1
        End Set
    End Property

    Public ReadOnly Property DuplicateCount() As Integer
        Get
            ' The number of records beyond the first in the range. It is 0 for a unique name or
            ' when the range was not computed, since -1 minus -1 is 0.
            Return miIndexRangeLast - miIndexRangeFirst
        End Get
    End Property

    Public ReadOnly Property IndexRangeFirst() As Integer
        Get
            Return miIndexRangeFirst
        End Get
    End Property

    Public ReadOnly Property IndexRangeLast() As Integer
        Get
            Return miIndexRangeLast
        End Get
    End Property
End Class
