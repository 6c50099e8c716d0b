''' <summary>
''' Base form that shows a question above a vertical list of link choices; subclasses call AddChoice
''' with a caption and a parameterless delegate, and the form runs the matching delegate when that
''' link is clicked.
''' </summary>
Public Class Links

  Delegate Sub ChoiceClicked()

  Private mcolorClicked As Color = System.Drawing.Color.FromArgb(165, 194, 238)
  Private mcolorStandard As Color = System.Drawing.Color.FromArgb(0, 60, 116)
  Private mcolorMouseOver As Color = System.Drawing.Color.FromArgb(248, 178, 48)

  Private Const mkiLinkHeight As Integer = 50
  Private Const mkiSpacer As Integer = 5

  ''' <summary>
  ''' Top of the next link to add; it starts just below lblQuestion and moves down 55 pixels per
  ''' choice.
  ''' </summary>
  Dim miChoiceTop As Integer
  ''' <summary>
  ''' Click handlers indexed by choice number; each link's Tag holds its index into this array.
  ''' </summary>
  Dim mChoiceClicked() As ChoiceClicked
  Dim miChoiceCount As Integer

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()
    With lblQuestion
      ' With the designer values (Top 0, Height 20) this is 0 + 20 + 5 + 50/3 = 41.67, which CInt
      ' rounds to 42.
      miChoiceTop = CInt((.Top + .Height) + mkiSpacer + (mkiLinkHeight / 3))
    End With


    'Add any initialization after the InitializeComponent() call
  End Sub

  Protected Sub AddChoice(ByVal sText As String, ByVal oDelegate As ChoiceClicked)
    Dim oLabel As New LinkLabel()
    Me.Controls.Add(oLabel)
    oLabel.Top = miChoiceTop
    oLabel.Text = sText
    oLabel.Font = New Font("Arial", lblQuestion.Font.Size, FontStyle.Bold)
    oLabel.TextAlign = ContentAlignment.MiddleCenter
    oLabel.ActiveLinkColor = Me.mcolorClicked
    oLabel.LinkColor = Me.mcolorStandard
    oLabel.VisitedLinkColor = Me.mcolorStandard
    ' Under Mono a link centred in a label wider than its text is measured away from its text,
    ' so it is neither drawn nor clicked: the label takes its text's width instead and is centred
    ' under the question, where it stays as the window is resized.
    oLabel.AutoSize = True
    oLabel.Left = lblQuestion.Left + (lblQuestion.Width - oLabel.Width) \ 2
    oLabel.Anchor = AnchorStyles.Top
    oLabel.Tag = miChoiceCount
    oLabel.BackColor = Color.Transparent

    AddHandler oLabel.MouseEnter, AddressOf LinkMouseEnter
    AddHandler oLabel.MouseLeave, AddressOf LinkMouseLeave
    AddHandler oLabel.LinkClicked, AddressOf LinkClicked

    ' 55 is the link height plus the spacer, so after a first link at 42 the next goes at 97 and
    ' the form height becomes 97 + 50 + 5 = 152.
    miChoiceTop += 55
    Me.Height = miChoiceTop + mkiLinkHeight + mkiSpacer

    ' The array grows by one slot per choice, so index miChoiceCount, already stored in the
    ' label's Tag, points at this delegate.
    ReDim Preserve mChoiceClicked(miChoiceCount)
    mChoiceClicked(miChoiceCount) = oDelegate
    miChoiceCount += 1
  End Sub

  Private Sub LinkMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Cast it to a LinkLabel to access its properties.
    Dim oLabel As LinkLabel = DirectCast(sender, LinkLabel)

    ' Change the color of the link.
    oLabel.LinkColor = mcolorMouseOver
  End Sub

  Private Sub LinkMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Cast it to a LinkLabel to access its properties.
    Dim oLabel As LinkLabel = DirectCast(sender, LinkLabel)

    ' Change the color of the link.
    oLabel.LinkColor = mcolorStandard
  End Sub

  Private Sub LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    Dim oLabel As LinkLabel = DirectCast(sender, LinkLabel)
    Try
      ' Invoke runs the delegate on the form's thread and passes any exception it throws back
      ' here, where it is logged with the link caption and reported to the user.
      Me.Invoke(mChoiceClicked(CInt(oLabel.Tag)))
    Catch eError As Exception
      gLogger.WriteException(eError, "Links", "LinkClicked")
      gLogger.Write("Error on link: " & oLabel.Text)
      MsgBox("There was a problem executing that link.", MsgBoxStyle.Exclamation, "An Error Was Logged")
    End Try

  End Sub

  Private Sub Links_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Runs on Load, after any choices added in a subclass constructor, so closing the window is
    ' the last link in the list.
    AddChoice("Close This Window", AddressOf Me.Close)
    ForceToFront(Me)
    ' Replaces the height set by that last AddChoice with the top the next link would use.
    Me.Height = miChoiceTop
  End Sub

End Class
