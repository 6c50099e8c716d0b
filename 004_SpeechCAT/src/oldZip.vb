Option Explicit On
Option Strict On


Imports System.IO

''' <summary>
''' Wraps the CDZipNET component. Callers Clear it, set File, queue items with AddFile or
''' AddDirectory, then call Build. Progress comes back through the Progress and ProgressFileName
''' events, and Cancel takes effect through the component's status callbacks.
''' </summary>
Public Class OldZip

    ''' <summary>
    ''' Replaced in the constructor; because it is WithEvents, the handlers below follow the new
    ''' instance.
    ''' </summary>
    Private WithEvents mzip As New CDZipNET()

    Public Event Progress(ByVal sItemName As String, ByVal iPercent As Integer)
    Public Event ProgressFileName(ByVal sItemName As String, ByVal iPercent As Integer)

    ''' <summary>
    ''' Read by both status handlers and handed back to the component; reset by Clear and by Build.
    ''' </summary>
    Private mfCancel As Boolean

    '////////////////////////////////////////////////////////////////////////////////////////

    Public Function AddFile(ByVal sFile As String) As Boolean

        Try

            ' Missing files are rejected and the function returns False, with nothing added.
            If (mzip IsNot Nothing) AndAlso (sFile IsNot Nothing) AndAlso (System.IO.File.Exists(sFile)) Then

                ' Each path is quoted and space-separated, so a path with spaces stays one item,
                ' for example " "C:\a b.txt" ".
                mzip.ItemList += " """ + sFile + """ "

                Return (True)

            End If

        Catch excp As Exception

            Main.gLogger.WriteException(excp, "Zip", "AddFile")

        End Try

    End Function

    '////////////////////////////////////////////////////////////////////////////////////////

    Public Function AddDirectory(ByVal sPath As String, Optional ByVal sExcludedPaths As String() = Nothing, _
                                 Optional ByVal sExcludedFile As String = "") As Boolean
        Dim iEach As Integer
        Dim iExcluded As Integer

        Dim sFiles As String()
        Dim fInclude As Boolean
        Dim sPathThis As String

        Try

            Main.gLogger.Write("Adding directory: " + sPath)
            If (Directory.Exists(sPath) = False) Then
                Main.gLogger.Write("Directory does not exist: " + sPath)
                Return (False)
            End If

            sFiles = Directory.GetFiles(sPath)

            If (sFiles IsNot Nothing) Then

                For iEach = 0 To sFiles.GetUpperBound(0)
                    ' The excluded file is compared with the upper-cased full path, so it must be
                    ' passed as a full path in upper case; the default empty string never matches.
                    ' Under Mono, "/srv/Data\" lists its files as "/srv/Data\/AS.LOG": "\/" is one "\".
                    If (sExcludedFile = sFiles(iEach).ToUpper().Replace("\/", "\")) Then
                        'Just skip it
                    Else
                        AddFile(sFiles(iEach))
                    End If
                Next

            End If

            sFiles = Directory.GetDirectories(sPath)

            ' Upper-cases the caller's array in place, so the caller sees the change.
            If (sExcludedPaths IsNot Nothing) Then
                For iEach = 0 To sExcludedPaths.GetUpperBound(0)
                    sExcludedPaths(iEach) = sExcludedPaths(iEach).ToUpper()
                Next
            End If

            If (sFiles IsNot Nothing) Then

                For iEach = 0 To sFiles.GetUpperBound(0)
                    fInclude = True
                    ' A subfolder matches an exclusion only as a full path ending in a backslash:
                    ' "C:\Data\Temp\" excludes the subfolder C:\Data\Temp, whatever its case, and
                    ' under Mono "/srv/Data\Temp\" excludes the subfolder it lists as "/srv/Data\/Temp".
                    sPathThis = sFiles(iEach).ToUpper().Replace("\/", "\") + "\"
                    If (sExcludedPaths IsNot Nothing) Then
                        For iExcluded = 0 To sExcludedPaths.GetUpperBound(0)
                            If (sPathThis = sExcludedPaths(iExcluded)) Then
                                fInclude = False
                                Exit For
                            End If
                        Next
                    End If
                    If (fInclude) Then
                        ' Recursion passes the same exclusion list but no excluded file, so the
                        ' file exclusion applies only to the top folder.
                        AddDirectory(sFiles(iEach), sExcludedPaths, "")
                    End If
                Next

            End If

            Return (True)

        Catch excp As Exception

            Main.gLogger.WriteException(excp, "Zip", "AddDirectory")

        End Try

    End Function

    '////////////////////////////////////////////////////////////////////////////////////////

    Public Sub Clear()
        Try

            If (mzip IsNot Nothing) Then
                ' Resets the action and item list so the next Build starts from an empty list, and
                ' clears any earlier cancel request.
                mzip.ActionDZ = CDZipNET.DZACTION.DZA_NUL
                mzip.ItemList = ""
            End If

            mfCancel = False

        Catch excp As Exception

            Main.gLogger.WriteException(excp, "Zip", "Clear")

        End Try

    End Sub

    '////////////////////////////////////////////////////////////////////////////////////////

    Public Property File() As String

        Get

            Dim sData As String = ""

            If (mzip IsNot Nothing) Then
                sData = mzip.ZIPFile
            End If

            Return (sData)

        End Get

        Set(ByVal Value As String)

            If (mzip IsNot Nothing) Then
                mzip.ZIPFile = Value
            End If

        End Set

    End Property

    '////////////////////////////////////////////////////////////////////////////////////////

    Public Sub New(ByVal sPathTemp As String)

        Try

            ' Replaces the field-initialized component; TempPath comes from the caller.
            mzip = New CDZipNET()

            With mzip

                .ActionDZ = CDZipNET.DZACTION.DZA_NUL
                .TempPath = sPathTemp

            End With

        Catch excp As Exception

            Main.gLogger.WriteException(excp, "Zip", "New")

        End Try

    End Sub

    '////////////////////////////////////////////////////////////////////////////////////////

    Public Function Build(ByRef fBusy As Boolean) As Boolean

        Try

            ' Both flags are reset first, so a Cancel made before Build is discarded.
            fBusy = False

            mfCancel = False

            If (mzip IsNot Nothing) Then

                With mzip

                    .MinorStatusFlag = True
                    .MajorStatusFlag = True

                    .QuietFlag = True

                    ' The code treats this assignment as running the add and reads ErrorCode
                    ' straight after it, so all items and the zip file name must be set before
                    ' Build is called.
                    .ActionDZ = CDZipNET.DZACTION.DZA_ADD

                    If (.ErrorCode = CDZipNET.ZIPRESPONSE.ZR_OK) Then
                        Return (True)
                    Else
                        Main.gLogger.Write("Error: zip returned " + .ErrorCode.ToString)
                        ' Busy is reported separately so the caller can tell it apart from other
                        ' failures; with no component, the function falls through and returns
                        ' False.
                        If (.ErrorCode = CDZipNET.ZIPRESPONSE.ZR_BUSY) Then
                            fBusy = True
                        End If
                        Return (False)
                    End If

                End With

            End If

        Catch excp As Exception

            Main.gLogger.WriteException(excp, "Zip", "Build")
            Return (False)

        End Try

    End Function

    '////////////////////////////////////////////////////////////////////////////////////////

    Public Sub Cancel()
        ' Takes effect at the next status callback from the component.
        mfCancel = True

    End Sub

    '////////////////////////////////////////////////////////////////////////////////////////

    Private Sub mzip_ZipMajorStatus(ByVal ItemName As String, ByVal Percent As Integer, ByRef bCancel As Integer) Handles mzip.ZipMajorStatus

        RaiseEvent Progress(ItemName, Percent)

        ' CInt of a Boolean gives -1 for True and 0 for False.
        bCancel = CInt(mfCancel)

    End Sub

    '////////////////////////////////////////////////////////////////////////////////////////

    Private Sub mzip_ZipMinorStatus(ByVal ItemName As String, ByVal Percent As Integer, ByRef bCancel As Integer) Handles mzip.ZipMinorStatus

        ' Reduces the item to its file name for display.
        ItemName = Path.GetFileName(ItemName)

        Dim iPositionOfLastDelimiter As Integer

        ' Also cuts at the last forward slash, so "docs/a.txt" shows as "a.txt".
        iPositionOfLastDelimiter = InStrRev(ItemName, "/")

        If (iPositionOfLastDelimiter > 0) Then
            ItemName = Mid(ItemName, iPositionOfLastDelimiter + 1)
        End If

        RaiseEvent ProgressFileName(ItemName, Percent)

        bCancel = CInt(mfCancel)

    End Sub

    '////////////////////////////////////////////////////////////////////////////////////////

End Class
