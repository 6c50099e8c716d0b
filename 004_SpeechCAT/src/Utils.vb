Imports System.IO
Imports System.Text
Imports System.Net.NetworkInformation

''' <summary>
''' Helpers every part of the program shares: file names and safe file operations, text files,
''' conversions, the browse dialogs, grid and combo helpers, and the machine facts the licence
''' check reads (disk serial, MAC address).
''' </summary>
Module Utils

    Private miUniqueCounter As Integer

#Region " File names and folders "
    ''' <summary>
    ''' A name in sPath that exists neither on disk nor in asAvoid: the date and time
    ''' (yyyy_MM_dd_HHmmss) followed by a four-digit counter, as in 2026_12_15_2107300001.job.
    ''' sPrefix goes before it, sBaseName (when given) replaces the date and time, and sSuffix goes
    ''' before the extension.
    ''' </summary>
    Public Function UniqueNewFileName(ByVal sPath As String, Optional ByVal sExtension As String = "job", Optional ByVal asAvoid() As String = Nothing, _
            Optional ByVal sPrefix As String = "", Optional ByVal sSuffix As String = "", Optional ByVal sBaseName As String = "") As String
        Dim sStem As String, sFile As String
        If sExtension Is Nothing Then sExtension = ""
        If sExtension.StartsWith(".") Then sExtension = sExtension.Substring(1)
        sPath = AddTrailingSlash(sPath)
        If String.IsNullOrEmpty(sBaseName) Then
            sStem = sPrefix & Format(Now, "yyyy_MM_dd_HHmmss")
        Else
            sStem = sPrefix & sBaseName
        End If
        Do
            miUniqueCounter = (miUniqueCounter + 1) Mod 10000
            sFile = sPath & sStem & miUniqueCounter.ToString("0000") & sSuffix
            If sExtension.Length > 0 Then sFile &= "." & sExtension
        Loop While Global.System.IO.File.Exists(sFile) OrElse Directory.Exists(sFile) OrElse IsInArray(sFile, asAvoid)
        Return sFile
    End Function

    Private Function IsInArray(ByVal sFile As String, ByVal asAvoid() As String) As Boolean
        If asAvoid Is Nothing Then Return False
        For Each s As String In asAvoid
            If Not s Is Nothing AndAlso String.Compare(s, sFile, True) = 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Ends the path with a slash: the one the path already uses ("/" for a path of this
    ''' machine's system that holds no "\"), else "\". Also sets the path passed.
    ''' </summary>
    Public Function AddTrailingSlash(ByRef sPath As String) As String
        If sPath Is Nothing Then sPath = ""
        If sPath.Length > 0 AndAlso Not sPath.EndsWith("\") AndAlso Not sPath.EndsWith("/") Then
            If sPath.Contains("/") AndAlso Not sPath.Contains("\") Then sPath &= "/" Else sPath &= "\"
        End If
        Return sPath
    End Function

    Public Function RemoveLastSlash(ByVal sPath As String) As String
        If sPath Is Nothing Then Return ""
        Do While sPath.Length > 1 AndAlso (sPath.EndsWith("\") OrElse sPath.EndsWith("/"))
            sPath = sPath.Substring(0, sPath.Length - 1)
        Loop
        Return sPath
    End Function

    ''' <summary>
    ''' The name of the folder that holds a file, or the last folder of a path ending in a slash:
    ''' C:\Data\Job\a.job and C:\Data\Job\ both give "Job".
    ''' </summary>
    Public Function GetLastFolder(ByVal sPath As String) As String
        Dim asParts() As String = Split(Replace(sPath, "/", "\"), "\")
        If asParts.Length < 2 Then Return ""
        Return asParts(asParts.Length - 2)
    End Function

    ''' <summary>
    ''' The first folder of a relative path (JOB\a.job gives JOB); a name without a folder gives
    ''' itself.
    ''' </summary>
    Public Function GetFirstFolder(ByVal sPath As String) As String
        Dim s As String = Replace(sPath, "/", "\").TrimStart("\"c)
        Dim i As Integer = s.IndexOf("\"c)
        If i < 0 Then Return s
        Return s.Substring(0, i)
    End Function

    ''' <summary>
    ''' The archive set a file was moved to. An archive puts a job's files under a folder named
    ''' ARCHIVE.&lt;set name&gt; (JobSet.Prefix), as D:\ARCHIVE.SET1\AUDIO\A.WAV. True for a file
    ''' there (and not in the program's own audio folder sAudioPath), with the folder that holds the
    ''' set (sSetDir, whose first letter is its drive) and the set's name.
    ''' </summary>
    Public Function GetSetName(ByVal sFile As String, ByVal sAudioPath As String, ByRef sSetDir As String, ByRef sSetName As String) As Boolean
        If String.IsNullOrEmpty(sFile) Then Return False
        If Not String.IsNullOrEmpty(sAudioPath) AndAlso sFile.StartsWith(sAudioPath, StringComparison.OrdinalIgnoreCase) Then Return False
        Dim sPrefix As String = JobSet.Prefix(JobSet.SetType.Archive) & "."
        Dim asParts() As String = sFile.Split("\"c, "/"c)
        For i As Integer = 0 To asParts.Length - 2
            If asParts(i).StartsWith(sPrefix, StringComparison.OrdinalIgnoreCase) AndAlso asParts(i).Length > sPrefix.Length Then
                sSetName = asParts(i).Substring(sPrefix.Length)
                sSetDir = String.Join("\", asParts, 0, i) & "\"
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Creates the folder and every missing folder above it.
    ''' </summary>
    Public Sub MakeDirs(ByVal sPath As String)
        Try
            If Not String.IsNullOrEmpty(sPath) AndAlso Not Directory.Exists(sPath) Then Directory.CreateDirectory(sPath)
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "MakeDirs")
        End Try
    End Sub

    ''' <summary>
    ''' The file of one of the job's own lists (wordswaps, voceditor, briefforms, realtimerules):
    ''' beside the job file, named after it.
    ''' </summary>
    Public Function ListsFileName(ByVal sList As String, ByVal sJobFile As String) As String
        Return Path.Combine(Path.GetDirectoryName(sJobFile), Path.GetFileNameWithoutExtension(sJobFile) & "." & sList & ".txt")
    End Function

    ''' <summary>
    ''' True when the name holds no character that a file name or path may not hold.
    ''' </summary>
    Public Function FileNameValidation(ByVal sFile As String) As Boolean
        If String.IsNullOrEmpty(sFile) Then Return False
        Dim sName As String = Path.GetFileName(sFile)
        If sName.Length = 0 OrElse sName.IndexOfAny("\/:*?""<>|".ToCharArray) >= 0 Then Return False
        Return sFile.IndexOfAny(Path.GetInvalidPathChars) < 0
    End Function

    ''' <summary>
    ''' True for a name (fPath False) or a path (fPath True) that holds none of the characters a
    ''' file name or path may not hold.
    ''' </summary>
    Public Function IsValidFileNameOrPath(ByVal sName As String, Optional ByVal fPath As Boolean = False) As Boolean
        If String.IsNullOrEmpty(sName) Then Return False
        If sName.IndexOfAny(Path.GetInvalidPathChars) >= 0 Then Return False
        If fPath Then Return sName.IndexOfAny("*?""<>|".ToCharArray) < 0
        Return sName.IndexOfAny("\/:*?""<>|".ToCharArray) < 0
    End Function

    ''' <summary>
    ''' Searches sFolder and its subfolders for a file matching sPattern (wildcards allowed);
    ''' returns the first found or "".
    ''' </summary>
    Public Function FindFile(ByVal sFolder As String, ByVal sPattern As String) As String
        Try
            If Not Directory.Exists(sFolder) Then Return ""
            Dim asFiles() As String = Directory.GetFiles(sFolder, sPattern, SearchOption.AllDirectories)
            If asFiles.Length > 0 Then Return asFiles(0)
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "FindFile")
        End Try
        Return ""
    End Function
#End Region

#Region " Safe file operations "
    ''' <summary>
    ''' Deletes the file if it is there, read-only or not; False (and a log line) when it can't be
    ''' deleted. A missing file counts as deleted.
    ''' </summary>
    Public Function SafeDelete(ByVal sFile As String) As Boolean
        Try
            If String.IsNullOrEmpty(sFile) Then Return True
            sFile = Win32API.ActualPath(sFile)
            If Global.System.IO.File.Exists(sFile) Then
                Global.System.IO.File.SetAttributes(sFile, FileAttributes.Normal)
                Global.System.IO.File.Delete(sFile)
            End If
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "SafeDelete: " & sFile)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the file, found where it really is whatever the case it is named in, creating the
    ''' destination folder. With fOverwrite False an existing destination is kept and False
    ''' returned. A source that equals the destination is left alone.
    ''' </summary>
    Public Function SafeCopyFile(ByVal sSource As String, ByVal sDestination As String, Optional ByVal fOverwrite As Boolean = False) As Boolean
        Try
            sSource = Win32API.ActualPath(sSource)
            If Not Global.System.IO.File.Exists(sSource) Then Return False
            If String.Compare(Path.GetFullPath(sSource), Path.GetFullPath(sDestination), True) = 0 Then Return True
            If Global.System.IO.File.Exists(sDestination) Then
                If Not fOverwrite Then Return False
                Global.System.IO.File.SetAttributes(sDestination, FileAttributes.Normal)
            End If
            MakeDirs(Path.GetDirectoryName(sDestination))
            Global.System.IO.File.Copy(sSource, sDestination, fOverwrite)
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "SafeCopyFile: " & sSource & " to " & sDestination)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the folder sSource itself, with its files and subfolders, into sDestination (as
    ''' sDestination\<its name>), overwriting.
    ''' </summary>
    Public Function SafeCopyDirectory(ByVal sSource As String, ByVal sDestination As String) As Boolean
        Dim sName As String = sSource.TrimEnd("\"c, "/"c)
        Return copyDirectoryTransfer(sSource, Path.Combine(sDestination, sName.Substring(sName.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)), True)
    End Function

    Public Function copyDirectoryTransfer(ByVal sSource As String, ByVal sDestination As String, ByVal fOverwrite As Boolean) As Boolean
        Try
            If Not Directory.Exists(sSource) Then Return False
            MakeDirs(sDestination)
            Dim fAll As Boolean = True
            For Each sFile As String In Directory.GetFiles(sSource)
                Dim sTarget As String = Path.Combine(sDestination, Path.GetFileName(sFile))
                If fOverwrite OrElse Not Global.System.IO.File.Exists(sTarget) Then
                    fAll = SafeCopyFile(sFile, sTarget, fOverwrite) AndAlso fAll
                End If
            Next
            For Each sDir As String In Directory.GetDirectories(sSource)
                fAll = copyDirectoryTransfer(sDir, Path.Combine(sDestination, Path.GetFileName(sDir)), fOverwrite) AndAlso fAll
            Next
            Return fAll
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "copyDirectoryTransfer")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Makes a copied file writable again (files copied from a disc come read-only).
    ''' </summary>
    Public Sub SetAttribute(ByVal sFile As String)
        Try
            If Global.System.IO.File.Exists(sFile) Then Global.System.IO.File.SetAttributes(sFile, FileAttributes.Normal)
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "SetAttribute")
        End Try
    End Sub

    Public Function FileSize(ByVal sFile As String) As Long
        Try
            If Not String.IsNullOrEmpty(sFile) AndAlso Global.System.IO.File.Exists(sFile) Then Return New FileInfo(sFile).Length
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "FileSize")
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Bytes of all files in the folder and its subfolders; 0 for a missing folder.
    ''' </summary>
    Public Function SizeDirectory(ByVal sPath As String) As Long
        Dim lSize As Long
        Try
            If Not Directory.Exists(sPath) Then Return 0
            For Each sFile As String In Directory.GetFiles(sPath, "*", SearchOption.AllDirectories)
                lSize += FileSize(sFile)
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "SizeDirectory")
        End Try
        Return lSize
    End Function

    Private Function DriveRoot(ByVal sDrive As String) As String
        If sDrive.Length = 1 Then sDrive &= ":\"
        Return Path.GetPathRoot(Path.GetFullPath(sDrive))
    End Function

    Public Function GetDiskTotalBytes(ByVal sDrive As String) As Long
        Try
            Return New DriveInfo(DriveRoot(sDrive)).TotalSize
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function GetDiskFreeBytes(ByVal sDrive As String) As Long
        Try
            Return New DriveInfo(DriveRoot(sDrive)).AvailableFreeSpace
        Catch ex As Exception
            Return 0
        End Try
    End Function
#End Region

#Region " Text files "
    Public Function TextFileToString(ByVal sFile As String) As String
        Try
            If Global.System.IO.File.Exists(sFile) Then Return Global.System.IO.File.ReadAllText(sFile, Encoding.Default)
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "TextFileToString: " & sFile)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Writes the text as the whole file, creating its folder.
    ''' </summary>
    Public Function StringToTextFile(ByVal sText As String, ByVal sFile As String) As Boolean
        Try
            MakeDirs(Path.GetDirectoryName(sFile))
            Global.System.IO.File.WriteAllText(sFile, sText, Encoding.Default)
            Return True
        Catch ex As Exception
            If Not gLogger Is Nothing Then gLogger.WriteException(ex, "Utils", "StringToTextFile: " & sFile)
            Return False
        End Try
    End Function

    Public Function AppendToTextFile(ByVal sText As String, ByVal sFile As String) As Boolean
        Try
            MakeDirs(Path.GetDirectoryName(sFile))
            Global.System.IO.File.AppendAllText(sFile, sText, Encoding.Default)
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "AppendToTextFile: " & sFile)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the file in Notepad, or in the system's text editor where there is no Notepad.
    ''' </summary>
    Public Sub ShowInNotepad(ByVal sFile As String, ByVal oStatus As StatusWrapper)
        Try
            If Not Global.System.IO.File.Exists(sFile) Then
                If Not oStatus Is Nothing Then oStatus.WarningMsg("The file " & sFile & " was not found.")
                Exit Sub
            End If
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Process.Start("notepad.exe", """" & sFile & """")
            Else
                Process.Start(New ProcessStartInfo(sFile) With {.UseShellExecute = True})
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "ShowInNotepad")
            If Not oStatus Is Nothing Then oStatus.ErrorMsg("The file could not be opened.")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the transcript as a rich text file the user picks.
    ''' </summary>
    Public Function SaveAsRichTextFile(ByVal oTranscript As Transcript, ByVal frmOwner As Form) As Boolean
        Using dlg As New SaveFileDialog
            dlg.Title = "Save As Rich Text File"
            dlg.Filter = "Rich Text Files (*.rtf)|*.rtf|All Files (*.*)|*.*"
            dlg.DefaultExt = "rtf"
            dlg.InitialDirectory = gProduct.PathData
            If dlg.ShowDialog(frmOwner) <> DialogResult.OK Then Return False
            Try
                oTranscript.SaveFile(dlg.FileName)
                Return True
            Catch ex As Exception
                gLogger.WriteException(ex, "Utils", "SaveAsRichTextFile")
                MsgBox("The file could not be saved.", MsgBoxStyle.Exclamation, "Save As Rich Text File")
                Return False
            End Try
        End Using
    End Function
#End Region

#Region " Conversions "
    ''' <summary>
    ''' The text as an Integer; 0 for text that isn't a number, which is logged when fLog is set.
    ''' </summary>
    Public Function SafeCInt(ByVal sText As Object, Optional ByVal fLog As Boolean = True) As Integer
        Try
            If sText Is Nothing OrElse IsDBNull(sText) Then Return 0
            Dim s As String = CStr(sText).Trim
            If s.Length = 0 Then Return 0
            If s.Equals("True", StringComparison.OrdinalIgnoreCase) Then Return -1
            If s.Equals("False", StringComparison.OrdinalIgnoreCase) Then Return 0
            Return CInt(CDbl(s))
        Catch ex As Exception
            If fLog Then gLogger.WriteException(ex, "Utils", "SafeCInt: " & CStr(sText))
            Return 0
        End Try
    End Function

    Public Function SafeConvertInteger(ByVal sText As String) As Integer
        Return SafeCInt(sText, False)
    End Function

    Public Function SafeCDouble(ByVal sText As Object, Optional ByVal fLog As Boolean = True) As Double
        Try
            If sText Is Nothing OrElse IsDBNull(sText) OrElse CStr(sText).Trim.Length = 0 Then Return 0
            Return CDbl(sText)
        Catch ex As Exception
            If fLog Then gLogger.WriteException(ex, "Utils", "SafeCDouble: " & CStr(sText))
            Return 0
        End Try
    End Function

    Public Function InchesToTwips(ByVal dInches As Double) As Integer
        Return CInt(Math.Round(dInches * 1440))
    End Function

    Public Function TwipsToInches(ByVal dTwips As Double) As Double
        Return dTwips / 1440
    End Function

    Public Function FormatInteger(ByVal lValue As Long) As String
        Return lValue.ToString("#,##0")
    End Function

    ''' <summary>
    ''' Two 16-bit values in one message parameter: iLow in the low word, iHigh in the high word.
    ''' </summary>
    Public Function PackIntegers(ByVal iLow As Integer, ByVal iHigh As Integer) As IntPtr
        Return New IntPtr((CLng(iHigh And &HFFFF) << 16) Or CLng(iLow And &HFFFF))
    End Function

    ''' <summary>
    ''' Splits an absolute line number (from 1) into the page and the line on that page.
    ''' </summary>
    Public Sub PageAndLineCalculation(ByVal iAbsoluteLine As Integer, ByVal iLinesPerPage As Integer, ByRef iLineOnPage As Integer, ByRef iPage As Integer)
        If iLinesPerPage <= 0 Then
            iPage = 1
            iLineOnPage = iAbsoluteLine
        ElseIf iAbsoluteLine <= 0 Then
            iPage = 1
            iLineOnPage = 1
        Else
            iPage = (iAbsoluteLine - 1) \ iLinesPerPage + 1
            iLineOnPage = (iAbsoluteLine - 1) Mod iLinesPerPage + 1
        End If
    End Sub

    ''' <summary>
    ''' How often the character occurs in the text, from the (0-based) position iStart on.
    ''' </summary>
    Public Function CountCharacter(ByVal sText As String, ByVal sCharacter As String, Optional ByVal iStart As Integer = 0) As Integer
        If String.IsNullOrEmpty(sText) OrElse String.IsNullOrEmpty(sCharacter) OrElse iStart >= sText.Length Then Return 0
        Dim iCount As Integer, i As Integer = sText.IndexOf(sCharacter(0), Math.Max(0, iStart))
        Do While i >= 0
            iCount += 1
            i = sText.IndexOf(sCharacter(0), i + 1)
        Loop
        Return iCount
    End Function

    Public Function convertToRomanNumerals(ByVal iNumber As Integer) As String
        Dim aiValues() As Integer = {1000, 900, 500, 400, 100, 90, 50, 40, 10, 9, 5, 4, 1}
        Dim asNumerals() As String = {"M", "CM", "D", "CD", "C", "XC", "L", "XL", "X", "IX", "V", "IV", "I"}
        Dim sb As New StringBuilder
        For i As Integer = 0 To aiValues.Length - 1
            Do While iNumber >= aiValues(i)
                sb.Append(asNumerals(i))
                iNumber -= aiValues(i)
            Loop
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Appends the value to the array, creating it when it is Nothing.
    ''' </summary>
    Public Sub AddArrayElement(ByRef asArray() As String, ByVal sValue As String)
        If asArray Is Nothing Then
            ReDim asArray(0)
        Else
            ReDim Preserve asArray(asArray.Length)
        End If
        asArray(asArray.Length - 1) = sValue
    End Sub
#End Region

#Region " Forms and controls "
    Public Sub CloseForm(ByVal frm As Form)
        Try
            If Not frm Is Nothing AndAlso Not frm.IsDisposed Then
                frm.Close()
                ' Mono takes no close while another window is modal and active, as an editor is when it
                ' closes the windows it opened: the close is asked again once that window's loop has
                ' ended. A window that cancels its own close hides itself, and stays.
                If Not frm.IsDisposed AndAlso frm.Visible Then frm.BeginInvoke(New MethodInvoker(AddressOf frm.Close))
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "CloseForm")
        End Try
    End Sub

    Public Sub ForceToFront(ByVal frm As Form)
        Try
            If frm.WindowState = FormWindowState.Minimized Then frm.WindowState = FormWindowState.Normal
            Dim fTopMost As Boolean = frm.TopMost
            frm.TopMost = True
            frm.BringToFront()
            frm.Activate()
            frm.TopMost = fTopMost
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "ForceToFront")
        End Try
    End Sub

    ''' <summary>
    ''' True when the clipboard was emptied.
    ''' </summary>
    Public Function ClearClipboard() As Boolean
        Try
            Clipboard.Clear()
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "ClearClipboard")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The value of sColumn in the grid's active row (or its first selected row), with the row's
    ''' index. False when no row is chosen.
    ''' </summary>
    Public Function GetSelectedValue(ByVal grd As Object, ByVal sColumn As String, ByRef sValue As String, ByRef iIndex As Integer) As Boolean
        Try
            Dim row As Object = grd.ActiveRow
            If row Is Nothing AndAlso grd.Selected.Rows.Count > 0 Then row = grd.Selected.Rows(0)
            If row Is Nothing Then Return False
            Dim o As Object = row.Cells(sColumn).Value
            If o Is Nothing OrElse IsDBNull(o) Then sValue = "" Else sValue = o.ToString
            iIndex = row.Index
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "GetSelectedValue")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Empty cells of the grid show and save as empty text, not as a null.
    ''' </summary>
    Public Sub SetNullable(ByVal grd As Object)
        Try
            grd.DisplayLayout.Override.NullText = ""
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "SetNullable")
        End Try
    End Sub

    ''' <summary>
    ''' The spacing of the row chosen in a combo that UtilsViewerSC.SetLineSpacing filled: the
    ''' values it selects by, in its row order.
    ''' </summary>
    Public Function GetLineSpacing(ByVal cbo As Object) As Integer
        Dim aiSpacing() As Integer = {20, 360, 480, 600, 720}
        Dim row As Object = cbo.SelectedRow
        If row Is Nothing Then Return aiSpacing(0)
        Dim i As Integer = row.Index
        If i < 0 OrElse i > aiSpacing.Length - 1 Then Return aiSpacing(0)
        Return aiSpacing(i)
    End Function

    ''' <summary>
    ''' Fills the CD/DVD combo: CD, and DVD where the burner writes DVDs. The choice only shows when
    ''' there is one to make.
    ''' </summary>
    Public Sub PrepareComboCDDVD(ByVal fSupportsDVD As Boolean, ByRef asCDDVD() As String, ByVal cbo As Object, ByVal lbl As Object)
        If fSupportsDVD Then asCDDVD = New String() {"CD", "DVD"} Else asCDDVD = New String() {"CD"}
        Dim mt(asCDDVD.Length - 1) As MemoryText
        For i As Integer = 0 To asCDDVD.Length - 1
            mt(i) = New MemoryText(asCDDVD(i))
        Next
        cbo.DataSource = mt
        cbo.DisplayMember = "Text"
        cbo.ValueMember = "Text"
        cbo.Value = asCDDVD(asCDDVD.Length - 1)
        cbo.Visible = fSupportsDVD
        lbl.Visible = fSupportsDVD
    End Sub
#End Region

#Region " Browse dialogs "
    Private Function BrowseOpen(ByVal frmOwner As Form, ByVal sInitialDirectory As String, ByVal sTitle As String, ByRef sFile As String, _
            ByVal sFilter As String, ByVal fMustExist As Boolean) As Boolean
        Using dlg As New OpenFileDialog
            dlg.Title = sTitle
            dlg.Filter = sFilter
            dlg.CheckFileExists = fMustExist
            If Not String.IsNullOrEmpty(sFile) Then dlg.FileName = Path.GetFileName(sFile)
            If Not String.IsNullOrEmpty(sInitialDirectory) AndAlso Directory.Exists(sInitialDirectory) Then
                dlg.InitialDirectory = sInitialDirectory
            ElseIf Not String.IsNullOrEmpty(sFile) AndAlso Path.IsPathRooted(sFile) Then
                dlg.InitialDirectory = Path.GetDirectoryName(sFile)
            End If
            If dlg.ShowDialog(frmOwner) <> DialogResult.OK Then Return False
            sFile = dlg.FileName
            Return True
        End Using
    End Function

    Private Function BrowseSave(ByVal frmOwner As Form, ByVal sInitialDirectory As String, ByVal sTitle As String, ByRef sFile As String, _
            ByVal sFilter As String) As Boolean
        Using dlg As New SaveFileDialog
            dlg.Title = sTitle
            dlg.Filter = sFilter
            If Not String.IsNullOrEmpty(sFile) Then dlg.FileName = Path.GetFileName(sFile)
            If Not String.IsNullOrEmpty(sInitialDirectory) AndAlso Directory.Exists(sInitialDirectory) Then dlg.InitialDirectory = sInitialDirectory
            If dlg.ShowDialog(frmOwner) <> DialogResult.OK Then Return False
            sFile = dlg.FileName
            Return True
        End Using
    End Function

    Private Function BrowseMany(ByVal frmOwner As Form, ByVal sTitle As String, ByVal sFilter As String, ByRef asFiles As List(Of String)) As Boolean
        Using dlg As New OpenFileDialog
            dlg.Title = sTitle
            dlg.Filter = sFilter
            dlg.Multiselect = True
            If dlg.ShowDialog(frmOwner) <> DialogResult.OK Then Return False
            asFiles = New List(Of String)(dlg.FileNames)
            Return True
        End Using
    End Function

    ''' <summary>
    ''' Rich text (fRichText) or any file; fRelative keeps only the name when the file lies in
    ''' sInitialDirectory.
    ''' </summary>
    Public Function BrowseForFile(ByVal frmOwner As Form, ByVal sInitialDirectory As String, ByVal sTitle As String, ByRef sFile As String, _
            ByVal fRichText As Boolean, ByVal fRelative As Boolean, ByVal fSave As Boolean, Optional ByVal sFilter As String = "") As Boolean
        If String.IsNullOrEmpty(sFilter) Then
            If fRichText Then sFilter = "Rich Text Files (*.rtf)|*.rtf|All Files (*.*)|*.*" Else sFilter = "All Files (*.*)|*.*"
        End If
        Dim fOK As Boolean
        If fSave Then fOK = BrowseSave(frmOwner, sInitialDirectory, sTitle, sFile, sFilter) Else fOK = BrowseOpen(frmOwner, sInitialDirectory, sTitle, sFile, sFilter, True)
        If fOK AndAlso fRelative AndAlso Not String.IsNullOrEmpty(sInitialDirectory) AndAlso _
                String.Compare(AddTrailingSlash(Path.GetDirectoryName(sFile)), AddTrailingSlash(sInitialDirectory), True) = 0 Then
            sFile = Path.GetFileName(sFile)
        End If
        Return fOK
    End Function

    Public Function BrowseForTextFile(ByVal frmOwner As Form, ByVal sInitialDirectory As String, ByVal sTitle As String, ByRef sFile As String, _
            ByVal fMustExist As Boolean, ByVal fSave As Boolean) As Boolean
        Const ksFilter As String = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If fSave Then Return BrowseSave(frmOwner, sInitialDirectory, sTitle, sFile, ksFilter)
        Return BrowseOpen(frmOwner, sInitialDirectory, sTitle, sFile, ksFilter, fMustExist)
    End Function

    Public Function BrowseForWordsFile(ByVal frmOwner As Form, ByVal sInitialDirectory As String, ByVal sTitle As String, ByRef sFile As String, ByVal fMustExist As Boolean) As Boolean
        Return BrowseOpen(frmOwner, sInitialDirectory, sTitle, sFile, "Text Files (*.txt)|*.txt|Rich Text Files (*.rtf)|*.rtf|All Files (*.*)|*.*", fMustExist)
    End Function

    Public Function BrowseForWordProcessorFile(ByVal frmOwner As Form, ByVal sTitle As String, ByRef sFile As String) As Boolean
        Return BrowseOpen(frmOwner, gProduct.PathPresent, sTitle, sFile, "Documents (*.rtf;*.doc;*.docx;*.wpd;*.txt)|*.rtf;*.doc;*.docx;*.wpd;*.txt|All Files (*.*)|*.*", True)
    End Function

    Public Function BrowseForStyleAttachment(ByVal frmOwner As Form, ByVal sInitialDirectory As String, ByRef sFile As String) As Boolean
        Return BrowseOpen(frmOwner, sInitialDirectory, "Style Attachment", sFile, "Rich Text Files (*.rtf)|*.rtf|All Files (*.*)|*.*", True)
    End Function

    Public Function BrowseForPrintSetZipFile(ByVal frmOwner As Form, ByVal sInitialDirectory As String, ByVal sTitle As String, ByRef sFile As String, ByVal fMustExist As Boolean) As Boolean
        Return BrowseOpen(frmOwner, sInitialDirectory, sTitle, sFile, "Zip Files (*.zip)|*.zip|All Files (*.*)|*.*", fMustExist)
    End Function

    ''' <summary>
    ''' A seating chart file to open, or with fSave one to save to; fOkClicked tells whether the
    ''' dialog ended with OK.
    ''' </summary>
    Public Function BrowseForSeatingChart(ByVal frmOwner As Form, ByVal sInitialDirectory As String, ByVal sTitle As String, ByRef sFile As String, _
            ByRef fOkClicked As Boolean, ByVal fSave As Boolean) As Boolean
        Const ksFilter As String = "Seating Charts (*.seatingchart)|*.seatingchart|All Files (*.*)|*.*"
        If fSave Then
            fOkClicked = BrowseSave(frmOwner, sInitialDirectory, sTitle, sFile, ksFilter)
        Else
            fOkClicked = BrowseOpen(frmOwner, sInitialDirectory, sTitle, sFile, ksFilter, True)
        End If
        Return fOkClicked
    End Function

    Public Function BrowseForImage(ByVal frmOwner As Form, ByVal sInitialDirectory As String, ByRef sFile As String) As Boolean
        Return BrowseOpen(frmOwner, sInitialDirectory, "Image", sFile, "Images (*.bmp;*.jpg;*.jpeg;*.gif;*.png)|*.bmp;*.jpg;*.jpeg;*.gif;*.png|All Files (*.*)|*.*", True)
    End Function

    Public Function BrowseForAudio(ByVal frmOwner As Form, ByRef asFiles As List(Of String)) As Boolean
        Return BrowseMany(frmOwner, "Audio Files", "Audio Files (*.wav;*.mp2;*.mp3;*.mpeg;*.asf;*.mov;*.wma;*.mpg)|*.wav;*.mp2;*.mp3;*.mpeg;*.asf;*.mov;*.wma;*.mpg|All Files (*.*)|*.*", asFiles)
    End Function

    Public Function BrowseForOther(ByVal frmOwner As Form, ByRef asFiles As List(Of String)) As Boolean
        Return BrowseMany(frmOwner, "Files", "All Files (*.*)|*.*", asFiles)
    End Function

    ''' <summary>
    ''' Lets the user pick a folder; sPath starts the dialog and receives the choice, with a
    ''' trailing slash.
    ''' </summary>
    Public Function BrowseForFolder(ByVal frmOwner As Form, ByRef sPath As String) As Boolean
        Using dlg As New FolderBrowserDialog
            If Not String.IsNullOrEmpty(sPath) AndAlso Directory.Exists(sPath) Then dlg.SelectedPath = sPath
            If dlg.ShowDialog(frmOwner) <> DialogResult.OK Then Return False
            sPath = AddTrailingSlash(dlg.SelectedPath)
            Return True
        End Using
    End Function

    Public Function BrowseForFolderMartel(ByVal frmOwner As Form, ByRef sPath As String) As Boolean
        Return BrowseForFolder(frmOwner, sPath)
    End Function
#End Region

#Region " Processes, programs and the machine "
    ''' <summary>
    ''' Ends every process of that name (without ".exe").
    ''' </summary>
    Public Sub KillProcess(ByVal sName As String)
        Try
            For Each p As Process In Process.GetProcessesByName(Path.GetFileNameWithoutExtension(sName))
                Try
                    p.Kill()
                Catch ex As Exception
                    gLogger.WriteException(ex, "Utils", "KillProcess: " & sName)
                End Try
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "KillProcess")
        End Try
    End Sub

    ''' <summary>
    ''' Mutes or unmutes the speech engine's microphone through the AudioHelper program.
    ''' </summary>
    Public Sub MuteUnmuteSREMic(ByVal fMute As Boolean)
        Try
            Dim sHelper As String = gProduct.PathBinary & "AudioHelper.exe"
            If Not Global.System.IO.File.Exists(sHelper) Then Exit Sub
            Process.Start(New ProcessStartInfo(sHelper, """"" " & fMute.ToString.ToLower & " " & gOptions.MuteDefaultCaptureDevice.ToString.ToLower) _
                          With {.UseShellExecute = False, .CreateNoWindow = True})
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "MuteUnmuteSREMic")
        End Try
    End Sub

    ''' <summary>
    ''' The program's version: major.minor, or with fLong the full four parts.
    ''' </summary>
    Public Function ProductVersion(ByVal fLong As Boolean) As String
        Dim v As Version = GetType(Utils).Assembly.GetName.Version
        If fLong Then Return v.ToString(4)
        Return v.ToString(2)
    End Function

    ''' <summary>
    ''' The code of the registered edition (Product.ProductPKID), "" before registration.
    ''' </summary>
    Public Function GetProductCodeUtil() As String
        If gProduct Is Nothing Then Return ""
        Return gProduct.ProductPKID.ToString
    End Function

    ''' <summary>
    ''' The serial number of the system disk's volume, as eight hex digits. Windows keeps it in the
    ''' volume; elsewhere the file system's UUID stands for it, or else the machine's id.
    ''' </summary>
    Public Function GetHDSerial() As String
        Try
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Dim sRoot As String = Path.GetPathRoot(Environment.SystemDirectory)
                Using searcher As New System.Management.ManagementObjectSearcher("SELECT VolumeSerialNumber FROM Win32_LogicalDisk WHERE DeviceID='" & sRoot.TrimEnd("\"c) & "'")
                    For Each mo As System.Management.ManagementObject In searcher.Get
                        Return CStr(mo("VolumeSerialNumber"))
                    Next
                End Using
            Else
                If Directory.Exists("/dev/disk/by-uuid") Then
                    ' The first in name order, so the same machine always gives the same serial.
                    Dim asLinks() As String = Directory.GetFileSystemEntries("/dev/disk/by-uuid")
                    Array.Sort(asLinks, StringComparer.Ordinal)
                    If asLinks.Length > 0 Then Return Path.GetFileName(asLinks(0)).Replace("-", "").ToUpper
                End If
                ' Where no disk is listed by its UUID (a container), this machine's own id.
                If IO.File.Exists("/etc/machine-id") Then Return IO.File.ReadAllText("/etc/machine-id").Trim.ToUpper
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "GetHDSerial")
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' The address of the first network adapter that has one (loopback left out), as twelve hex
    ''' digits.
    ''' </summary>
    Public Function GetMacAddress() As String
        Try
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces
                If nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                    Dim s As String = nic.GetPhysicalAddress.ToString
                    If s.Length > 0 AndAlso s.Trim("0"c).Length > 0 Then Return s
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "GetMacAddress")
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' The web browsers installed on this machine, the default first.
    ''' </summary>
    Public Function WebBrowserList() As List(Of String)
        Dim browsers As New List(Of String)
        Try
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Clients\StartMenuInternet")
                    If Not key Is Nothing Then
                        For Each sName As String In key.GetSubKeyNames
                            Using cmd As Microsoft.Win32.RegistryKey = key.OpenSubKey(sName & "\shell\open\command")
                                If Not cmd Is Nothing Then
                                    Dim s As String = CStr(cmd.GetValue("", "")).Trim(""""c)
                                    If Global.System.IO.File.Exists(s) Then browsers.Add(s)
                                End If
                            End Using
                        Next
                    End If
                End Using
            Else
                For Each s As String In New String() {"/usr/bin/xdg-open", "/usr/bin/firefox", "/usr/bin/chromium"}
                    If Global.System.IO.File.Exists(s) Then browsers.Add(s)
                Next
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "WebBrowserList")
        End Try
        Return browsers
    End Function
#End Region

#Region " Jobs, logs and rules "
    ''' <summary>
    ''' Counts the pages of every current, history and courtroom job (JobCalculator).
    ''' </summary>
    Public Sub calculateAllJobPages()
        Try
            Dim jobs As New List(Of Job)
            For Each sPath As String In New String() {gProduct.PathJob, gProduct.PathHistory, gProduct.PathCourtroom}
                If Directory.Exists(sPath) Then
                    For Each sFile As String In Directory.GetFiles(sPath, "*.job")
                        jobs.Add(New Job(sFile))
                    Next
                End If
            Next
            Using frm As New JobCalculator(jobs)
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "calculateAllJobPages")
        End Try
    End Sub

    ''' <summary>
    ''' Packs the settings, the logs and what support asks for about the machine (processes,
    ''' startup programs, notes) into the zip sZipFile. The zip reports its end to frmOwner.
    ''' </summary>
    Public Sub GatherLogs(ByVal frmOwner As Form, ByVal sZipFile As String, ByVal sIniFile As String, ByVal sLogFile As String, ByVal oZip As Object)
        Dim sRoot As String = DataPathRoot()
        Dim sb As New StringBuilder
        For Each p As Process In Process.GetProcesses
            Try
                sb.AppendLine(p.ProcessName & vbTab & p.Id.ToString)
            Catch
            End Try
        Next
        StringToTextFile(sb.ToString, sRoot & "processes_gathered_by_bririzo_support.txt")
        StringToTextFile(Environment.OSVersion.ToString & vbCrLf & Environment.Version.ToString & vbCrLf, sRoot & "installed_programs_gathered_by_bririzo_support.txt")
        StringToTextFile(String.Join(vbCrLf, Environment.GetCommandLineArgs) & vbCrLf, sRoot & "startup_programs_gathered_by_bririzo_support.txt")
        StringToTextFile(gProduct.ProductName & " " & ProductVersion(True) & vbCrLf & Now.ToString & vbCrLf, sRoot & "notes_gathered_by_bririzo_support.txt")

        Dim fExceedsMax As Boolean
        oZip.Clear()
        oZip.File = sZipFile
        For Each sFile As String In New String() {sIniFile, sLogFile, gProduct.FileBootLog, gProduct.FileSpeechGateINI, gProduct.FileStreamINI, gProduct.FileRecorderINI, _
                sRoot & "processes_gathered_by_bririzo_support.txt", sRoot & "installed_programs_gathered_by_bririzo_support.txt", _
                sRoot & "startup_programs_gathered_by_bririzo_support.txt", sRoot & "notes_gathered_by_bririzo_support.txt", _
                sRoot & "SpeechEngineSDK.log", sRoot & "Utterance.log", sRoot & "Garrozo.log", sRoot & "Recorder.log"}
            If Global.System.IO.File.Exists(sFile) Then oZip.AddFile(sFile)
        Next
        oZip.Build(fExceedsMax)
    End Sub

    ''' <summary>
    ''' Zips the rule files of a realtime rules folder into sDestination\&lt;folder name&gt;.zip.
    ''' </summary>
    Public Sub ExportRealtimeRules(ByVal frmOwner As Form, ByVal sRulesFolder As String, ByVal oZip As Object, ByVal sDestination As String)
        Try
            If String.IsNullOrEmpty(sDestination) OrElse Not Directory.Exists(sRulesFolder) Then Exit Sub
            Dim sName As String = GetLastFolder(AddTrailingSlash(sRulesFolder))
            Dim fExceedsMax As Boolean
            oZip.Clear()
            oZip.File = AddTrailingSlash(sDestination) & sName & ".zip"
            For Each sFile As String In Directory.GetFiles(sRulesFolder, "*.txt")
                oZip.AddFile(sFile)
            Next
            oZip.Build(fExceedsMax)
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "ExportRealtimeRules")
        End Try
    End Sub

    ''' <summary>
    ''' Unpacks an exported rules zip into a rules folder of its own name.
    ''' </summary>
    Public Sub ImportRealtimeRules(ByVal sZipFile As String)
        Try
            Dim oUnzip As New Unzip(0)
            oUnzip.File = sZipFile
            oUnzip.ExtractRealtimeRules()
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "ImportRealtimeRules")
        End Try
    End Sub
#End Region


#Region " Network "
    ''' <summary>
    ''' The first IPv4 address of this machine that isn't the loopback; False when there is none.
    ''' </summary>
    Public Function LocalIpAddress(ByRef sAddress As String) As Boolean
        Try
            For Each ip As System.Net.IPAddress In System.Net.Dns.GetHostAddresses(System.Net.Dns.GetHostName)
                If ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork AndAlso Not System.Net.IPAddress.IsLoopback(ip) Then
                    sAddress = ip.ToString
                    Return True
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "LocalIpAddress")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The port on this machine, for a program of its own listening there.
    ''' </summary>
    Public Function LocalIpEndpoint(ByVal iPort As Integer) As System.Net.IPEndPoint
        Return New System.Net.IPEndPoint(System.Net.IPAddress.Loopback, iPort)
    End Function

    ''' <summary>
    ''' True when a connection to the host's port opens within three seconds.
    ''' </summary>
    Public Function checkport(ByVal sHost As String, ByVal iPort As Integer) As Boolean
        Try
            Using client As New System.Net.Sockets.TcpClient
                Dim result As IAsyncResult = client.BeginConnect(sHost, iPort, Nothing, Nothing)
                If Not result.AsyncWaitHandle.WaitOne(3000) Then Return False
                client.EndConnect(result)
                Return client.Connected
            End Using
        Catch ex As Exception
            gLogger.WriteException(ex, "Utils", "checkport")
            Return False
        End Try
    End Function
#End Region

End Module
