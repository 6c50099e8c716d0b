''' <summary>
''' Collects a cloud folder name from the user. OK copies the text box into gCloud.LastFolder and
''' closes with OK, while Cancel closes without storing anything. Browse fills the text box in one
''' of two ways: from the BrowseCloudFolder list when the folder built from gOptions.DropboxFolder
''' exists, or else from DropboxPicker.
''' </summary>
Public Class PromptCloudFolder

  Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    gCloud.LastFolder = txtFolderName.Text
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
    Dim cloud As BrowseCloudFolder
    Dim netcloud As DropboxPicker
    Dim res As DialogResult

    ' The local list is shown only when this folder exists; in every other case the picker is
    ' shown instead.
    If System.IO.Directory.Exists("C:\Users\Default\" & gOptions.DropboxFolder) = True Then
      cloud = New BrowseCloudFolder("")
      res = cloud.ShowDialog(Me)
      If res = Windows.Forms.DialogResult.OK Then
        ' An OK with nothing selected leaves the text box unchanged.
        If cloud.lstFolders.SelectedIndex >= 0 Then
          Me.txtFolderName.Text = cloud.lstFolders.SelectedItem.ToString
        End If
      End If
      cloud.Dispose()
    Else
      netcloud = New DropboxPicker(Me)
      res = netcloud.ShowDialog(Me)
      If res = Windows.Forms.DialogResult.OK Then
        ' The text is read from gOptions.DropboxFolder after the picker closes, not taken from the
        ' picker itself.
        Me.txtFolderName.Text = gOptions.DropboxFolder
      End If
      netcloud.Dispose()
    End If

  End Sub

  Private Sub PromptCloudFolder_Load(sender As Object, e As EventArgs) Handles MyBase.Load

  End Sub
End Class
