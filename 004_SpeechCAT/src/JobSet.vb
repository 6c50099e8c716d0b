Option Explicit On

Imports Infragistics.Win.UltraWinStatusBar
Imports System.IO

''' <summary>
''' Abstract base for an exported, backed-up or archived set of jobs at a file or folder path:
''' subclasses supply the name and the extraction, while the base records the set type, creation
''' time and status bar and runs the import prompt.
''' </summary>
Public MustInherit Class JobSet
  Inherits FileSet

  Public Enum SetType
    None
    Export
    Backup
    Archive
  End Enum

  Private Const mksPrefixExport As String = "EXPORT"
  Private Const mksPrefixBackup As String = "BACKUP"
  Private Const mksPrefixArchive As String = "ARCHIVE"

  Protected msFile As String
  Protected mSetType As SetType
  Private msCreated As String
  Protected mStatus As UltraStatusBar

  Public MustOverride ReadOnly Property SetName() As String

  Public MustOverride Sub Extract(ByVal fIncludeAudio As Boolean,
                  ByVal fIncludeVoiceData As Boolean,
                  ByVal fIncludeVideo As Boolean, ByVal fIncludeMirror As Boolean)

  ''' <summary>
  ''' Maps a set type to its name prefix; None, or any value outside the three named types, yields
  ''' "AS".
  ''' </summary>
  Public Shared Function Prefix(ByVal SetType As SetType) As String
    Select Case SetType
      Case SetType.Export
        Return mksPrefixExport
      Case SetType.Backup
        Return mksPrefixBackup
      Case SetType.Archive
        Return mksPrefixArchive
      Case Else
        Return "AS"
    End Select
  End Function

  ''' <summary>
  ''' The path is uppercased, and the existence checks look for it where it really is; a folder
  ''' takes precedence over a file, and if neither exists msCreated stays Nothing, so Created
  ''' returns Nothing.
  ''' </summary>
  Public Sub New(ByVal sFile As String, ByVal SetType As SetType, ByVal oStatus As UltraStatusBar)

    mStatus = oStatus
    msFile = sFile.ToUpper
    mSetType = SetType
    Dim sActual As String = Win32API.ActualPath(msFile)
    If Directory.Exists(sActual) Then
      msCreated = Format(Directory.GetCreationTime(sActual), Main.gsFormatString)
    ElseIf IO.File.Exists(sActual) Then
      msCreated = Format(IO.File.GetCreationTime(sActual), Main.gsFormatString)
    End If

  End Sub

  Public ReadOnly Property DisplayType() As String
    Get
      Select Case mSetType
        Case SetType.Archive
          Return "Archived Or Copied Jobs"
        Case SetType.Backup
          Return "System Backup"
        Case SetType.Export
          Return "Exported Jobs"
        Case Else
          Return "Unknown"
      End Select
    End Get
  End Property

  Public ReadOnly Property JobSetType() As SetType
    Get
      JobSetType = mSetType
    End Get
  End Property

  Public ReadOnly Property Created() As String
    Get
      Created = msCreated

    End Get
  End Property

  Protected MustOverride Sub ExtractFilesUsingOriginalNames(ByVal sDestinationPath As String, ByVal sExtension As String, ByRef sFiles() As String)

  ''' <summary>
  ''' Extracts the set's JOB, RTF and SET files into PathTemp, then shows ViewImport with the job
  ''' files; returns True only for Yes, sets fCancel only for Cancel, and returns False for any
  ''' other result.
  ''' </summary>
  Public Function Prompt(ByRef fCancel As Boolean, ByVal frmParent As System.Windows.Forms.Form) As Boolean

    Dim sJobs() As String = Nothing
    Dim sRTFs() As String = Nothing
    Dim sSets() As String = Nothing

    Dim res As DialogResult

    frmParent.Cursor = Cursors.WaitCursor

    ExtractFilesUsingOriginalNames(Main.gProduct.PathTemp, ".JOB", sJobs)
    ' No job files means nothing to import: the cursor is restored and False is returned without
    ' touching fCancel.
    If sJobs Is Nothing Then frmParent.Cursor = Cursors.Default : Exit Function

    ExtractFilesUsingOriginalNames(Main.gProduct.PathTemp, ".RTF", sRTFs)
    ' The RTF and SET files are only extracted into PathTemp; their lists are not passed to
    ' ViewImport.
    ExtractFilesUsingOriginalNames(Main.gProduct.PathTemp, ".SET", sSets)

    Dim V As New ViewImport(sJobs)

    ' The wait cursor covers only the extraction and is cleared before the dialog opens.
    frmParent.Cursor = Cursors.Default

    res = V.ShowDialog(frmParent)
    V.Dispose()

    If res = DialogResult.Cancel Then
      fCancel = True
      Prompt = False
    ElseIf res = DialogResult.Yes Then
      Prompt = True
    Else
      Prompt = False
    End If

  End Function

End Class
