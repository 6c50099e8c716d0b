' Wraps one style-set archive in an Unzip reader. The constructor points the reader at the archive
' file. ContainedFiles and ContainedFileCount expose its entry list, upper-casing names on read.
' Extract unpacks the archive while resetting and hiding status-bar progress panels. The
' constructor and Extract log errors and rethrow them, while Created turns a failure into an empty
' string.
Option Strict On
Option Explicit On 

Imports System.IO
Imports Infragistics.Win.UltraWinStatusBar


Public Class StyleSet
    Inherits FileSet

#Region "Properties and Member Variables"
#Region "Member Variables"
    ''' <summary>
    ''' Reader created in the constructor. Every property and Extract go through it.
    ''' </summary>
    Private WithEvents mUnzip As Unzip
    ''' <summary>
    ''' Status bar whose ProgressMajor and ProgressMinor panels Extract uses.
    ''' </summary>
    Private mStatus As UltraStatusBar
#End Region
#End Region

#Region "New"
    Public Sub New(ByVal sFile As String, ByVal hwnd As Integer, ByVal oStatus As UltraStatusBar)
        Try
            mStatus = oStatus
            mUnzip = New Unzip(hwnd)
            mUnzip.File = sFile
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleSet", "New")
            Throw
        End Try
    End Sub
#End Region

#Region "Properties"
#Region "ContainedFiles"
    Default Public Overrides Property ContainedFiles(ByVal iIndex As Integer) As String
        Get
            ' Reading returns the entry name upper-cased, while assigning writes the value
            ' unchanged.
            ContainedFiles = mUnzip.Files(iIndex).ToUpper
        End Get
        Set(ByVal Value As String)
            mUnzip.Files(iIndex) = Value
        End Set
    End Property
#End Region

#Region "ContainedFileCount"
    Public Overrides ReadOnly Property ContainedFileCount() As Integer
        Get
            ContainedFileCount = mUnzip.FileCount
        End Get
    End Property
#End Region
#End Region

#Region " Extract "
    Public Sub Extract()
        Try
            Dim pPanel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
            Dim sPanel As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel

            ' Resets the major progress bar to 0 out of 100 before extraction starts.
            pPanel = mStatus.Panels.Item("ProgressMajor")
            pPanel.ProgressBarInfo.Maximum = 100
            pPanel.ProgressBarInfo.Value = 0
            sPanel = mStatus.Panels.Item("ProgressMinor")

            mUnzip.Extract(False, False, False, False, False)

            ' Hides the minor panel only after a successful extraction. If extraction throws, the
            ' panel keeps its state.
            sPanel.Visible = False
        Catch ex As Exception
            gLogger.WriteException(ex, "StyleSet", "Extract")
            Throw
        End Try
    End Sub
#End Region

#Region "Name"
    ReadOnly Property Name() As String
        Get
            ' Archive file name without folder or extension, upper-cased. A file named "legal.zip"
            ' gives "LEGAL".
            Name = Path.GetFileNameWithoutExtension(mUnzip.File).ToUpper
        End Get
    End Property
#End Region

#Region "Created"
    ReadOnly Property Created() As String
        Get
            Try
                ' Formatted with gsFormatString. Any error reading the file time yields an empty
                ' string instead of an exception.
                Created = Format(IO.File.GetCreationTime(mUnzip.File), gsFormatString)
            Catch ex As Exception
                Created = ""
            End Try
        End Get
    End Property
#End Region

End Class
