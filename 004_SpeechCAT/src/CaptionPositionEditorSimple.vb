''' <summary>
''' Copies a CaptionPosition into the controls on Load and writes the edited values back into it
''' when OK is clicked. The caller must set CaptionPosition before showing the form and reads it
''' back afterwards.
''' </summary>
Public Class CaptionPositionEditorSimple

    Dim mCaptionPosition As CaptionPosition
    Dim mDataService() As String = {"C1", "C2"}

#Region "Properties"
    Public Property CaptionPosition() As CaptionPosition
        Get
            Return mCaptionPosition
        End Get
        Set(ByVal Value As CaptionPosition)
            mCaptionPosition = Value
        End Set
    End Property
#End Region

    Private Sub CaptionPositionEditorSimple_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            cboDataService.DataSource = mDataService

            ' Any value other than "C1" selects the second entry, "C2".
            If mCaptionPosition.DataService = "C1" Then
                cboDataService.SelectedIndex = 0
            Else
                cboDataService.SelectedIndex = 1
            End If

            txtCharactersPerLine.Text = mCaptionPosition.CharactersPerLine
            ' NumericUpDown rejects values outside its 2–4 range by throwing, which skips the
            ' display row.
            udRollupRows.Value = mCaptionPosition.RollupRows
            udDisplayRow.Value = mCaptionPosition.DisplayRow
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPositionEditorSimple", "CaptionPositionEditorSimple_Load")
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            ' Non-numeric text throws here, before any field is stored, and keeps the dialog open.
            Dim iCharactersPerLine As Integer = CInt(txtCharactersPerLine.Text)
            ' Text is read rather than SelectedIndex, so typed text is kept as entered.
            mCaptionPosition.DataService = cboDataService.Text
            mCaptionPosition.CharactersPerLine = iCharactersPerLine
            mCaptionPosition.RollupRows = CInt(udRollupRows.Value)
            mCaptionPosition.DisplayRow = CInt(udDisplayRow.Value)


        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPositionEditorSimple", "btnOK_Click")
            Me.DialogResult = DialogResult.None
        End Try
    End Sub

End Class
