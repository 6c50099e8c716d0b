' Builds a two-column editor from masFields when the dialog is made: each text box is filled by
' reading the Client property named in that row through CallByName, and a multiline box below
' holds the dependants. On OK the same property names are written back in the same row order, and
' the dependants' lines are copied into the client's Dependants array. A blank short name or an
' exception while saving sets DialogResult to None, so the dialog stays open with the reason in
' lblStatus. Cancel writes nothing, so the client object keeps its values.
Option Explicit On

''' <summary>
''' Edits one client's information (the record Client Maintenance lists), as
''' AdditionalSpeakerInformation does for a speaker. OK writes the fields back into the client,
''' Delete answers Abort, and the caller keeps the client database.
''' </summary>
Public Class ClientInformation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field: its caption and the Client property it shows.
    ''' </summary>
    Private Shared ReadOnly masFields(,) As String = { _
        {"Short Name", "ShortName"}, {"Legal Name", "LegalName"}, {"Date Of Birth", "DateBirth"}, {"SSN", "SSN"}, _
        {"Cell Phone", "PhoneCell"}, {"Home Phone", "PhoneHome"}, {"Work Phone", "PhoneWork"}, _
        {"Physical Address", "AddressPhysical"}, {"Post Office Address", "AddressPostOffice"}, {"City", "City"}, _
        {"State", "State"}, {"Parish", "Parish"}, {"Marital Status", "MaritalStatus"}, {"Date Of Marriage", "DateMarriage"}, _
        {"Place Of Marriage", "MarriagePlace"}, {"Spouse's Legal Name", "LegalNameSpouse"}, _
        {"Spouse's Date Of Birth", "DateBirthSpouse"}, {"Spouse's SSN", "SSNSpouse"}, _
        {"Legal Needs", "LegalNeeds"}, {"Additional Legal Needs", "LegalNeedsAdditional"}}

    ''' <summary>
    ''' The client is edited in place, and Client returns this same object, so the caller sees what
    ''' OK wrote.
    ''' </summary>
    Private mClient As Client
    ''' <summary>
    ''' Entry i belongs to row i of masFields; the OK loop writes mtxtFields(i) back to the property
    ''' of that row.
    ''' </summary>
    Private mtxtFields() As TextBox
    Private WithEvents txtDependants As TextBox
    Private WithEvents btnOK As Button
    Private WithEvents btnCancel As Button
    Private WithEvents btnDelete As Button
    Private lblStatus As Label

    Public Sub New(ByVal oClient As Client, ByVal fAlreadyExists As Boolean)
        MyBase.New()
        mClient = oClient
        Text = "Client Information"
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(520, 660)

        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Top, .ColumnCount = 2, .AutoSize = True, .Padding = New Padding(8)}
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 170))
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        ' One box per row: with the 20 rows, indices 0 to 19.
        ReDim mtxtFields(masFields.GetUpperBound(0))
        For i As Integer = 0 To masFields.GetUpperBound(0)
            tbl.Controls.Add(New Label With {.Text = masFields(i, 0) & ":", .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, i)
            mtxtFields(i) = New TextBox With {.Dock = DockStyle.Fill, .Text = CStr(CallByName(mClient, masFields(i, 1), CallType.Get))}
            tbl.Controls.Add(mtxtFields(i), 1, i)
        Next
        ' The dependants' legal names, one a line.
        tbl.Controls.Add(New Label With {.Text = "Dependants:", .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, masFields.GetLength(0))
        txtDependants = New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .Height = 90, .ScrollBars = ScrollBars.Vertical, .AcceptsReturn = True}
        If mClient.Dependants IsNot Nothing Then
            ' Empty slots of the stored array are left out, so they do not show as blank lines.
            txtDependants.Lines = (From s In mClient.Dependants Where Not String.IsNullOrEmpty(s)).ToArray
        End If
        tbl.Controls.Add(txtDependants, 1, masFields.GetLength(0))

        lblStatus = New Label With {.Dock = DockStyle.Bottom, .Height = 22, .ForeColor = Color.DarkRed}
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        btnCancel = New Button With {.Text = "Cancel", .DialogResult = Windows.Forms.DialogResult.Cancel}
        btnOK = New Button With {.Text = "OK", .DialogResult = Windows.Forms.DialogResult.OK}
        btnDelete = New Button With {.Text = "Delete", .Visible = fAlreadyExists}
        ' The panel fills from the right, so Cancel sits rightmost, then OK, then Delete.
        pnlButtons.Controls.AddRange(New Control() {btnCancel, btnOK, btnDelete})
        Controls.Add(tbl)
        Controls.Add(pnlButtons)
        Controls.Add(lblStatus)
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    ReadOnly Property Client() As Client
        Get
            Return mClient
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            lblStatus.Text = ""
            ' Row 0 is Short Name, the only field that must not be blank.
            If mtxtFields(0).Text.Trim.Length = 0 Then
                lblStatus.Text = "The Short Name can not be blank!"
                ' This stops the close that btnOK's own DialogResult of OK would cause.
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            For i As Integer = 0 To masFields.GetUpperBound(0)
                CallByName(mClient, masFields(i, 1), CallType.Let, mtxtFields(i).Text)
            Next
            Dim asDependants() As String = mClient.Dependants
            ' A missing or empty array gets 10 slots; an existing one keeps its length.
            If asDependants Is Nothing OrElse asDependants.Length = 0 Then ReDim asDependants(9)
            Dim asLines() As String = (From s In txtDependants.Lines Where s.Trim.Length > 0).ToArray
            ' Non-blank lines fill the slots in order, and every other slot is cleared. For
            ' example, with 10 slots and 3 lines, slots 0 to 2 get the trimmed lines and 3 to 9
            ' get "". With 12 lines, the last 2 are not kept.
            For i As Integer = 0 To asDependants.Length - 1
                If i < asLines.Length Then asDependants(i) = asLines(i).Trim Else asDependants(i) = ""
            Next
            mClient.Dependants = asDependants
        Catch ex As Exception
            gLogger.WriteException(ex, "ClientInformation", "OK")
            lblStatus.Text = "There was a problem saving that client."
            ' The dialog stays open after a failed save.
            DialogResult = Windows.Forms.DialogResult.None
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' A No answer leaves the dialog open with nothing changed.
        If MsgBox("Delete this client's information from the database?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete This Client?") = MsgBoxResult.Yes Then
            ' Abort is the result ShowClientForShortName reads as a request to remove the client.
            DialogResult = Windows.Forms.DialogResult.Abort
            Close()
        End If
    End Sub

End Class
