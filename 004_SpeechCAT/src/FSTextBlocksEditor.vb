''' <summary>
''' Loads one FormatSectionTextBlocks into the editors, lets the user change it, and on OK writes
''' every field back into that same object, which the caller reads through the
''' FormatSectionTextBlocks property. Load builds the Replacement Fields and Speakers menus from the
''' Style before it fills the controls. Those menu items insert placeholder tokens at the caret of
''' the text box. The border and alignment combos are matched to the section's values by item
''' position, so their designer item order must follow the numbering those values use.
''' </summary>
Public Class FSTextBlocksEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wraps the designer status bar.
    ''' </summary>
    Private mStatus As StatusWrapper
    ''' <summary>
    ''' The section being edited. It is edited in place, not copied.
    ''' </summary>
    Private mfs As FormatSectionTextBlocks
    ''' <summary>
    ''' Supplies the replacement field names. It may be Nothing, in which case no menus are built.
    ''' </summary>
    Private mStyle As Style


    Public Sub New(ByVal fs As FormatSectionTextBlocks, ByVal style As Style)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        mfs = fs
        mStatus = New StatusWrapper(Me.Status)
        mStyle = style
    End Sub
    ''' <summary>
    ''' Menu item text carries the meaning. itemclick and SpeakerClick read the clicked item's text
    ''' back through sender.ToString, so renaming these items changes the inserted tokens.
    ''' </summary>
    Private Sub AddMenuItems()

        Try
            If mStyle Is Nothing = True Then Exit Sub
            With menustrip


                Dim ts As ToolStripMenuItem

                ' Items.Add(String) returns a ToolStripItem, so the result is cast to reach
                ' DropDownItems.
                ts = CType(.Items.Add("Replacement Fields"), ToolStripMenuItem)

                For i As Int32 = 0 To mStyle.ReplacementFieldCount - 1
                    ts.DropDownItems.Add(mStyle(i), Nothing, AddressOf Me.itemclick)
                Next


                ts = CType(.Items.Add("Speakers"), ToolStripMenuItem)
                ts.DropDownItems.Add("Speaker Short", Nothing, AddressOf Me.SpeakerClick)
                ts.DropDownItems.Add("Speaker Info", Nothing, AddressOf Me.SpeakerClick)

                ts.DropDownItems.Add(New ToolStripSeparator)

                ' Items read "Speaker Short 1" to "Speaker Short 10". SpeakerClick parses the
                ' number starting at character 15, so this exact prefix matters.
                For i As Int32 = 1 To 10
                    ts.DropDownItems.Add("Speaker Short " & i.ToString, Nothing, AddressOf Me.SpeakerClick)
                Next

                ts.DropDownItems.Add(New ToolStripSeparator)

                ' Items read "Speaker Info 1" to "Speaker Info 10". SpeakerClick parses the number
                ' starting at character 14.
                For i As Int32 = 1 To 10
                    ts.DropDownItems.Add("Speaker Info " & i.ToString, Nothing, AddressOf Me.SpeakerClick)
                Next

            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "FSTextBlocksEditor", "AddMenuItems")
        End Try

    End Sub
    Private Sub FSTextBlocksEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.AddMenuItems()

            With Me.mfs
                Me.txtName.Text = .Name
                Me.txtFirstPage.Text = .FirstPage.ToString
                Me.txtLastPage.Text = .LastPage.ToString
                Me.chkLastPageFromEnd.Checked = .CountLastPageFromEnd
                Me.chkNumberTillEnd.Checked = .NumberTillEnd
                Me.txtTop.Text = .Top.ToString
                Me.txtLeft.Text = .Left.ToString
                Me.txtWidth.Text = .Width.ToString
                Me.txtHeight.Text = .Height.ToString
                ' The stored border value is used directly as the item index: 0 None, 1 Single
                ' Line, 2 Double Line.
                Me.cboBorderTop.SelectedIndex = .BorderTop
                Me.cboBorderLeft.SelectedIndex = .BorderLeft
                Me.cboBorderRight.SelectedIndex = .BorderRight
                Me.cboBorderBottom.SelectedIndex = .BorderBottom
                ' This default, and the font size default below, is written into the section
                ' object itself, before OK or Cancel.
                If .FontName Is Nothing OrElse .FontName.Length = 0 Then .FontName = "Courier New"
                Dim courierIndex As Int32 = -1
                ' Stops at the first exact name match. If there is none, the loop has recorded
                ' where Courier New sits, and that is used as the fallback. If neither is found,
                ' no font is selected.
                For i As Int32 = 0 To cboFont.Items.Count - 1
                    If cboFont.Items(i).DisplayText = .FontName Then
                        Me.cboFont.SelectedIndex = i
                        Exit For
                    ElseIf cboFont.Items(i).DisplayText = "Courier New" Then
                        courierIndex = i
                    End If
                Next
                If Me.cboFont.SelectedIndex < 0 AndAlso courierIndex >= 0 Then
                    Me.cboFont.SelectedIndex = courierIndex
                End If

                ' A stored size of 0 becomes 12.
                If .FontSize = 0 Then .FontSize = 12
                Me.txtFontSize.Text = .FontSize.ToString
                Me.chkBold.Checked = .Bold
                Me.chkItalic.Checked = .Italics
                Me.chkUnderline.Checked = .Underline
                Me.cboTextAlign.SelectedIndex = .AlignTextH
                Me.cboVerticalAlign.SelectedIndex = .AlignTextV
                Me.txtText.Text = .Text
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "FSTextBlocksEditor", "Load")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim newLeft As Double = Convert.ToDouble(Me.txtLeft.Text)
            Dim newTop As Double = Convert.ToDouble(Me.txtTop.Text)
            Dim newWidth As Double = Convert.ToDouble(Me.txtWidth.Text)
            Dim newHeight As Double = Convert.ToDouble(Me.txtHeight.Text)
            With Me.mfs
                .Name = Me.txtName.Text
                .FirstPage = Utils.SafeCInt(Me.txtFirstPage.Text, False)
                .LastPage = Utils.SafeCInt(Me.txtLastPage.Text, False)
                .CountLastPageFromEnd = Me.chkLastPageFromEnd.Checked
                .NumberTillEnd = Me.chkNumberTillEnd.Checked
                .Left = newLeft
                .Top = newTop
                .Width = newWidth
                .Height = newHeight
                .BorderTop = Me.cboBorderTop.SelectedIndex
                .BorderLeft = Me.cboBorderLeft.SelectedIndex
                .BorderRight = Me.cboBorderRight.SelectedIndex
                .BorderBottom = Me.cboBorderBottom.SelectedIndex
                ' With no font selected, the section keeps its existing FontName.
                If Not Me.cboFont.SelectedItem Is Nothing Then
                    .FontName = Me.cboFont.SelectedItem.DisplayText
                End If
                .FontSize = Utils.SafeCInt(Me.txtFontSize.Text, False)
                .Bold = Me.chkBold.Checked
                .Italics = Me.chkItalic.Checked
                .Underline = Me.chkUnderline.Checked
                .AlignTextH = Me.cboTextAlign.SelectedIndex
                .AlignTextV = Me.cboVerticalAlign.SelectedIndex
                .Text = Me.txtText.Text
            End With
            ' Setting DialogResult closes a form that was shown modally.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            gLogger.WriteException(ex, "FSPageNumbersEditor", "btnOK")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the same instance given to the constructor, whether the user pressed OK or Cancel.
    ''' </summary>
    Public ReadOnly Property FormatSectionTextBlocks() As FormatSectionTextBlocks
        Get
            Return Me.mfs
        End Get
    End Property

    Private Sub chkNumberTillEnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNumberTillEnd.CheckedChanged
        Try
            ' With "till end" checked, the last page number and the from-end option are disabled.
            Me.txtLastPage.Enabled = Not Me.chkNumberTillEnd.Checked
            Me.chkLastPageFromEnd.Enabled = Me.txtLastPage.Enabled
        Catch ex As Exception
            gLogger.WriteException(ex, "FSTextBlocksEditor", "CheckedChanged")
        End Try
    End Sub
    Private Sub itemclick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The sender is the clicked menu item, and its text is uppercased. For example, an
            ' item "Date" inserts "*CASE(DATE)*", replacing the selection or inserting at the
            ' caret.
            Me.txtText.SelectedText = "*CASE(" & sender.ToString.ToUpper & ")*"

        Catch ex As Exception
            gLogger.WriteException(ex, "FSTextBLocksEditor", "itemclick")
        End Try
    End Sub
    ''' <summary>
    ''' The two unnumbered items prompt for a speaker number. The numbered items carry the number in
    ''' their own text.
    ''' </summary>
    Private Sub SpeakerClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim st As String = sender.ToString

            If st = "Speaker Info" Then
                Using num As New PromptText("1", "Speaker Number", "", True, "Enter The Speaker Number To Insert", "Insert")
                    If num.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Non-numeric input goes through SafeCInt, so the number used is whatever that
                        ' method returns.
                        Dim speakerNumber As Int32 = Utils.SafeCInt(num.LastNewText, False)
                        Me.txtText.SelectedText = "*SPEAKER(" & speakerNumber.ToString & ")*"
                    End If
                End Using
            ElseIf st = "Speaker Short" Then
                Using num As New PromptText("1", "Speaker Number", "", True, "Enter The Speaker Number To Insert", "Insert")
                    If num.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Dim speakerNumber As Int32 = Utils.SafeCInt(num.LastNewText, False)
                        Me.txtText.SelectedText = "*CASE(Speaker " & speakerNumber.ToString & ")*"
                    End If
                End Using
            ElseIf Microsoft.VisualBasic.Left(st, 12) = "Speaker Info" Then
                Dim speakerNumber As Int32 = Utils.SafeCInt(Mid(st, 14), False)
                Me.txtText.SelectedText = "*SPEAKER(" & speakerNumber.ToString & ")*"
            Else
                ' Any other item is a "Speaker Short n". For "Speaker Short 7", Mid from position
                ' 15 gives "7", so "*CASE(Speaker 7)*" is inserted, unlike itemclick, which
                ' uppercases.
                Dim speakerNumber As Int32 = Utils.SafeCInt(Mid(st, 15), False)
                Me.txtText.SelectedText = "*CASE(Speaker " & speakerNumber.ToString & ")*"
            End If


        Catch ex As Exception
            gLogger.WriteException(ex, "FSTextBlocksEditor", "SpeakerClick")
        End Try
    End Sub
End Class
