''' <summary>
''' Dialog that edits one word list held as a string array bound to the grid. The caller sets
''' WordSwap before showing it and reads WordSwap after it closes; the getter sorts the array. Add
''' opens a reusable text prompt whose NewText event appends the entry, and Delete removes the
''' active row's word. When fAdd is True the prompt opens on first activation, and fIsConflicts
''' switches the captions between word swap and conflict.
''' </summary>
Public Class WordSwapEdit
    Inherits System.Windows.Forms.Form

    Dim WithEvents mfrmPromptWords As PromptText
    Dim msWords() As String
    Private mStatus As StatusWrapper
    Private mfAdd As Boolean
    Private mfIsConflicts As Boolean

    Public Sub New(ByVal fAdd As Boolean, ByVal fIsConflicts As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        mStatus = New StatusWrapper(Status)
        mfAdd = fAdd
        mfIsConflicts = fIsConflicts
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddWords()
    End Sub

    ''' <summary>
    ''' ReDim Preserve creates a new array, so the grid is rebound to show it; {"a"} plus "b"
    ''' becomes {"a","b"}.
    ''' </summary>
    Private Sub mfrmPromptWords_NewText(ByVal sText As String) Handles mfrmPromptWords.NewText
        If msWords Is Nothing Then
            ReDim msWords(0)
        Else
            ReDim Preserve msWords(msWords.GetUpperBound(0) + 1)
        End If
        msWords(msWords.GetUpperBound(0)) = sText
        grd.DataSource = msWords
    End Sub

    Public Property WordSwap() As String()
        Get
            ' Takes the array back from the grid binding and sorts it before returning it.
            msWords = CType(grd.DataSource, String())
            Array.Sort(msWords)
            Return msWords
        End Get
        Set(ByVal Value As String())
            Try
                msWords = Value
                grd.DataSource = msWords
            Catch ex As Exception
                gLogger.WriteException(ex, "WordSwapEdit", "WordSwap")
            End Try
        End Set
    End Property

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)
            .Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
            .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
            .ColHeadersVisible = False
            ' One column without a header, its width 10 less than the grid's width.
            .Columns(0).Width = grd.Width - 10
        End With
    End Sub

    Private Sub AddWords()
        ' The prompt is created once and reused for every later add.
        If mfrmPromptWords Is Nothing Then
            mfrmPromptWords = New PromptText("", "New Word", "New Word", False, "Enter the word to add.", "Add")
        End If
        mfrmPromptWords.ShowDialog(Me)
    End Sub

    Private Sub WordSwapEdit_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            If mfAdd Then
                ' Cleared first so that later activations, such as when the prompt closes, do not
                ' open the prompt again.
                mfAdd = False
                AddWords()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim bDeleted As Boolean
        Try
            ' An upper bound of 0 means one word is left, and the list must keep it.
            If msWords.GetUpperBound(0) = 0 Then
                mStatus.WarningMsg("There must be at least one word.")
                Exit Sub
            End If
            If grd.ActiveRow Is Nothing Then
                mStatus.WarningMsg("Please select a row to delete.")
                Exit Sub
            End If
            Dim i As Integer
            ' From the first entry equal to the row text, each entry takes the value of the one
            ' after it. The last slot is then dropped, so {"a","b","c"} without "b" becomes
            ' {"a","c"}.
            For i = 0 To msWords.GetUpperBound(0)
                If grd.ActiveRow.Cells(0).Text = msWords(i) Then
                    bDeleted = True
                End If
                If bDeleted AndAlso i <> msWords.GetUpperBound(0) Then
                    msWords(i) = msWords(i + 1)
                End If
            Next

            If bDeleted Then
                ReDim Preserve msWords(msWords.GetUpperBound(0) - 1)
                grd.DataSource = msWords
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "WordSwapEdit", "Delete")
        End Try
    End Sub

    Private Sub WordSwapEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mfIsConflicts Then
            Me.Text = "Edit Conflict"
            grd.Text = "Conflict"
        Else
            Me.Text = "Edit Word Swap"
            grd.Text = "Word Swap"
        End If
    End Sub


    ''' <summary>
    ''' The button's DialogResult, set in the designer, closes the dialog.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

    End Sub
End Class
