''' <summary>
''' Holds speaker profiles in one array and maps the base class's record hooks (adding, counting,
''' per-index fields, line parsing and writing) onto that array.
''' </summary>
Public Class DatabaseSpeakerInformation
  Inherits Database
  ''' <summary>
  ''' Stays Nothing until the first speaker is added and goes back to Nothing when the last one is
  ''' removed, so every member checks for Nothing before touching it.
  ''' </summary>
  Private mSpeakers() As SpeakerInformation

  Public Sub New()
    ' loads the speaker information data

    ' Constructor.
    Try
      msFile = gProduct.FileSpeaker
      msFileBackup = gProduct.FileSpeakerBackup
      Load()
    Catch ex As System.Exception
      ' Failures here, including those raised during Load, are only logged, so an instance can
      ' exist with no speakers loaded.
      gLogger.WriteException(ex, "DatabaseSpeakerInformation", "New")
    End Try
  End Sub

  Public Property Speaker() As SpeakerInformation
    Get

      '! UnitTestStart

      If Selected Then
        Speaker = mSpeakers(miIndex)
      Else
        Speaker = Nothing
      End If

      '! UnitTestEnd

    End Get
    Set(ByVal Value As SpeakerInformation)

      '! UnitTestStart

      If Selected Then
        mSpeakers(miIndex) = Value
        ' Re-sorting after the assignment may move the speaker just stored, so miIndex is located
        ' again.
        Array.Sort(mSpeakers)
        miIndex = Array.IndexOf(mSpeakers, Value)
      End If

      '! UnitTestEnd

    End Set
  End Property


  Public Property Speakers() As SpeakerInformation()
    Get

      '! UnitTestStart
      Speakers = mSpeakers
      '! UnitTestEnd

    End Get
    Set(ByVal Value() As SpeakerInformation)

      '! UnitTestStart
      If Not Value Is Nothing Then

        ' The array is stored as given and not re-sorted, so LocalFind's binary search is only
        ' reliable if the caller supplies a sorted array.
        mSpeakers = Value
      End If
      '! UnitTestEnd

    End Set
  End Property

  Public Function ChooseFromDuplicates(ByVal sShortName As String, ByVal iNumber As Integer, ByVal frmOwner As Form) As Boolean
    Dim dlgP As PromptDuplicateSpeakers
    Dim RetValue As DialogResult
    Dim Speakers() As SpeakerInformation
    Dim iCount As Integer
    Try
      ' Zero means the short name matched a single speaker, so the current selection is kept.
      If Me.DuplicateCount = 0 Then
        Return True
      End If
      ' ReDim takes an upper bound, so this makes DuplicateCount + 1 slots. For example, matches
      ' at indices 4, 5 and 6 give DuplicateCount 2 and miIndexRangeFirst 4, and indices 4 to 6
      ' are copied.
      ReDim Speakers(Me.DuplicateCount)
      For iCount = 0 To Me.DuplicateCount
        Speakers(iCount) = mSpeakers(iCount + miIndexRangeFirst)
      Next
      dlgP = New PromptDuplicateSpeakers(Speakers, sShortName, iNumber)
      With dlgP
        RetValue = .ShowDialog(frmOwner)
        If RetValue = DialogResult.Cancel Then
          ' This path, and any exception, falls through and returns the Boolean default False.
          miIndex = -1  'no speaker was selected
        Else
          ' SpeakerIndex is relative to the copied subarray. Picking its second entry (1) with
          ' miIndexRangeFirst 4 selects speaker 5.
          miIndex = miIndexRangeFirst + .SpeakerIndex
          Return True
        End If
      End With  'dlgp
    Catch ex As System.Exception
      gLogger.WriteException(ex, "DatabaseSpeakerInformation", "ChooseFromDuplicates")
    End Try
  End Function

  Public Overrides Sub Sort()
    Try
      If mSpeakers Is Nothing Then Exit Sub

      Array.Sort(mSpeakers)
    Catch ex As System.Exception
      gLogger.WriteException(ex, "SpeakerInformationDatabase", "Sort")
    End Try
  End Sub

  ''' <summary>
  ''' Appends at the end without sorting. Order is restored only by Sort.
  ''' </summary>
  Protected Overrides Sub AddObject(ByVal oData As Object)
    ' Adds an object to the data objects...

    Try
      Dim iIndex As Integer
      Dim oSpeaker As SpeakerInformation
      ' A non-SpeakerInformation argument throws here; the error is logged and nothing is added.
      oSpeaker = DirectCast(oData, SpeakerInformation)
      If mSpeakers Is Nothing Then
        iIndex = 0
      Else
        iIndex = mSpeakers.GetUpperBound(0) + 1
      End If
      ReDim Preserve mSpeakers(iIndex)
      mSpeakers(iIndex) = oSpeaker

    Catch ex As System.Exception
      gLogger.WriteException(ex, "SpeakerInformationDatabase", "AddObject")
    End Try
  End Sub

  Protected Overloads Overrides ReadOnly Property Count() As Integer
    Get
      ' With no array the getter returns the Integer default 0.
      If Not mSpeakers Is Nothing Then Return mSpeakers.GetLength(0)
    End Get
  End Property

  Protected Overloads Overrides Property Created(ByVal iIndex As Integer) As String
    Get

      ' An index at or past Count makes the getter return Nothing and the setter do nothing.
      If Count > 0 AndAlso iIndex < Count Then Created = mSpeakers(iIndex).Created

    End Get

    Set(ByVal Value As String)

      If Count > 0 AndAlso iIndex < Count Then mSpeakers(iIndex).Created = Value

    End Set
  End Property

  Public Overrides Sub ProcessLine(ByVal sFields() As String)
    Dim tSpeaker As SpeakerInformation
    Try
      ' Processes a single data line.  

      tSpeaker = New SpeakerInformation
      ' Field order matches WriteData. Fields 0 to 10 are required, so a shorter line throws and
      ' is skipped after logging. Fields 11 to 13 are optional.
      With tSpeaker
        .ShortName = sFields(0)
        .Title = sFields(1)
        .First = sFields(2)
        .Middle = sFields(3)
        .Last = sFields(4)
        ' CBool reads back the "True"/"False" text that WriteData produces by concatenating the
        ' Boolean values.
        .Copy = CBool(sFields(5))
        .Ascii = CBool(sFields(6))
        .Condensed = CBool(sFields(7))
        .JudiciaryFirm = sFields(8)
        ' Each record must fit on one line, so stored line breaks are written as the <CR> token
        ' and restored here.
        .Address = sFields(9).Replace("<CR>", vbCrLf)
        .Notes = sFields(10).Replace("<CR>", vbCrLf)
        If sFields.GetUpperBound(0) >= 11 Then .Represents = sFields(11)
        If sFields.GetUpperBound(0) >= 12 Then .Created = sFields(12)
        If sFields.GetUpperBound(0) >= 13 Then .DateField = sFields(13)
      End With  'tSpeaker
      Me.Add(tSpeaker, False)
    Catch ex As System.Exception
      gLogger.WriteException(ex, "DatabaseSpeakerInformation", "ProcessLine")
    End Try
  End Sub

  Public Overrides Sub RemoveSelected()
    ' Removes the currently selected item from the list...
    Dim iCount As Integer
    Dim iUBound As Integer
    Try
      '! UnitTestStart
      If Selected Then
        With mSpeakers
          ' Shifts every later element left by one over the removed slot. For example, removing
          ' index 1 of four copies 2 to 1 and 3 to 2, then truncates the array to an upper bound
          ' of 2.
          For iCount = miIndex To .GetUpperBound(0) - 1
            mSpeakers(iCount) = mSpeakers(iCount + 1)
          Next  'iCount

          iUBound = .GetUpperBound(0) - 1
          If iUBound >= 0 Then
            ReDim Preserve mSpeakers(iUBound)
          Else
            ' Removing the only speaker leaves the array as Nothing rather than empty, so Count
            ' returns 0.
            mSpeakers = Nothing
          End If
        End With  'mSpeakers
      End If
      '! UnitTestEnd
    Catch ex As System.Exception
      gLogger.WriteException(ex, "DatabaseSpeakerInformation", "RemoveSelected")
    End Try
  End Sub

  Protected Overloads Overrides Property ShortName(ByVal iIndex As Integer) As String
    Get
      If Count > 0 AndAlso iIndex < Count Then
        ShortName = mSpeakers(iIndex).ShortName
      End If
    End Get
    Set(ByVal Value As String)
      If Count > 0 AndAlso iIndex < Count Then
        mSpeakers(iIndex).ShortName = Value
      End If
    End Set
  End Property

  Public Overrides Sub LocalFind(ByVal sShortName As String)
    ' Searches for the ID in the current set of speakers...
    Try
      ' A Nothing short name throws at .Length, and the catch sets miIndex to -1.
      If Not mSpeakers Is Nothing AndAlso sShortName.Length > 0 Then
        ' Compares the string against the elements using their own comparison. A miss returns a
        ' negative number.
        miIndex = Array.BinarySearch(mSpeakers, sShortName)
      Else
        miIndex = -1
      End If
    Catch ex As System.Exception
      miIndex = -1
      gLogger.WriteException(ex, "DatabaseSpeakerInformation", "LocalFind")
    End Try
  End Sub

  Public Overrides Sub WriteData(ByVal sFile As String)
    Dim swOutput As System.IO.StreamWriter
    Dim iIndex As Integer
    Dim sOutput As String
    Try
      ' With no speakers the file is left as it was rather than emptied.
      If mSpeakers Is Nothing Then Exit Sub

      ' False overwrites any existing file.
      swOutput = New System.IO.StreamWriter(sFile, False)
      For iIndex = 0 To mSpeakers.GetUpperBound(0)
        With mSpeakers(iIndex)
          sOutput = .ShortName & "|" & .Title & "|" & .First & "|" _
            & .Middle & "|" & .Last & "|" & .Copy & "|" & .Ascii & "|" _
            & .Condensed & "|" & .JudiciaryFirm & "|" _
            & .Address.Replace(vbCrLf, "<CR>") & "|" & .Notes.Replace(vbCrLf, "<CR>") _
            & "|" & .Represents & "|" & .Created & "|" & .DateField
        End With  'mSpeakers(iIndex)
        swOutput.WriteLine(sOutput)
      Next
      swOutput.Close()
    Catch ex As System.Exception
      gLogger.WriteException(ex, "DatabaseSpeakerInformation", "WriteData")
    Finally
      If Not swOutput Is Nothing Then swOutput.Close()
    End Try
  End Sub

End Class
