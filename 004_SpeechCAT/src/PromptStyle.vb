Option Strict On
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
''' <summary>
''' Lists styles in a grid for the user to pick one. OK closes the dialog with DialogResult.OK, and
''' the caller then reads StyleFile.
''' </summary>
Public Class PromptStyle
    Inherits System.Windows.Forms.Form

    Private mStatus As StatusWrapper
    ''' <summary>
    ''' Passed to Style.Gather, then bound as the grid's data source.
    ''' </summary>
    Private mStyles() As Style

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mStatus = New StatusWrapper(Me.Status)
		' Runs after InitializeComponent, because binding needs grd to exist.
		Gather()

	End Sub

	Private Sub Gather()

		Style.Gather(mStyles)
		Me.grd.DataSource = mStyles

	End Sub

    ''' <summary>
    ''' Raised when the data source is bound. It sets alternating row colours, then lets
    ''' Style.SetLayout arrange the columns.
    ''' </summary>
    Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout

        Dim band As UltraGridBand

        band = e.Layout.Bands(0)
        band.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
        band.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2

        Call Style.SetLayout(e, False)

    End Sub

    Public ReadOnly Property StyleFile() As String
        Get

            ' An empty string means nothing is selected.
            If Me.grd.ActiveRow Is Nothing Then

                Return ""

            Else

				' CStr is required under Option Strict because Value is an Object.
				Return CStr(Me.grd.ActiveRow.Cells("File").Value)

			End If

        End Get

    End Property
End Class
