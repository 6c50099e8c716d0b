''' <summary>
''' Edits left, right and hanging indents as inch text and hands them to callers as integer twips
''' through the Indent properties.
''' </summary>
Public Class PromptIndents
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Properties "

    ''' <summary>
    ''' The getter parses the text with the current culture and converts inches to twips. Empty or
    ''' unparsable text returns 0. The setter shows the twips value as inches and falls back to
    ''' "0.0" if the conversion throws.
    ''' </summary>
    Public Property IndentLeft() As Integer
        Get
            Dim lValue As Integer
            Try
                lValue = InchesToTwips(Convert.ToDouble(txtLeft.Text))
            Catch ex As Exception
                lValue = 0
            End Try
            Return lValue
        End Get
        Set(ByVal Value As Integer)
            Try
                txtLeft.Text = Convert.ToString(TwipsToInches(Value))
            Catch ex As Exception
                txtLeft.Text = "0.0"
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Works the same way as IndentLeft, but on txtRight.
    ''' </summary>
    Public Property IndentRight() As Integer
        Get
            Dim lValue As Integer
            Try
                lValue = InchesToTwips(Convert.ToDouble(txtRight.Text))
            Catch ex As Exception
                lValue = 0
            End Try
            Return lValue
        End Get
        Set(ByVal Value As Integer)
            Try
                txtRight.Text = Convert.ToString(TwipsToInches(Value))
            Catch ex As Exception
                txtRight.Text = "0.0"
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Works the same way as IndentLeft, but on txtHanging.
    ''' </summary>
    Public Property IndentHanging() As Integer
        Get
            Dim lValue As Integer
            Try
                lValue = InchesToTwips(Convert.ToDouble(txtHanging.Text))
            Catch ex As Exception
                lValue = 0
            End Try
            Return lValue
        End Get
        Set(ByVal Value As Integer)
            Try
                txtHanging.Text = Convert.ToString(TwipsToInches(Value))
            Catch ex As Exception
                txtHanging.Text = "0.0"
            End Try
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Selecting all the text on focus lets typing replace the old value instead of adding to it.
    ''' </summary>
    Private Sub txtLeft_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLeft.GotFocus
        txtLeft.SelectAll()
    End Sub
    Private Sub txtRight_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRight.GotFocus
        txtRight.SelectAll()
    End Sub
    Private Sub txtHanging_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHanging.GotFocus
        txtHanging.SelectAll()
    End Sub

    ''' <summary>
    ''' The dialog closes through btnOK's DialogResult of OK. Callers then read the Indent
    ''' properties, which parse the text at that moment.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

    End Sub
End Class
