''' <summary>
''' Lists and extracts a zip archive by driving an external zipper executable. Setting File writes
''' the archive's entry list to a temporary text file, reads it back and prefixes each entry with
''' the data drive root, or the custom drive, giving the original and final name arrays. Extract
''' turns its flags into a wildcard spec; ExtractRename writes original and final name map files,
''' rewriting each final name through getItemName and HandleBadPath, and pumps UI events until the
''' process exits. HandleBadPath records redirected and secure-drive names that HandleBadPaths later
''' rewrites inside recorded job files, so it only acts after an extraction.
''' </summary>
Public Class Unzip

#Region "Declarations"

  Private msFileNamesOriginal() As String
  Private msFileNamesFinal() As String
  Private msFilesSecureCaseRename() As String
  Private msFilesBadPathOriginal() As String
  Private msFilesBadPathNew() As String
  Private msJobFiles() As String
  Private miCount As Integer

  Private msFileNamesTemp() As String = Nothing
  Private miFileCountTemp As Integer
  Private msTempFolderFile() As String = Nothing
  Private msFile As String
  Private mhwnd As Integer

#End Region

#Region "Functions"

  Public Sub New(ByVal hwnd As Integer)
    Try
      mhwnd = hwnd
    Catch ex As Exception
      SpeechCAT.Main.gLogger.WriteException(ex, "Unzip", "New")
    End Try
  End Sub

#End Region

#Region "Methods"

  Public Property File() As String
    Get
      Return msFile
    End Get

    Set(ByVal value As String)
      msFile = value
      SetFileList(False)
    End Set
  End Property

  Public Property File(ByVal fSkipFinalName As Boolean) As String
    Get
      Return msFile
    End Get

    Set(ByVal value As String)
      msFile = value
      SetFileList(fSkipFinalName)
    End Set
  End Property

  Private Function GetFileList() As String()
    Try
      Dim sZipFileEntryList As String = UniqueNewFileName(Main.gProduct.PathTemp, "txt", Nothing, "", "", "")
      Using Proc As New System.Diagnostics.Process
      Dim sArgs As String = "zip-file-list " & """" & msFile & """ """ & sZipFileEntryList & """ "
      Dim Psi As New System.Diagnostics.ProcessStartInfo(Main.gProduct.PathBinary & "\BririZoZipper.exe", sArgs)
      Psi.UseShellExecute = False
      Proc.StartInfo = Psi
      Proc.Start()
      ' User cannot proceed until unzip is completed
      Proc.WaitForExit()
      End Using

      GetFileList = System.IO.File.ReadAllLines(sZipFileEntryList)
    Catch ex As Exception
      SpeechCAT.Main.gLogger.WriteException(ex, "Unzip", "GetFileList")
      GetFileList = New String() {}
    End Try
  End Function


  Private Sub SetFileList(ByVal fSkipFinalName As Boolean)
    Dim iCount As Integer
    Dim sDataCaseFolder As String
    Try
      msFileNamesOriginal = GetFileList()

      miCount = msFileNamesOriginal.GetLength(0)
      If miCount > 0 Then
        If Not fSkipFinalName Then ReDim msFileNamesFinal(miCount)

        sDataCaseFolder = System.IO.Path.GetPathRoot(Main.DataPathRoot())
        If Main.UseCustomDataDrive Then sDataCaseFolder = Main.CustomDataDrive & ":" & "\"
        For iCount = 0 To miCount - 1
          msFileNamesOriginal(iCount) = sDataCaseFolder & msFileNamesOriginal(iCount)
          If (Not fSkipFinalName) Then
            msFileNamesFinal(iCount) = msFileNamesOriginal(iCount)
          End If
        Next
      End If
    Catch ex As Exception
      SpeechCAT.Main.gLogger.WriteException(ex, "Unzip", "SetFileList")
    End Try
  End Sub

  Public Property Files(ByVal iIndex As Integer) As String
    Get
      If iIndex < miCount Then
        Return msFileNamesFinal(iIndex)
      Else
        Return Nothing
      End If
    End Get
    Set(ByVal Value As String)
      If iIndex < miCount Then
        msFileNamesFinal(iIndex) = Value.ToUpper
      End If
    End Set
  End Property

  Public ReadOnly Property FileCount() As Integer
    Get
      Return miCount
    End Get
  End Property

  Private Sub ExtractRename(ByVal sFileSpec As String)
    Using Proc As New System.Diagnostics.Process
    Dim sArgs As String
    Dim iCount As Integer
    Dim sMapFileOriginal As String = UniqueNewFileName(Main.gProduct.PathTemp, "txt", Nothing, "", "", "")

    Using swOriginalMap As New System.IO.StreamWriter(sMapFileOriginal)
      Dim sMapFileFinal As String = UniqueNewFileName(Main.gProduct.PathTemp, "txt", Nothing, "", "", "")
      Using swMap As New System.IO.StreamWriter(sMapFileFinal)
        For iCount = 0 To msFileNamesOriginal.GetUpperBound(0)
          swOriginalMap.WriteLine(msFileNamesOriginal(iCount))
          getItemName(iCount)
          swMap.WriteLine(msFileNamesFinal(iCount))
        Next
        sArgs = "extract-rename " & """" & msFile & """ """ & sFileSpec & """  """ & sMapFileOriginal & """  """ & sMapFileFinal & """ " & mhwnd.ToString
      End Using
    End Using
    Dim Psi As New System.Diagnostics.ProcessStartInfo(Main.gProduct.PathBinary & "\BririZoZipper.exe", sArgs)
    Psi.UseShellExecute = False
    Proc.StartInfo = Psi
    Proc.Start()
    ' User cannot proceed until unzip is completed
    While Not Proc.HasExited
      Application.DoEvents()
    End While
    End Using
  End Sub

  Public Sub Extract(ByVal fIncludeAudio As Boolean, ByVal fIncludeVoiceData As Boolean, _
    ByVal fAudioOnly As Boolean, ByVal fIncludeVideo As Boolean, ByVal fIncludeMirror As Boolean)
    Try
      Main.gMemory.Free()


      Dim sFileSpec As String = "*.ini *.case *.set *.job *.rtf *.txt *.tag *.style *.stream *.wpd *.wcm *.printset"
      Dim sWavSpec As String = "*.wav *.mp2 *.mp3 *.mpeg *.mpg *.asf *.mov *.wma"
      Dim sVoiceDataSpec As String = "*.awl *.vps *.dra *.mss"


      If fAudioOnly = False Then
        If fIncludeAudio OrElse fIncludeMirror Then sFileSpec += (" " + sWavSpec)
        If fIncludeVideo Then
          sFileSpec += " *.avi"
          If Not fIncludeAudio Then sFileSpec += " *.mpeg *.asf *.mov *.wma"
        End If
        If fIncludeVoiceData Then sFileSpec += (" " + sVoiceDataSpec)
      Else
        sFileSpec = (sWavSpec + " *.tag")
      End If
      ExtractRename(sFileSpec)
    Catch ex As Exception
      SpeechCAT.Main.gLogger.WriteException(ex, "Unzip", "Extract")
      Throw
    End Try
  End Sub

  Public Sub ExtractRealtimeRules()
    Try
      Dim sRuleName As String = File
      Dim sFolderName As String = Split(Split(File, ".")(0).Replace("/", "\"), "\").Last
      Dim sFiles() As String = {File}
      If Not IO.Directory.Exists(Main.gProduct.PathHardCodedData & "Rules\" & sFolderName) Then
        IO.Directory.CreateDirectory(Main.gProduct.PathHardCodedData & "Rules\" & sFolderName)
      End If
      ExtractFilesUsingOriginalNames(Main.gProduct.PathHardCodedData & "Rules\" & sFolderName & "\", ".txt", sFiles)
    Catch ex As Exception
      SpeechCAT.Main.gLogger.WriteException(ex, "Unzip", "ExtractRealtimeRules")
    End Try
  End Sub

  Public Sub ExtractFilesUsingOriginalNames(ByVal sDestinationPath As String, ByVal sExtension As String, ByRef sFiles() As String)
    Try
      Main.gMemory.Free()
      Dim iFile As Integer
      ' this cache will let us know when the temporary folder file list needs rebuilding
      msTempFolderFile = Nothing
      ' zero files
      If miCount = 0 Then Exit Sub
      sExtension = sExtension.ToUpper
      ReDim msFileNamesTemp(miCount)
      miFileCountTemp = 0
      For iFile = 0 To miCount - 1
        If (System.IO.Path.GetExtension(msFileNamesFinal(iFile)).ToUpper() = sExtension) Then
          ReDim Preserve sFiles(miFileCountTemp)
          sFiles(miFileCountTemp) = sDestinationPath + System.IO.Path.GetFileName(msFileNamesOriginal(iFile))
          msFileNamesTemp(iFile) = msFileNamesFinal(iFile)
          msFileNamesFinal(iFile) = sFiles(miFileCountTemp)
          miFileCountTemp += 1
        End If
      Next
      If miFileCountTemp > 0 Then
        Dim sFileSpec As String = "*" + sExtension
        ExtractRename(sFileSpec)
        For iFile = 0 To miCount - 1
          If Not (msFileNamesTemp(iFile) Is Nothing) Then msFileNamesFinal(iFile) = msFileNamesTemp(iFile)
        Next
      End If
    Catch ex As Exception
      SpeechCAT.Main.gLogger.WriteException(ex, "Unzip", "ExtractFilesUsingOriginalNames")
    End Try
  End Sub

  Private Sub getItemName(ByVal index As Integer)
    Try
      msFileNamesFinal(index) = msFileNamesFinal(index).ToUpper().Replace("TRANSCRIPTION\", "COURTREPORTER\")
      If Main.gProduct.RemoteScopist OrElse Main.gProduct.MediaController Then
        msFileNamesFinal(index) = msFileNamesFinal(index).ToUpper().Replace("COURTROOM\", "JOB\")
        msFileNamesFinal(index) = msFileNamesFinal(index).ToUpper().Replace("HISTORY\", "JOB\")
      End If
      msFileNamesFinal(index) = HandleBadPath(msFileNamesFinal(index))
    Catch ex As Exception
      SpeechCAT.Main.gLogger.WriteException(ex, "Unzip", "RenameCallback")
    End Try
  End Sub


  Public Sub HandleBadPaths()
    Try
      If Not msJobFiles Is Nothing Then
        For iFileCnt As Integer = 0 To msJobFiles.GetUpperBound(0)
          Dim sContents As String = TextFileToString(msJobFiles(iFileCnt))
          Dim fWriteFile As Boolean = False
          If Not msFilesBadPathOriginal Is Nothing Then
            For iJobPathCnt As Integer = 0 To msFilesBadPathOriginal.GetUpperBound(0)
              Dim iIndex As Integer = (InStr(sContents, msFilesBadPathOriginal(iJobPathCnt).Substring(1), CompareMethod.Text) - 1)
              If iIndex >= 1 Then
                Dim sBadPath As String = sContents.Substring(iIndex - 1, 1)
                msFilesBadPathOriginal(iJobPathCnt) = sBadPath + msFilesBadPathOriginal(iJobPathCnt).Substring(1)
                sContents = Replace(sContents, msFilesBadPathOriginal(iJobPathCnt), _
                  msFilesBadPathNew(iJobPathCnt), 1, -1, CompareMethod.Text)
                fWriteFile = True
              End If
            Next
          End If
          If Not msFilesSecureCaseRename Is Nothing Then
            For iJobPathCnt As Integer = 0 To msFilesSecureCaseRename.GetUpperBound(0)
              Dim iIndex As Integer = (InStr(sContents, msFilesSecureCaseRename(iJobPathCnt).Substring(1), _
                CompareMethod.Text) - 1)
              If iIndex >= 1 Then
                Dim sSecureCase As String
                sSecureCase = sContents.Substring(iIndex - 1, 1) & msFilesSecureCaseRename(iJobPathCnt).Substring(1)
                sContents = Replace(sContents, sSecureCase, msFilesSecureCaseRename(iJobPathCnt), 1, _
                  -1, CompareMethod.Text)
                fWriteFile = True
              End If
            Next
          End If
          If fWriteFile Then
            StringToTextFile(sContents, msJobFiles(iFileCnt))
          End If
        Next
      End If
    Catch ex As Exception
      SpeechCAT.Main.gLogger.WriteException(ex, "Unzip", "HandleBadPaths")
    End Try
  End Sub

  Private Function HandleBadPath(ByVal sItemName As String) As String
    Try

      Dim sPath As String = System.IO.Path.GetDirectoryName(sItemName)
      Dim iSlash As Integer = sPath.LastIndexOf("\")
      Dim sDrive As String
      If iSlash < 0 Then
        Return sItemName
      Else
        sDrive = sPath.Substring(0, sPath.IndexOf("\"))
      End If

      If sDrive = "C:" AndAlso Main.gOptions.UseSecureCase AndAlso System.IO.Directory.Exists(Main.gOptions.SecureCaseDrive & ":") Then
        ' redirect the path to the secure drive
        sItemName = Main.gOptions.SecureCaseDrive & sItemName.Substring(1)
        AddArrayElement(msFilesSecureCaseRename, sItemName)
      ElseIf Not System.IO.Directory.Exists(sDrive) Then
        ' no path exists at all, redirect path to the Recovered data folder
        AddArrayElement(msFilesBadPathOriginal, sItemName)
        Dim sRecoveredPath As String = Main.gProduct.PathData & "Recovered\"
        sItemName = Main.gProduct.PathData & "Recovered\" & sItemName.Substring(iSlash)
        If Not IO.Directory.Exists(sRecoveredPath) Then IO.Directory.CreateDirectory(sRecoveredPath)
        AddArrayElement(msFilesBadPathNew, sItemName)
        Dim sItemPath As String = System.IO.Path.GetDirectoryName(sItemName)
        If Not IO.Directory.Exists(sItemPath) Then IO.Directory.CreateDirectory(sItemPath)
      ElseIf Not System.IO.Directory.Exists(sPath) Then
        ' drive exists, but not directory
        AddArrayElement(msFilesBadPathOriginal, sItemName)
        Dim i As Integer = sItemName.LastIndexOf("\")
        Dim sRecoveredPath As String = Main.gProduct.PathData & "Recovered\"
        If Not IO.Directory.Exists(sRecoveredPath) Then IO.Directory.CreateDirectory(sRecoveredPath)
        sItemName = Main.gProduct.PathData & "Recovered\" & sItemName.Substring(iSlash)
        AddArrayElement(msFilesBadPathNew, sItemName)
        Dim sItemPath As String = System.IO.Path.GetDirectoryName(sItemName)
        If Not IO.Directory.Exists(sItemPath) Then IO.Directory.CreateDirectory(sItemPath)
      End If
      If IsSpeechCATFile(sItemName) Then
        AddArrayElement(msJobFiles, sItemName)
      End If
      Return sItemName
    Catch ex As Exception
      SpeechCAT.Main.gLogger.WriteException(ex, "Unzip", "HandleBadPath")
      Return ""
    End Try
  End Function

#End Region

#Region "Properties"

  Public ReadOnly Property TempFolderFileCount() As Integer
    Get
      If msTempFolderFile Is Nothing Then
        Return 0
      Else
        Return msTempFolderFile.GetLength(0)
      End If
    End Get
  End Property

  Public ReadOnly Property TempFolderFile(ByVal iIndex As Integer) As String
    Get
      If (msTempFolderFile Is Nothing) OrElse (iIndex > msTempFolderFile.GetUpperBound(0)) Then
        Return ""
      Else
        Return msTempFolderFile(iIndex)
      End If
    End Get
  End Property

#End Region

End Class
