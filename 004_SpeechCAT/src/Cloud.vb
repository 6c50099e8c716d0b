Public Class Cloud

    ''' <summary>
    ''' Holds the companion window's handle, or zero when no window with the title was found. Every
    ''' public operation refreshes it through FindTheCloud before sending anything.
    ''' </summary>
    Private miHandle As Integer

    Private Sub FindTheCloud()
        ' The match is on the exact window title, and each call replaces the earlier handle. A
        ' companion that was restarted is therefore picked up on the next operation.
        Me.miHandle = CInt(FindWindow(Nothing, "SpeechCAT Cloud"))

    End Sub

    ''' <summary>
    ''' Reads and writes the settings file under the hard-coded data path, in the "General" section.
    ''' Only LastFolder uses it.
    ''' </summary>
    Private mIni As New Ini(gProduct.PathHardCodedData & "Cloud.ini", "General", "")

    ''' <summary>
    ''' Private window messages are numbered as offsets from WM_USER. The companion program must use
    ''' the same numbering for the commands posted to it.
    ''' </summary>
    Private WM_USER As Integer = &H400I

    Private WM_UPLOAD_JOB As Integer = WM_USER + 1
    Private WM_DOWNLOAD_JOB As Integer = WM_USER + 2
    Private WM_SET_WINDOW_HANDLE As Integer = WM_USER + 3
    Private WM_GET_STATUS As Integer = WM_USER + 3
    Private WM_SEND_PROGRESS As Integer = WM_USER + 4
    Private WM_PROGRESS As Integer = WM_USER + 5
    Private WM_SET_JOB As Integer = WM_USER + 6

    ''' <summary>
    ''' Laid out sequentially with Unicode strings. Each ByValTStr field is an inline buffer of 256
    ''' characters, so the structure always has a fixed size of 3 × 256 × 2 = 1536 bytes. A longer
    ''' string is cut short by the marshaller.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet:=System.Runtime.InteropServices.CharSet.Unicode)> _
    Friend Structure CloudData

        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=256)> _
            Public sFileList As String

        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public sFileName As String

        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public sFolder As String


    End Structure

    ''' <summary>
    ''' Looks up the companion once at construction, so IsRunning has a value before any operation
    ''' runs.
    ''' </summary>
    Public Sub New()
        FindTheCloud()

    End Sub

    ''' <summary>
    ''' Shows the result of the most recent window lookup, not a live check. It can be stale until
    ''' the next public call refreshes the handle.
    ''' </summary>
    Public ReadOnly Property IsRunning() As Boolean

        Get
            Return Me.miHandle <> 0

        End Get

    End Property

    ''' <summary>
    ''' Starts the dialog with the job's own cloud folder, or with LastFolder when the job has none.
    ''' Only OK writes the edited folder back to the job. Cancel or any exception returns False, and
    ''' every caller then stops without contacting the companion.
    ''' </summary>
    Private Function PromptForFolder(ByVal job As Job, ByVal frm As Form) As Boolean
        Try
            Dim sFolder As String = job.CloudFolder
            If sFolder.Length = 0 Then
                sFolder = Me.LastFolder

            End If
            Dim dlg As New PromptCloudFolder
            dlg.txtFolderName.Text = sFolder
            If dlg.ShowDialog(frm) = DialogResult.OK Then
                job.CloudFolder = dlg.txtFolderName.Text
                Return True

            Else
                Return False

            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "Cloud", "PromptForFolder")
            Return False

        End Try


    End Function

    ''' <summary>
    ''' The order matters. The handle is refreshed, the folder is confirmed, and the data is
    ''' delivered through a synchronous WM_COPYDATA. Only then is the download command posted, so
    ''' the companion already holds the folder and archive name when the command arrives.
    ''' </summary>
    Public Sub DownloadJob(ByVal sJobFile As String, ByVal frmParent As System.Windows.Forms.Form)
        Try
            FindTheCloud()
            Dim job As New Job(sJobFile)
            If Me.PromptForFolder(job, frmParent) = False Then
                Exit Sub

            End If

            Dim data As New CloudData
            data.sFolder = job.CloudFolder
            ' An empty list path tells the companion that no file list comes with this request.
            data.sFileList = ""
            ' The archive name comes from the job title: a job titled Smith gives
            ' "CLOUD.Smith.zip".
            data.sFileName = "CLOUD." & job.Title & ".zip"

            Me.setCloudData(data)

            Win32API.PostMessage(Me.miHandle, WM_DOWNLOAD_JOB, 0, 0)

        Catch ex As System.Exception
            gLogger.WriteException(ex, "Cloud", "DownloadJob")

        End Try

    End Sub

    ''' <summary>
    ''' Collects the job's files and writes their paths, one per line, to a temporary text file.
    ''' Only that file's path travels in the 256-character sFileList buffer, so the number of files
    ''' is not bound by the buffer size.
    ''' </summary>
    Public Sub UploadJob(ByVal sJobFile As String, ByVal frmParent As System.Windows.Forms.Form)
        Try
            FindTheCloud()
            Dim job As New Job(sJobFile)
            If Me.PromptForFolder(job, frmParent) = False Then
                Exit Sub

            End If

            ' Fills the job's file list before FileCount and Files are read below.
            job.PopulateFileLists(True, True, False, False, False)
            Dim sFileList As String = ""
            For i As Integer = 0 To job.FileCount - 1
                sFileList &= job.Files(i) & vbNewLine

            Next

            ' A unique temporary name keeps separate uploads from overwriting each other's list
            ' file.
            Dim sTmpFileListFile As String = UniqueNewFileName(gProduct.PathTemp, "txt", Nothing, "", "", "")
            StringToTextFile(sFileList, sTmpFileListFile)

            Dim data As New CloudData
            data.sFolder = job.CloudFolder
            data.sFileList = sTmpFileListFile
            data.sFileName = "CLOUD." & job.Title & ".zip"

            Me.setCloudData(data)

            Win32API.PostMessage(Me.miHandle, WM_UPLOAD_JOB, 0, 0)

        Catch ex As System.Exception
            gLogger.WriteException(ex, "Cloud", "UploadJob")

        End Try

    End Sub

    ''' <summary>
    ''' Sends a smaller list than UploadJob: the job file itself, then the presented file if the job
    ''' was presented, otherwise the rich text file.
    ''' </summary>
    Public Sub UploadTranscript(ByVal sJobFile As String, ByVal frmParent As System.Windows.Forms.Form)
        Try
            FindTheCloud()
            Dim job As New Job(sJobFile)
            If Me.PromptForFolder(job, frmParent) = False Then
                Exit Sub

            End If

            Dim sFileList As String = ""
            sFileList &= sJobFile & vbNewLine

            If job.Presented Then
                sFileList &= job.PresentFile & vbNewLine
            Else
                sFileList &= job.RichTextFile & vbNewLine

            End If

            Dim sTmpFileListFile As String = UniqueNewFileName(gProduct.PathTemp, "txt", Nothing, "", "", "")
            StringToTextFile(sFileList, sTmpFileListFile)

            Dim data As New CloudData
            data.sFolder = job.CloudFolder
            data.sFileList = sTmpFileListFile
            data.sFileName = "CLOUD." & job.Title & ".zip"

            Me.setCloudData(data)

            ' The wParam of 1 marks this as a transcript upload. UploadJob posts the same message
            ' with 0.
            Win32API.PostMessage(Me.miHandle, WM_UPLOAD_JOB, 1, 0)

        Catch ex As System.Exception
            gLogger.WriteException(ex, "Cloud", "UploadTranscript")

        End Try

    End Sub

    ''' <summary>
    ''' Downloads a job that has no local job file yet. The folder and the job name come from the
    ''' dialog, so an empty job name gives "CLOUD..zip".
    ''' </summary>
    Public Sub NewDownload(ByVal frmParent As Form)
        Try
            FindTheCloud()
            Dim dlg As New PromptCloud
            If dlg.ShowDialog(frmParent) = DialogResult.OK Then
                Dim data As New CloudData
                data.sFolder = dlg.txtFolderName.Text
                data.sFileList = ""
                data.sFileName = "CLOUD." & dlg.txtJobName.Text & ".zip"

                Me.setCloudData(data)

                Win32API.PostMessage(Me.miHandle, WM_DOWNLOAD_JOB, 0, 0)

            End If

        Catch ex As System.Exception
            gLogger.WriteException(ex, "Cloud", "NewDownload")

        End Try

    End Sub

    ''' <summary>
    ''' Copies the structure into unmanaged memory, wraps it in a COPYDATASTRUCT and sends
    ''' WM_COPYDATA. SendMessage waits until the receiver has handled the message, which is why the
    ''' buffer can be freed in the Finally block right after it returns.
    ''' </summary>
    Private Sub setCloudData(ByVal cloudData As CloudData)
        Try
            Dim objsize As Integer = System.Runtime.InteropServices.Marshal.SizeOf(cloudData)
            Dim pData As IntPtr = System.Runtime.InteropServices.Marshal.AllocHGlobal(objsize)

            Try
                System.Runtime.InteropServices.Marshal.StructureToPtr(cloudData, pData, True)
                Dim data As New Win32API.COPYDATASTRUCT
                data.cbData = objsize
                data.lpData = pData

                ' The standard WM_COPYDATA message number. Windows copies the payload into the
                ' receiving process.
                Const WM_COPYDATA As Integer = &H4A
                Win32API.SendMessage(Me.miHandle, WM_COPYDATA, 0, data)

            Finally
                System.Runtime.InteropServices.Marshal.FreeHGlobal(pData)

            End Try

        Catch ex As System.Exception
            gLogger.WriteException(ex, "Cloud", "setCloudData")

        End Try

    End Sub

    ''' <summary>
    ''' Stored under the key "LastFolder". It reads as an empty string when nothing has been saved.
    ''' </summary>
    Public Property LastFolder() As String
        Get
            Dim sRetVal As String = ""
            With Me.mIni
                .Key = "LastFolder"
                .GetValue(sRetVal, "", False)
            End With
            Return sRetVal
        End Get
        Set(ByVal Value As String)
            With Me.mIni
                .Key = "LastFolder"
                .SetValue(Value, False)
            End With
        End Set
    End Property

End Class
