Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel

''' <summary>
''' Dictionary editor form that displays the producer's data source in the grid and carries out the
''' toolbar actions against it.
''' </summary>
Public Class StenoEditior
    ''' <summary>
    ''' Holds the dictionary data, selection and dirty flag. Every change goes through it and the
    ''' grid is then rebound to its DataSrc.
    ''' </summary>
    Private WithEvents mStenoProducer As StenoProducer
    Private mStatus As StatusWrapper

    ''' <summary>
    ''' InitializeComponent must run before the StatusWrapper is built, because Me.Status is only
    ''' created inside it.
    ''' </summary>
    Public Sub New(ByVal stenoProducer As StenoProducer)
        MyBase.new()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mStatus = New StatusWrapper(Me.Status)
        mStenoProducer = stenoProducer

    End Sub

    ''' <summary>
    ''' The Case strings must match the tool keys set in InitializeComponent. A key with no Case
    ''' does nothing. Reset clears the previous action's message first. Any exception from an action
    ''' is logged here and reported in the status bar instead of reaching the user.
    ''' </summary>
    Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
        Try
            mStatus.Reset()
            Select Case e.Tool.Key
                Case "Add Dictionary Entry"
                    AddDictionaryEntry()

                Case "Remove Dictionary Entry"
                    RemoveDictionaryEntry()

                Case "Edit Dictionary Entry"
                    EditDictionaryEntry()

                Case "Find"
                    Find()

                Case "Save"
                    ' This flag is local and is discarded, so choosing Cancel from the toolbar
                    ' just skips saving. The flag only matters when Save is called from Closing.
                    Dim fCancel As Boolean
                    Save(fCancel)

            End Select


        Catch exc As Exception
            Main.gLogger.WriteException(exc, "StenoEditor", "ToolClick")
            mStatus.ErrorMsg("There was a problem performing that action.")
        End Try
    End Sub

    ''' <summary>
    ''' Yes saves, No does nothing, and Cancel sets fCancel to True. If saving throws, the error is
    ''' logged and fCancel is set to True.
    ''' </summary>
    Private Sub Save(ByRef fCancel As Boolean)
        Try
            Dim msgResult As Microsoft.VisualBasic.MsgBoxResult = MsgBox("Save the Steno Dictionary?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Save The Steno Dictionary?")

            If msgResult = MsgBoxResult.Yes Then
                mStenoProducer.Save()
            ElseIf msgResult = MsgBoxResult.Cancel Then
                fCancel = True
            End If
        Catch exc As Exception
            Main.gLogger.WriteException(exc, "StenoEditor", "Save")
            fCancel = True
            mStatus.ErrorMsg("There was a problem saving the dictionary.")
        End Try
    End Sub

    Private Sub StenoEditior_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Catch handles any error, so the cursor reset after End Try runs on failure too. The
        ' same pattern is used in the add, remove and edit methods.
        Me.Cursor = Cursors.WaitCursor
        Try
            grd.DataSource = mStenoProducer.DataSrc
            grd.DataBind()
            SetNullable(grd)
        Catch exc As Exception
            Main.gLogger.WriteException(exc, "StenoEditor", "Load")
            mStatus.ErrorMsg("There was a problem saving the dictionary.")
        End Try
        Me.Cursor = Cursors.Default


    End Sub


    ''' <summary>
    ''' Sets the captions for the Text2 and Text1 columns and the alternating row colours for band
    ''' 0. It then sizes the columns, because this event fires on every DataBind.
    ''' </summary>
    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)
            .Columns("Text2").Header.Caption = "Steno"
            .Columns("Text1").Header.Caption = "Text"
            With .Override
                .RowAppearance.BackColor = Main.gAppAppearance.ColorGrid1
                .RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorGrid2
            End With
        End With

        ResizeGrid()
    End Sub

    Private Sub ResizeGrid()
        Try
            If grd.DataSource Is Nothing Then Exit Sub
            If grd.Width <= 0 Then Exit Sub
            ' Each of the first two columns gets half the grid width less 20. For a width of 292:
            ' 292 / 2 = 146, and 146 - 20 = 126. The division gives a Double that is rounded when
            ' stored as an Integer.
            Dim width As Integer = (grd.Width / 2) - 20
            ' A grid 40 pixels wide or narrower gives 0 or less, so the columns keep their current
            ' widths.
            If width <= 0 Then Exit Sub
            With grd.DisplayLayout.Bands(0)
                .Columns(0).Width = width
                .Columns(1).Width = width
            End With

        Catch exc As Exception
            Main.gLogger.WriteException(exc, "StenoEditor", "ResizeGrid")
        End Try
    End Sub


    Private Sub grd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Resize
        ResizeGrid()
    End Sub

    Private Sub AddDictionaryEntry()
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim frm As New PromptDictionaryEntry("", "")
            Dim res As DialogResult = frm.ShowDialog(Me)
            If res = Windows.Forms.DialogResult.OK Then
                ' The entry is added only when both values are non-empty. Otherwise, or if the
                ' dialog is cancelled, the grid is left unchanged.
                If frm.Steno.Length > 0 AndAlso _
                    frm.EntryText.Length > 0 Then

                    mStenoProducer.AddDictionaryEntry(frm.Steno, frm.EntryText)
                    ' After each change the grid is rebound to DataSrc and SetNullable is applied
                    ' again, the same steps as in Load.
                    grd.DataSource = mStenoProducer.DataSrc
                    grd.DataBind()

                    SetNullable(grd)

                End If
            End If
            frm.Dispose()
        Catch exc As Exception
            Main.gLogger.WriteException(exc, "StenoEditor", "AddDictionaryEntry")
            mStatus.ErrorMsg("There was a problem adding that entry.")
        End Try
        Me.Cursor = Cursors.Default


    End Sub


    Private Sub RemoveDictionaryEntry()
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim entryText As String = Nothing
            ' Reads the selected row's Text1 value into entryText, and returns False when no value
            ' is obtained.
            If Not (GetSelectedValue(grd, "Text1", entryText, 0)) Then
                mStatus.WarningMsg("Please select an entry to remove.")
                Exit Try
            End If

            mStenoProducer.RemoveDictionaryEntry(entryText)

            grd.DataSource = mStenoProducer.DataSrc
            grd.DataBind()
            SetNullable(grd)

        Catch exc As Exception
            Main.gLogger.WriteException(exc, "StenoEditor", "AddDictionaryEntry")
            mStatus.ErrorMsg("There was a problem deleting that entry.")
        End Try
        Me.Cursor = Cursors.Default


    End Sub

    Private Sub EditDictionaryEntry()
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim entryText As String = Nothing
            If Not (GetSelectedValue(grd, "Text1", entryText, 0)) Then
                mStatus.WarningMsg("Please select an entry to edit.")
                Exit Try
            End If

            ' Find positions the producer on the entry. SelectedSteno and SelectedText then read
            ' and write that entry directly, so no separate update call follows.
            If mStenoProducer.Find(entryText) Then
                Dim frm As New PromptDictionaryEntry(mStenoProducer.SelectedSteno, mStenoProducer.SelectedText)
                Dim res As DialogResult = frm.ShowDialog(Me)
                If res = Windows.Forms.DialogResult.OK Then
                    If frm.Steno.Length > 0 AndAlso _
                        frm.EntryText.Length > 0 Then

                        mStenoProducer.SelectedSteno = frm.Steno
                        mStenoProducer.SelectedText = frm.EntryText

                        grd.DataSource = mStenoProducer.DataSrc
                        grd.DataBind()
                        SetNullable(grd)
                    End If
                End If
                frm.Dispose()
            End If


        Catch exc As Exception
            Main.gLogger.WriteException(exc, "StenoEditor", "AddDictionaryEntry")
            mStatus.ErrorMsg("There was a problem editing that entry.")
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Find()
        Try

        Catch exc As Exception
            Main.gLogger.WriteException(exc, "StenoEditor", "Find")
            mStatus.ErrorMsg("There was a problem finding that entry.")
        End Try
    End Sub

    ''' <summary>
    ''' The prompt appears only when the producer is dirty. Cancel sets e.Cancel and keeps the form
    ''' open. No closes without saving. Yes saves and then closes.
    ''' </summary>
    Private Sub StenoEditior_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mStenoProducer.Dirty = True Then
            Save(e.Cancel)
        End If
    End Sub

End Class
