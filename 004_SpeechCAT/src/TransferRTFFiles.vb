Option Strict On
''' <summary>
''' Lets the user pick another installed program in cboOtherPrograms and a kind of item (include
''' files, layout files or realtime-rule folders). That program's items show in SourceList, and the
''' current program's items show in DestinationList when radioCurrentFiles is checked. One item,
''' every item of the kind, or all three kinds are then copied into the current program's folders.
''' </summary>
Public Class TransferRTFFiles
    ''' <summary>
    ''' Source items for each kind. The matching bind method replaces each list wholesale. A
    ''' SourceList index is used directly as an index into the list of the checked kind, so each
    ''' list must stay the same object, in the same order, that was given to SourceList.DataSource.
    ''' </summary>
    Private LayoutList As New List(Of TransferItemDisplay)
    Private IncludeList As New List(Of TransferItemDisplay)
    Private RRList As New List(Of TransferItemDisplay)
    Private BFWSCList As New List(Of TransferItemDisplay)
    Private destList As New List(Of TransferItemDisplay)
    ''' <summary>
    ''' Names of the other programs, in the same order as the cboOtherPrograms items, because the
    ''' bind methods turn the combo's SelectedIndex back into a name through this list.
    ''' </summary>
    Private ProgramList As New List(Of String)
    ''' <summary>
    ''' The current program's name goes in lblProgram, and the other programs become the combo's
    ''' items, indexed the same as ProgramList.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.lblProgram.Text = gProduct.ProductName
        ProgramList = gProduct.GetAllProgramsButCurrent
        Me.cboOtherPrograms.DataSource = ProgramList
    End Sub
    ''' <summary>
    ''' Rebuilds the source list, and the destination list when shown, for whichever kind is checked
    ''' after another program is chosen. Any exception, such as one from a missing folder, is logged
    ''' rather than shown to the user.
    ''' </summary>
    Private Sub cboOtherPrograms_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOtherPrograms.SelectedValueChanged
        Try
            If Not Me.radioBFWSC.Checked Then
                If Me.radioRR.Checked Then
                    bindRR()
                    bindRRExisting()
                ElseIf Me.radioLayouts.Checked Then
                    bindLayouts()
                    bindLayoutExisting()
                ElseIf Me.radioIncludes.Checked Then
                    bindIncludes()
                    bindIncludeExisting()
                End If

            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "TransferRTFFiles", "cboOtherPrograms_SelectedValueChanged")
        End Try
    End Sub
    Public Sub BindBFWSC()

    End Sub
    ''' <summary>
    ''' Lists every folder under the chosen program's Rules folder, then adds a final "Main" item
    ''' for that program's top-level replacement files. GetProdPath's result is joined to "Rules\"
    ''' by plain concatenation, so it must end in a path separator.
    ''' </summary>
    Public Sub bindRR()
        Try
            ' Clearing the data source first means that if listing fails, the box stays empty
            ' rather than showing the previous program's items.
            Me.SourceList.DataSource = Nothing
            ' SelectedIndex is -1 when nothing is selected; ProgramList(-1) then throws, and the
            ' Catch below logs it.
            Dim qProgram As String = gProduct.GetProdPath(ProgramList(Me.cboOtherPrograms.SelectedIndex))
            If gfLogState Then gLogger.Write(qProgram)
            Dim MainRulesPath As String = qProgram
            Dim SpecificDirs As New List(Of String)
            ' GetDirectories returns full paths, so GetFileName yields the last folder name, e.g.
            ' "C:\Data\Rules\Court" gives "Court".
            Dim dirs() As String = System.IO.Directory.GetDirectories(qProgram & "Rules\")
            Dim dirList As New List(Of TransferItemDisplay)
            Dim i As Integer
            If dirs.Length > 0 Then
                For i = 0 To dirs.Length - 1
                    Dim tmpTransferItem As New TransferItemDisplay
                    tmpTransferItem.folderName = System.IO.Path.GetFileName(dirs(i))
                    tmpTransferItem.fullPath = dirs(i)
                    tmpTransferItem.ID = i
                    tmpTransferItem.NameDisplay = tmpTransferItem.folderName
                    dirList.Add(tmpTransferItem)
                Next
            End If
            ' Main does not point at a folder under Rules but at the program path itself.
            ' transferItem recognises it by folderName "Main" and appends the two replacement-file
            ' names to this path.
            Dim tmpMainTransfer As New TransferItemDisplay
            tmpMainTransfer.folderName = "Main"
            tmpMainTransfer.fullPath = MainRulesPath
            ' IDs match positions: with three rule folders they get 0, 1 and 2 and Main gets 3, so
            ' Main is always the last item.
            tmpMainTransfer.ID = dirList.Count
            tmpMainTransfer.NameDisplay = "Main"
            dirList.Add(tmpMainTransfer)
            RRList = dirList
            ' ValueMember and DisplayMember name the properties thisID and nDisplay, because list
            ' binding reads properties and would not find the public fields behind them.
            Me.SourceList.ValueMember = "thisID"
            Me.SourceList.DisplayMember = "nDisplay"
            Me.SourceList.DataSource = dirList
        Catch ex As Exception
            gLogger.WriteException(ex, "TransferRTFFiles", "bindRR")
        End Try
    End Sub
    ''' <summary>
    ''' Lists every file directly inside the chosen program's Layout folder; subfolders are not
    ''' included. folderName is left empty because only the transfer of rule items reads it.
    ''' </summary>
    Public Sub bindLayouts()
        Try

            Me.SourceList.DataSource = Nothing
            Dim qProgram As String = gProduct.GetProdPath(ProgramList(Me.cboOtherPrograms.SelectedIndex))
            If gfLogState Then gLogger.Write(qProgram)
            Dim LayoutFiles() As String = System.IO.Directory.GetFiles(qProgram & "Layout\")
            Dim transList As New List(Of TransferItemDisplay)
            Dim i As Integer
            For i = 0 To LayoutFiles.Length - 1
                Dim tmpTransfer As New TransferItemDisplay
                tmpTransfer.fullPath = LayoutFiles(i)
                tmpTransfer.NameDisplay = System.IO.Path.GetFileName(LayoutFiles(i))
                tmpTransfer.ID = i
                tmpTransfer.folderName = ""
                transList.Add(tmpTransfer)
            Next
            LayoutList = transList
            Me.SourceList.ValueMember = "thisID"
            Me.SourceList.DisplayMember = "nDisplay"
            Me.SourceList.DataSource = transList
        Catch ex As Exception
            gLogger.WriteException(ex, "TransferRTFFiles", "bindLayouts")
        End Try
    End Sub
    ''' <summary>
    ''' Built the same way as bindLayouts but from the Include folder, and the result is stored in
    ''' IncludeList.
    ''' </summary>
    Public Sub bindIncludes()
        Try

            Me.SourceList.DataSource = Nothing
            Dim qProgram As String = gProduct.GetProdPath(ProgramList(Me.cboOtherPrograms.SelectedIndex))
            If gfLogState Then gLogger.Write(qProgram)
            Dim includeFiles() As String = System.IO.Directory.GetFiles(qProgram & "Include\")
            Dim transList As New List(Of TransferItemDisplay)
            Dim i As Integer
            For i = 0 To includeFiles.Length - 1
                Dim tmpTransfer As New TransferItemDisplay
                tmpTransfer.fullPath = includeFiles(i)
                tmpTransfer.NameDisplay = System.IO.Path.GetFileName(includeFiles(i))
                tmpTransfer.ID = i
                tmpTransfer.folderName = ""
                transList.Add(tmpTransfer)
            Next
            IncludeList = transList
            Me.SourceList.ValueMember = "thisID"
            Me.SourceList.DisplayMember = "nDisplay"
            Me.SourceList.DataSource = transList
        Catch ex As Exception
            gLogger.WriteException(ex, "TransferRTFFiles", "bindIncludes")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the current program's rule folders plus Main, built the same way as bindRR but from
    ''' gProduct.PathData. There is no Try here, so a missing Rules folder throws to the caller,
    ''' whose own Catch logs it.
    ''' </summary>
    Private Sub bindRRExisting()
        If Me.radioCurrentFiles.Checked Then
            Dim MainRulesPath As String = gProduct.PathData
            Dim SpecificDirs As New List(Of String)
            Dim dirs() As String = System.IO.Directory.GetDirectories(MainRulesPath & "Rules\")

            Dim dirList As New List(Of TransferItemDisplay)
            Dim i As Integer
            If dirs.Length > 0 Then
                For i = 0 To dirs.Length - 1
                    Dim tmpTransferItem As New TransferItemDisplay
                    tmpTransferItem.folderName = System.IO.Path.GetFileName(dirs(i))
                    tmpTransferItem.fullPath = dirs(i)
                    tmpTransferItem.ID = i
                    tmpTransferItem.NameDisplay = tmpTransferItem.folderName
                    dirList.Add(tmpTransferItem)
                Next
            End If
            Dim tmpMainTransfer As New TransferItemDisplay
            tmpMainTransfer.folderName = "Main"
            tmpMainTransfer.fullPath = MainRulesPath
            tmpMainTransfer.ID = dirList.Count
            tmpMainTransfer.NameDisplay = "Main"
            dirList.Add(tmpMainTransfer)
            destList = dirList
            Me.DestinationList.ValueMember = "thisID"
            Me.DestinationList.DisplayMember = "nDisplay"
            Me.DestinationList.DataSource = dirList
        Else
            ' With radioDontShowCurrent checked, the destination box is simply emptied; destList
            ' keeps its last contents.
            Me.DestinationList.DataSource = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Runs again after every include transfer, so a copied or renamed file appears in the
    ''' destination box at once.
    ''' </summary>
    Private Sub bindIncludeExisting()
        If Me.radioCurrentFiles.Checked Then
            Me.DestinationList.DataSource = Nothing
            Dim qProgram As String = gProduct.PathData
            If gfLogState Then gLogger.Write(qProgram)
            Dim includeFiles() As String = System.IO.Directory.GetFiles(qProgram & "Include\")
            Dim transList As New List(Of TransferItemDisplay)
            Dim i As Integer
            For i = 0 To includeFiles.Length - 1
                Dim tmpTransfer As New TransferItemDisplay
                tmpTransfer.fullPath = includeFiles(i)
                tmpTransfer.NameDisplay = System.IO.Path.GetFileName(includeFiles(i))
                tmpTransfer.ID = i
                tmpTransfer.folderName = ""
                transList.Add(tmpTransfer)
            Next
            destList = transList
            Me.DestinationList.ValueMember = "thisID"
            Me.DestinationList.DisplayMember = "nDisplay"
            Me.DestinationList.DataSource = transList
        Else
            Me.DestinationList.DataSource = Nothing
        End If
    End Sub
    Private Sub bindLayoutExisting()
        If Me.radioCurrentFiles.Checked Then
            Me.DestinationList.DataSource = Nothing
            Dim qProgram As String = gProduct.PathData
            If gfLogState Then gLogger.Write(qProgram)
            Dim LayoutFiles() As String = System.IO.Directory.GetFiles(qProgram & "Layout\")
            Dim transList As New List(Of TransferItemDisplay)
            Dim i As Integer
            For i = 0 To LayoutFiles.Length - 1
                Dim tmpTransfer As New TransferItemDisplay
                tmpTransfer.fullPath = LayoutFiles(i)
                tmpTransfer.NameDisplay = System.IO.Path.GetFileName(LayoutFiles(i))
                tmpTransfer.ID = i
                tmpTransfer.folderName = ""
                transList.Add(tmpTransfer)
            Next
            destList = transList
            Me.DestinationList.ValueMember = "thisID"
            Me.DestinationList.DisplayMember = "nDisplay"
            Me.DestinationList.DataSource = transList
        Else
            Me.DestinationList.DataSource = Nothing
        End If
    End Sub

    Private Sub radioBFWSC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioBFWSC.CheckedChanged
        BindBFWSC()
    End Sub

    ''' <summary>
    ''' Only the source list is rebound here. The destination keeps its contents until
    ''' bindRRExisting runs after a transfer or a program change.
    ''' </summary>
    Private Sub radioRR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioRR.CheckedChanged
        bindRR()
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the radio button being unchecked, and the handler does not test
    ''' Checked, so switching away from Includes reruns this binding too.
    ''' </summary>
    Private Sub radioIncludes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioIncludes.CheckedChanged
        Try
            bindIncludes()
            bindIncludeExisting()
        Catch ex As Exception
            gLogger.WriteException(ex, "TransferRTFFiles", "radioIncludes_CheckedChanged")
        End Try
    End Sub

    Private Sub radioLayouts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioLayouts.CheckedChanged
        Try
            bindLayouts()
            bindLayoutExisting()
        Catch ex As Exception
            gLogger.WriteException(ex, "TransferRTFFiles", "radioLayouts_CheckedChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the double-clicked item through the shell: a file in its associated program, a rule
    ''' folder in a folder window, and Main opens the source program's top folder. The index is
    ''' looked up in the list of the checked kind, which relies on SourceList still being bound to
    ''' that list.
    ''' </summary>
    Private Sub SourceList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SourceList.DoubleClick
        If Me.SourceList.SelectedItem IsNot Nothing Then
            Dim qIndex As Integer = Me.SourceList.SelectedIndex
            If Not Me.radioBFWSC.Checked Then
                If Me.radioIncludes.Checked Then
                    System.Diagnostics.Process.Start(IncludeList(qIndex).fullPath)
                ElseIf Me.radioLayouts.Checked Then
                    System.Diagnostics.Process.Start(LayoutList(qIndex).fullPath)
                ElseIf Me.radioRR.Checked Then
                    System.Diagnostics.Process.Start(RRList(qIndex).fullPath)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies one item without overwriting, so a conflict produces a renamed copy instead.
    ''' </summary>
    Private Sub btnTransferSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferSingle.Click
        If Me.SourceList.SelectedItem IsNot Nothing Then
            transferItem(Me.SourceList.SelectedIndex, False)
        End If
    End Sub
    ''' <summary>
    ''' transferIndex indexes the source list of the checked kind. Overwrite True replaces existing
    ''' targets; False keeps them and writes a renamed copy. Every exception, including a copy whose
    ''' target already exists, is caught and logged, so calling loops go on to the next item.
    ''' </summary>
    Public Sub transferItem(ByVal transferIndex As Integer, ByVal Overwrite As Boolean)
        Try

            If Me.radioIncludes.Checked Then
                Dim tmpItem As TransferItemDisplay = IncludeList(transferIndex)
                ' The copy keeps the source file name but lands in the current program's include
                ' folder.
                Dim newName As String = gProduct.PathInclude & System.IO.Path.GetFileName(tmpItem.fullPath)
                If Overwrite = False Then
                    If System.IO.File.Exists(newName) Then
                        ' Example: if "Court.inc" already exists, the copy goes to "Court_1.inc".
                        ' If that name exists too, File.Copy with Overwrite False throws and the
                        ' item is only logged.
                        newName = newName.Substring(0, newName.Length - System.IO.Path.GetExtension(newName).Length) & "_1" & System.IO.Path.GetExtension(newName)
                    End If
                End If
                System.IO.File.Copy(tmpItem.fullPath, newName, Overwrite)
                bindIncludeExisting()
            ElseIf Me.radioLayouts.Checked Then
                Dim tmpItem As TransferItemDisplay = LayoutList(transferIndex)
                Dim newName As String = gProduct.PathLayout & System.IO.Path.GetFileName(tmpItem.fullPath)
                If Overwrite = False Then
                    If System.IO.File.Exists(newName) Then
                        newName = newName.Substring(0, newName.Length - System.IO.Path.GetExtension(newName).Length) & "_1" & System.IO.Path.GetExtension(newName)
                    End If
                End If
                System.IO.File.Copy(tmpItem.fullPath, newName, Overwrite)
                bindLayoutExisting()
            ElseIf Me.radioRR.Checked Then
                Dim qItem As TransferItemDisplay = RRList(transferIndex)
                ' Main carries two loose files, phrasereplacements.txt and wordreplacements.txt,
                ' rather than a folder, so each target file is checked on its own.
                If qItem.folderName = "Main" Then
                    Dim tmpPhrasePath As String = gProduct.PathData & "phrasereplacements.txt"
                    Dim tmpWordPath As String = gProduct.PathData & "wordreplacements.txt"
                    ' When both files are present, overwrite replaces both; otherwise a new
                    ' numbered Main folder under the realtime-rules path receives the copies.
                    If System.IO.File.Exists(tmpPhrasePath) AndAlso System.IO.File.Exists(tmpWordPath) Then

                        If Overwrite Then
                            System.IO.File.Copy(qItem.fullPath & "phrasereplacements.txt", gProduct.PathData & "phrasereplacements.txt", Overwrite)

                            System.IO.File.Copy(qItem.fullPath & "wordreplacements.txt", gProduct.PathData & "wordreplacements.txt", Overwrite)
                        Else
                            ' Picks the realtime-rule folders whose full path contains "Main".
                            ' With no numbered match the new folder is Main1.
                            Dim dirList As List(Of String) = System.IO.Directory.GetDirectories(gProduct.PathRealtimeRules).Where(Function(i) i.IndexOf("Main") > -1).ToList
                            ' The highest number is found numerically. Example: folders Main2 and
                            ' Main10 give 10, and the new path ends in Main11.
                            Dim lastNumber As Integer = 0
                            For Each qDir As String In dirList
                                Dim qNumber As Integer
                                If Integer.TryParse(System.IO.Path.GetFileNameWithoutExtension(qDir).Replace("Main", ""), qNumber) AndAlso qNumber > lastNumber Then lastNumber = qNumber
                            Next
                            Dim tmpRulesPath As String = gProduct.PathRealtimeRules & "Main" & (lastNumber + 1) & System.IO.Path.DirectorySeparatorChar
                            System.IO.Directory.CreateDirectory(tmpRulesPath)

                            System.IO.File.Copy(qItem.fullPath & "phrasereplacements.txt", tmpRulesPath & "phrasereplacements.txt")

                            System.IO.File.Copy(qItem.fullPath & "wordreplacements.txt", tmpRulesPath & "wordreplacements.txt")


                        End If
                    ElseIf System.IO.File.Exists(tmpPhrasePath) Then
                        ' When only one file exists, it is replaced only if Overwrite is True, and
                        ' the absent file is always copied without overwrite.
                        If Overwrite Then
                            System.IO.File.Copy(qItem.fullPath & "phrasereplacements.txt", tmpPhrasePath, Overwrite)
                        End If
                        System.IO.File.Copy(qItem.fullPath & "wordreplacements.txt", tmpWordPath)

                    ElseIf System.IO.File.Exists(tmpWordPath) Then
                        If Overwrite Then
                            System.IO.File.Copy(qItem.fullPath & "wordreplacements.txt", tmpWordPath, Overwrite)
                        End If
                        System.IO.File.Copy(qItem.fullPath & "phrasereplacements.txt", tmpPhrasePath)
                    Else
                        System.IO.File.Copy(qItem.fullPath & "wordreplacements.txt", tmpWordPath)
                        System.IO.File.Copy(qItem.fullPath & "phrasereplacements.txt", tmpPhrasePath)
                    End If

                Else
                    ' If a rule folder with the same name exists, overwrite deletes it first so no
                    ' old file survives. Otherwise the copy goes to a sibling folder with "_1"
                    ' added, e.g. "Court_1".
                    If System.IO.Directory.Exists(gProduct.PathRealtimeRules & qItem.folderName) Then
                        If Overwrite Then
                            System.IO.Directory.Delete(gProduct.PathRealtimeRules & qItem.folderName, True)
                            Utils.copyDirectoryTransfer(qItem.fullPath, gProduct.PathRealtimeRules & qItem.folderName, Overwrite)
                        Else
                            Utils.copyDirectoryTransfer(qItem.fullPath, gProduct.PathRealtimeRules & qItem.folderName & "_1", Overwrite)
                        End If
                    Else
                        Utils.copyDirectoryTransfer(qItem.fullPath, gProduct.PathRealtimeRules & qItem.folderName, Overwrite)
                    End If
                End If
                ' Refreshes the destination box after any rules transfer, whether Main or a folder
                ' was copied.
                bindRRExisting()
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "TransferRTFFiles", "transferItem")
        End Try
    End Sub

    ''' <summary>
    ''' One overwrite answer applies to every item of the checked kind.
    ''' </summary>
    Private Sub btnTransferAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferAll.Click
        Dim qResultA As MsgBoxResult = MsgBox("Do you want to overwrite any conflicted files?", MsgBoxStyle.YesNo, "Overwrite?")
        moveEverything(qResultA = MsgBoxResult.Yes)

    End Sub
    ''' <summary>
    ''' Walks the source list of the checked kind by index. Each failure is logged inside
    ''' transferItem, so the completion message appears even if some items were not copied.
    ''' </summary>
    Public Sub moveEverything(ByVal overwrite As Boolean)
        If Me.radioIncludes.Checked Then
            Dim i As Integer
            For i = 0 To Me.IncludeList.Count - 1
                transferItem(i, overwrite)
            Next
            MsgBox("Full transfer of Includes completed.")
        ElseIf Me.radioLayouts.Checked Then
            Dim i As Integer
            For i = 0 To Me.LayoutList.Count - 1
                transferItem(i, overwrite)
            Next
            MsgBox("Full transfer of Layouts completed.")
        ElseIf Me.radioRR.Checked Then
            Dim i As Integer
            For i = 0 To Me.RRList.Count - 1
                transferItem(i, overwrite)
            Next
            MsgBox("Full transfer of Realtime Rules completed.")
        End If
    End Sub
    ''' <summary>
    ''' Runs all three kinds in turn with a single overwrite answer. Answering No to the first
    ''' question does nothing.
    ''' </summary>
    Private Sub btnFulltransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFulltransfer.Click
        Dim qResult As MsgBoxResult = MsgBox("Do you want to completely transfer all Realtime Rules, Includes, and Layouts from all other Bririzo Products to: " & gProduct.ProductName, MsgBoxStyle.YesNo, "Full Transfer")
        If qResult = MsgBoxResult.Yes Then
            Dim qResultA As MsgBoxResult = MsgBox("Do you want to overwrite any conflicted files?", MsgBoxStyle.YesNo, "Overwrite?")
            ' Setting Checked raises the radio's CheckedChanged handler when the value changes.
            ' That refills the kind's source list from the program selected in the combo box
            ' before moveEverything walks it.
            Me.radioIncludes.Checked = True
            moveEverything(qResultA = MsgBoxResult.Yes)

            Me.radioLayouts.Checked = True
            moveEverything(qResultA = MsgBoxResult.Yes)

            Me.radioRR.Checked = True
            moveEverything(qResultA = MsgBoxResult.Yes)

        End If
    End Sub
    ''' <summary>
    ''' One row in either list box. fullPath is what gets copied or opened, NameDisplay is what the
    ''' box shows, folderName names rule folders and marks "Main", and ID is the item's position in
    ''' its list.
    ''' </summary>
    Public Class TransferItemDisplay
        Public fullPath As String
        Public NameDisplay As String
        Public folderName As String
        Public ID As Integer
        ''' <summary>
        ''' Property wrappers over the public fields; the list boxes bind to nDisplay and thisID
        ''' through DisplayMember and ValueMember.
        ''' </summary>
        Public Property fName() As String
            Get
                Return fullPath
            End Get
            Set(ByVal value As String)
                fullPath = value
            End Set
        End Property
        Public Property nDisplay() As String
            Get
                Return NameDisplay
            End Get
            Set(ByVal value As String)
                NameDisplay = value
            End Set
        End Property
        Public Property FolName() As String
            Get
                Return folderName
            End Get
            Set(ByVal value As String)
                folderName = value
            End Set
        End Property
        Public Property thisID() As Integer
            Get
                Return ID
            End Get
            Set(ByVal value As Integer)
                ID = value
            End Set
        End Property
        ''' <summary>
        ''' Parameterless constructor; the bind methods set every field after construction.
        ''' </summary>
        Sub New()
        End Sub
    End Class
End Class
