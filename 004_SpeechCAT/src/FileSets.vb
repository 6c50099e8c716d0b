''' <summary>
''' Callers both read and assign paths through the default indexer, so an implementation must store
''' an assigned path and return it on the next read.
''' </summary>
Public MustInherit Class FileSet
    Default Public MustOverride Property ContainedFiles(ByVal iIndex As Integer) As String
    Public MustOverride ReadOnly Property ContainedFileCount() As Integer
End Class

Public Class FileSets

    ''' <summary>
    ''' Only the first miCount entries are visited by every loop in this class, so miCount must not
    ''' exceed the array length.
    ''' </summary>
    Protected mFileSet() As FileSet
    Protected miCount As Integer
    Protected mStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    ' information on renamed files
    ' for each file that has to be renamed (i.e. a collision is detected) this file has to be renamed
    ' this information is stored in the following arrays
    ' example : 
    '        File1.wav became File1-1.wav because of a collision
    '        If File1.wav is contained in the past into a Case or Job
    '                -> the case or the job have to be updated so that they point to the renamed file for this name
    '        We need as well to know if the renamed file is the same as a wave file or an acquired file for example
    '                this is because when a wave file gets renamed, the acquired index 0 should point to the renamed file
    '                and when an acquired file gets renamed, the wave file linked to it should point to the renamed file
    Protected msOriginalName() As String
    ''' <summary>
    ''' These four arrays run in parallel, and entry k describes one renamed position: set index,
    ''' file index, first name and latest name; miRenamedCount is how many entries are in use.
    ''' </summary>
    Protected msFinalName() As String
    Protected miJobSetIndex() As Integer
    Protected miContainedFileIndex() As Integer
    Protected miRenamedCount As Integer

    Public Sub New(ByVal oStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar)
        mStatus = oStatus
    End Sub

    ''' <summary>
    ''' Returns True when any contained path collides and appends each colliding path to sFiles;
    ''' when none collide, sFiles is left exactly as the caller passed it.
    ''' </summary>
    Public Function CollisionsExist(ByRef fError As Boolean, ByRef sFiles() As String) As Boolean
        Dim i, j, iCount As Integer
        Dim iStart As Integer
        If sFiles IsNot Nothing Then iStart = sFiles.Length
        iCount = iStart

        For i = 0 To miCount - 1
            For j = 0 To mFileSet(i).ContainedFileCount - 1
                ' Nothing is renamed here, so if two sets hold the same path, both occurrences are
                ' listed, because each one collides with the other.
                If FindCollision(fError, mFileSet(i).ContainedFiles(j), i, j) Then
                    ' sFiles grows by one slot per collision, and the indices follow set order and
                    ' then file order.
                    ReDim Preserve sFiles(iCount)
                    sFiles(iCount) = mFileSet(i).ContainedFiles(j)
                    iCount += 1
                End If
            Next j
        Next i

        CollisionsExist = (iCount > iStart)

    End Function

    ''' <summary>
    ''' A path collides if it already exists on disk or if the same string appears at any other set
    ''' and index position; on an exception it returns False with fError set to True.
    ''' </summary>
    Protected Overridable Function FindCollision(ByRef fError As Boolean, ByVal sFile As String, ByVal iJobSetIndex As Integer, ByVal iContainedFileIndex As Integer) As Boolean
        Dim i, j As Integer

        Try
            ' first check disk collision
            ' that is when file exists but is not listed in other tabs
            ' so it would be a collision to ADD it
            If System.IO.File.Exists(Win32API.ActualPath(sFile)) Then
                FindCollision = True
                Return FindCollision
            End If

            ' then check collisions between files that are listed as having to be added
            For i = 0 To miCount - 1
                For j = 0 To mFileSet(i).ContainedFileCount - 1
                    ' This is an exact, case-sensitive string comparison, and the index pair skips
                    ' the path's own position.
                    If sFile = mFileSet(i).ContainedFiles(j) Then
                        If i <> iJobSetIndex OrElse j <> iContainedFileIndex Then
                            FindCollision = True
                            Return FindCollision
                        End If
                    End If
                Next j
            Next i
        Catch ex As Exception                                       ' cannot see a case where an exception will arise 
            fError = True
            gLogger.WriteException(ex, "FileSets", "FindCollision")
        End Try
    End Function

    Public Sub RenameCollisions(ByRef fError As Boolean)
        Dim i, j, k As Integer
        Dim fCollisionExists, fRenamedFileFound As Boolean
        Try
            miRenamedCount = 0
            ' Passes repeat until one pass finds no collision, because a new name can itself
            ' collide; for example, if C:\A\File1.wav exists, it becomes C:\A\FILE1-1.WAV, and if
            ' that also exists, the next pass makes C:\A\FILE1-1-1.WAV.
            Do
                fCollisionExists = False

                For i = 0 To miCount - 1
                    For j = 0 To mFileSet(i).ContainedFileCount - 1
                        ' With duplicates in sets 0 and 1, only the set 0 copy is renamed; when
                        ' set 1 is checked, the set 0 path has already changed, so it no longer
                        ' matches.
                        If FindCollision(fError, mFileSet(i).ContainedFiles(j), i, j) Then
                            If fError Then Return
                            fCollisionExists = True
                            ' rename collision
                            Dim sOriginalName As String = mFileSet(i).ContainedFiles(j)
                            ' The new name is written back through the indexer, so later
                            ' FindCollision calls in this same pass already see it.
                            mFileSet(i).ContainedFiles(j) = RenameCollision(mFileSet(i).ContainedFiles(j))

                            ' and then record info about the rename so that we can rename all the files contained in job set 
                            ' that do point to the original name
                            If System.IO.Path.GetExtension(sOriginalName).ToUpper <> ".JOB" Then
                                fRenamedFileFound = False
                                ' When this position was already renamed in an earlier pass, only
                                ' its final name is updated, and the first original name is kept;
                                ' then C:\A\File1.wav maps straight to C:\A\FILE1-1-1.WAV.
                                For k = 0 To miRenamedCount - 1
                                    If miJobSetIndex(k) = i AndAlso miContainedFileIndex(k) = j Then
                                        msFinalName(k) = mFileSet(i).ContainedFiles(j)
                                        fRenamedFileFound = True
                                        Exit For
                                    End If
                                Next k
                                ' if not found then create new entry
                                If Not fRenamedFileFound Then
                                    ' All four arrays grow together, which keeps index k aligned
                                    ' across them.
                                    ReDim Preserve msOriginalName(miRenamedCount), msFinalName(miRenamedCount), miJobSetIndex(miRenamedCount), miContainedFileIndex(miRenamedCount)
                                    msOriginalName(miRenamedCount) = sOriginalName.ToUpper.Replace("/", "\")
                                    msFinalName(miRenamedCount) = mFileSet(i).ContainedFiles(j)
                                    miJobSetIndex(miRenamedCount) = i
                                    miContainedFileIndex(miRenamedCount) = j
                                    miRenamedCount += 1
                                End If
                            End If
                        End If

                    Next j
                Next i
            Loop While fCollisionExists
        Catch ex As Exception                                       ' cannot see a case where an exception will arise 
            fError = True
            gLogger.WriteException(ex, "FileSets", "RenameCollisions")
        End Try
    End Sub

    ''' <summary>
    ''' Appends "-1" before the extension and upper-cases the whole result; for example,
    ''' C:\A\File1.wav becomes C:\A\FILE1-1.WAV.
    ''' </summary>
    Private Function RenameCollision(ByVal sFile As String) As String
        Dim sPath, sExt, sName As String

        sPath = System.IO.Path.GetDirectoryName(sFile)
        sExt = System.IO.Path.GetExtension(sFile)
        sName = System.IO.Path.GetFileNameWithoutExtension(sFile)
        sName &= "-1"

        RenameCollision = (sPath & "\" & sName & sExt).ToUpper

    End Function

    ''' <summary>
    ''' Rewrites references inside the .JOB, .CASE and .STYLE files of one set, using the rename
    ''' table that RenameCollisions fills; when the table is empty, nothing is opened.
    ''' </summary>
    Protected Sub HandleRenamedFiles(ByVal iFileSet As Integer)
        Dim i, j, k, iCount As Integer
        Dim iFileType As Job.SCATFileType
        Dim oJob As Job
        Dim oCase As ASCase
        Dim oStyle As Style
        Dim sFilePath, sCert, sCover, sLayout As String

        ' if some renamed files then change contained files of job that may make reference to these renamed files
        If miRenamedCount <> 0 Then
            For i = 0 To mFileSet(iFileSet).ContainedFileCount - 1
                ' Only files already present on disk are opened, and paths that don't exist are
                ' skipped without error.
                If System.IO.File.Exists(Win32API.ActualPath(mFileSet(iFileSet).ContainedFiles(i))) Then
                    Select Case System.IO.Path.GetExtension(mFileSet(iFileSet).ContainedFiles(i)).ToUpper
                        Case ".JOB"
                            oJob = New Job(mFileSet(iFileSet).ContainedFiles(i))
                            With oJob
                                ' This steps through every enum value from CaseFile to
                                ' OtherAcquired in numeric order, treating each as a single path
                                ' on the job.
                                For iFileType = Job.SCATFileType.CaseFile To Job.SCATFileType.OtherAcquired
                                    ' case file and wave files are handled separetely so that the attributes of the controls can be set
                                    If .Paths(iFileType) IsNot Nothing AndAlso .Paths(iFileType).Length > 0 Then
                                        ' Each path is upper-cased, with \ for /, before it is compared
                                        ' with the recorded original names, and the loop does not stop at
                                        ' the first match, so a later matching entry overwrites an
                                        ' earlier one.
                                        sFilePath = .Paths(iFileType).ToUpper.Replace("/", "\")
                                        For j = 0 To miRenamedCount - 1
                                            If sFilePath = msOriginalName(j) Then
                                                .Paths(iFileType) = Win32API.ActualPath(msFinalName(j))
                                            End If
                                        Next j
                                    End If
                                Next iFileType

                                ' Here each type is a list whose length comes from the job's count
                                ' property for that type, and each indexed path is checked against
                                ' the rename table in the same way.
                                For iFileType = Job.SCATFileType.Wave To Job.SCATFileType.HiddenPresent
                                    Select Case iFileType
                                        Case Job.SCATFileType.Wave
                                            iCount = .WaveFileCount
                                        Case Job.SCATFileType.Acquired
                                            iCount = .AcquiredFileCount
                                        Case Job.SCATFileType.HiddenPresent
                                            iCount = .HiddenPresentFileCount
                                        Case Job.SCATFileType.OtherAcquired
                                            iCount = .OtherFileCount
                                        Case Job.SCATFileType.MirroredWave
                                            iCount = .WaveFileCount
                                        Case Else
                                            iCount = 0
                                    End Select
                                    For k = 0 To iCount - 1
                                        If .Paths(iFileType, k) IsNot Nothing AndAlso .Paths(iFileType, k).Length > 0 Then
                                            sFilePath = .Paths(iFileType, k).ToUpper.Replace("/", "\")
                                            For j = 0 To miRenamedCount - 1
                                                If sFilePath = msOriginalName(j) Then
                                                    .Paths(iFileType, k) = Win32API.ActualPath(msFinalName(j))
                                                End If
                                            Next j
                                        End If
                                    Next k
                                Next iFileType
                            End With
                        Case ".CASE"
                            oCase = New ASCase(mFileSet(iFileSet).ContainedFiles(i))
                            ' A case holds only one reference to check, its style file.
                            sFilePath = oCase.StyleFile.ToUpper.Replace("/", "\")
                            For j = 0 To miRenamedCount - 1
                                If sFilePath = msOriginalName(j) Then
                                    oCase.StyleFile = Win32API.ActualPath(msFinalName(j))
                                End If
                            Next j
                        Case ".STYLE"
                            oStyle = New Style(mFileSet(iFileSet).ContainedFiles(i))
                            sCert = oStyle.Cert.ToUpper.Replace("/", "\")
                            sCover = oStyle.Cover.ToUpper.Replace("/", "\")
                            sLayout = oStyle.Layout.ToUpper.Replace("/", "\")
                            ' The ElseIf chain updates at most one of Cert, Cover or Layout per
                            ' table entry, checked in that order.
                            For j = 0 To miRenamedCount - 1
                                If sCert = msOriginalName(j) Then
                                    oStyle.Cert = Win32API.ActualPath(msFinalName(j))
                                ElseIf sCover = msOriginalName(j) Then
                                    oStyle.Cover = Win32API.ActualPath(msFinalName(j))
                                ElseIf sLayout = msOriginalName(j) Then
                                    oStyle.Layout = Win32API.ActualPath(msFinalName(j))
                                End If
                            Next j
                    End Select
                End If
            Next i
        End If
    End Sub

End Class
