Imports System.IO
''' <summary>
''' Maintains a database of SpeakerInformation objects.
''' </summary>
''' <remarks></remarks>
Public Class DatabaseSpeakerInformation
    Inherits Database

    Private mSpeakers() As SpeakerInformation

    Public Sub New()
        '----------------------------------------------------------
        ' 09/09/05 Revised to load database and handle duplicate
        ' prompt here instead of different routines. Restructured
        ' Select to pick up Speaker selection even if multiple speakers
        ' are listed with same ShortName.
        '----------------------------------------------------------
        Try
            ' Both file paths come from gProduct and are assigned before Me.Load() runs. Any
            ' exception from here on is only logged, so construction does not throw and the
            ' speaker list can stay Nothing.
            msFile = gProduct.FileSpeaker
            msFileBackup = gProduct.FileSpeakerBackup

            Me.Load()
        Catch ex As Exception
            gLogger.WriteException(ex, "DatabaseSpeakerInformation", "New")
        End Try

    End Sub

    ''' <summary>
    ''' Filename of the Database text file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property filName() As String
        Get
            ' filName returns the same path held in msFile and has no setter of its own.
            Return msFile
        End Get
    End Property

    ''' <summary>
    ''' Selected Speaker
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Speaker() As SpeakerInformation
        Get
            ' Returns the element at miIndex when Selected is true, otherwise Nothing, so callers
            ' must check for Nothing after a LocalFind that found no match.
            If Me.Selected Then
                Return mSpeakers(miIndex)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As SpeakerInformation)
            ' Replacing the selected entry re-sorts the whole array, which keeps LocalFind's
            ' binary search working if the short name changed. After the sort the replaced speaker
            ' may sit at a different position, so miIndex is moved to follow it.
            If Selected = True Then
                mSpeakers(miIndex) = Value
                Array.Sort(mSpeakers)
                miIndex = Array.FindIndex(mSpeakers, Function(s) s Is Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Collection of speakers.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Speakers() As SpeakerInformation()
        Get
            ' The live array is handed out, not a copy, so changes made through it act on this
            ' database directly.
            Return mSpeakers
        End Get
        Set(ByVal Value As SpeakerInformation())
            ' Assigning a new array does not sort it. Call Sort before LocalFind, whose binary
            ' search expects ascending order.
            mSpeakers = Value

        End Set
    End Property

    ''' <summary>
    ''' displays choose speaker dialog, selects speaker chosen and returns true
    ''' if speaker has duplicate short names
    ''' </summary>
    ''' <param name="sShortName"></param>
    ''' <param name="iNumber"></param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function ChooseFromDuplicates(ByVal sShortName As String, _
                                         ByVal iNumber As Integer, ByVal frmOwner As System.Windows.Forms.Form) As Boolean
        '----------------------------------------------------------
        ' 10/20/05 Fixed problem with duplicates being ignored
        ' (DuplicateCount is the number of dupes, not the number
        '  of duplicates + 1)  On the one hand, a false return from Duplicate
        ' count is legit, but on the other hand, if the operator, in their
        ' infinite wisdom, decides to call a command with duplicate shortname as speaker,
        ' they should be presented with the duplicate dialog whether there is one or
        ' more speakers in the select duplicate command listing also.
        '----------------------------------------------------------
        ' 07/10/05 Added
        '----------------------------------------------------------
        Try
            ' With no duplicates no dialog is shown and True is returned, leaving the current
            ' selection as it is.
            If DuplicateCount = 0 Then
                Return True
            End If

            ' DuplicateCount is the number of extra matches, and a VB array declared with upper
            ' bound n has n+1 slots, so every matching speaker fits. For example, DuplicateCount 2
            ' gives three slots.
            Dim rgSpeaker(Me.DuplicateCount) As SpeakerInformation

            ' The matches are taken as a contiguous run starting at miIndexRangeFirst, which
            ' relies on the array being sorted by short name. With miIndexRangeFirst 5 and
            ' DuplicateCount 2, the dialog receives entries 5, 6 and 7.
            For i As Integer = 0 To Me.DuplicateCount
                rgSpeaker(i) = mSpeakers(i + Me.miIndexRangeFirst)
            Next

            Dim dlg As New PromptDuplicateSpeakers(rgSpeaker, sShortName, _
                                                   iNumber, False)
            ' On Cancel the selection is cleared and the function ends without a Return, so it
            ' yields False. The same False comes back after a logged exception.
            If dlg.ShowDialog(frmOwner) = Windows.Forms.DialogResult.Cancel Then
                miIndex = -1
            Else
                ' SpeakerIndex counts within the dialog's list, so it is offset by
                ' miIndexRangeFirst. Choosing the second entry (1) with miIndexRangeFirst 5
                ' selects index 6.
                miIndex = miIndexRangeFirst + dlg.SpeakerIndex
                dlg.Dispose()
                Return True
            End If
            dlg.Dispose()
            dlg = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "DatabaseSpeakerInformation", _
                                   "ChooseFromDuplicates")
        End Try

    End Function
    ''' <summary>
    ''' displays choose speaker dialog, selects speaker chosen and returns true
    ''' if speaker has duplicate short names
    ''' </summary>
    ''' <param name="newSpeaker"></param>
    ''' <param name="originalSpeaker"></param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function ChooseFromDuplicatesNoParent(ByVal newSpeaker As SpeakerInformation, ByVal originalSpeaker As SpeakerInformation) _
        As Boolean
        Try
            ' Puts the incoming speaker first and the existing one second, then opens the dialog
            ' with no owner window, a number of -1 and True as its last argument.
            Dim rgSpeaker(1) As SpeakerInformation
            rgSpeaker(0) = newSpeaker
            rgSpeaker(1) = originalSpeaker
            Using dlg As New PromptDuplicateSpeakers(rgSpeaker, newSpeaker.ShortName, -1, True)
            ' Only the dialog result is reported and the speaker list is not changed here, so the
            ' caller decides what to do when True comes back.
            If dlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Return False
            Else
                Return True
            End If
            End Using
        Catch ex As Exception
            gLogger.WriteException(ex, "DatabaseSpeakerInformation", "ChooseFromDuplicatesNoParent")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Sorts the collection by short name.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Sort()
        Try

            ' Array.Sort orders the elements through their own comparison, which the summary says
            ' is by short name. A list that is Nothing is left untouched.
            If mSpeakers Is Nothing = False Then
                Array.Sort(mSpeakers)
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "SpeakerInformationDatabase", "Sort")

        End Try

    End Sub

    ''' <summary>
    ''' Adds a data object to the collection.
    ''' </summary>
    ''' <param name="oData">Data object to add.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub AddObject(ByVal oData As Object)
        Try
            ' DirectCast throws for anything that is not a SpeakerInformation, and that exception
            ' is logged without adding anything.
            Dim oObject As SpeakerInformation = DirectCast(oData, SpeakerInformation)
            Dim iCount As Integer

            If mSpeakers Is Nothing Then
                iCount = 0
            Else
                ' The new slot is one past the current upper bound. With four speakers (upper
                ' bound 3), iCount is 4.
                iCount = mSpeakers.GetUpperBound(0) + 1
            End If

            ' ReDim Preserve copies the array into one a slot larger on every add. The new entry
            ' goes at the end unsorted, so Sort must run before a lookup.
            ReDim Preserve mSpeakers(iCount)
            mSpeakers(iCount) = oObject
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "SpeakerInformationDatabase", "AddObject")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the current number of data objects.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property Count() As Integer
        Get
            ' When the list is Nothing the getter ends without a Return, so Count is 0.
            If mSpeakers Is Nothing = False Then
                Return mSpeakers.GetLength(0)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Sets or returns the created of the data object at the
    ''' specified index.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Default Protected Overrides Property Created(ByVal iIndex As Integer) As String
        Get
            ' An index at or beyond Count gives Nothing here, and the setter ignores it.
            If Count > 0 AndAlso iIndex < Count Then
                Return mSpeakers(iIndex).Created
            End If

        End Get
        Set(ByVal Value As String)
            If Count > 0 AndAlso iIndex < Count Then
                mSpeakers(iIndex).Created = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Process a line from the configuration file.
    ''' </summary>
    ''' <param name="sFields"></param>
    ''' <remarks></remarks>
    Public Overrides Sub ProcessLine(ByVal sFields() As String)
        Try
            ' Fields are read by position in the same order WriteData writes them, and fields 0 to
            ' 10 must exist. A shorter line throws, is logged by the outer handler and adds no
            ' speaker.
            Dim oSpeaker = New SpeakerInformation()

            With oSpeaker
                .ShortName = sFields(0)
                .Title = sFields(1)
                .First = sFields(2)
                .Middle = sFields(3)
                .Last = sFields(4)
                ' CBool reads the "True" or "False" text that WriteData produces when a Boolean is
                ' concatenated into the record.
                .Copy = CBool(sFields(5))
                .Ascii = CBool(sFields(6))
                .Condensed = CBool(sFields(7))
                .JudiciaryFirm = sFields(8)
                ' The <CR> token stands for a line break, since each record has to stay on one
                ' line of the file.
                .Address = sFields(9).Replace("<CR>", vbCrLf)
                .Notes = sFields(10).Replace("<CR>", vbCrLf)
                ' Fields 11 to 13 are optional so that shorter records still load. A line with 12
                ' fields (upper bound 11) sets Represents but leaves Created and DateField unset.
                If sFields.GetUpperBound(0) >= 11 Then .Represents = sFields(11)
                If sFields.GetUpperBound(0) >= 12 Then .Created = sFields(12)
                If sFields.GetUpperBound(0) >= 13 Then .DateField = sFields(13)
            End With
            Try
                ' With no global speaker list to compare against, the speaker is simply added.
                If gSpeakerInfo Is Nothing = True OrElse gSpeakerInfo.Speakers Is Nothing = True Then
                    'Adds a speaker if there are no global Speakers
                    Add(oSpeaker, False)
                Else
                    'Input is existing Global Speaker
                    'Input is not existing Global Speaker(ie, NewSpeaker)
                    'Speaker is Global where short names match.

                    'Check if Speaker is already in global directory
                    Dim exists As Boolean
                    exists = False

                    Dim iter As SpeakerInformation
                    ' exists becomes True if any global speaker has the same short name.
                    ' FirstOrDefault below fetches the first such speaker, or Nothing when there
                    ' is none.
                    For Each iter In gSpeakerInfo.Speakers
                        If iter.ShortName = oSpeaker.ShortName Then
                            exists = True
                        End If
                    Next

                    Dim matchingSpkr As SpeakerInformation = gSpeakerInfo.Speakers.FirstOrDefault(Function(i) i.ShortName = oSpeaker.ShortName)

                    ' A speaker whose short name is not in the global list is added.
                    If exists = False Then
                        If matchingSpkr IsNot Nothing Then  'to handle nothing exception
                            If oSpeaker.FullComparison(matchingSpkr) = False Then
                                Add(oSpeaker, False)
                            End If
                        Else
                            Add(oSpeaker, False)
                        End If
                    Else
                        ' For a short name that already exists, nothing happens when
                        ' FullComparison returns True. Otherwise the user is asked whether to
                        ' review the two versions.
                        If matchingSpkr IsNot Nothing Then  'to handle nothing exception
                            If oSpeaker.FullComparison(matchingSpkr) = False Then
                                Dim msgResult As MsgBoxResult
                                msgResult = MsgBox("A duplicate speaker was discovered. Would you like to review the differences and select the correct Speaker?", MsgBoxStyle.YesNo, "Duplicate Speaker")
                                If msgResult = MsgBoxResult.Yes Then
                                    ' If the user picks an entry in the dialog rather than
                                    ' cancelling, overwriteSpeakerInfoEntry is called with the
                                    ' incoming speaker. The speaker is not added in this branch.
                                    If ChooseFromDuplicatesNoParent(oSpeaker, matchingSpkr) Then
                                        overwriteSpeakerInfoEntry(oSpeaker)
                                    End If
                                ElseIf msgResult = MsgBoxResult.No Then 'Do this block is they created a store a clone speaker with new info
                                    ' Declining the review leads to a second question. Answering
                                    ' No to both keeps the existing entry and drops the incoming
                                    ' one.
                                    msgResult = MsgBox("Would you like to overwrite the previous listing with the new speaker information?", MsgBoxStyle.YesNo, "Overwrite?")
                                    If msgResult = MsgBoxResult.Yes Then
                                        overwriteSpeakerInfoEntry(oSpeaker)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                ' A failure anywhere in the duplicate check still adds the speaker, so errors
                ' there do not drop the line.
                Main.gLogger.WriteException(ex, "DatabaseSpeakerInformation", "ProcessLine - inner")

                'add speaker anyway
                Add(oSpeaker, False)
            End Try

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DatabaseSpeakerInformation", "ProcessLine")
        End Try

    End Sub

    ''' <summary>
    ''' Writes newSpeaker into the global array at the position Array.IndexOf finds for it, which
    ''' depends on how SpeakerInformation defines equality. If no match is found the index is -1,
    ''' the assignment throws, and the exception is only logged.
    ''' </summary>
    Public Sub overwriteSpeakerInfoEntry(ByVal newSpeaker As SpeakerInformation)
        Try
            Dim index As Integer
            index = Array.IndexOf(gSpeakerInfo.Speakers, newSpeaker)
            gSpeakerInfo.Speakers(index) = newSpeaker

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DatabaseSpeakerInformation", "overwriteSpeakerInfoEntry")
        End Try
    End Sub


    ''' <summary>
    ''' Removes the selected data object.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub RemoveSelected()
        Try
            ' Elements after miIndex shift left one place, then the array is shortened by one.
            ' With three speakers and miIndex 0, entries 1 and 2 move to 0 and 1, and the upper
            ' bound becomes 1.
            If Selected Then
                Dim iNewSize As Integer
                For i As Integer = miIndex To mSpeakers.GetUpperBound(0) - 1
                    mSpeakers(i) = mSpeakers(i + 1)
                Next

                iNewSize = mSpeakers.GetUpperBound(0) - 1
                ' Removing the last remaining speaker leaves the array as Nothing rather than
                ' empty, matching the Nothing checks used everywhere else.
                If iNewSize >= 0 Then
                    ReDim Preserve mSpeakers(iNewSize)
                Else
                    mSpeakers = Nothing
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DatabaseSpeakerInformation", "RemoveSelected")
        End Try
    End Sub

    ''' <summary>
    ''' Sets or returns the short name of the data object at the specified
    ''' index.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides Property ShortName(ByVal iIndex As Integer) As String
        Get
            If Count > 0 AndAlso iIndex < Count Then
                Return mSpeakers(iIndex).ShortName
            End If

        End Get
        Set(ByVal Value As String)
            If Count > 0 AndAlso iIndex < Count Then
                mSpeakers(iIndex).ShortName = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Finds an existing object based on its ShortName.
    ''' </summary>
    ''' <param name="sShortName">Short Name of the object to find.</param>
    ''' <remarks></remarks>
    Public Overrides Sub LocalFind(ByVal sShortName As String)
        Try
            If mSpeakers Is Nothing = False Then
                ' Array.BinarySearch compares each element with the string through the element's
                ' own comparison, so the array must already be sorted. With no match it returns
                ' the bitwise complement of the insertion point, for example -3 when the name
                ' would go at index 2, and that value becomes miIndex.
                If sShortName.Length > 0 Then
                    miIndex = Array.BinarySearch(mSpeakers, sShortName)
                Else
                    ' An empty short name, a missing list or any exception all leave miIndex at
                    ' -1.
                    miIndex = -1
                End If
            Else
                miIndex = -1
            End If
        Catch ex As Exception
            miIndex = -1

            gLogger.WriteException(ex, "DatabaseSpeakerInformation", "LocalFind")
        End Try
    End Sub

    ''' <summary>
    ''' Writes data to a text file.
    ''' </summary>
    ''' <param name="sFile">File to write to.</param>
    ''' <remarks></remarks>
    Public Overrides Sub WriteData(ByVal sFile As String)
        Dim sw As StreamWriter = Nothing
        Try
            ' An empty list leaves the file empty, so Load doesn't take the backup Save has just
            ' made and bring the deleted speakers back.
            If mSpeakers Is Nothing = True Then
                IO.File.WriteAllText(sFile, "")    'Nothing to write
                Exit Sub
            End If

            ' The file is opened with append set to False and is rewritten from the start. Fields
            ' are joined with "|" in the order ProcessLine reads them.
            sw = New StreamWriter(sFile, False)
            Dim sRecord As String
            Dim sp As SpeakerInformation
            For i As Integer = 0 To mSpeakers.GetUpperBound(0)
                sp = mSpeakers(i)
                ' Line breaks in Address and Notes become <CR> so each speaker stays on one line.
                ' All fourteen fields are always written, so optional fields 11 to 13 are present
                ' on reload.
                sRecord = sp.ShortName & "|" & sp.Title & "|" & _
                    sp.First & "|" & sp.Middle & "|" & sp.Last & "|" & _
                    sp.Copy & "|" & sp.Ascii & "|" & sp.Condensed & "|" & sp.JudiciaryFirm & "|" & _
                    sp.Address.Replace(vbCrLf, "<CR>") & "|" & _
                    sp.Notes.Replace(vbCrLf, "<CR>") & "|" & _
                    sp.Represents & "|" & sp.Created & "|" & sp.DateField
                sp = Nothing
                sw.WriteLine(sRecord)
            Next

            sw.Close()

        Catch ex As Exception
            gLogger.WriteException(ex, "DatabaseSpeakerInformation", "WriteData")
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub

End Class
