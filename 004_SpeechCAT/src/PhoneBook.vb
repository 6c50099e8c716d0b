''' <summary>
''' Loads pipe-separated entries from phonebook.txt in the product data folder into an array, sorts
''' it and binds it to the list box, then reports the user's choice to the host. The constructor
''' must build the controls before loading, because loading sets the list's data source. Each valid
''' line goes through AddNumber, which grows the array by one. A selection change raises
''' PhoneNumberChanged with Text2 as the number and Text1 as the description, the same values the
''' two properties read. Failures are logged, not thrown.
''' </summary>
Public Class PhoneBook
    Public Event PhoneNumberChanged(ByVal sPhoneNumber As String, ByVal sDescription As String)
    Private mNumbers As MemoryTextPair()
    Private mfInitialSet As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        LoadPhoneBook()
    End Sub

    Public ReadOnly Property PhoneNumber() As String
        Get
            ' With no file, an empty file or no selection this gives an empty string, so callers
            ' need no null check.
            If lstNumbers Is Nothing OrElse lstNumbers.SelectedItem Is Nothing Then Return ""

            Return DirectCast(lstNumbers.SelectedItem, MemoryTextPair).Text2
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            If lstNumbers Is Nothing OrElse lstNumbers.SelectedItem Is Nothing Then Return ""

            Return DirectCast(lstNumbers.SelectedItem, MemoryTextPair).Text1
        End Get
    End Property

    Private Sub LoadPhoneBook()
        Try
            Me.mNumbers = Nothing
            Dim sBuf As String
            Dim sLines As String()
            If System.IO.File.Exists(Main.gProduct.PathData & "phonebook.txt") Then
                sBuf = Utils.TextFileToString(Main.gProduct.PathData & "phonebook.txt")
                If sBuf Is Nothing Then Exit Sub
                ' The vbCrLf string becomes a single Char, so this splits on carriage return only;
                ' for "a|b" CR LF "c|d" the second piece is LF then "c|d", and the Replace below
                ' removes that LF.
                sLines = sBuf.Split(New Char() {vbCrLf})
                If sLines Is Nothing Then Exit Sub

                For i As Integer = 0 To sLines.GetUpperBound(0)
                    Me.AddNumber(sLines(i).Replace(vbLf, "").Split(New Char() {"|"}))
                Next

                If Me.mNumbers IsNot Nothing Then
                    Array.Sort(Me.mNumbers)
                End If
                ' If no line had two fields, mNumbers stays Nothing and the list is left empty.
                lstNumbers.DataSource = Me.mNumbers
            Else
                MsgBox("phonebook.txt not found", MsgBoxStyle.OkCancel, "ERROR")
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "PhoneBook", "LoadPhoneBook")
        End Try
    End Sub

    Private Sub AddNumber(ByVal sFields As String())
        Try
            ' Blank or single-field lines are skipped, and any fields after the second are
            ' ignored.
            If sFields Is Nothing OrElse sFields.GetUpperBound(0) < 1 Then Exit Sub

            If Me.mNumbers Is Nothing Then
                ReDim Me.mNumbers(0)
            Else
                ReDim Preserve Me.mNumbers(Me.mNumbers.Length)
            End If
            Me.mNumbers(Me.mNumbers.GetUpperBound(0)) = New MemoryTextPair(sFields(0), sFields(1))
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "PhoneBook", "AddNumber")
        End Try
    End Sub

    Private Sub lstNumbers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNumbers.SelectedIndexChanged
        Try
            ' When the flag is False, one change is swallowed and the flag reset, so later changes
            ' raise the event.
            If Not Me.mfInitialSet Then
                Me.mfInitialSet = True
                Exit Sub
            End If

            If lstNumbers.SelectedItem IsNot Nothing Then
                Dim value As MemoryTextPair = DirectCast(lstNumbers.SelectedItem, MemoryTextPair)
                RaiseEvent PhoneNumberChanged(value.Text2, value.Text1)
                value = Nothing
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "PhoneBook", "lstNumbers_SelectedIndexChanged")

        End Try
    End Sub


End Class
