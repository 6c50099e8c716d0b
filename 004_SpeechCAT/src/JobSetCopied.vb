''' <summary>
''' Treats a folder of copied job folders as one job set. Each file's source path and its
''' destination under the data area are kept in two arrays that share indexes. The constructor fills
''' both arrays, and the indexer, count and extract methods read them.
''' </summary>
Public Class JobSetCopied
    Inherits JobSet

    ' VB 6 Name: JobSetCopied.cls

    Private msFileNamesSource() As String = Nothing
    Private msFileNamesFinal() As String = Nothing
    ''' <summary>
    ''' Number of listed files. Both arrays hold exactly this many entries, and they stay Nothing
    ''' when it is zero.
    ''' </summary>
    Private miCount As Integer

    Public Sub New(ByVal sFile As String, ByVal SetType As SetType, ByVal oStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar)
        ' Initialize a Copied Job Set object.  Loop through all subdirectories and create a file list of all
        ' files in those subdirectories.
        MyBase.New(sFile, SetType, oStatus)

        ' Must run here, because every other member reads the arrays and the count that it fills.
        SetFileList()
    End Sub
    Public Overrides ReadOnly Property SetName() As String ' ReadOnly
        Get
            ' Returns the text after the first dot anywhere in msFile, so "C:\Copy\Smith.Jobs"
            ' gives "Jobs". With no dot, InStr yields 0 and Mid returns the whole path.
            Dim i As Integer = InStr(msFile, ".")

            SetName = Mid(msFile, i + 1)
        End Get
    End Property
    Default Public Overrides Property ContainedFiles(ByVal iIndex As Integer) As String
        Get
            ' Reads the destination path in upper case. An index at or past miCount gives Nothing,
            ' and the setter ignores it.
            If iIndex < miCount Then ContainedFiles = msFileNamesFinal(iIndex).ToUpper() Else ContainedFiles = Nothing
        End Get
        Set(ByVal Value As String)
            If iIndex < miCount Then msFileNamesFinal(iIndex) = Win32API.ActualPath(Value)
        End Set
    End Property
    Public Overrides ReadOnly Property ContainedFileCount() As Integer
        Get
            ContainedFileCount = miCount
        End Get
    End Property
    ''' <summary>
    ''' Lists only the files directly inside each immediate subfolder of msFile. Files in msFile
    ''' itself, or in deeper folders, are not listed.
    ''' </summary>
    Private Sub SetFileList()
        Dim sFiles() As String
        Dim sDirs() As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        ' Enumerate through all subdirectories and built up the file list for each subdirectory.
        ' In addition to the source path, a destination path must be built in the data directory.
        ' The subdirectory is part of the file name.

        sDirs = System.IO.Directory.GetDirectories(Win32API.ActualPath(msFile))

        miCount = 0

        If Not sDirs Is Nothing Then
            For i = 0 To sDirs.GetUpperBound(0)
                sFiles = System.IO.Directory.GetFiles(sDirs(i))
                If Not sFiles Is Nothing Then
                    For j = 0 To sFiles.GetUpperBound(0)
                        ' Both arrays grow by one entry per file, so their indexes stay paired.
                        ReDim Preserve msFileNamesSource(miCount)
                        ReDim Preserve msFileNamesFinal(miCount)
                        msFileNamesSource(miCount) = sFiles(j)
                        k = InStrRev(sFiles(j).Replace("/", "\"), "\")
                        ' The second search finds the separator before the file's parent folder.
                        ' So "D:\Copy\Case1\A.JOB" keeps "Case1\A.JOB", which is appended to
                        ' PathData and found where it really is.
                        k = InStrRev(sFiles(j).Replace("/", "\"), "\", k - 1)
                        msFileNamesFinal(miCount) = Win32API.ActualPath(gProduct.PathData & Mid(sFiles(j), k + 1))
                        miCount += 1
                    Next j
                End If
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Copies every listed file that passes the filters over its destination, sets its attributes
    ''' and advances the progress bar once per file. An exception ends the loop and is logged, and
    ''' later files are left uncopied.
    ''' </summary>
    Public Overrides Sub Extract(ByVal fIncludeAudio As Boolean, ByVal fIncludeVoiceData As Boolean, ByVal fIncludeVideo As Boolean, ByVal fIncludeMirror As Boolean)
        Dim fOK As Boolean
        Dim s As String
        Dim i As Integer

        ' Extract All Files

        Try
            Dim oPanel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = mStatus.Panels("ProgressMajor")
            oPanel.ProgressBarInfo.Label = "Copying"
            oPanel.ProgressBarInfo.Maximum = miCount
            oPanel.ProgressBarInfo.Value = 0

            For i = 0 To miCount - 1
                fOK = True

                s = System.IO.Path.GetExtension(msFileNamesSource(i)).ToUpper()
                ' A .WAV file is kept when either audio or mirror data is wanted.
                If Not fIncludeAudio AndAlso Not fIncludeMirror Then
                    If s = ".WAV" Then fOK = False
                End If

                If Not fIncludeVideo Then
                    If s = ".AVI" Then fOK = False
                End If

                If Not fIncludeVoiceData Then
                    ' Let's set fOK to false if it is a voice data file or the original name has 
                    ' scansoft or viavoice in it.

                    If s = ".MSS" OrElse s = ".AWL" OrElse s = ".DRA" OrElse s = ".VPS" OrElse _
                        InStr(msFileNamesSource(i).ToUpper(), "SCANSOFT") > 0 OrElse _
                        InStr(msFileNamesSource(i).ToUpper(), "VIAVOICE") > 0 Then fOK = False
                End If

                ' A source that no longer exists is skipped, but it still counts toward the
                ' progress bar.
                If fOK AndAlso System.IO.File.Exists(msFileNamesSource(i)) Then
                    SafeCopyFile(msFileNamesSource(i), msFileNamesFinal(i), True)
                    SetAttribute((msFileNamesFinal(i)))
                End If

                mStatus.Panels("ProgressMajor").ProgressBarInfo.Value += 1
            Next i
        Catch oEX As Exception
            gLogger.WriteException(oEX, "JobSetCopied", "Extract")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the sources with the given extension into sDestinationPath under their own names, and
    ''' records the new paths in sFiles from index 0. No separator is added between path and name,
    ''' and sFiles is left as passed when nothing matches.
    ''' </summary>
    Protected Overrides Sub ExtractFilesUsingOriginalNames(ByVal sDestinationPath As String, ByVal sExtension As String, ByRef sFiles() As String)
        Dim i As Integer
        Dim j As Integer

        sExtension = sExtension.ToUpper()

        For i = 0 To miCount - 1
            If System.IO.Path.GetExtension(msFileNamesSource(i)).ToUpper() = sExtension Then
                ReDim Preserve sFiles(j)
                sFiles(j) = sDestinationPath & System.IO.Path.GetFileName(msFileNamesSource(i))
                SafeCopyFile(msFileNamesSource(i), sFiles(j), True)
                j += 1
            End If
        Next i
    End Sub

End Class
