Option Strict On
Option Explicit On

Imports System.IO

''' <summary>
''' Holds the steno dictionary in memory as a sorted array of MemoryTextPair entries and produces
''' steno through the Steno event rather than a return value. Load runs from the constructor.
''' Setting Word drives Translate. Find selects an entry that SelectedSteno and SelectedText then
''' read or edit. AddDictionaryEntry and RemoveDictionaryEntry change the array, and Save writes it
''' back. Every lookup is an Array.BinarySearch, so the array must stay sorted after any change to a
''' key.
''' </summary>
Public Class StenoProducer

	''' <summary>
	''' Dictionary entries, kept sorted for binary search; Nothing until loaded, and Nothing again
	''' after the last entry is removed.
	''' </summary>
	Private mData As MemoryTextPair()
	Private mfStenoShowsUnmatchedWords As Boolean

	''' <summary>
	''' Set by any edit, add or removal; cleared only by a Save that finishes writing every line.
	''' </summary>
	Private mfDirty As Boolean

	Private mfUseExtendedMatchRules As Boolean

	Private mfReady As Boolean

	''' <summary>
	''' Position found by the last Find; negative when nothing is selected. It is positional, so a
	''' later re-sort or removal can leave it pointing at a different entry.
	''' </summary>
	Private miSelectedIndex As Integer = -1

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Event Steno(ByVal sSteno As String, ByVal fTranslated As Boolean)

	'////////////////////////////////////////////////////////////////////////////////////////

	Public ReadOnly Property Ready() As Boolean

		Get
			Return (mfReady)
		End Get

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Sub New()

		' Ready is False only when the steno file is missing; a load that throws partway still
		' reports True.
		mfReady = Load()

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Property UseExtendedMatchRules() As Boolean

		Get

			Return (mfUseExtendedMatchRules)

		End Get

		Set(ByVal Value As Boolean)

			mfUseExtendedMatchRules = Value

		End Set

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Property StenoShowsUnmatchedWords() As Boolean

		Get

			Return (mfStenoShowsUnmatchedWords)

		End Get

		Set(ByVal Value As Boolean)

			mfStenoShowsUnmatchedWords = Value

		End Set

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public ReadOnly Property Dirty() As Boolean

		Get

			Return (mfDirty)

		End Get

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public ReadOnly Property Count() As Integer

		Get

			' With no array the getter falls off the end and returns 0.
			If (mData IsNot Nothing) Then
				Return (mData.GetLength(0))
			End If

		End Get

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Private Function Load() As Boolean

		Dim dlgProgress As MessageProgress

		Dim iSeparator As Integer

		Dim iProgressObjects As Integer
		Dim iProgressObjectsThisChunk As Integer

		If (IO.File.Exists(Main.gProduct.StenoFile) = False) Then
			Return (False)
		End If

		dlgProgress = New MessageProgress()

		dlgProgress.MessageText = "Loading Steno, Please Wait..."
		dlgProgress.Show()
		dlgProgress.BringToFront()
		dlgProgress.Refresh()

		Try

			Dim srFile As StreamReader

			Dim sData As String

			Dim sSeparator As String

			' Two spaces, an equals sign and two spaces; Save writes the same separator so saved
			' files load back.
			sSeparator = "  =  "

			mData = Nothing

			If (IO.File.Exists(Main.gProduct.StenoFile) = False) Then
				Return (False)
			End If

			srFile = New StreamReader(Main.gProduct.StenoFile)

			sData = srFile.ReadToEnd()
			srFile.Close()

			Dim sLines As String()
			' Lines are split on CrLf; a trailing line break yields an empty last line, which has
			' no separator and is skipped below.
			sLines = Split(sData, vbCrLf)

			' Sized for every line up front, then trimmed to the parsed count after the loop.
			ReDim mData(sLines.GetUpperBound(0))

			dlgProgress.ProgressMaximum = sLines.GetUpperBound(0)

			Dim iLine As Integer

			For iLine = 0 To sLines.GetUpperBound(0)

				' Example: "KAT  =  cat" gives 4, so the left part is "KAT" (3 characters) and the
				' right part starts at position 9, "cat". Lines without the separator are ignored.
				iSeparator = InStr(sLines(iLine), sSeparator)

				If (iSeparator > 0) Then

					Dim sSteno As String
					Dim sText As String

					sSteno = Left(sLines(iLine), iSeparator - 1).Trim()
					sText = Mid(sLines(iLine), iSeparator + sSeparator.Length).Trim()

					' The left side goes in as the second argument, the same position
					' AddDictionaryEntry uses for steno, and Save writes Text2 before the
					' separator.
					mData(iProgressObjects) = New MemoryTextPair(sText, sSteno)

					iProgressObjects += 1

					' The dialog is refreshed only after more than 20000 new entries, which keeps
					' redraw cost low on large files.
					If (iProgressObjects - iProgressObjectsThisChunk > 20000) Then
						dlgProgress.ProgressValue = iProgressObjects
						dlgProgress.Refresh()
						iProgressObjectsThisChunk = iProgressObjects
					End If
				End If
			Next

			If (mData IsNot Nothing) Then
				If (iProgressObjects <> mData.GetLength(0)) Then
					' Drops the unused slots left by skipped lines; if no line parsed, this leaves
					' an empty array.
					ReDim Preserve mData(iProgressObjects - 1)
				End If
				' Sorting here is what makes the BinarySearch calls in Translate, Find and
				' ExtendedMatchWord valid.
				Array.Sort(mData)

				If (Main.gfLogState) Then
					Main.gLogger.Write("Steno Count: " + mData.GetLength(0).ToString)
				End If
			End If

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "StenoProducer", "Load")

		End Try

		dlgProgress.Close()

		Return (True)

	End Function

	'////////////////////////////////////////////////////////////////////////////////////////

	Public WriteOnly Property Word() As String

		Set(ByVal value As String)

			If (mData Is Nothing) Then
				Exit Property
			End If
			' Translate raises Steno at most once per word; nothing is raised when no rule matches
			' and StenoShowsUnmatchedWords is False.
			Translate(value)
		End Set

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Private Sub Translate(ByVal sWord As String)

		Dim fTranslated As Boolean
		Dim iMatch As Integer
		Dim sSteno As String

		Try

			' Lowercased and trimmed before any lookup, so "Cat " is searched as "cat".
			sWord = sWord.ToLower.Trim()

			' Numbers pass straight through as their own steno and count as translated.
			If (IsNumeric(sWord) = True) Then

				RaiseEvent Steno(sWord, True)

			Else

				' A negative result means the word is not in the dictionary.
				iMatch = Array.BinarySearch(mData, sWord)

				If (iMatch >= 0) Then

					RaiseEvent Steno(mData(iMatch).Text2, True)

					fTranslated = True

				Else

					' Single letters skip the split rules, since each part of a split needs at
					' least one character.
					If ((mfUseExtendedMatchRules) AndAlso (sWord.Length > 1)) Then

						sSteno = ""

						' ExtendedMatchWord raises the Steno event itself on success; its result
						' only controls the unmatched fallback below.
						fTranslated = ExtendedMatchWord(sWord, sSteno)

					End If

				End If

			End If

			' Reports the lowercased, trimmed word with fTranslated False.
			If ((mfStenoShowsUnmatchedWords = True) AndAlso (fTranslated = False)) Then

				RaiseEvent Steno(sWord, False)

			End If

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "StenoProducer", "Translate")

		End Try

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

	Private Function ExtendedMatchWord(ByVal sWord As String, ByRef sSteno As String) As Boolean

		Dim iIndexThis As Integer
		Dim iPrefix As Integer
		Dim iSuffix As Integer

		Dim sPrefix As String
		Dim sSuffix As String

		Try

			' First pass: the longest prefix that is a plain entry, joined with a suffix entry
			' written as "{^suffix}". For "walked" it tries "walke" with "{^d}", then "walk" with
			' "{^ed}", and so on down to a one-letter prefix. A hit yields the prefix steno, a
			' space, then the suffix steno.
			For iIndexThis = sWord.Length - 1 To 1 Step -1

				sPrefix = Left(sWord, iIndexThis)
				sSuffix = Right(sWord, sWord.Length - iIndexThis)

				iPrefix = Array.BinarySearch(mData, sPrefix)

				If (iPrefix >= 0) Then

					iSuffix = Array.BinarySearch(mData, "{^" + sSuffix + "}")

					If (iSuffix >= 0) Then

						sSteno = mData(iPrefix).Text2 + " " + mData(iSuffix).Text2

						RaiseEvent Steno(sSteno, True)

						Return (True)

					End If
				End If
			Next

			' Second pass: a prefix entry written as "{prefix^}" joined with a plain suffix entry,
			' again longest prefix first. For "unhappy", the split "un" and "happy" is reached
			' after the longer prefixes fail. If neither pass hits, the function ends with False
			' and sSteno is left as passed.
			For iIndexThis = sWord.Length - 1 To 1 Step -1

				sPrefix = Left(sWord, iIndexThis)
				sSuffix = Right(sWord, sWord.Length - iIndexThis)

				iPrefix = Array.BinarySearch(mData, "{" + sPrefix + "^}")

				If (iPrefix >= 0) Then

					iSuffix = Array.BinarySearch(mData, sSuffix)

					If (iSuffix >= 0) Then

						sSteno = mData(iPrefix).Text2 + " " + mData(iSuffix).Text2

						RaiseEvent Steno(sSteno, True)

						Return (True)

					End If
				End If

			Next

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "StenoProducer", "ExtendedMatchWord")

			Return (False)

		End Try

	End Function

	'////////////////////////////////////////////////////////////////////////////////////////

	Public ReadOnly Property DataSrc() As MemoryTextPair()

		Get

			' Returns the live array, not a copy; changes made through it bypass Dirty and can
			' upset the sort order the searches need.
			Return (mData)

		End Get

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Function Find(ByVal sText As String) As Boolean

		Try

			' Searches the text as given, with no case folding or trimming, unlike Translate and
			' RemoveDictionaryEntry.
			miSelectedIndex = Array.BinarySearch(mData, sText)

			If (miSelectedIndex >= 0) Then

				Return (True)

			End If

			Return (False)

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "StenoProducer", "Find")

			Return (False)

		End Try

	End Function

	'////////////////////////////////////////////////////////////////////////////////////////

	Public ReadOnly Property Selected() As Boolean

		Get

			' True from a successful Find until a Find that misses.
			Return (miSelectedIndex >= 0)

		End Get

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Property SelectedSteno() As String

		Get
			If ((miSelectedIndex >= 0) AndAlso (mData IsNot Nothing) AndAlso (mData.GetUpperBound(0) >= miSelectedIndex)) Then

				Return (mData(miSelectedIndex).Text2)

			End If

			Return ("")
		End Get

		Set(value As String)

			If ((miSelectedIndex >= 0) AndAlso (mData IsNot Nothing) AndAlso (mData.GetUpperBound(0) >= miSelectedIndex)) Then

				' Steno is stored upper-cased, and Dirty changes only when the value really
				' differs. No re-sort follows.
				If (mData(miSelectedIndex).Text2 <> value.ToUpper()) Then
					mfDirty = True
					mData(miSelectedIndex).SetText2(value.ToUpper())
				End If
			End If

		End Set

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Property SelectedText() As String

		Get
			If ((miSelectedIndex >= 0) AndAlso (mData IsNot Nothing) AndAlso (mData.GetUpperBound(0) >= miSelectedIndex)) Then

				Return (mData(miSelectedIndex).Text1)

			End If

			Return ("")
		End Get

		Set(value As String)

			If ((miSelectedIndex >= 0) AndAlso (mData IsNot Nothing) AndAlso (mData.GetUpperBound(0) >= miSelectedIndex)) Then

				If (mData(miSelectedIndex).Text1 <> value.ToLower()) Then

					mfDirty = True

					' Word text is stored lower-cased.
					mData(miSelectedIndex).SetText1(value.ToLower())

					' The word is the searched key, so the array is re-sorted and miSelectedIndex
					' is searched again for the new word.
					Array.Sort(mData)
					miSelectedIndex = Array.BinarySearch(mData, value.ToLower())

				End If
			End If

		End Set

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Sub AddDictionaryEntry(ByVal sSteno As String, ByVal sText As String)

		Try

			' Dirty is set before the append, so it stays True even if the append throws.
			mfDirty = True

			If (mData Is Nothing) Then
				ReDim mData(0)
			Else
				' Grows by one: an array of 3 gets upper bound 3, and the new entry goes into
				' index 3.
				ReDim Preserve mData(mData.GetLength(0))
			End If

			' No duplicate check is made, so an existing word gets a second entry.
			mData(mData.GetUpperBound(0)) = New MemoryTextPair(sText.ToLower(), sSteno.ToUpper())

			' Re-sorts so that later binary searches find the new entry.
			Array.Sort(mData)

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "StenoProducer", "AddDictionaryEntry")

		End Try

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Sub RemoveDictionaryEntry(ByVal sText As String)

		Dim iMatch As Integer
		Dim iThis As Integer

		Try

			If (mData Is Nothing) Then
				Exit Try
			End If

			' Only one matching entry is removed; with duplicates, which one the binary search
			' lands on is unspecified.
			iMatch = Array.BinarySearch(mData, sText.ToLower())

			If (iMatch >= 0) Then

				mfDirty = True

				' Shifts later entries down one place; with 5 entries and a match at index 2,
				' entries 3 and 4 move to 2 and 3.
				For iThis = iMatch To mData.GetUpperBound(0) - 1

					mData(iThis) = mData(iThis + 1)

				Next

				' Removing the only entry leaves Nothing rather than an empty array, which Word
				' and Count both handle.
				If (mData.GetUpperBound(0) = 0) Then
					mData = Nothing
				Else
					ReDim Preserve mData(mData.GetUpperBound(0) - 1)
				End If
			End If

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "StenoProducer", "RemoveDictionaryEntry")

		End Try

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Sub Save()

		Try

			Dim srCurrent As StreamWriter
			Dim sLine As String
			Dim sSep As String

			Dim iLine As Integer

			' The current file becomes the backup before writing, replacing any older backup.
			If (IO.File.Exists(Main.gProduct.StenoFile)) Then

				If (IO.File.Exists(Main.gProduct.StenoBackupFile)) Then
					Utils.SafeDelete(Main.gProduct.StenoBackupFile)
				End If
				IO.File.Move(Main.gProduct.StenoFile, Main.gProduct.StenoBackupFile)
			End If

			' With no entries, the old file has already been moved to the backup and no new file
			' is written, so the next Load finds no file; Dirty stays True.
			If (mData Is Nothing) Then
				Exit Try
			End If

			srCurrent = New StreamWriter(Main.gProduct.StenoFile, False)
			Try

			sSep = "  =  "

			For iLine = 0 To mData.GetUpperBound(0)

				With mData(iLine)

					' Writes the same steno-separator-word layout that Load parses.
					sLine = .Text2 + sSep + .Text1

				End With

				srCurrent.WriteLine(sLine)

			Next

			Finally
				srCurrent.Close()
			End Try

			' Reached only when every line was written; on an exception the error is logged and
			' Dirty stays True.
			mfDirty = False

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "StenoProducer", "Save")

		End Try

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

End Class
