Option Strict Off
Option Explicit On
Imports System.IO
Imports Microsoft.VisualBasic
''' <summary>
''' Builds its lists by loading a hashtable with the audio or voice-data files found in given
''' folders and then removing every file a job refers to; whatever remains is orphaned. Results live
''' in arrays read through the count and index properties, so a Populate method must run before they
''' are read. HandleUselessFiles works on the job list a caller sets through the default indexer,
''' guided by the three Delete flags.
''' </summary>
Public Class FileManagement
	
	''' <summary>
	''' Keys and values are the upper-cased full path, so a job's reference matches a file found on
	''' disk whatever its case; the table is recreated by each Populate call.
	''' </summary>
	Private mhashFiles As Hashtable
	''' <summary>
	''' Each result array is Nothing when empty, and the matching count property then returns 0
	''' because its return variable is never assigned.
	''' </summary>
	Private msOrphanedAudio() As String
	Private msOrphanedVoiceData() As String
	Private msJobsWithMissingAudio() As String
	Private msJobsWithUselessFiles() As String
	Private mfDeleteVoiceData As Boolean
	Private mfDeleteStream As Boolean
	Private mfDeleteHiddenFiles As Boolean
	
	Public Property DeleteVoiceData() As Boolean
		Get
			DeleteVoiceData = mfDeleteVoiceData
		End Get
		Set(ByVal Value As Boolean)
			mfDeleteVoiceData = Value
		End Set
	End Property
	
	Public Property DeleteHiddenFiles() As Boolean
		Get
			DeleteHiddenFiles = mfDeleteHiddenFiles
		End Get
		Set(ByVal Value As Boolean)
			mfDeleteHiddenFiles = Value
		End Set
	End Property
	
	Public Property DeleteStream() As Boolean
		Get
			DeleteStream = mfDeleteStream
		End Get
		Set(ByVal Value As Boolean)
			mfDeleteStream = Value
		End Set
	End Property
	
	Default Public Property JobsWithUselessFiles(ByVal iIndex As Integer) As String
		Get
			' An index at or past the end returns vbNullString instead of throwing, and the setter
			' ignores it.
			If (Not msJobsWithUselessFiles Is Nothing) AndAlso iIndex < msJobsWithUselessFiles.GetLength(0) Then
				JobsWithUselessFiles = msJobsWithUselessFiles(iIndex)
			Else
				JobsWithUselessFiles = vbNullString
			End If
		End Get
		Set(ByVal Value As String)
			If (Not msJobsWithUselessFiles Is Nothing) AndAlso iIndex < msJobsWithUselessFiles.GetLength(0) Then
				msJobsWithUselessFiles(iIndex) = Value
			End If
		End Set
	End Property
	
	Public Property JobsWithUselessFilesCount() As Integer
		Get
			If Not msJobsWithUselessFiles Is Nothing Then
				JobsWithUselessFilesCount = msJobsWithUselessFiles.GetLength(0)
			End If
		End Get
		Set(ByVal Value As Integer)
			' Zero drops the list; any other value resizes it, keeping the entries already stored.
			If Value = 0 Then
				msJobsWithUselessFiles = Nothing
			Else
				ReDim Preserve msJobsWithUselessFiles(Value - 1)
			End If
		End Set
	End Property
	
	Public ReadOnly Property JobsWithMissingAudioCount() As Integer
		Get
			If Not msJobsWithMissingAudio Is Nothing Then
				JobsWithMissingAudioCount = msJobsWithMissingAudio.GetLength(0)
			End If
		End Get
	End Property
	
	Public ReadOnly Property JobsWithMissingAudio(ByVal iIndex As Integer) As String
		Get
			If (Not msJobsWithMissingAudio Is Nothing) AndAlso iIndex < msJobsWithMissingAudio.GetLength(0) Then
				JobsWithMissingAudio = msJobsWithMissingAudio(iIndex)
			Else
				JobsWithMissingAudio = vbNullString
			End If
		End Get
	End Property
	
	Public ReadOnly Property OrphanedVoiceDataFileCount() As Integer
		Get
			If Not msOrphanedVoiceData Is Nothing Then
				OrphanedVoiceDataFileCount = msOrphanedVoiceData.GetLength(0)
			End If
		End Get
	End Property
	
	Public ReadOnly Property OrphanedVoiceDataFile(ByVal iIndex As Integer) As String
		Get
			If (Not msOrphanedVoiceData Is Nothing) AndAlso iIndex < msOrphanedVoiceData.GetLength(0) Then
				OrphanedVoiceDataFile = msOrphanedVoiceData(iIndex)
			Else
				OrphanedVoiceDataFile = vbNullString
			End If
		End Get
	End Property
	
	Public ReadOnly Property OrphanedAudioFileCount() As Integer
		Get
			If Not msOrphanedAudio Is Nothing Then
				OrphanedAudioFileCount = msOrphanedAudio.GetLength(0)
			End If
		End Get
	End Property
	
	Public ReadOnly Property OrphanedAudioFile(ByVal iIndex As Integer) As String
		Get
			If (Not msOrphanedAudio Is Nothing) AndAlso iIndex < msOrphanedAudio.GetLength(0) Then
				OrphanedAudioFile = msOrphanedAudio(iIndex)
			Else
				OrphanedAudioFile = vbNullString
			End If
		End Get
	End Property
	
	Public Sub AddFilesToHash(ByVal sPath As String)
		Dim oDir As DirectoryInfo
		Dim aoInfo() As FileSystemInfo
		Dim i As Integer
		
		Try
			oDir = New DirectoryInfo(sPath)
			' Only the folder's top level is read; a missing folder throws, is logged, and adds
			' nothing.
			aoInfo = oDir.GetFileSystemInfos()
			
			If (Not aoInfo Is Nothing) AndAlso aoInfo.GetLength(0) > 0 Then
				For i = 0 To aoInfo.GetUpperBound(0)
					If File.IsAudioFile(aoInfo(i).FullName) OrElse File.IsVoiceData(aoInfo(i).FullName) Then
						' Hashtable.Add throws on a key already present, which ends the loop for
						' this folder and is logged, leaving the entries added so far. The key is the
						' folder as the caller spells it and the file's name, as the jobs name their
						' files, upper-cased for the match; the path keeps its case, so that the file
						' is found where names differ by case.
						mhashFiles.Add((sPath & aoInfo(i).Name).ToUpper, aoInfo(i).FullName)
					End If
				Next 
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "FileManagement", "AddFilesToHash")
		End Try
	End Sub
	
	Public Sub RemoveFilesFromHash(ByVal sPath As String, ByVal fAudio As Boolean, ByVal fVoiceData As Boolean)
		Dim asFile() As String = Nothing
		Dim oJob As Job
		Dim iFile As Integer
		Dim iVoiceFile As Integer
		
		Try
			' The loop below runs only when this call has filled asFile.
			Sharp.FileUtils.GetFileList(sPath, "JOB", asFile, 0)
			If (Not asFile Is Nothing) Then
				For iFile = 0 To asFile.GetUpperBound(0)
					Try
					oJob = New Job(asFile(iFile))
					If fAudio Then
						' Remove the files in the job from the hashtable
						For iVoiceFile = 0 To oJob.WaveFileCount - 1
							' Hashtable.Remove ignores an absent key, so references to files
							' outside the scanned folders, or already removed by an earlier job,
							' are harmless.
							mhashFiles.Remove(oJob.WaveFile(iVoiceFile).ToUpper)
						Next 
						For iVoiceFile = 0 To oJob.HiddenSoundFileCount - 1
							mhashFiles.Remove(oJob.HiddenSoundFile(iVoiceFile).ToUpper)
						Next 
						For iVoiceFile = 0 To oJob.AcquiredFileCount - 1
							mhashFiles.Remove(oJob.AcquiredFile(iVoiceFile).ToUpper)
						Next 
					End If
					If fVoiceData Then
						mhashFiles.Remove(oJob.VoiceDataFile.ToUpper)
						mhashFiles.Remove(oJob.ASWordListFile.ToUpper)
					End If
					Catch exJob As Exception
						gLogger.WriteException(exJob, "FileManagement", "RemoveFilesFromHash")
					End Try
				Next 
			End If
		Catch ex As Exception
			' An error outside a single job, such as from listing the folder, ends the scan of
			' this folder.
			gLogger.WriteException(ex, "FileManagement", "RemoveFilesFromHash")
		End Try
	End Sub
	
	Public Sub PopulateOrphanedAudio()
		Dim oEnum As IDictionaryEnumerator
		
		mhashFiles = New Hashtable
		msOrphanedAudio = Nothing
		' Both audio folders are loaded before any removal, and jobs in all three job folders
		' count as references, so a file is orphaned only if none of them uses it.
		AddFilesToHash(gProduct.PathAudio)
		AddFilesToHash(gProduct.PathAcquire)
		RemoveFilesFromHash(gProduct.PathJob, True, False)
		RemoveFilesFromHash(gProduct.PathHistory, True, False)
		RemoveFilesFromHash(gProduct.PathCourtroom, True, False)
		If gfLogState Then gLogger.Write("Orphaned Audio Follows:")
		oEnum = mhashFiles.GetEnumerator()
		While oEnum.MoveNext()
			If msOrphanedAudio Is Nothing Then
				ReDim msOrphanedAudio(0)
			Else
				' Each entry raises the upper bound by one: with two items GetLength gives 2, the
				' ReDim makes indices 0 to 2, and the new path goes in slot 2. Order follows the
				' hashtable's enumeration, not the disk.
				ReDim Preserve msOrphanedAudio(msOrphanedAudio.GetLength(0))
			End If
			msOrphanedAudio(msOrphanedAudio.GetUpperBound(0)) = CStr(oEnum.Value)
			If gfLogState Then gLogger.Write(CStr(oEnum.Value))
		End While
		If gfLogState Then gLogger.Write("End Orphaned Audio.")
	End Sub
	
	Public Sub PopulateOrphanedVoiceData()
		Dim oEnum As IDictionaryEnumerator
		
		mhashFiles = New Hashtable
		msOrphanedVoiceData = Nothing
		' Only the voice folder is loaded, and removal uses the voice-data and word-list
		' references of the same three job folders.
		AddFilesToHash(gProduct.PathVoice)
		RemoveFilesFromHash(gProduct.PathJob, False, True)
		RemoveFilesFromHash(gProduct.PathHistory, False, True)
		RemoveFilesFromHash(gProduct.PathCourtroom, False, True)
		If gfLogState Then gLogger.Write("Orphaned Voice Data Follows:")
		oEnum = mhashFiles.GetEnumerator()
		While oEnum.MoveNext()
			If msOrphanedVoiceData Is Nothing Then
				ReDim msOrphanedVoiceData(0)
			Else
				ReDim Preserve msOrphanedVoiceData(msOrphanedVoiceData.GetLength(0))
			End If
			msOrphanedVoiceData(msOrphanedVoiceData.GetUpperBound(0)) = CStr(oEnum.Value)
			If gfLogState Then gLogger.Write(CStr(oEnum.Value))
		End While
		If gfLogState Then gLogger.Write("End Orphaned Voice Data.")
	End Sub
	
	Public Sub PopulateJobsWithMissingAudio()
		' The list is cleared once here and then accumulates across all three folders; it holds
		' the missing file paths exactly as the jobs give them, not job names, and a path appears
		' once per reference.
		msJobsWithMissingAudio = Nothing
		If gfLogState Then gLogger.Write("Jobs With Missing Audio Follow:")
		CheckForMissingAudio(gProduct.PathJob)
		CheckForMissingAudio(gProduct.PathHistory)
		CheckForMissingAudio(gProduct.PathCourtroom)
		If gfLogState Then gLogger.Write("End Jobs With Missing Audio.")
	End Sub
	
	Private Sub CheckForMissingAudio(ByVal sPath As String)
		Dim asFile() As String = Nothing
		Dim oJob As Job
		Dim iFile As Integer
		Dim iJobFile As Integer
		
		Try
			Sharp.FileUtils.GetFileList(sPath, "JOB", asFile, 0)
			If (Not asFile Is Nothing) Then
				For iFile = 0 To asFile.GetUpperBound(0)
					oJob = New Job(asFile(iFile))
					' Jobs marked as archived audio or archived job are skipped, so their absent
					' files are not reported; hidden sound files are never checked.
					If Not oJob.ArchivedAudio AndAlso Not oJob.ArchivedJob Then
						For iJobFile = 0 To oJob.WaveFileCount - 1
							AddFileToMissingAudio(oJob.WaveFile(iJobFile))
						Next 
						For iJobFile = 0 To oJob.AcquiredFileCount - 1
							AddFileToMissingAudio(oJob.AcquiredFile(iJobFile))
						Next 
					End If
				Next 
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "FileManagement", "CheckForMissingAudio")
		End Try
	End Sub
	
	Private Sub AddFileToMissingAudio(ByVal sFile As String)
		Try
			If System.IO.File.Exists(sFile) = False Then
				If Not msJobsWithMissingAudio Is Nothing Then
					' Growth is the same one-slot ReDim Preserve used for the orphan lists.
					ReDim Preserve msJobsWithMissingAudio(msJobsWithMissingAudio.GetLength(0))
				Else
					ReDim msJobsWithMissingAudio(0)
				End If
				msJobsWithMissingAudio(msJobsWithMissingAudio.GetUpperBound(0)) = sFile
				If gfLogState Then gLogger.Write(sFile)
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "FileManagement", "AddFileToMissingAudio")
		End Try
	End Sub
	
	Public Sub HandleUselessFiles()
		Dim iJob As Integer
		Dim oJob As Job
		Dim iJobFile As Integer
		
		If Not msJobsWithUselessFiles Is Nothing Then
			For iJob = 0 To msJobsWithUselessFiles.GetUpperBound(0)
				oJob = New Job(msJobsWithUselessFiles(iJob))
				If mfDeleteVoiceData Then
					' The doubled parentheses pass each property value by value, so SafeDelete
					' cannot write back into the job.
					SafeDelete((oJob.VoiceDataFile))
					SafeDelete((oJob.ASWordListFile))
					oJob.ASWordListFile = ""
				End If
				If mfDeleteStream Then
					SafeDelete((oJob.StreamFile))
					oJob.UseStream = False
				End If
				If mfDeleteHiddenFiles Then
					For iJobFile = 0 To oJob.HiddenRichTextFileCount - 1
						' One index walks four hidden lists, bounded by HiddenRichTextFileCount.
						SafeDelete((oJob.HiddenRichTextFile(iJobFile)))
						SafeDelete((oJob.HiddenASWordListFile(iJobFile)))
						SafeDelete((oJob.HiddenVoiceDataFile(iJobFile)))
						SafeDelete((oJob.HiddenStreamFile(iJobFile)))
					Next iJobFile
					' Each count is zeroed only after its loop, because that loop's bound is read
					' from the count when the loop starts.
					oJob.HiddenRichTextFileCount = 0
					
					For iJobFile = 0 To oJob.HiddenSoundFileCount - 1
						SafeDelete((oJob.HiddenSoundFile(iJobFile)))
					Next iJobFile
					oJob.HiddenSoundFileCount = 0
					
					For iJobFile = 0 To oJob.HiddenPresentFileCount - 1
						SafeDelete((oJob.HiddenPresentFile(iJobFile)))
					Next iJobFile
					oJob.HiddenPresentFileCount = 0
				End If
			Next 
		End If
	End Sub
	
End Class
