Imports System.IO

Public Class BrowseCloudFolder
	''' <summary>
	''' Folder whose subfolders are listed. Empty means the default folder named by
	''' gOptions.DropboxFolder.
	''' </summary>
	Dim ChosenPath As String

	Public Sub New(Optional passedPath As String = "")
		' This call is required by the designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.
		ChosenPath = passedPath
	End Sub

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		Me.DialogResult = DialogResult.Cancel
		Me.Close()
	End Sub

	''' <summary>
	''' Lists only the names of immediate subfolders and skips names starting with ".". If the
	''' folder is missing, the exception is logged and the list stays cleared.
	''' </summary>
	Private Sub BrowseCloudFolder_Load(sender As Object, e As EventArgs) Handles Me.Load
		Try
			Dim DirectoryList As String()
			If ChosenPath = "" Then
				Dim dirPath As String = "C:\Users\Default\" & gOptions.DropboxFolder
				lstFolders.Items.Clear()
				DirectoryList = Directory.GetDirectories(dirPath)
				For Each Dir As String In DirectoryList
					Dir = IO.Path.GetFileName(Dir)
					If Not Dir.Substring(0, 1) = "." Then lstFolders.Items.Add(Dir)
				Next
			Else
				lstFolders.Items.Clear()
				DirectoryList = Directory.GetDirectories(ChosenPath)
				For Each Dir As String In DirectoryList
					Dir = IO.Path.GetFileName(Dir)
					If Not Dir.Substring(0, 1) = "." Then lstFolders.Items.Add(Dir)
				Next
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "BrowseCloudFolder", "BrowseCloudFolder_Load")
		End Try


	End Sub

	''' <summary>
	''' Prompts repeatedly until a folder is created or the input is empty, which also happens on
	''' Cancel. An existing name, or a name that makes CreateDirectory throw, prompts again.
	''' </summary>
	Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
		Dim newFolderName As String = ""
		Dim keepGoing As Boolean = True
		Dim BasePath As String
		' New folders go under DropboxPath when it is set, otherwise under the same default folder
		' Load lists.
		If gOptions.DropboxPath <> "" Then
			BasePath = gOptions.DropboxPath
		Else
			BasePath = "C:\Users\Default\" & gOptions.DropboxFolder
		End If
		Do While keepGoing = True
			Try
				newFolderName = InputBox("Please enter a new folder name", "New Folder")
				If newFolderName = "" Then Exit Do
				If Directory.Exists(BasePath & "\" & newFolderName) = False Then
					Directory.CreateDirectory(BasePath & "\" & newFolderName)
					MsgBox("New Folder " & newFolderName & " successfully created", vbOKOnly, "Success")
					keepGoing = False
					' Refreshes the list by calling the Load handler directly, which lists
					' ChosenPath or the default folder rather than BasePath.
					BrowseCloudFolder_Load(sender, e)
				Else
					MsgBox("This folder already exists", vbOKOnly, "Folder Exists")
				End If
			Catch newException As Exception
				MsgBox("Please enter a valid folder name")
			End Try
		Loop

	End Sub
End Class
