''' <summary>
''' Lets the user pick one of the given speaker records from a grid, and the caller reads the pick
''' back as the index of the active row. The title gains the short name and, unless the number is
''' -1, the speaker number.
''' </summary>
Public Class PromptDuplicateSpeakers
    Dim mSpeakers() As SpeakerInformation

    Public Sub New(ByVal oSpeakers() As SpeakerInformation, ByVal sShortName As String, ByVal iNumber As Integer, Optional ByVal ImportPicker As Boolean = False)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Text = Me.Text & sShortName
        If iNumber <> -1 Then
            Me.Text = Me.Text & " Number: " & iNumber.ToString
        End If
        mSpeakers = oSpeakers


        ' Import mode hides OK and Cancel and shows Choose First and Choose Second in their
        ' places. Choose First returns OK and Choose Second returns Cancel, so the caller tells
        ' the two choices apart by the dialog result.
        If ImportPicker Then
            btnOK.Visible = False
            btnCancel.Visible = False
            Button2.Location = btnCancel.Location
            ' Lines up Button1's right edge with the hidden OK button's right edge: 234 + 75 - 79
            ' gives X 230.
            Button1.Location = New System.Drawing.Point(btnOK.Location.X + btnOK.Width - Button1.Width, btnOK.Location.Y)
        Else
            Button1.Visible = False
            Button2.Visible = False

        End If
    End Sub

    Private Sub PromptDuplicateSpeakers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        grd.DataSource = mSpeakers
        grd.DataBind()
        Utils.SetNullable(grd)
    End Sub

    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        SCUtils.SetSpeakerInformationGrid(e)
    End Sub

    Public ReadOnly Property SpeakerIndex() As Integer
        Get
            Return grd.ActiveRow.Index
        End Get
    End Property
End Class
