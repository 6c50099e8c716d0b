Imports Infragistics.Win.UltraWinGrid
Imports System.IO

''' <summary>
''' Shared helpers used by a job's screens for five kinds of work: moving a sound file between a
''' job's visible and hidden lists, saving and loading numbered text lists in settings files,
''' picking a mono wave file, checking free space before writing to a burner or folder, and opening
''' the help documents. HideUnhideSound edits the Job's parallel arrays and counters in place. The
''' settings readers and writers form matching pairs that share a key layout. GetMediaSize measures
''' the destination in KB, then calls CheckForSpace to compare that against the selection size. Most
''' routines log any exception through gLogger and return instead of rethrowing it.
''' </summary>
Friend Module UtilitiesWithDependencies
#Region "Miscellaneous"

    ''' <summary>
    ''' Moves sFile between the job's visible lists and its hidden list, using sDescription
    ''' "Acquired File" to choose the acquired list or the wave list. It returns the file's former
    ''' position in the visible list when hiding, and -1 when unhiding or when the file is not
    ''' found.
    ''' </summary>
    Public Function HideUnhideSound(ByVal fIsHidden As Boolean, ByVal sFile As String, ByVal sDescription As String, ByVal sFormat As String, ByVal oJob As Job) As Integer
        Dim fPrevFileFound As Boolean
        Dim lFileIndex As Integer = -1

        ' The file name is upper-cased so the searches below match regardless of case, and the
        ' upper-cased name is what gets stored.
        sFile = sFile.ToUpper

        With oJob
            ' When unhiding, the file is appended to the end of its original list, so it does not
            ' regain its old position.
            If fIsHidden Then 'unhide
                'Add the file back to the original set
                If sDescription = "Acquired File" Then
                    .AcquiredFile(.AcquiredFileCount) = sFile
                    .AcquiredFileCount += 1
                Else
                    .WaveFile(.WaveFileCount) = sFile
                    .TrackName(.WaveFileCount) = sDescription
                    .WaveFormat(.WaveFileCount) = sFormat
                    .WaveFileCount += 1
                End If

                'Remove the file from the hidden file set
                For lFile As Integer = 0 To (.HiddenSoundFileCount - 1)
                    ' Removal shifts later entries down one slot once the match is passed. For
                    ' hidden list [A,B,C] and sFile B, slot 1 takes C and the count drops from 3
                    ' to 2, while the old last slot stays filled but lies beyond the count.
                    If fPrevFileFound Then
                        .HiddenSoundFile(lFile - 1) = .HiddenSoundFile(lFile)
                        .HiddenSoundFileDescription(lFile - 1) = .HiddenSoundFileDescription(lFile)
                        .HiddenSoundFileFormat(lFile - 1) = .HiddenSoundFileFormat(lFile)
                    Else
                        fPrevFileFound = (.HiddenSoundFile(lFile).ToUpper = sFile)
                    End If
                Next lFile
                ' The count is reduced only when a match was found, so the shifted entries and the
                ' count stay consistent.
                If fPrevFileFound Then .HiddenSoundFileCount -= 1
            Else 'hide
                ' The job is flagged as having hidden files before the search runs.
                .HasHiddenSoundFile = True

                'Remove the file from the original set
                If sDescription = "Acquired File" Then
                    ' This uses the same shift-down removal as the hidden list, and only the first
                    ' match is removed.
                    For lFile As Integer = 0 To (.AcquiredFileCount - 1)
                        If fPrevFileFound Then
                            .AcquiredFile(lFile - 1) = .AcquiredFile(lFile)
                        Else
                            fPrevFileFound = (.AcquiredFile(lFile).ToUpper = sFile)
                            ' The first matching position is recorded for the return value; later
                            ' duplicates cannot overwrite it because the search branch is skipped
                            ' once a match is found.
                            If (fPrevFileFound AndAlso lFileIndex = -1) Then lFileIndex = lFile
                        End If
                    Next lFile
                    If fPrevFileFound Then .AcquiredFileCount -= 1
                Else
                    For lFile As Integer = 0 To (.WaveFileCount - 1)
                        If fPrevFileFound Then
                            .WaveFile(lFile - 1) = .WaveFile(lFile)
                            .TrackName(lFile - 1) = .TrackName(lFile)
                            .WaveFormat(lFile - 1) = .WaveFormat(lFile)
                        Else
                            fPrevFileFound = (.WaveFile(lFile).ToUpper = sFile)
                            If (fPrevFileFound AndAlso lFileIndex = -1) Then lFileIndex = lFile
                        End If
                    Next lFile
                    If fPrevFileFound Then .WaveFileCount -= 1
                End If

                'Add the file to the appropriate hidden file set
                If fPrevFileFound Then
                    ' The file is added to the hidden list only if it was actually removed from a
                    ' visible list, so an unknown file is never hidden.
                    .HiddenSoundFile(.HiddenSoundFileCount) = sFile
                    .HiddenSoundFileDescription(.HiddenSoundFileCount) = sDescription
                    .HiddenSoundFileFormat(.HiddenSoundFileCount) = sFormat
                    .HiddenSoundFileCount += 1
                End If
            End If
        End With 'oJob

        ' Callers can use this index to remove the matching row from their own display when a file
        ' is hidden.
        Return lFileIndex

    End Function

    ''' <summary>
    ''' Reads the count under the plain key "Count", then reads the items under keys sKeyBase0,
    ''' sKeyBase1, and so on. When the count is zero or missing, Text is left exactly as passed in.
    ''' </summary>
    Public Sub IniToTextArray(ByVal sFile As String, ByVal sSection As String, ByVal sKeyBase As String,
                              ByRef iCount As Integer, ByRef Text() As MemoryText)
        Try
            Dim lIndex As Integer
            Dim sText As String = Nothing
            Dim ini As New Ini(sFile, sSection, "Count")

            ini.GetValue(iCount, 0)

            If iCount > 0 Then
                ReDim Text(iCount - 1)
                For lIndex = 0 To (iCount - 1)
                    ini.Key = sKeyBase & lIndex
                    ' Each item is wrapped in a new MemoryText, so the returned array holds one
                    ' object per key.
                    ini.GetValue(sText, "", False)

                    Text(lIndex) = New MemoryText(sText)
                Next lIndex
            End If

            ini = Nothing
        Catch ex As Exception
            ' On failure the error is only logged, so iCount and Text may be partly filled.
            gLogger.WriteException(ex, "UtilitiesWithDependencies", "IniToTextArray")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the items under keys sKeyBase0 to sKeyBase(iCount-1), and Text must hold at least
    ''' iCount entries.
    ''' </summary>
    Public Sub TextArrayToIni(ByVal sFile As String, ByVal sSection As String, ByVal sKeyBase As String,
                              ByVal iCount As Integer, ByVal Text() As MemoryText)
        Try
            Dim lIndex As Integer

            Dim ini As New Ini(sFile, sSection, "")
            ini.Key = "Count"
            ini.SetValue(iCount)
            For lIndex = 0 To (iCount - 1)
                ini.Key = sKeyBase & lIndex
                ' Only the text of each item is stored.
                ini.SetValue(Text(lIndex).Text, False)
            Next lIndex

            ini = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "UtilitiesWithDependencies", "TextArrayToIni")
        End Try
    End Sub

    ''' <summary>
    ''' Both counted readers and writers keep the count under the plain key "Count", so one section
    ''' holds one counted list.
    ''' </summary>
    Public Sub IniToCountedTextArray(ByVal sFile As String, ByVal sSection As String, ByVal sKeyBase As String,
                              ByRef iCount As Integer, ByRef Text() As MemoryCountedText)
        Try
            Dim lIndex As Integer
            Dim sText As String = Nothing
            Dim ini As New Ini(sFile, sSection, "Count")

            ini.GetValue(iCount, 0)

            If iCount > 0 Then
                ReDim Text(iCount - 1)
                For lIndex = 0 To (iCount - 1)
                    ini.Key = sKeyBase & lIndex
                    ini.GetValue(sText, "", False)

                    ' Each item's number is rebuilt from its position, 1-based, because the writer
                    ' stores only the text. The third key therefore becomes item 3.
                    Text(lIndex) = New MemoryCountedText(lIndex + 1, sText)
                Next lIndex
            End If

            ini = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "UtilitiesWithDependencies", "IniToCountedTextArray")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the mirror layout of IniToCountedTextArray, and the item numbers are not saved.
    ''' </summary>
    Public Sub CountedTextArrayToIni(ByVal sFile As String, ByVal sSection As String, ByVal sKeyBase As String,
                              ByVal iCount As Integer, ByVal Text() As MemoryCountedText)
        Try
            Dim lIndex As Integer

            Dim ini As New Ini(sFile, sSection, "")
            ini.Key = "Count"
            ini.SetValue(iCount)
            For lIndex = 0 To (iCount - 1)
                ini.Key = sKeyBase & lIndex
                ini.SetValue(Text(lIndex).Text, False)
            Next lIndex

            ini = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "UtilitiesWithDependencies", "CountedTextArrayToIni")
        End Try
    End Sub

#End Region 'Miscellaneous

#Region "File IO"

    ''' <summary>
    ''' Returns True and updates sFile only when the user confirms a mono file. A cancel or a stereo
    ''' choice returns False and leaves sFile unchanged.
    ''' </summary>
    Public Function BrowseForMonoWaveFile(ByVal frmParent As Form, ByVal sInitialDirectory As String,
                                          ByVal sDescription As String, ByRef sFile As String) As Boolean
        Dim ofn As New OpenFileDialog

        ofn.AddExtension = True
        ofn.Multiselect = False
        ofn.CheckFileExists = True
        ofn.Title = "Select The " & sDescription
        ' The starting folder is applied only if it exists, so the dialog falls back to its own
        ' default otherwise.
        If ((sInitialDirectory IsNot Nothing) AndAlso (sInitialDirectory.Length > 0) AndAlso
                  (Directory.Exists(sInitialDirectory))) Then
            ofn.InitialDirectory = sInitialDirectory
        End If
        ofn.Filter = "Mono Wave Files (*.wav)|*.wav"
        ofn.FilterIndex = 0
        ofn.ValidateNames = True
        If ((sFile IsNot Nothing) AndAlso (sFile.Length > 0)) Then ofn.FileName = sFile

        If ofn.ShowDialog(frmParent) = Windows.Forms.DialogResult.OK Then
            ' A stereo file is rejected after the dialog closes, and the user must browse again.
            If Sharp.WavUtils.IsStereo(ofn.FileName) Then
                MsgBox("This is a stereo wave file.  Only Mono wave files are supported for transcription.",
                       MsgBoxStyle.Information, "Please Select A Mono File Instead")
            Else
                BrowseForMonoWaveFile = True
                sFile = ofn.FileName
            End If
        End If

        ofn = Nothing
    End Function

#End Region 'File IO

#Region "Media Device Space Checking"

    ''' <summary>
    ''' Fills lTotal and lAvailable in KB from the burner if sDestination selects one, otherwise
    ''' from the folder's disk. It returns True only if the media is usable and, when fCheckForSpace
    ''' is set, lSelected fits.
    ''' </summary>
    Public Function GetMediaSize(ByRef lTotal As Long, ByRef lAvailable As Long,
                                 ByVal lSelected As Long, ByVal oBurner As Burner, ByVal oStatus As StatusWrapper,
                                 ByVal sDestination As String, ByVal fCheckForSpace As Boolean,
                                 ByVal cboCDDVD As UltraCombo, ByVal fDisconnectBurner As Boolean,
                                 ByVal fAfterBurn As Boolean) As Boolean
        Try
            Dim fUseBurner As Boolean

            gLogger.Write("Getting Media Size: " & sDestination)

            oStatus.Reset()

            ' Reconnecting first lets the burner report media that was inserted since the last
            ' check.
            If fDisconnectBurner Then oBurner.DisconnectAndReconnect()

            gLogger.Write("Checking for burner...")

            fUseBurner = oBurner.SelectDrive(sDestination)

            gLogger.Write("Use Burner: " & fUseBurner.ToString)

            If fUseBurner Then
                With oBurner
                    lTotal = .TotalKB
                    gLogger.Write("Total: " & lTotal.ToString)
                    lAvailable = .AvailableKB
                    gLogger.Write("Available: " & lAvailable.ToString)

                    ' When a DVD-capable burner reports more than 900000 KB free, the second row
                    ' of the combo is selected.
                    If (.SupportsDVD AndAlso (lAvailable > 900000)) Then cboCDDVD.SelectedRow = cboCDDVD.Rows(1)
                End With 'oBurner
            Else
                ' If sDestination is neither a burner nor an existing folder, lTotal and
                ' lAvailable keep the values the caller passed in.
                If Directory.Exists(sDestination) Then
                    ' Bytes are divided by 1024 and rounded by CLng to the nearest even value. For
                    ' example, 5,000,000,000 free bytes gives 4882812.5, which becomes 4882812 KB.
                    lTotal = CLng(Utils.GetDiskTotalBytes(sDestination) / 1024)
                    lAvailable = CLng(Utils.GetDiskFreeBytes(sDestination) / 1024)
                End If
            End If

            oStatus.ColorlessMsg("Total Space: " & lTotal.ToString & " KB", "MediaSize")
            oStatus.ColorlessMsg("Available: " & lAvailable.ToString & " KB", "Available")

            ' Bad media ends the check with an error message and a False result, so the space
            ' comparison is skipped.
            If (fUseBurner AndAlso oBurner.BadMedia) Then
                gLogger.Write("Checking for bad media...")

                If (Not fAfterBurn) Then
                    oStatus.ErrorMsg("The media is either not blank or not re-writable.  Select 'Recalculate Free Space' to try again.")
                Else
                    oStatus.ErrorMsg("Wrote to media. (the media is either not blank or not re-writable--select 'Recalculate Free Space' to try again.).")
                End If
            Else
                gLogger.Write("About to check for space...")

                ' With fCheckForSpace off, the media passes without comparing against the
                ' selection.
                If ((Not fCheckForSpace) OrElse CheckForSpace(lAvailable, lSelected, oStatus)) Then
                    GetMediaSize = True

                    If gfLogState Then
                        gLogger.Write("Media Size Check passed")
                    End If
                Else
                    If gfLogState Then
                        gLogger.Write("Media Size Check failed")
                    End If
                End If

                gLogger.Write("Get Media size completed.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "UtilitiesWithDependencies", "GetMediaSize")

            ' Any exception makes the function return False with a warning instead of an error.
            oStatus.WarningMsg("Drive may be open or if still initializing, try again shortly.")
        End Try
    End Function

    ''' <summary>
    ''' Returns False with an error message when nothing is free or the selection is too large. An
    ''' exact fit passes. For example, 700000 KB available and 750000 KB selected reports an excess
    ''' of 50000 KB.
    ''' </summary>
    Public Function CheckForSpace(ByVal lAvailable As Long, ByVal lSelected As Long, ByVal oStatus As StatusWrapper) As Boolean
        If lAvailable = 0 Then
            oStatus.ErrorMsg("There is no available space.  " &
                            "If you are burning a disk, the drive may be open, " &
                            "or the disk may not be blank.  Select 'Recalculate Free Space' to try again.")
        ElseIf lSelected > lAvailable Then
            oStatus.ErrorMsg("There is not enough space.  " &
                             "The selection exceeds the available space by " & (lSelected - lAvailable).ToString & " KB.")
        Else
            ' Success clears any earlier error left on the status display.
            oStatus.Reset()
            Return True
        End If
    End Function

#End Region 'Media Device Space Checking

#Region "Manual and File Names"

    ''' <summary>
    ''' Ensures the name ends in .rtf and, if it is relative, prefixes gProduct.PathInclude by plain
    ''' concatenation. For example, "Notes" becomes PathInclude &amp; "Notes.rtf".
    ''' </summary>
    Public Sub MakeFileName(ByRef sText As String)
        If (Path.GetExtension(sText) <> ".rtf") Then sText &= ".rtf"
        If Not Path.IsPathRooted(sText) Then sText = gProduct.PathInclude & sText
    End Sub

    Public Sub Manual()
        Try
            ' The manual is opened in the first listed web browser, with its path quoted so spaces
            ' survive. When no browser is listed, the shell opens it with its default program.
            Dim browsers As List(Of String) = Utils.WebBrowserList
            If browsers.Count > 0 Then
                Process.Start(New ProcessStartInfo(browsers.First) With
                              {.Arguments = """" & gProduct.FileHelp & """"})
            Else
                Process.Start(gProduct.FileHelp)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "UtilitiesWithDependencies", "Manual")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps only the file name and drops the folder. For example, "C:\x\a.wav" becomes PathTemp
    ''' &amp; "a.wav".
    ''' </summary>
    Public Function UseTempPath(ByVal sPath As String) As String
        Return gProduct.PathTemp & Path.GetFileName(sPath)
    End Function

    Public Sub OpenPreferencesHelpPDF()
        Try
            ' This follows the same browser-first, shell-fallback approach as Manual, and errors
            ' are logged without being shown to the user.
            Dim browsers As List(Of String) = Utils.WebBrowserList
            If browsers.Count > 0 Then
                Process.Start(New ProcessStartInfo(browsers.First) With
                              {.Arguments = """" & gProduct.PreferenceshelpFile & """"})
            Else
                Process.Start(gProduct.PreferenceshelpFile)
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "UtilitiesWithDependencies", "OpenPreferencesHelpPDF")
        End Try
    End Sub

#End Region 'Manual and File Names

End Module
