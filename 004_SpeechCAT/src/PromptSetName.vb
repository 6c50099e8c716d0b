Imports System.IO

''' <summary>
''' Callers set Status, TestFile and Job before showing the form: Load reads the test file and
''' writes to the status wrapper without a null check, and the OK and browse handlers rewrite paths
''' inside Job.
''' </summary>
Public Class PromptSetName
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#End Region

    Private mStatus As StatusWrapper

    Private mJob As Job

    ''' <summary>
    ''' Full path of one archived file; its existence decides Success, and the OK and browse
    ''' handlers overwrite it with each candidate location they test.
    ''' </summary>
    Private msTestFile As String
    Private mfUsePresentCheck As Boolean
    Private mfUseArchiveCheck As Boolean


    Private mfShowOpenWithoutAudio As Boolean
    ''' <summary>
    ''' Set only by the Open Without Audio button, whose designer DialogResult is OK, so callers
    ''' tell that exit apart from a real relocation by reading OpenWithoutAudio.
    ''' </summary>
    Private mfOpenWithoutAudio As Boolean


    Public Property OpenWithoutAudio() As Boolean
        Get
            Return mfOpenWithoutAudio
        End Get
        Set(ByVal Value As Boolean)
            mfOpenWithoutAudio = Value
        End Set
    End Property

    Public Property ShowOpenWithoutAudio() As Boolean
        Get
            Return mfShowOpenWithoutAudio
        End Get
        Set(ByVal Value As Boolean)
            ' The constructor runs InitializeComponent, so for any outside caller the button
            ' exists and the flag and the button's visibility change together.
            If btnOpenWithoutAudio Is Nothing Then
                'we are not yet initialized.
            Else
                mfShowOpenWithoutAudio = Value
                btnOpenWithoutAudio.Visible = Value
            End If
        End Set
    End Property
    Public Property Status() As StatusWrapper
        Get
            Return mStatus
        End Get
        Set(ByVal Value As StatusWrapper)
            mStatus = Value
        End Set
    End Property
    Public Property Drive() As String
        Get
            Return cboDrive.Text
        End Get
        Set(ByVal Value As String)
            cboDrive.Text = Value
        End Set
    End Property

    Public Property Job() As Job
        Get
            Return mJob
        End Get
        Set(ByVal Value As Job)
            mJob = Value
        End Set
    End Property

    Public Property TestFile() As String
        Get
            Return msTestFile
        End Get
        Set(ByVal Value As String)
            msTestFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Rechecks the disk on every read; if File.Exists throws, the exception is logged and the
    ''' property returns its default value, False.
    ''' </summary>
    Public ReadOnly Property Success() As Boolean
        Get
            Try
                Success = IO.File.Exists(msTestFile)
            Catch ex As Exception
                gLogger.WriteException(ex, "PromptSetName", "Success")
            End Try
        End Get
    End Property

    Private Sub PromptSetName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the test file is already reachable there is nothing to ask, so the form closes
        ' before the user sees it.
        If Not Success Then
            Dim sSetName As String = Nothing
            Dim sDrive As String = Nothing
            ' sDrive and sSetName start as Nothing and are expected to be filled by GetSetName
            ' from the test file and the audio path; when it fails the dialog logs and closes
            ' without prompting.
            If GetSetName(msTestFile, gProduct.PathAudio, sDrive, sSetName) Then
                PopulateDriveCombo(cboDrive, sDrive)
                ' The set name shown here is also the key that UpdatePath and UpdatePath2 search
                ' for, so it must be set before OK or Browse is used.
                lblSetName.Text = sSetName
                mStatus.AttentionMsg("Please put in the disk containing the Set Name: " & sSetName & " into Drive " & cboDrive.Text & ".")
            Else
                gLogger.Write("Set name was checked.")
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Cursor = Cursors.WaitCursor
        ' Only the first character is replaced, so with the combo showing E,
        ' D:\Jobs\Archive.SET1\a.wav becomes E:\Jobs\Archive.SET1\a.wav; a failed check leaves
        ' this rewritten path in place for the next click.
        msTestFile = cboDrive.Text & Mid$(msTestFile, 2)
        mStatus.WarningMsg("Please wait...checking for " & msTestFile & ".")
        ' Refresh paints the wait message before the existence check runs, so the user sees it
        ' while the drive is read.
        mStatus.Refresh()
        If Not IO.File.Exists(msTestFile) Then
            Me.Cursor = Cursors.Default
            mStatus.AttentionMsg("Please put in the disk containing the Set Name: " & lblSetName.Text & " into Drive " & cboDrive.Text & ".  If the disk is already in the drive, please wait a moment for the drive to access and try again.")
        Else
            Me.Cursor = Cursors.Default
            DialogResult = DialogResult.OK
            mStatus.Reset()
            ' Paths in the job are rewritten only after the new drive is proven to hold the test
            ' file.
            UpdateJobDriveLetter()
            Me.Close()
        End If

    End Sub

    Private Sub UpdateJobDriveLetter()
        Dim iIndex As Integer
        Dim iFile As Integer
        ' Walks every file type index; the multi-file types named below are visited file by file
        ' up to their counts, and every other index is treated as holding a single file.
        For iFile = 0 To 21
            Select Case iFile
                Case Job.SCATFileType.Wave
                    For iIndex = 0 To mJob.WaveFileCount - 1
                        ' UpdatePath takes its argument ByRef, so where FileByType is a writable
                        ' property Visual Basic assigns the changed path back through it;
                        ' otherwise the job keeps the old path.
                        UpdatePath(mJob.FileByType(iFile, iIndex))
                    Next
                Case Job.SCATFileType.Acquired
                    For iIndex = 0 To mJob.AcquiredFileCount - 1
                        UpdatePath(mJob.FileByType(iFile, iIndex))
                    Next
                Case Job.SCATFileType.OtherAcquired
                    For iIndex = 0 To mJob.OtherFileCount - 1
                        UpdatePath(mJob.FileByType(iFile, iIndex))
                    Next
                Case Job.SCATFileType.HiddenRichText
                    For iIndex = 0 To mJob.HiddenRichTextFileCount - 1
                        UpdatePath(mJob.FileByType(iFile, iIndex))
                    Next
                Case Job.SCATFileType.HiddenWave
                    For iIndex = 0 To mJob.HiddenSoundFileCount - 1
                        UpdatePath(mJob.FileByType(iFile, iIndex))
                    Next
                Case Job.SCATFileType.HiddenStream
                    For iIndex = 0 To mJob.HiddenRichTextFileCount - 1
                        UpdatePath(mJob.FileByType(iFile, iIndex))
                    Next
                Case Job.SCATFileType.HiddenAWL
                    For iIndex = 0 To mJob.HiddenRichTextFileCount - 1
                        UpdatePath(mJob.FileByType(iFile, iIndex))
                    Next
                Case Job.SCATFileType.HiddenVoice
                    For iIndex = 0 To mJob.HiddenRichTextFileCount - 1
                        UpdatePath(mJob.FileByType(iFile, iIndex))
                    Next
                Case Job.SCATFileType.HiddenPresent
                    For iIndex = 0 To mJob.HiddenPresentFileCount - 1
                        UpdatePath(mJob.FileByType(iFile, iIndex))
                    Next
                Case Else
                    UpdatePath(mJob.FileByType(iFile))
            End Select
        Next
    End Sub

    Private Sub UpdatePath(ByRef sPath As String)
        ' Only paths containing ARCHIVE. plus the set name and a backslash, compared in upper case,
        ' are touched; with set name Set1, d:\jobs\archive.set1\a.wav matches and every other path
        ' keeps its drive.
        If InStr(sPath.ToUpper, "ARCHIVE." & lblSetName.Text.ToUpper & "\") > 0 Then
            ' Swaps just the first character, the same way btnOK_Click rewrote the test file.
            sPath = cboDrive.Text & Mid$(sPath, 2)
        End If
    End Sub

    Private Sub UpdatePath2(ByRef sPath As String, ByVal sNewPath As String)
        If InStr(sPath.ToUpper, "ARCHIVE." & lblSetName.Text.ToUpper & "\") Then
            ' This is the position, within the directory string, of the backslash before the last
            ' folder name: for D:\Jobs\Archive.SET1\a.wav the directory is D:\Jobs\Archive.SET1,
            ' the index is 7, and Substring(7) keeps \Archive.SET1\a.wav.
            Dim iIndex As Integer = System.IO.Path.GetDirectoryName(sPath).LastIndexOf("\")
            If iIndex < 0 Then
                'not there, do nothing
            Else
                ' With F:\Copy chosen the result is F:\Copy\Archive.SET1\a.wav, so the chosen
                ' folder is the one that holds the archive folder, the same layout isDataFolder
                ' tested.
                sPath = sNewPath & sPath.Substring(iIndex)
            End If

        End If
    End Sub

    Private Sub btnOpenWithoutAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenWithoutAudio.Click
        ' Only the flag is set here; the button's DialogResult of OK closes the dialog.
        mfOpenWithoutAudio = True
    End Sub

    Private Function isDataFolder(ByVal sPath As String) As Boolean
        ' Same split as UpdatePath2: the part of the test file after this index is its last folder
        ' and file name, which is then looked for under the chosen folder.
        Dim iIndex As Integer = System.IO.Path.GetDirectoryName(msTestFile).LastIndexOf("\")
        If iIndex < 0 Then
            Return False
        Else
            ' sPath is ByVal, so the caller's folder is unchanged; only msTestFile takes the
            ' combined path when the file is found, which keeps Success true afterwards.
            sPath = AddTrailingSlash(sPath) & msTestFile.Substring(iIndex + 1)
            If IO.File.Exists(sPath) Then msTestFile = sPath
            Return IO.File.Exists(sPath)
        End If
    End Function

    Private Sub btnBrowseForFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseForFolder.Click
        Dim sPath As String = String.Empty
        ' sPath starts empty and is expected to come back holding the chosen folder; nothing
        ' changes unless that folder holds the test file's archive folder.
        If BrowseForFolder(Me, sPath) Then
            If isDataFolder(sPath) Then
                Dim iIndex As Integer
                Dim iFile As Integer
                For iFile = 0 To 21
                    Select Case iFile
                        Case Job.SCATFileType.Wave
                            For iIndex = 0 To mJob.WaveFileCount - 1
                                UpdatePath2(mJob.FileByType(iFile, iIndex), sPath)
                            Next
                        Case Job.SCATFileType.Acquired
                            For iIndex = 0 To mJob.AcquiredFileCount - 1
                                UpdatePath2(mJob.FileByType(iFile, iIndex), sPath)
                            Next
                        Case Job.SCATFileType.OtherAcquired
                            For iIndex = 0 To mJob.OtherFileCount - 1
                                UpdatePath2(mJob.FileByType(iFile, iIndex), sPath)
                            Next
                        Case Job.SCATFileType.HiddenRichText
                            For iIndex = 0 To mJob.HiddenRichTextFileCount - 1
                                UpdatePath2(mJob.FileByType(iFile, iIndex), sPath)
                            Next
                        Case Job.SCATFileType.HiddenWave
                            For iIndex = 0 To mJob.HiddenSoundFileCount - 1
                                UpdatePath2(mJob.FileByType(iFile, iIndex), sPath)
                            Next
                        Case Job.SCATFileType.HiddenStream
                            For iIndex = 0 To mJob.HiddenRichTextFileCount - 1
                                UpdatePath2(mJob.FileByType(iFile, iIndex), sPath)
                            Next
                        Case Job.SCATFileType.HiddenAWL
                            For iIndex = 0 To mJob.HiddenRichTextFileCount - 1
                                UpdatePath2(mJob.FileByType(iFile, iIndex), sPath)
                            Next
                        Case Job.SCATFileType.HiddenVoice
                            For iIndex = 0 To mJob.HiddenRichTextFileCount - 1
                                UpdatePath2(mJob.FileByType(iFile, iIndex), sPath)
                            Next
                        Case Job.SCATFileType.HiddenPresent
                            For iIndex = 0 To mJob.HiddenPresentFileCount - 1
                                UpdatePath2(mJob.FileByType(iFile, iIndex), sPath)
                            Next
                        Case Else
                            UpdatePath2(mJob.FileByType(iFile), sPath)
                    End Select
                Next
                ' Unlike OK, the drive combo plays no part here; every matching path has been
                ' rebased on the chosen folder before the dialog closes with OK.
                DialogResult = DialogResult.OK
                mStatus.Reset()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter
    End Sub

    Private Sub lblSetName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSetName.Click

    End Sub
End Class
