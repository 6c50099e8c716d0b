Imports Infragistics.Win.Misc

Imports Sharp

''' <summary>
''' Shows and edits one job's details. The constructor builds a Job from the given path, fills the
''' title, note and ten speaker boxes, and picks a default case file. OK and Record both go through
''' Apply, which writes the boxes and that case file into the job and stores the speaker names in
''' gOptions for later jobs. If Apply fails, the button's result is set to None. mfNotCancel records
''' that a button already finished, so Closing calls Cancel only when the form is closed some other
''' way.
''' </summary>
Public Class DTLiteJobInformation
    Inherits Form

    Protected mStatus As StatusWrapper

    Protected mJob As Job

    Protected msNoneCaseFile As String

    Protected mStyles As MemoryTextPair()

    Private mfNotCancel As Boolean


    ''' ;Constructor
    Public Sub New()
        MyBase.New()

        '''; This call is required by the Windows Form Designer.
        InitializeComponent()

        '''; Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByVal sFile As String, ByVal fAllowOpen As Boolean)
        MyBase.New()

        '''; This call is required by the Windows Form Designer.
        InitializeComponent()

        '''; Add any initialization after the InitializeComponent() call
        mStatus = New StatusWrapper(Status)
        If sFile Is Nothing = False Then
            mJob = New Job(sFile)
            txtTitle.Text = mJob.Title
            txtNote.Text = mJob.Note
        End If
        ' The designer hides Record; it appears only when the caller passes fAllowOpen.
        btnRecord.Visible = fAllowOpen
        ' This must run before any Apply, because Apply copies msNoneCaseFile into the job.
        SetNoneCase()

        SetSpeakers()
    End Sub

    'Helper Functions

    Private Sub SetNoneCase()
        '''; Set case incase of None
        Try
            Dim asFiles As String() = Nothing
            ' If no list comes back, msNoneCaseFile keeps its old value, which is Nothing on a new
            ' form, and Apply writes that to the job.
            If FileUtils.GetFileList(Main.gProduct.PathCase, "case", asFiles, 0) = False Then
            Else
                Dim i As Integer
                For i = 0 To asFiles.GetUpperBound(0)
                    Dim oCase As ASCase = New ASCase(asFiles(i))
                    ' The match ignores case and the first file that matches wins; for example, a
                    ' file titled "None" is chosen over any later one.
                    If oCase.Title.ToUpper = "NONE" Then
                        msNoneCaseFile = asFiles(i)
                        Exit Sub
                    End If
                Next i
                ' With no "NONE" title, the first listed file is used; for example, with files
                ' titled Main and Trial, Main's file is picked.
                If asFiles.GetUpperBound(0) >= 0 Then
                    msNoneCaseFile = asFiles(0)
                Else
                    Main.gLogger.Write("Error, did not set none case file.")
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "DTLiteJobInformation", "SetNoneCase")
        End Try
    End Sub
    '''; Buttons
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' A failed Apply sets the button's result to None. Success restores OK, so a click after
        ' an earlier failure still returns OK.
        If Apply() = False Then
            btnOK.DialogResult = DialogResult.None
            Exit Sub
        End If
        ' This stops JobInformation_Closing from calling Cancel after a successful OK.
        mfNotCancel = True
        btnOK.DialogResult = DialogResult.OK
    End Sub
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As EventArgs)
        Apply()
    End Sub
    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecord.Click
        Dim b As UltraButton = CType(sender, UltraButton)
        If Apply() = False Then
            b.DialogResult = DialogResult.None
            Exit Sub
        End If
        mfNotCancel = True
        b.DialogResult = DialogResult.Yes
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Cancel()
        ' Cancel has already run here, so the flag keeps Closing from running it a second time.
        mfNotCancel = True
    End Sub

    '''; Form Functions
    Public Overridable Function Apply() As Boolean
        ' When an exception is caught, the Function ends without a Return, so it gives False.
        Try
            With mJob
                .Title = txtTitle.Text
                .Note = txtNote.Text
                ' The case file is always overwritten with the default chosen in SetNoneCase.
                .CaseFile = msNoneCaseFile
                .Version = Application.ProductVersion
            End With
            SaveSpeakers()
            mStatus.Reset()
            Return True
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "JobInformation", "Apply")
            mStatus.ErrorMsg("There was a problem applying those changes.")
        End Try
    End Function
    Public Overridable Sub Cancel()
        '''; Inheriting classes cleanup method
    End Sub
    Private Sub JobInformation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If mfNotCancel = False Then
            Cancel()
        End If
    End Sub

    Private Sub ShowHideSpeakers()
        Try
            ' Showing grows the form only while the panel is hidden. Hiding shrinks it by the
            ' panel's height, 143, and moves OK and Cancel up from 237 to 94.
            If chkShowSpeakers.Checked = True Then
                '''; Show the speaker panel
                If pnlSpeakers.Visible = False Then
                    gOptions.DTLiteShowSpeakers = True
                    Me.Height = Me.Height + pnlSpeakers.Height
                    pnlSpeakers.Visible = True
                    btnCancel.Top = btnCancel.Top + pnlSpeakers.Height
                    btnOK.Top = btnOK.Top + pnlSpeakers.Height
                End If
            Else
                gOptions.DTLiteShowSpeakers = False
                btnCancel.Top = btnCancel.Top - pnlSpeakers.Height
                btnOK.Top = btnOK.Top - pnlSpeakers.Height
                Me.Height = Me.Height - pnlSpeakers.Height
                pnlSpeakers.Visible = False
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, Me.Name, "ShowHideSpeakers")
        End Try
    End Sub

    Private Sub chkShowSpeakers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowSpeakers.CheckedChanged
        ShowHideSpeakers()
    End Sub

    Private Sub DTLiteJobInformation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The designer starts the box checked. A stored False fires CheckedChanged and collapses
        ' the panel, while a stored True leaves the designed layout unchanged.
        chkShowSpeakers.Checked = gOptions.DTLiteShowSpeakers
    End Sub

    Private Sub SetSpeakers()
        ' This reads indices 0 to 9, so gOptions.Speakers must hold at least ten entries.
        txtSpeaker1.Text = gOptions.Speakers(0)
        txtSpeaker2.Text = gOptions.Speakers(1)
        txtSpeaker3.Text = gOptions.Speakers(2)
        txtSpeaker4.Text = gOptions.Speakers(3)
        txtSpeaker5.Text = gOptions.Speakers(4)
        txtSpeaker6.Text = gOptions.Speakers(5)
        txtSpeaker7.Text = gOptions.Speakers(6)
        txtSpeaker8.Text = gOptions.Speakers(7)
        txtSpeaker9.Text = gOptions.Speakers(8)
        txtSpeaker10.Text = gOptions.Speakers(9)
    End Sub

    Private Sub SaveSpeakers()
        gOptions.Speakers(0) = txtSpeaker1.Text
        gOptions.Speakers(1) = txtSpeaker2.Text
        gOptions.Speakers(2) = txtSpeaker3.Text
        gOptions.Speakers(3) = txtSpeaker4.Text
        gOptions.Speakers(4) = txtSpeaker5.Text
        gOptions.Speakers(5) = txtSpeaker6.Text
        gOptions.Speakers(6) = txtSpeaker7.Text
        gOptions.Speakers(7) = txtSpeaker8.Text
        gOptions.Speakers(8) = txtSpeaker9.Text
        gOptions.Speakers(9) = txtSpeaker10.Text

        ' Apply to the job
        For i As Integer = 0 To 9
            ' This runs after gOptions is updated, so the job and the options end up with the same
            ' ten names.
            mJob.Speakers(i) = gOptions.Speakers(i)
        Next

    End Sub

End Class
