Imports System.Text
Imports System.IO
''' <summary>
''' Keeps parsed settings files in mFiles, sorted so Array.BinarySearch can find a cached file by
''' its path string; set File, Section, Key and DefaultValue first, then call GetStringValue or
''' SetStringValue.
''' </summary>
Public Class IniMemory
	Private msFile As String = Nothing
        Private msSection As String = Nothing
        Private msKey As String = Nothing
        Private msDefault As String = ""
        ''' <summary>
        ''' When File equals this name, SetStringValue changes only the cached copy, and
        ''' WriteAndClearBlockedFile later writes that copy to disk.
        ''' </summary>
        Private msBlockedWritesFile As String = "" ' 09/26/2004; there is a problem with writing to this file alot...write to disk and clear file
        ''' <summary>
        ''' When File equals this name, GetStringValue reads from disk and skips the cache.
        ''' </summary>
        Private msDiskOnlyFile As String = "" ' 03/03/2006; for iAgree...to avoid the CheckConsistency rewritting to network
        ''' <summary>
        ''' Nothing until the first load; after each insert it is sorted again so the binary
        ''' searches stay valid.
        ''' </summary>
        Private mFiles() As IniFile ' the dictionary of contents
	Public Property DiskOnlyFile() As String
		Get
			Return msDiskOnlyFile
		End Get
		Set(ByVal Value As String)
			' Kept as given, like File, so that the path keeps the case the file system needs;
			' Value must not be Nothing.
			msDiskOnlyFile = Value
		End Set
	End Property

	Public Property BlockedWritesFile() As String
		Get
			Return msBlockedWritesFile
		End Get
		Set(ByVal Value As String)
			msBlockedWritesFile = Value
		End Set
	End Property

	Public Property File() As String
		Get
			Return msFile
		End Get
		Set(ByVal Value As String)
			' Kept as given: this string is the cache lookup key, what is compared with
			' BlockedWritesFile and DiskOnlyFile, and the path read and written on disk, where
			' case matters off Windows.
			msFile = Value
		End Set
	End Property
	Public Property Section() As String
		Get
			Return msSection
		End Get
		Set(ByVal Value As String)
			msSection = Value
		End Set
	End Property
	Public Property Key() As String
		Get
			Return msKey
		End Get
		Set(ByVal Value As String)
			msKey = Value
		End Set
	End Property
	Public Property DefaultValue() As String
		Get
			Return msDefault
		End Get
		Set(ByVal Value As String)
			msDefault = Value
		End Set
	End Property

	''' <summary>
	''' Reads through the Windows profile API into a 1024-character buffer, so longer values come
	''' back cut short; sDefault is returned when the key is absent.
	''' </summary>
	Private Function LocalGetString(ByVal sSection As String, ByVal sKey As String, ByVal sFile As String, ByVal sDefault As String) As String
		' Call Windows to get the file name.
		' Since Windows will return the largest buffer passed in
		Dim sStatus As New StringBuilder(1024)
                Win32API.GetPrivateProfileString(sSection, sKey, sDefault, sStatus, sStatus.Capacity, sFile)

		' Return the buffer contents
		Return sStatus.ToString()
	End Function

	Public Function GetStringValue() As String
		Dim result As String

		' The disk-only file is read straight from disk and is never loaded into mFiles by this
		' path.
		If msDiskOnlyFile.Length > 0 AndAlso msFile = msDiskOnlyFile Then
			result = LocalGetString(msSection, msKey, msFile, msDefault)
		Else
			Dim sResult As String = Nothing

			Dim oFile As IniFile = FindFile()
			' On a cache miss the file is parsed and inserted, so later reads come from memory.
			If oFile Is Nothing Then oFile = LoadFile()
			If oFile Is Nothing Then
				sResult = msDefault
			Else
				Dim bFound As Boolean
				sResult = oFile.GetValue(msSection, msKey, bFound)
				' A missing key or a Nothing value both give DefaultValue.
				If Not bFound OrElse sResult Is Nothing Then sResult = msDefault
			End If

			result = sResult
		End If

		Return result
	End Function

	Public Sub SetStringValue(ByVal sNew As String)
		' If File, Section or Key is Nothing or empty, nothing is written and nothing is reported.
		If Not msFile Is Nothing AndAlso msFile.Length <> 0 AndAlso Not msSection Is Nothing AndAlso msSection.Length <> 0 AndAlso Not msKey Is Nothing AndAlso msKey.Length <> 0 Then

			' Line breaks are stripped because a profile value must fit on one line.
			sNew = Replace(sNew, vbCr, "")
			sNew = Replace(sNew, vbLf, "")
			' For the blocked file only the cached copy below is changed.
			If msBlockedWritesFile <> msFile Then
				Call Win32API.WritePrivateProfileString(msSection, msKey, sNew, msFile)
			End If

			' Only a file that is already cached is updated, except the blocked file, which is
			' loaded first; any other uncached file picks up the disk value on its next read.
			Dim oFile As IniFile = FindFile()
			If oFile Is Nothing AndAlso msBlockedWritesFile = msFile Then oFile = LoadFile()
			If Not oFile Is Nothing Then
				Call oFile.SetValue(msSection, msKey, sNew)
			End If
		End If
	End Sub
	''' <summary>
	''' Parses the file again and replaces its cached copy, or adds it if it exists on disk and is
	''' not yet cached; any exception is only logged.
	''' </summary>
	Public Sub ReloadFile(ByVal sFile As String)
		Try
			Dim iFile As Integer = -1
			If Not mFiles Is Nothing Then iFile = Array.BinarySearch(mFiles, sFile)
			If iFile >= 0 Then
				' Same path, so the sorted order is kept without sorting again.
				mFiles(iFile) = New IniFile(sFile)
			Else
				If System.IO.File.Exists(sFile) = True Then
					If mFiles Is Nothing Then ReDim mFiles(0) Else ReDim Preserve mFiles(mFiles.Length)
					mFiles(mFiles.GetUpperBound(0)) = New IniFile(sFile)
					' Appended at the end, so the array must be sorted again before the next
					' binary search.
					Array.Sort(mFiles)
				End If
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "IniMemory", "ReloadFile")
		End Try
	End Sub

	Private Function FindFile(Optional ByVal sFile As String = Nothing) As IniFile
		If sFile Is Nothing Then sFile = msFile
		If sFile Is Nothing OrElse sFile.Length = 0 OrElse mFiles Is Nothing Then
			Return Nothing
		End If

		Dim iFile As Integer = Array.BinarySearch(mFiles, sFile)
		If iFile >= 0 Then
			Return mFiles(iFile)
		Else
			Return Nothing
		End If
	End Function

	Public Sub RemoveFile(ByVal sFile As String)

		Dim iFile As Integer = Array.BinarySearch(mFiles, sFile)
		If iFile >= 0 Then
			' Moves later entries down one place, then drops the last slot; with three files,
			' removing index 0 moves entries 1 and 2 to 0 and 1 and leaves two entries.
			For iFix As Integer = iFile To mFiles.GetUpperBound(0) - 1
				mFiles(iFix) = mFiles(iFix + 1)
			Next
			ReDim Preserve mFiles(mFiles.GetUpperBound(0) - 1)
		End If
	End Sub
	Private Function LoadFile() As IniFile
		If msFile Is Nothing OrElse msFile.Length = 0 Then Return Nothing

		If mFiles Is Nothing Then
			ReDim mFiles(0)
		Else
			' GetLength(0) is the current count, so the new upper bound is one slot past the old
			' entries.
			ReDim Preserve mFiles(mFiles.GetLength(0))
		End If

		Dim oResult As New IniFile(msFile)
		mFiles(mFiles.GetUpperBound(0)) = oResult
		Array.Sort(mFiles)
		Return oResult
	End Function

	Public Sub WriteAndClearBlockedFile()
		Try
			If gProduct Is Nothing Then
				Exit Sub ' 11/02/2012; needed because will sometimes get caught in infinite loop when this didn't exist
			End If

			Dim sFile As String = msBlockedWritesFile
			UniqueNewFileName(gProduct.PathTemp, "temp", Nothing, "", "", "")
			' Cleared before the write, so later SetStringValue calls for this file reach disk
			' again even if the write below fails.
			msBlockedWritesFile = "" ' 11/02/2012; set prior to WriteAndClearBlockedFile
			Try
				Dim oFile As IniFile = FindFile(sFile)
				If oFile Is Nothing Then Exit Sub

				Dim sText As String = oFile.GetText()
				If sText Is Nothing Then Exit Sub

				gLogger.Write("Writing Blocked File")
				' The whole cached text replaces the file on disk.
				StringToTextFile(sText, sFile)

				gLogger.Write("DONE writing Blocked File")
			Catch ex As Exception
				gLogger.WriteException(ex, "IniMemory", "WriteAndClearBlockedFile2")
			End Try
		Catch ex As Exception
			gLogger.WriteException(ex, "IniMemory", "WriteAndClearBlockedFile2")

		End Try
	End Sub

	Public Sub Free()
		Try
			' Drops every cached file; the next GetStringValue parses from disk again.
			mFiles = Nothing
			System.GC.Collect() ' clean it out!

		Catch ex As Exception
			gLogger.WriteException(ex, "IniMemory", "WriteAndClearBlockedFile2")

		End Try
	End Sub

	Public Sub ClearDiskOnlyFile()
		Try
			If msDiskOnlyFile.Length > 0 Then
				' Parses the disk copy again so the cache matches what was read and written on
				' disk while the cache was skipped, then stops skipping it.
				ReloadFile(msDiskOnlyFile)
				msDiskOnlyFile = ""
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "IniMemory", "ClearDiskOnlyFile")

		End Try
	End Sub

End Class
