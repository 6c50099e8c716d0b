Option Explicit On
Option Strict On

Imports Infragistics.Win
''' <summary>
''' Holds one kind of format section in a list box whose order is the order handed back by Save.
''' Type chooses the concrete section class and editor dialog, so it should be set before the user
''' clicks any button; every handler catches and logs its own exceptions rather than passing them to
''' the host.
''' </summary>
Public Class FormatSectionsManager
    Inherits System.Windows.Forms.UserControl


#Region "Events"
    ''' <summary>
    ''' Raised after an action succeeds; EditFormatSection raises it with an empty string to clear
    ''' the previous message before opening a dialog.
    ''' </summary>
    Public Event StatusMessage(ByVal sMessage As String)
    ''' <summary>
    ''' Raised instead of acting when the list is empty, nothing is selected, or a move would go
    ''' past either end.
    ''' </summary>
    Public Event StatusWarning(ByVal sMessage As String)
    ''' <summary>
    ''' Carries the list contents in display order, or Nothing when the list is empty; the array is
    ''' built as the concrete section type, so under .NET array covariance storing a different
    ''' subtype into it throws.
    ''' </summary>
    Public Event SaveData(ByVal type As PrintSet.FormatType, ByVal fs() As FormatSection)

#End Region

#Region "Variables"
    ''' <summary>
    ''' Drives every Select Case in this class; a value outside the five handled cases makes Add and
    ''' Duplicate do nothing and makes Save raise no event when the list has items.
    ''' </summary>
    Private mType As PrintSet.FormatType
    ''' <summary>
    ''' Only used when editing text blocks, where it is passed to that editor alongside the section.
    ''' </summary>
    Private mStyle As Style
#End Region

#Region "Windows Form Designer generated code"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lst.DisplayMember = "Name"

    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' The kind of format section managed here; it is not checked against the items already in the
    ''' list, so AddItems should only be given sections of this kind.
    ''' </summary>
    Public Property Type() As PrintSet.FormatType
        Get
            Return mType
        End Get
        Set(ByVal Value As PrintSet.FormatType)
            mType = Value
        End Set
    End Property

    ''' <summary>
    ''' Style handed to the text blocks editor; the other editors never see it.
    ''' </summary>
    Public Property Style() As Style
        Get
            Return mStyle
        End Get
        Set(ByVal Value As Style)
            mStyle = Value
        End Set
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' Appends to whatever is already listed without clearing it and keeps the array's order; a
    ''' Nothing array returns quietly.
    ''' </summary>
    Public Sub AddItems(ByVal items() As FormatSection)
        Try
            If items Is Nothing Then Exit Sub
            Dim i As Int32 = 0
            For i = 0 To items.GetUpperBound(0)
                lst.Items.Add(items(i))
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionsManager", "AddItems")
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' The selection is not moved to a neighbouring entry after removal.
            If lst.SelectedIndex >= 0 Then
                lst.Items.RemoveAt(lst.SelectedIndex)
                RaiseEvent StatusMessage("Deleted Format Section.")
            Else
                ' Nothing is selected here, so the warning depends on whether there was anything
                ' to delete at all.
                If lst.Items.Count = 0 Then
                    RaiseEvent StatusWarning("There are no Format Sections to delete.")
                Else
                    RaiseEvent StatusWarning("Please select a Format Section to delete.")
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionsManager", "Delete")
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim fs As FormatSection = Nothing
            ' Each kind gets its own concrete subclass, because Save and EditFormatSection later
            ' cast list entries back to exactly that class.
            Select Case mType
                Case PrintSet.FormatType.Borders
                    fs = New FormatSectionBorders()
                Case PrintSet.FormatType.Images
                    fs = New FormatSectionImages()
                Case PrintSet.FormatType.LineNumbers
                    fs = New FormatSectionLineNumbering()
                Case PrintSet.FormatType.PageNumbers
                    fs = New FormatSectionPageNumbering()
                Case PrintSet.FormatType.TextBlocks
                    fs = New FormatSectionTextBlocks()
            End Select

            ' The new section goes to the end with its default values and is selected, but the
            ' editor is not opened; the user must choose Edit to fill it in.
            If Not fs Is Nothing Then
                lst.Items.Add(fs)
                lst.SelectedIndex = lst.Items.Count - 1
                RaiseEvent StatusMessage("Added new Format Section.")
            End If


        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionsManager", "btnAdd_Click")
        End Try
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            ' Checks run in this order so an empty list is reported before a missing selection and
            ' the first-entry case is only reached with a real selection.
            If lst.Items.Count = 0 Then
                RaiseEvent StatusWarning("There are no Format Sections to move.")
            ElseIf lst.SelectedIndex = -1 Then
                RaiseEvent StatusWarning("Please select a Format Section to move.")
            ElseIf lst.SelectedIndex = 0 Then
                RaiseEvent StatusWarning("This Format Section is already first.")
            Else
                ' Swaps with the entry above. With three entries and index 2 selected: entry 1 is
                ' held in fsHeld, slot 1 gets entry 2, slot 2 gets the held entry, and the selection
                ' drops to 1 so the moved section stays highlighted.
                Dim fsHeld As FormatSection
                fsHeld = CType(lst.Items.Item(lst.SelectedIndex - 1), FormatSection)
                lst.Items.Item(lst.SelectedIndex - 1) = lst.Items.Item(lst.SelectedIndex)
                lst.Items.Item(lst.SelectedIndex) = fsHeld
                lst.SelectedIndex -= 1
                RaiseEvent StatusMessage("Moved Format Section up.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionsManager", "btnMoveUp_Click")
        End Try
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Try
            If lst.Items.Count = 0 Then
                RaiseEvent StatusWarning("There are no Format Sections to move.")
            ElseIf lst.SelectedIndex = -1 Then
                RaiseEvent StatusWarning("Please select a Format Section to move.")
            ElseIf lst.SelectedIndex = lst.Items.Count - 1 Then
                RaiseEvent StatusWarning("This Format section is already at the bottom.")
            Else
                ' Mirror of the move-up swap: with index 0 selected, entry 1 is held, slot 1 gets
                ' entry 0, slot 0 gets the held entry, and the selection rises to 1.
                Dim fsHeld As FormatSection
                fsHeld = CType(lst.Items.Item(lst.SelectedIndex + 1), FormatSection)
                lst.Items.Item(lst.SelectedIndex + 1) = lst.Items.Item(lst.SelectedIndex)
                lst.Items.Item(lst.SelectedIndex) = fsHeld
                lst.SelectedIndex += 1
                RaiseEvent StatusMessage("Moved Format Section down.")
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionsManager", "btnMoveDown_Click")
        End Try
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            ' Only the empty case is filtered here; a double-click on blank space with no
            ' selection reaches EditFormatSection and gets its select-first warning.
            If lst.Items.Count > 0 Then EditFormatSection()
        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionsManager", "lst_DoubleClick")
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the Edit button and list double-click; opens the dialog for the selected section,
    ''' modal to the parent form, and on OK puts the editor's result in its place.
    ''' </summary>
    Private Sub EditFormatSection()
        Try
            If lst.Items.Count = 0 Then
                RaiseEvent StatusWarning("There are no Format Sections to edit.  Please add a new one by selecting 'Add'.")
                Exit Sub
            End If

            If lst.SelectedIndex = -1 Then
                RaiseEvent StatusWarning("Please select a Format Section to edit.")
                Exit Sub
            End If

            RaiseEvent StatusMessage("")

            Dim f As System.Windows.Forms.Form = Nothing
            ' The selected entry is cast to the subclass the chosen editor expects, relying on the
            ' list holding only sections of the current Type.
            Select Case mType
                Case PrintSet.FormatType.Borders
                    f = New FSBordersEditor(CType(lst.SelectedItem, FormatSectionBorders))
                Case PrintSet.FormatType.Images
                    f = New FSImagesEditor(CType(lst.SelectedItem, FormatSectionImages))
                Case PrintSet.FormatType.LineNumbers
                    f = New FSLineNumbersEditor(CType(lst.SelectedItem, FormatSectionLineNumbering))
                Case PrintSet.FormatType.PageNumbers
                    f = New FSPageNumbersEditor(CType(lst.SelectedItem, FormatSectionPageNumbering))
                Case PrintSet.FormatType.TextBlocks
                    f = New FSTextBlocksEditor(CType(lst.SelectedItem, FormatSectionTextBlocks), mStyle)
            End Select

            If f.ShowDialog(Me.ParentForm) = Windows.Forms.DialogResult.OK Then

                ' Whatever object the editor exposes replaces the entry at the same position, so
                ' list order is kept and the selection returns to it; removing and inserting
                ' rather than assigning also refreshes the displayed name.
                Dim i As Integer = lst.SelectedIndex
                lst.Items.RemoveAt(i)
                Select Case mType
                    Case PrintSet.FormatType.Borders
                        lst.Items.Insert(i, DirectCast(f, FSBordersEditor).FormatSectionBorders)
                    Case PrintSet.FormatType.Images
                        lst.Items.Insert(i, DirectCast(f, FSImagesEditor).FormatSectionImages)
                    Case PrintSet.FormatType.LineNumbers
                        lst.Items.Insert(i, DirectCast(f, FSLineNumbersEditor).FormatSectionLineNumbers)
                    Case PrintSet.FormatType.PageNumbers
                        lst.Items.Insert(i, DirectCast(f, FSPageNumbersEditor).FormatSectionPageNumbers)
                    Case PrintSet.FormatType.TextBlocks
                        lst.Items.Insert(i, DirectCast(f, FSTextBlocksEditor).FormatSectionTextBlocks)
                End Select
                lst.SelectedIndex = i

            End If
            ' Reached on both OK and Cancel, so the dialog is disposed either way; on Cancel the
            ' list is left untouched.
            f.Dispose()
            f = Nothing
        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionsManager", "EditFormatSection")
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            EditFormatSection()

        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionsManager", "btnEdit_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Hands the current list to the host through SaveData rather than returning it, so nothing is
    ''' saved unless a handler is attached.
    ''' </summary>
    Public Sub Save()
        Try
            If lst.Items.Count > 0 Then
                Select Case mType
                    Case PrintSet.FormatType.Borders
                        ' The array is sized from the list count, so four entries give bounds 0 to
                        ' 3 and the loop copies entries in display order; the same pattern repeats
                        ' for each kind.
                        Dim fs(lst.Items.Count - 1) As FormatSectionBorders
                        Dim i As Integer
                        For i = 0 To fs.GetUpperBound(0)
                            fs(i) = CType(lst.Items.Item(i), FormatSectionBorders)
                        Next i
                        RaiseEvent SaveData(mType, fs)
                    Case PrintSet.FormatType.Images
                        Dim fs(lst.Items.Count - 1) As FormatSectionImages
                        Dim i As Integer
                        For i = 0 To fs.GetUpperBound(0)
                            fs(i) = CType(lst.Items.Item(i), FormatSectionImages)
                        Next i
                        RaiseEvent SaveData(mType, fs)
                    Case PrintSet.FormatType.LineNumbers
                        Dim fs(lst.Items.Count - 1) As FormatSectionLineNumbering
                        Dim i As Integer
                        For i = 0 To fs.GetUpperBound(0)
                            fs(i) = CType(lst.Items.Item(i), FormatSectionLineNumbering)
                        Next i
                        RaiseEvent SaveData(mType, fs)
                    Case PrintSet.FormatType.PageNumbers
                        Dim fs(lst.Items.Count - 1) As FormatSectionPageNumbering
                        Dim i As Integer
                        For i = 0 To fs.GetUpperBound(0)
                            fs(i) = CType(lst.Items.Item(i), FormatSectionPageNumbering)
                        Next i
                        RaiseEvent SaveData(mType, fs)
                    Case PrintSet.FormatType.TextBlocks
                        Dim fs(lst.Items.Count - 1) As FormatSectionTextBlocks
                        Dim i As Integer
                        For i = 0 To fs.GetUpperBound(0)
                            fs(i) = CType(lst.Items.Item(i), FormatSectionTextBlocks)
                        Next i
                        RaiseEvent SaveData(mType, fs)
                End Select
            Else
                ' An empty list is reported as Nothing, not as a zero-length array, so handlers
                ' must accept Nothing.
                RaiseEvent SaveData(mType, Nothing)
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionsManager", "Save")
        End Try
    End Sub

    Private Sub btnDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicate.Click
        Try
            If lst.Items.Count = 0 Then
                RaiseEvent StatusWarning("There are no Format Sections to duplicate.")
            ElseIf lst.SelectedIndex = -1 Then
                RaiseEvent StatusWarning("Please select a Format Section to duplicate.")
            Else
                ' A fresh section of the current kind is created and then filled from the
                ' selection through Copy, so the duplicate is a separate object from the one it
                ' was copied from.
                Dim fs As FormatSection = Nothing
                Select Case mType
                    Case PrintSet.FormatType.Borders
                        fs = New FormatSectionBorders()
                    Case PrintSet.FormatType.Images
                        fs = New FormatSectionImages()
                    Case PrintSet.FormatType.LineNumbers
                        fs = New FormatSectionLineNumbering()
                    Case PrintSet.FormatType.PageNumbers
                        fs = New FormatSectionPageNumbering()
                    Case PrintSet.FormatType.TextBlocks
                        fs = New FormatSectionTextBlocks()
                End Select
                If Not fs Is Nothing Then
                    fs.Copy(CType(lst.SelectedItem, FormatSection))
                    ' The copy is appended at the end rather than beside its source, and becomes
                    ' the selection so it can be edited at once.
                    lst.Items.Add(fs)
                    lst.SelectedIndex = lst.Items.Count - 1
                    RaiseEvent StatusMessage("Added copy of Format Section.")
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "FormatSectionsManager", "btnMoveDown_Click")
        End Try
    End Sub

#End Region

End Class
