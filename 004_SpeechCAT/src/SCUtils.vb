Option Strict On
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Module SCUtils

    ''' <summary>
    ''' Prepares band 0 of the speaker grid during InitializeLayout: rows alternate between the two
    ''' grid colours, FullName is hidden, the other columns are placed left to right from position 0
    ''' to 9, two headers are renamed, and then every column is made read-only.
    ''' </summary>
    Public Sub SetSpeakerInformationGrid(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
        With e.Layout.Bands(0)
            .Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
            .Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2
            .Columns("FullName").Hidden = True
            With .Columns("ShortName").Header
                .VisiblePosition = 0
                .Caption = "Short Name"
            End With
            .Columns("DateField").Header.VisiblePosition = 1
            .Columns("Title").Header.VisiblePosition = 2
            .Columns("First").Header.VisiblePosition = 3
            .Columns("Middle").Header.VisiblePosition = 4
            .Columns("Last").Header.VisiblePosition = 5

            With .Columns("JudiciaryFirm").Header
                .VisiblePosition = 6
                .Caption = "Judiciary / Firm"
            End With

            With .Columns("Address")
                ' Multi-line cells let line breaks in an address show inside a single row instead
                ' of being cut off.
                .CellMultiLine = Infragistics.Win.DefaultableBoolean.True
                .Header.VisiblePosition = 7
            End With

            With .Columns("Notes")
                .CellMultiLine = Infragistics.Win.DefaultableBoolean.True
                .Header.VisiblePosition = 8
            End With

            .Columns("Copy").Header.VisiblePosition = 9
        End With


        ' The loop covers every column in band 0, including hidden FullName and any column not
        ' positioned above, so the whole grid is display-only.
        Dim dr As ColumnEnumerator = e.Layout.Bands(0).Columns.GetEnumerator

        While dr.MoveNext
            dr.Current.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        End While

    End Sub

    ''' <summary>
    ''' The form is passed ByRef so that a new instance is written back to the caller's variable and
    ''' reused on later calls, where it is only shown and brought to the front. Errors are logged
    ''' under sClassName and reported through Status instead of being raised.
    ''' </summary>
    Public Sub OpenKeyPadSetup(ByRef frmKeyPadSetup As KeyPadSetup, ByVal Status As StatusWrapper, ByVal sClassName As String)
        Try
            If frmKeyPadSetup Is Nothing Then
                frmKeyPadSetup = New KeyPadSetup
            End If
            With frmKeyPadSetup
                frmKeyPadSetup.Show()
                frmKeyPadSetup.BringToFront()
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, sClassName, "KeyPadSetup")
            Status.ErrorMsg("There was a problem opening Key Pad Setup.")
        End Try
    End Sub

End Module
