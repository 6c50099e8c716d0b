Option Explicit On

''' <summary>
''' Keeps the loaded brief forms in one array sorted by Array.Sort. Find, the string indexer and
''' Delete all use Array.BinarySearch with a plain string key, so they only work while the array
''' stays sorted. The constructor and Add re-sort to keep that true.
''' </summary>
Public Class BriefForms

	' Private variables
	Private mBriefForm() As BriefForm
	Private mIni As Ini
	Private miMaxShortFormLength As Integer
	Private mfBriefFormsAreCaseSensitive As Boolean

	''' <summary>
	''' Index of the entry where FindAny last matched during its full scan. FindAny tests this entry
	''' first, and it starts at 0.
	''' </summary>
	Private miLastRow As Integer

	' Constructor
	Public Sub New(ByVal LoadType As BriefForm.BriefFormType)
		' Reads "Count" from the "Brief Forms" section of the application INI and builds each
		' BriefForm by its index. It keeps only entries with a non-blank short form whose type
		' matches LoadType; BriefBoth keeps both types. For example, Count 5 with one blank and
		' one of the wrong type leaves three entries.
		Try

			Dim iCount As Integer
			Dim iCount2 As Integer
			Dim iEnd As Integer
			Dim temp As BriefForm
			Dim oLoadType As BriefForm.BriefFormType

			' Without a product, mBriefForm stays Nothing and mIni is never set. Count then
			' reports 0.
			If gProduct Is Nothing Then Exit Sub

			miMaxShortFormLength = 0
			mIni = New Ini(gProduct.FileApplicationINI, "Brief Forms", "")
			With mIni
				.Key = "Count"
				.GetValue(iEnd, 0)
				' A Count of 0 gives ReDim mBriefForm(-1), which is an empty array rather than
				' Nothing. So the check below still passes.
				ReDim mBriefForm(iEnd - 1)
				iCount2 = 0
				For iCount = 0 To iEnd - 1
					temp = New BriefForm(iCount)
					If temp.ShortForm.Trim.Length > 0 Then
						oLoadType = temp.BriefType
						If LoadType = BriefForm.BriefFormType.BriefBoth OrElse oLoadType = LoadType Then
							mBriefForm(iCount2) = temp
							' The longest short form is measured over kept entries only.
							If temp.ShortForm.Length > miMaxShortFormLength Then miMaxShortFormLength = temp.ShortForm.Length
							iCount2 += 1
						End If
					End If
				Next iCount

				If mBriefForm IsNot Nothing Then
					' Trims the slots left unfilled by skipped entries. With 5 read and 3 kept,
					' the upper bound becomes 2; with none kept, the array becomes empty.
					If iCount2 <> iEnd Then ReDim Preserve mBriefForm(iCount2 - 1)
					Array.Sort(mBriefForm)
				End If
			End With
		Catch ex As Exception
			gLogger.WriteException(ex, "BriefForms", "New")
		End Try
	End Sub

	' Indexers
	Default Public Property Item(ByVal sShortForm As String) As BriefForm
		Get
			Return Find(sShortForm)
		End Get
		Set(ByVal Value As BriefForm)
			Dim i As Integer
			' The array is not re-sorted here, so Value should carry the same short form or later
			' binary searches can miss. A short form that is not found is ignored.
			i = Array.BinarySearch(mBriefForm, sShortForm)
			If i >= 0 Then
				mBriefForm(i) = Value
			End If
		End Set
	End Property

	''' <summary>
	''' The index is the position in sorted order, and it is not bounds-checked.
	''' </summary>
	Default Public Property Item(ByVal iIndex As Integer) As BriefForm
		Get
			Return mBriefForm(iIndex)
		End Get
		Set(ByVal Value As BriefForm)
			mBriefForm(iIndex) = Value
		End Set
	End Property

	Public Property BriefFormsAreCaseSensitive() As Boolean
		Get
			Return mfBriefFormsAreCaseSensitive
		End Get
		Set(ByVal Value As Boolean)
			mfBriefFormsAreCaseSensitive = Value
		End Set
	End Property

	Public Property DataSource() As BriefForm()
		Get
			Return mBriefForm
		End Get
		Set(ByVal Value As BriefForm())
			mBriefForm = Value
		End Set
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			If mBriefForm Is Nothing Then
				Return 0
			Else
				Return mBriefForm.Length
			End If
		End Get
	End Property

	Public ReadOnly Property MaxShortFormLength() As Integer
		Get
			Return miMaxShortFormLength
		End Get
	End Property

	' Methods
	Public Sub Persist()
		' Writes Count and then each entry under its array position. The constructor reads indices
		' 0 to Count-1 back in the same way.
		Try
			With mIni
				.Key = "Count"
				If mBriefForm Is Nothing Then
					.SetValue(0)
				Else
					.SetValue(mBriefForm.Length)
					Dim iEnd As Integer
					If gfLogState Then
						gLogger.Write("Brief Form count is: " & mBriefForm.Length.ToString)
						gLogger.WriteTicks("Persist starts.")
					End If
					iEnd = mBriefForm.GetUpperBound(0)
					For iCount As Integer = 0 To iEnd
						mBriefForm(iCount).Persist(iCount)
					Next iCount
					If gfLogState Then gLogger.WriteTicks("Persist Ends.")
				End If
			End With
		Catch ex As Exception
			gLogger.WriteException(ex, "BriefForms", "Persist")
		End Try

	End Sub

	''' <summary>
	''' Used to add a new brief form. If a Brief Form exists then we will not add it and return False.
	''' </summary>
	''' <param name="sShortForm">The shortform we want to add.</param>
	''' <param name="fIsRTF">Is this RTF for fPath to be loaded from RTF and stored in RTF() for Rich Text.</param>
	''' <param name="sTextOrPath">Is the text of our new brief form to be added, or the path to the file to add for RTF</param>
	Public Function Add(ByVal sShortForm As String, ByVal fIsRTF As Boolean, ByVal sTextOrPath As String, ByVal sPreNL As Boolean) As Boolean
		' The duplicate test is an exact, case-sensitive linear scan. A duplicate, or any
		' exception, returns the default False.
		Try
			Dim length As Integer
			' First we need to determine if the Brief Form exists.

			If mBriefForm IsNot Nothing Then length = mBriefForm.Length
			For i As Int32 = 0 To length - 1
				If mBriefForm(i).ShortForm = sShortForm Then Exit Function
			Next i

			' If the string is present in our Array, we have returned (FALSE),
			' otherwise, we add the new brief form into the array and return TRUE.

			ReDim Preserve mBriefForm(length)
			' fIsRTF chooses rich text, where sTextOrPath is a file path, or plain text, where it
			' is the expansion itself.
			mBriefForm(length) = New BriefForm(sShortForm, IIf(fIsRTF, BriefForm.BriefFormType.BriefRichText, BriefForm.BriefFormType.BriefPlainText), sTextOrPath, sPreNL)
			length = length + 1
			' Re-sorting keeps binary search valid for Find, Delete and the string indexer.
			If length > 1 Then Array.Sort(mBriefForm)
			' This maximum only ever grows; Delete does not lower it.
			If sShortForm.Length > miMaxShortFormLength Then
				miMaxShortFormLength = sShortForm.Length
			End If
			Return True
		Catch ex As Exception
			gLogger.WriteException(ex, "BriefForms", "Add")
		End Try
	End Function

	Public Function Find(ByVal sShortForm As String) As BriefForm
		' A blank short form or an empty list returns Nothing. A Nothing argument throws on
		' .Length, which the Catch logs, and the method returns Nothing.
		Try
			' Initialise to no brief form being found
			Find = Nothing

			' Exit if no brief forms in array or shortform is blank
			If mBriefForm Is Nothing OrElse sShortForm.Length = 0 Then Exit Function

			' Do a quick binary search for exact match
			Dim Index As Integer = Array.BinarySearch(mBriefForm, sShortForm)
			' When no exact match exists, brief forms are not case-sensitive, and the first
			' character is not upper case, two retries follow: proper case, then all upper case.
			If Index >= 0 Then
				Find = mBriefForm(Index)
			ElseIf Not mfBriefFormsAreCaseSensitive AndAlso Left(sShortForm, 1).ToUpper <> Left(sShortForm, 1) Then
				' Try a proper case change match
				sShortForm = StrConv(sShortForm, VbStrConv.ProperCase, 0)
				Index = Array.BinarySearch(mBriefForm, sShortForm)
				If Index >= 0 Then
					Find = mBriefForm(Index)
				Else
					' Try a upper case change match
					Index = Array.BinarySearch(mBriefForm, sShortForm.ToUpper)
					If Index >= 0 Then Find = mBriefForm(Index)
				End If
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "BriefForms", "Find")
			Find = Nothing
		End Try
	End Function

	''' <summary>
	''' Each short form is deleted on its own, and names that are not found are skipped.
	''' </summary>
	Public Sub Delete(ByVal sShortForms() As String)
		Try
			If sShortForms Is Nothing Then
				Exit Sub
			End If
			For iCount As Integer = 0 To sShortForms.GetUpperBound(0)
				Delete(sShortForms(iCount))
			Next
		Catch ex As Exception
			gLogger.WriteException(ex, "BriefForms", "Delete")
		End Try
	End Sub

	Public Sub Delete(ByVal sShortForm As String)
		Try
			Dim iCount As Integer
			Dim iLast As Integer
			Dim iIndex As Integer

			' Entries after the match shift left one place, so order stays sorted. For example,
			' deleting index 1 of 4 moves items 2 and 3 to 1 and 2, then shrinks the upper bound
			' to 2. Deleting the only entry leaves an empty array.
			iIndex = Array.BinarySearch(mBriefForm, sShortForm)
			If iIndex >= 0 Then
				iLast = mBriefForm.GetUpperBound(0) - 1
				For iCount = iIndex To iLast
					mBriefForm(iCount) = mBriefForm(iCount + 1)
				Next iCount
				ReDim Preserve mBriefForm(mBriefForm.GetUpperBound(0) - 1)
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "BriefFomrs", "Delete")
		End Try
	End Sub

	Public Shared Sub Import(ByVal sFile As String)
		Try
			' This instance is used to write to the INI. Its loaded entries are replaced by the
			' imported ones through DataSource, so importing replaces the list rather than merging
			' into it.
			Dim oBriefForms As BriefForms = New BriefForms(BriefForm.BriefFormType.BriefBoth)
			Dim aForms() As String = TextFileToString(sFile).Split(Chr(13))
			If aForms Is Nothing Then Exit Sub
			Dim oForms(aForms.GetUpperBound(0)) As BriefForm
			Dim iLoop As Integer
			Dim iCount As Integer
			Dim aSplit() As String

			For iLoop = 0 To aForms.GetUpperBound(0)
				' "~" is tested before ":" so that a rich-text path such as one with a drive colon
				' is still read as rich text.
				If InStr(aForms(iLoop), "~") > 0 Then
					' Richtext Brief Form
					aSplit = aForms(iLoop).Split("~"c)
					' Lines with more than one "~" are skipped.
					If aSplit IsNot Nothing AndAlso aSplit.GetUpperBound(0) = 1 Then
						If CType(aSplit, IEnumerable(Of String)).Count = 2 Then
							oForms(iCount) = New BriefForm(aSplit(0), BriefForm.BriefFormType.BriefRichText, aSplit(1), False)
						ElseIf CType(aSplit, IEnumerable(Of String)).Count = 3 Then
							oForms(iCount) = New BriefForm(aSplit(0), BriefForm.BriefFormType.BriefRichText, aSplit(1), CBool(aSplit(2)))
						End If
						iCount += 1
					End If
				ElseIf InStr(aForms(iLoop), ":") > 0 Then
					' Plaintext Brief Form
					aSplit = aForms(iLoop).Split(":"c)
					' Only lines with exactly one ":" are accepted, so plain text that contains a
					' colon is dropped.
					If aSplit IsNot Nothing AndAlso aSplit.GetUpperBound(0) = 1 Then
						oForms(iCount) = New BriefForm(aSplit(0), BriefForm.BriefFormType.BriefPlainText, aSplit(1), False)
						iCount += 1
					End If
				End If
			Next iLoop

			' Shrinks the array to the valid entries; 10 lines with 7 valid gives upper bound 6.
			' If none are valid, the array is empty and Persist writes Count 0.
			If oForms.GetLength(0) <> iCount Then ReDim Preserve oForms(iCount - 1)
			If oForms IsNot Nothing Then
				' The imported order is not sorted here. The next BriefForms that loads these
				' entries sorts them.
				oBriefForms.DataSource = oForms
				oBriefForms.Persist()
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "BriefForms", "Import")
		End Try
	End Sub

	Public Shared Sub Export(ByVal sFile As String)
		Try
			Dim oBriefForms As BriefForms = New BriefForms(BriefForm.BriefFormType.BriefBoth)
			Dim sText As String = ""
			' Writes one CR LF-terminated line per entry, in sorted order, in the format returned
			' by each BriefForm's Export.
			For iCount As Integer = 0 To oBriefForms.Count - 1
				sText &= oBriefForms(iCount).Export & Chr(13) & Chr(10)
			Next iCount
			StringToTextFile(sText, sFile)
		Catch ex As Exception
			gLogger.WriteException(ex, "BriefForms", "Export")
		End Try
	End Sub

	Public Function FindAny(ByVal sText As String) As Boolean
		' The default False is returned when there are no brief forms.
		If mBriefForm Is Nothing OrElse mBriefForm.Length = 0 Then Exit Function

		Dim iCount As Integer
		' The text is lowercased once, and every entry's Find receives that lowercased text.
		Dim sLower As String = sText.ToLower

		' First search for a brief form in the last row found, as it is likely another one will be found there.
		If miLastRow <= mBriefForm.GetUpperBound(0) AndAlso mBriefForm(miLastRow).Find(sLower) Then Return True

		' If one is found in the last row, we have exited. If not, lets look in all rows, starting from zero
		For iCount = 0 To mBriefForm.GetUpperBound(0)
			' Only a hit in the full scan moves miLastRow. A hit on the cached row leaves it
			' unchanged.
			If mBriefForm(iCount).Find(sLower) Then
				miLastRow = iCount
				Return True
			End If
		Next iCount
	End Function

	''' <summary>
	''' Position of the entry matched by FindAny's last full scan.
	''' </summary>
	Public ReadOnly Property Row As Integer
		Get
			Return miLastRow
		End Get
	End Property

End Class
