Imports System.Threading

''' <summary>
''' Zips for a form that stays responsive while it waits. Callers Clear it, set File, queue items
''' with AddFile or AddDirectory, then call Build, which starts the zip on a worker thread and
''' returns. The zipping is OldZip's; its progress and its end come back as messages posted to the
''' window handle given to New, so they arrive on that window's thread: WndProc hands
''' WM_ADD_PROGRESS (a file's own percent) to ProcessAddEvent, which raises ProgressFileName, and
''' WM_SAVE_PROGRESS (the whole zip's percent) to ProcessSaveEvent, which raises Progress. Both
''' carry the percent in WParam. WM_ZIP_DONE carries 1 in WParam when the zip failed or was
''' cancelled, else 0.
''' </summary>
Public Class Zip

    Private Const WM_APP As Integer = &H8000
    Public Const WM_ADD_PROGRESS As Integer = WM_APP + 101
    Public Const WM_SAVE_PROGRESS As Integer = WM_APP + 102
    Public Const WM_ZIP_DONE As Integer = WM_APP + 103

    Public Event Progress(ByVal sItemName As String, ByVal iPercent As Integer)
    Public Event ProgressFileName(ByVal sItemName As String, ByVal iPercent As Integer)

    Private WithEvents mZip As OldZip
    Private miHandle As Integer
    Private mThread As Thread

    ''' <summary>
    ''' The item name of each progress message posted and not yet processed, by the number posted
    ''' in its LParam.
    ''' </summary>
    Private mItems As New Dictionary(Of Integer, String)
    Private miNextItem As Integer

    '////////////////////////////////////////////////////////////////////////////////////////

    Public Sub New(ByVal hWnd As Integer)

        miHandle = hWnd

        If (Main.gProduct IsNot Nothing) Then
            mZip = New OldZip(Main.gProduct.PathTemp)
        Else
            mZip = New OldZip("")
        End If

    End Sub

    '////////////////////////////////////////////////////////////////////////////////////////

    Public Sub Clear()
        mZip.Clear()
    End Sub

    Public Property File() As String
        Get
            Return mZip.File
        End Get
        Set(ByVal Value As String)
            mZip.File = Value
        End Set
    End Property

    ''' <summary>Queues one file; a missing file is left out and gives False.</summary>
    Public Function AddFile(ByVal sFile As String) As Boolean
        Return mZip.AddFile(sFile)
    End Function

    ''' <summary>Queues a folder's files and, but for the excluded ones, its subfolders' (see OldZip).</summary>
    Public Function AddDirectory(ByVal sPath As String, Optional ByVal sExcludedPaths As String() = Nothing, _
                                 Optional ByVal sExcludedFile As String = "") As Boolean
        Return mZip.AddDirectory(sPath, sExcludedPaths, sExcludedFile)
    End Function

    '////////////////////////////////////////////////////////////////////////////////////////

    ''' <summary>
    ''' Starts zipping the queued items into File and returns True; WM_ZIP_DONE follows. While an
    ''' earlier build still runs it starts nothing, sets fBusy and returns False.
    ''' </summary>
    Public Function Build(ByRef fBusy As Boolean) As Boolean

        fBusy = False

        Try

            If (mThread IsNot Nothing) AndAlso (mThread.IsAlive) Then
                fBusy = True
                Return (False)
            End If

            mThread = New Thread(AddressOf BuildThread)
            mThread.IsBackground = True
            mThread.Start()

            Return (True)

        Catch excp As Exception

            Main.gLogger.WriteException(excp, "Zip", "Build")
            Return (False)

        End Try

    End Function

    Private Sub BuildThread()

        Dim fBusy As Boolean
        Dim fOK As Boolean = mZip.Build(fBusy)

        Win32API.PostMessage(miHandle, WM_ZIP_DONE, If(fOK, 0, 1), 0)

    End Sub

    ''' <summary>Stops a running build at its next progress step; WM_ZIP_DONE then reports failure.</summary>
    Public Sub Cancel()
        mZip.Cancel()
    End Sub

    '////////////////////////////////////////////////////////////////////////////////////////

    Public Sub ProcessAddEvent(ByVal m As Global.System.Windows.Forms.Message)
        RaiseEvent ProgressFileName(TakeItem(m), m.WParam.ToInt32)
    End Sub

    Public Sub ProcessSaveEvent(ByVal m As Global.System.Windows.Forms.Message)
        RaiseEvent Progress(TakeItem(m), m.WParam.ToInt32)
    End Sub

    Private Function TakeItem(ByVal m As Global.System.Windows.Forms.Message) As String

        Dim sItemName As String = ""

        SyncLock mItems
            If (mItems.TryGetValue(m.LParam.ToInt32, sItemName)) Then
                mItems.Remove(m.LParam.ToInt32)
            End If
        End SyncLock

        Return (sItemName)

    End Function

    ''' <summary>Runs on the build's thread: keeps the item name and posts its message.</summary>
    Private Sub PostProgress(ByVal iMsg As Integer, ByVal sItemName As String, ByVal iPercent As Integer)

        Dim iItem As Integer

        SyncLock mItems
            miNextItem += 1
            iItem = miNextItem
            mItems(iItem) = sItemName
        End SyncLock

        If (Not Win32API.PostMessage(miHandle, iMsg, iPercent, iItem)) Then
            SyncLock mItems
                mItems.Remove(iItem)
            End SyncLock
        End If

    End Sub

    Private Sub mZip_Progress(ByVal sItemName As String, ByVal iPercent As Integer) Handles mZip.Progress
        PostProgress(WM_SAVE_PROGRESS, sItemName, iPercent)
    End Sub

    Private Sub mZip_ProgressFileName(ByVal sItemName As String, ByVal iPercent As Integer) Handles mZip.ProgressFileName
        PostProgress(WM_ADD_PROGRESS, sItemName, iPercent)
    End Sub

End Class
