Imports System.IO

''' <summary>
''' Scans every folder directly under the users' folder (the parent of the user's own, C:\Users on
''' Windows) and collects its immediate subfolders whose path
''' contains the configured folder name or "Dropbox", then binds those full paths to the combo box.
''' On OK, the selected path is written to gOptions and to the text box of the PromptCloudFolder
''' form passed to the constructor. Only one level below each profile is searched.
''' </summary>
Public Class DropboxPicker
    Private fList As List(Of String)
    Private mFolder As String
    Private ParentFolder As PromptCloudFolder

    Public Sub New(ByRef ParentForm As PromptCloudFolder)

        ' This call is required by the designer.
        InitializeComponent()

        ParentFolder = ParentForm
        fList = New List(Of String)

        Dim folders = Directory.GetDirectories(Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))).ToList()

        For Each folder In folders
            ' A profile that cannot be read is skipped, so one denied folder does not stop the
            ' scan.
            Try
                Dim subF = Directory.GetDirectories(folder)

                For Each f In subF
                    If f.Contains(gOptions.DropboxFolder) OrElse f.Contains("Dropbox") Then fList.Add(f)
                Next
            Catch ex As Exception

            End Try
        Next

        cboFolderList.DataSource = fList
    End Sub

    Property SelectedFolder As String
        Get
            Return mFolder
        End Get
        Set(value As String)
            mFolder = value
        End Set
    End Property

    Private Sub btnOkay_Click(sender As Object, e As EventArgs) Handles btnOkay.Click
        Try
            If My.Computer.Name = "DEV-PC-01" Then
                MsgBox(cboFolderList.SelectedItem.ToString())
            End If

            ' "C:\Users\x\Dropbox Work" gives "Dropbox Work". With an empty list, SelectedItem is
            ' Nothing and the exception is logged.
            gOptions.DropboxFolder = Path.GetFileName(cboFolderList.SelectedItem.ToString())
            ParentFolder.txtFolderName.Text = cboFolderList.SelectedItem.ToString()
            gOptions.DropboxPath = cboFolderList.SelectedItem.ToString()

        Catch ex As Exception
            gLogger.WriteException(ex, "DropboxPicker", "btnOkay_Click")
        End Try

        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub
End Class
