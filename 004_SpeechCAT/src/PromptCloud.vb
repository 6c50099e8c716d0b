''' <summary>
''' Asks for a cloud folder name and a job name. On load the folder box is filled from
''' gOptions.DropboxFolder. OK stores the folder text in gCloud.LastFolder. Browse picks one of
''' three paths: a list of folders under the user's profile, a list under gOptions.DropboxPath, or a
''' message when neither is found.
''' </summary>
Public Class PromptCloud


  Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    gCloud.LastFolder = txtFolderName.Text
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub frmPromptCloud_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Because of this prefill, pressing OK without editing stores the configured folder name.
    txtFolderName.Text = gOptions.DropboxFolder

  End Sub

  Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
    Try
      'Dropbox's installer puts the folder in the current user's folder, which this will be running from
      Dim cloudFolder As String = "C:\Users\" & Environment.UserName & "\" & gOptions.DropboxFolder
      ' Case one covers two conditions: the profile folder exists, or no DropboxPath is set. For
      ' example, with DropboxFolder "Dropbox", this checks C:\Users\<user>\Dropbox, and the list
      ' is opened with an empty path.
      If IO.Directory.Exists(cloudFolder) OrElse gOptions.DropboxPath = "" Then
        Using cloud As BrowseCloudFolder = New BrowseCloudFolder("")
          Dim res As DialogResult = cloud.ShowDialog(Me)
          If res = Windows.Forms.DialogResult.OK Then
            If cloud.lstFolders.SelectedIndex >= 0 Then
              Me.txtFolderName.Text = cloud.lstFolders.SelectedItem.ToString
            End If
          End If
        End Using
      ElseIf gOptions.DropboxPath <> "" AndAlso IO.Directory.Exists(gOptions.DropboxPath) Then
        ' Reached only when the profile folder is missing and DropboxPath is set and exists. In
        ' that case the list opens on DropboxPath.
        Using cloud As BrowseCloudFolder = New BrowseCloudFolder(gOptions.DropboxPath)
          Dim res As DialogResult = cloud.ShowDialog(Me)
          If res = Windows.Forms.DialogResult.OK Then
            If cloud.lstFolders.SelectedIndex >= 0 Then
              Me.txtFolderName.Text = cloud.lstFolders.SelectedItem.ToString
            End If
          End If
        End Using

      Else
        ' The message names the profile path that was checked, not DropboxPath.
        MsgBox("The Dropbox folder (" & cloudFolder & ") was not found.  This may mean that Dropbox is not installed or that your Dropbox folder has a different name.  If Dropbox is installed, please update the Dropbox Folder Name in the Cloud tab of Options.", MsgBoxStyle.Information, "Dropbox Folder Not Found")
      End If

    Catch ex As Exception
      ' Any exception in the browse steps is logged and not rethrown, so the dialog stays open.
      gLogger.WriteException(ex, "PromptCloud", "Browse Click")
    End Try


  End Sub


End Class
