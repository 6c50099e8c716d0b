Imports System.ComponentModel
Public Class FindSimple
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The editor that every search runs against; it is set once by the constructor and never
    ''' replaced.
    ''' </summary>
    Private mMsRTF As MsRTF

    ''' <summary>
    ''' Recent search terms in twenty slots (indexes 0 to 19), with the most recent at index 0. They
    ''' are loaded from and saved back to the same twenty option slots.
    ''' </summary>
    Private msChoices(19) As String
    Public Sub New(ByVal oMsRTF As MsRTF)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        mMsRTF = oMsRTF
    End Sub
    Private Sub btnFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        Try
            ' Searches forward when Down is picked and backward when Up is. A False result means
            ' there is no further match in that direction, so the user is told which end was
            ' reached.
            If Not mMsRTF.FindTextEx(cboFind.Text, optDirection.Value = "Down", chkMatchCase.Checked) Then
                Dim sMsg As String

                sMsg = "end"
                If optDirection.Value = "Up" Then
                    sMsg = "beginning"
                End If

                ' For Up this reads "The beginning of the document was reached." under the title
                ' "Beginning Of Document".
                MsgBox("The " & sMsg & " of the document was reached.", MsgBoxStyle.Information, StrConv(sMsg, VbStrConv.ProperCase) & " Of Document")

            End If
            ' The term joins the history whether or not a match was found.
            AddChoice(cboFind.Text)
        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "btnFindNext_Click")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FindSimple_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PopulateChoices()
        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "FindSimple_Load")
        End Try
    End Sub
    Private Sub PopulateChoices()
        Try
            Dim i As Integer
            ' Runs on Load, filling all twenty slots from the options before the array is bound to
            ' the combo.
            For i = 0 To msChoices.GetUpperBound(0)
                msChoices(i) = gOptions.QCFindChoice(i)
            Next
            cboFind.DataSource = msChoices
            cboFind.DataBind()
        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "PopulateChoices")
        End Try
    End Sub

    Private Sub cboFind_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFind.GotFocus
        Try
            ' Selecting the whole text lets a new term typed on entry replace the previous one.
            cboFind.Textbox.SelectAll()
        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "cboFind_GotFocus")
        End Try
    End Sub

    Private Sub FindSimple_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing by any route, Cancel included, writes the history back, so terms added in this
        ' session persist.
        SaveChoices()
    End Sub

    Private Sub SaveChoices()
        Try
            Dim i As Integer
            For i = 0 To msChoices.GetUpperBound(0)
                gOptions.QCFindChoice(i) = msChoices(i)
            Next

        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "SaveChoices")
        End Try


    End Sub
    Private Sub AddChoice(ByVal sChoice As String)
        Try
            Dim i As Integer, iLast As Integer

            'if this choice is the same as the one already selected...
            If msChoices(0) = sChoice Then
                'Nothing to do...
                ' so just exit
                Exit Sub
            End If

            ' Drop the last entry, or the earlier copy of this choice
            iLast = msChoices.GetUpperBound(0)
            ' Looks for an earlier copy of the term below the top slot. If one is found, only the
            ' entries above it shift down, so the copy is overwritten and no other entry is lost.
            For i = 1 To msChoices.GetUpperBound(0)
                If msChoices(i) = sChoice Then
                    iLast = i
                    Exit For
                End If
            Next

            ' Example: with a, b, c, d on top and c added, iLast is 2, so b moves to slot 2 and a
            ' to slot 1, then c goes to slot 0, giving c, a, b, d. A new term leaves iLast at 19
            ' and pushes the last entry off.
            For i = iLast - 1 To 0 Step -1
                msChoices(i + 1) = msChoices(i)
            Next

            ' MAKE THIS ENTRY NEW TOP CHOICE
            msChoices(0) = sChoice

            ' Clearing the source before assigning the same array again makes the reassignment a
            ' real change of source before DataBind.
            cboFind.DataSource = Nothing
            cboFind.DataSource = msChoices
            cboFind.DataBind()
        Catch ex As Exception
            gLogger.WriteException(ex, "FindSimple", "AddChoice")
        End Try
    End Sub
End Class
