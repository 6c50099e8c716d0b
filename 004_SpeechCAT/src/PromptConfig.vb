''' <summary>
''' Shows the saved sound setups as a list so the caller can read back the chosen name or index
''' after the dialog closes. On load it copies every name from a SoundSetupPersist into an array,
''' binds the list to that array and selects the entry set through SelectedIndex, the first by
''' default. Go, Enter or a double-click closes the dialog with OK, and Cancel or Escape closes it
''' with Cancel.
''' </summary>
Public Class PromptConfig
    Inherits System.Windows.Forms.Form

    Private msConfigurations() As String
    Private mIni As New Ini(gProduct.FileApplicationINI, "Sound Setup Persist", "")
    Private mPersist As New SoundSetupPersist
    Private miSelectedIndex As Integer = 0

    Public Property SelectedIndex() As Integer
        Get
            Return lstConfiguration.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            miSelectedIndex = value
            If lstConfiguration.Items.Count > 0 Then lstConfiguration.SelectedIndex = value
        End Set
    End Property

    Public Property SelectedName() As String
        Get
            Return CType(lstConfiguration.SelectedItem, String)
        End Get
        Set(ByVal value As String)
            lstConfiguration.SelectedItem = value
        End Set
    End Property

    Public Property GoButtonText() As String
        Get
            Return btnGO.Text
        End Get
        Set(ByVal value As String)
            btnGO.Text = value
        End Set
    End Property

    Private Sub PromptConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With mPersist
            ' With zero configurations the upper bound is -1, which gives an empty array and so an
            ' empty list.
            ReDim msConfigurations(.ConfigurationCount - 1)
            Dim x As Integer
            For x = 0 To .ConfigurationCount - 1
                msConfigurations(x) = .ConfigurationName(x)
            Next
        End With
        lstConfiguration.DataSource = msConfigurations
        ' Guarded because setting an index on an empty list would throw.
        If lstConfiguration.Items.Count > 0 Then lstConfiguration.SelectedIndex = miSelectedIndex
    End Sub

    ''' <summary>
    ''' Gives the same OK result that the Go button sets in the designer.
    ''' </summary>
    Private Sub lstConfiguration_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstConfiguration.DoubleClick
        'simulate the go button being click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
