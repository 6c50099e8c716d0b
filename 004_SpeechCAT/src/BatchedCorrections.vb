''' <summary>
''' Callers assign UnappliedCorrections before showing the dialog and read UnappliedCorrections and
''' UnperformedGoToKeyboard after it closes; the grid edits the bound rows in between.
''' </summary>
Public Class BatchedCorrections
  ''' <summary>
  ''' Set only by grd_InitializeLayout, so ResizeGrid does nothing until the band's columns exist;
  ''' grd.Resize can fire earlier, when Columns("Apply") could not yet be found.
  ''' </summary>
  Private mfInitializeLayout As Boolean
  Private mUnappliedCorrection() As UnappliedCorrection
  Private mStatus As StatusWrapper
  ''' <summary>
  ''' Row index plus zero-based start offset and length of a span in that row's Corrected text, read
  ''' by DeleteWord and ReplaceWord.
  ''' </summary>
  Private miSpellRow As Int32
  Private miLastSpellStart As Int32
  Private miLastSpellLength As Int32

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

        With Main.gOptions
            chkUnperformedCorrectionsToKeyboard.Checked = .DefaultUnperformedCorrections
            chkUnperformedCorrectionsToKeyboard.Visible = .ShowUnperformedCorrectionsOption
        End With

        'Highlight Grid rows
        grd.DisplayLayout.Override.RowAppearance.BackColor = gAppAppearance.ColorGrid1
        grd.DisplayLayout.Override.RowAlternateAppearance.BackColor = gAppAppearance.ColorGrid2

    'Setup the status wrapper
    mStatus = New StatusWrapper(Status)

  End Sub

  Public ReadOnly Property UnperformedGoToKeyboard() As Boolean
    Get
            ' Reads the live check state, so a caller gets the user's final choice only after the
            ' dialog has closed.
            Return chkUnperformedCorrectionsToKeyboard.Checked
        End Get
  End Property

  Public Property UnappliedCorrections() As UnappliedCorrection()
        Get
            Return mUnappliedCorrection
        End Get
        Set(ByVal Value As UnappliedCorrection())
            mUnappliedCorrection = Value
            ' Binding the array raises InitializeLayout and one InitializeRow per element, so
            ' UnappliedCorrection must expose every column name used below.
            grd.DataSource = mUnappliedCorrection
        End Set
    End Property

#Region "Formating and data input via UltraWinGrid"
  'Format the columns of the grid and hide the position and time stamp columns
  Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        With e.Layout.Bands(0)

      ' Hidden columns still carry values; Play reads TimeStampStart and TimeStampEnd from cells
      ' the user never sees.
      .Columns("CorrectionStart").Hidden = True
      .Columns("Corrected").TabStop = True
      .Columns("Corrected").CellMultiLine = Infragistics.Win.DefaultableBoolean.True
      .Columns("Original").TabStop = False
      .Columns("Original").CellMultiLine = Infragistics.Win.DefaultableBoolean.True
      .Columns("TimeStampStart").Hidden = True
      .Columns("TimeStampEnd").Hidden = True
    End With
    ' The flag must be set before this ResizeGrid call or the first layout keeps default column
    ' widths.
    mfInitializeLayout = True
    ResizeGrid()
  End Sub

  Private Sub btnPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay.Click
    Play()
  End Sub

  Private Sub grd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Resize
    ResizeGrid()
  End Sub

  Private Sub Play()
    Try
      Dim sTimeStampStart As String
      If Not GetSelectedValue(grd, "TimeStampStart", sTimeStampStart, 0) Then
                MsgBox("Please select a correction to play.", MsgBoxStyle.Information, "Please Select A Correction To Play")
                Exit Sub
      End If
      ' CInt throws on blank or non-numeric text; the Catch below logs it and shows the audio
      ' error message.
      Dim iTimeStampStart As Int32 = CInt(sTimeStampStart)
            Dim iTimeStampEnd As Int32 = CInt(grd.ActiveRow.Cells("TimeStampEnd").Text)
            'Play the Segment
      Dim iAccessNumber As Int32 = 0
            ' Plays only the segment between the row's two time stamps.
            gSpchGate.Play(iAccessNumber, SpchGateLib.ePlayCommand.PlayCommand_Play, iTimeStampStart, iTimeStampEnd)
    Catch ex As Exception
      gLogger.WriteException(ex, "BatchedCorrections", "Play")
            MsgBox("There was a problem playing that audio.", MsgBoxStyle.Critical, "Problem Playing Audio")
    End Try
  End Sub

  Private Sub PlayStop()
    Try
            Dim iAccessNumber As Int32 = 0
            ' STOP ignores position, so both time stamps are passed as zero.
            gSpchGate.Play(iAccessNumber, SpchGateLib.ePlayCommand.PlayCommand_Stop, 0, 0)
    Catch ex As Exception
      gLogger.WriteException(ex, "BatchedCorrections", "PlayStop")
    End Try
  End Sub

  ''' <summary>
  ''' The designer sets KeyPreview, so these keys reach the form even while a grid cell is being
  ''' edited; F5 plays and F6 stops only with no modifier held, and Alt+P matches the Play button's
  ''' mnemonic.
  ''' </summary>
  Private Sub BatchedCorrections_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    Try
      With e
        If Not .Alt AndAlso Not .Control AndAlso Not .Shift Then
          If .KeyCode = Keys.F5 Then
            .Handled = True
            Play()
          ElseIf .KeyCode = Keys.F6 Then
            .Handled = True
            PlayStop()
          End If
        ElseIf .Alt AndAlso Not .Control AndAlso Not .Shift Then
          'If alt is held down
          If .KeyCode = Keys.P Then
            .Handled = True
            Play()
          End If
        End If
      End With
    Catch ex As Exception
      gLogger.WriteException(ex, "BatchedCorrections", "BatchedCorrections_KeyDown")
    End Try
  End Sub

  Public Sub ResizeGrid()
    If mfInitializeLayout Then
      With grd.DisplayLayout.Bands(0)
        ' Example: with the grid 624 wide and Apply 50 wide, 312 - 25 - 20 = 267, so Corrected and
        ' Original each get 267 and leave room for Apply, row selectors and the scroll bar.
        Dim iCorrectedWidth As Int32 = CInt((grd.Width / 2) - (.Columns("Apply").Width / 2) - 20)
        .Columns("Corrected").Width = iCorrectedWidth
        .Columns("Original").Width = iCorrectedWidth
      End With
    End If
  End Sub

  Private Sub grd_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grd.InitializeRow
    ' A fixed tall row lets the multiline Corrected and Original cells show several lines of text.
    e.Row.Height = 120
  End Sub

#End Region

  Private Sub UltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
    ' Keys match the tool keys created in InitializeComponent; a renamed tool would silently stop
    ' matching.
    Select Case e.Tool.Key
      Case "Check All"
                For i As Int32 = 0 To grd.Rows.Count - 1
                    grd.Rows(i).Cells("Apply").Value = True
                Next
                Exit Sub
            Case "Uncheck All"
                For i As Int32 = 0 To grd.Rows.Count - 1
                    grd.Rows(i).Cells("Apply").Value = False
                Next
                Exit Sub
            Case "Spell Check"
                SpellCheck()
        End Select
    End Sub

  'Activates the first corrected cell and then steps through each row
  Private Sub SpellCheck()
    Try
      mStatus.Reset()
      'Is the grid empty
      If grd.Rows.Count = 0 Then Exit Sub

      grd.Select()
        grd.Rows(0).Cells("Corrected").Activate()
        'Iterate through each row
        For i As Int32 = 0 To grd.Rows.Count - 1
            grd.ActiveRow = grd.Rows(i)
      Next
      mStatus.AttentionMsg("The Spell Check is complete.")

    Catch ex As Exception
      gLogger.WriteException(ex, "BatchedCorrections", "SpellCheck")
      mStatus.ErrorMsg("There was a problem running the spell check.")
    End Try
  End Sub

  Private Sub MarkWord()
  End Sub

  Private Sub DeleteWord()
    Try
            Dim sOriginalString As String = grd.Rows(miSpellRow).Cells("Corrected").Value
            ' Example: "the quick fox" with start 4 and length 6 keeps Left 4 ("the ") and Right 3
            ' ("fox"), giving "the fox"; a start plus length past the text's end makes Right's
            ' length negative, which throws and is only logged.
            sOriginalString = Strings.Left(sOriginalString, miLastSpellStart) & Strings.Right(sOriginalString, sOriginalString.Length - miLastSpellStart - miLastSpellLength)
            grd.Rows(miSpellRow).Cells("Corrected").Value = sOriginalString

    Catch ex As Exception
      gLogger.WriteException(ex, "BatchedCorrections", "DeleteWord")
    End Try
  End Sub

  Private Sub ReplaceWord(ByVal sNewWord As String)
    Try
            Dim sOriginalString As String = grd.Rows(miSpellRow).Cells("Corrected").Value
            ' Example: the same text and span with sNewWord "slow " gives "the " & "slow " &
            ' "fox", that is "the slow fox".
            sOriginalString = Strings.Left(sOriginalString, miLastSpellStart) & sNewWord & Strings.Right(sOriginalString, sOriginalString.Length - miLastSpellStart - miLastSpellLength)
            grd.Rows(miSpellRow).Cells("Corrected").Value = sOriginalString

        Catch ex As Exception
      gLogger.WriteException(ex, "BatchedCorrections", "ReplaceWord")
    End Try
  End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            ' Commits any cell still being edited so the last Apply tick or Corrected edit reaches
            ' the bound data before the button's OK result closes the dialog; a failure is logged
            ' and the dialog still closes.
            grd.UpdateData()
        Catch ex As Exception
            gLogger.WriteException(ex, "BatchedCorrections", "btnApply_Click")
        End Try
    End Sub

    Private Sub BatchedCorrections_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shown on every load because the constructor's StatusWrapper starts with no message.
        mStatus.AttentionMsg("Selecting 'Correct' will apply all checked utterances to the speech engine for this user.")
    End Sub

End Class
