Imports System.ComponentModel

''' <summary>
''' Searches a RichTextBox supplied by the caller and keeps a most-recent-first history of twenty
''' search terms, which is loaded from gOptions.QCFindChoice when the form loads and written back to
''' it when the form closes.
''' </summary>
Public Class FindNet
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The box being searched, set once by the constructor; selections made here are made directly
    ''' in the caller's box.
    ''' </summary>
    Dim mtxt As RichTextBox
    
    ''' <summary>
    ''' Twenty slots, indices 0 to 19, with slot 0 holding the most recent term; this array is what
    ''' the combo is bound to.
    ''' </summary>
    Dim msChoices(19) As String
    
    Public Sub New(ByVal txtWords As RichTextBox)
    	MyBase.New()
    	
    	'This call is required by the Windows Form Designer.
    	InitializeComponent()
    	
    	'Add any initialization after the InitializeComponent() call
    	
    	mtxt = txtWords
    	
    End Sub
    
    Private Sub btnFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        Dim lngPos As Integer
        Dim eFinds As RichTextBoxFinds
        Dim sDirection As String
        Dim bPrevious As Boolean

        Try
            
            If mtxt.SelectedText = cboFind.Text Then
                bPrevious = True
            End If
            
            
            ' Moving SelectionStart past the current selection keeps a match that is already
            ' selected from being found again; for example, a selection at 10 with length 4 starts
            ' the next search at 14.
            If optDirection.Value = "Down" Then
                eFinds = RichTextBoxFinds.None
                ' remember the start spot so we don't omit
                mtxt.SelectionStart += mtxt.SelectionLength
            Else
                eFinds = RichTextBoxFinds.Reverse
            End If
            
            'do the find
            mtxt.SelectionLength = 0
            If chkMatchCase.Checked Then
                ' MatchCase is OR-ed onto the direction flag, so a reverse search can also be
                ' case-sensitive.
                eFinds = eFinds Or RichTextBoxFinds.MatchCase
            End If
            ' Find returns the index of the first character of the match, or -1 when there is
            ' none.
            If optDirection.Value = "Down" Then
                lngPos = mtxt.Find(cboFind.Text, mtxt.SelectionStart, eFinds)
            Else
                lngPos = mtxt.Find(cboFind.Text, 0, mtxt.SelectionStart, eFinds)
            End If

            'alert if there is no more of the string to be found
            If lngPos < 0 Then
                ' The wording follows the direction, "end" for Down and "beginning" for Up; the
                ' title is proper-cased, giving for example "End Of Document".
                sDirection = "end"
                If optDirection.Value = "Up" Then sDirection = "beginning"
                MsgBox("The " & sDirection & " of the document was reached.", MsgBoxStyle.Information, StrConv(sDirection, vbProperCase) & " Of Document")
            Else
            'otherwise, select the found text
                mtxt.Select(lngPos, cboFind.Text.Length)
            End If
            
            ' The term is recorded whether or not it was found.
            AddChoice(cboFind.Text)
            
        Catch ex As Exception
            ' Errors are logged and swallowed, so the dialog stays open.
            CMMain.gLogger.WriteException(ex, "btnFindNext", "Click")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises the Closing event, which saves the history.
        Me.Close()
    End Sub

    Private Sub FindNet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The history is bound before the form is shown, so the combo lists the saved terms.
            PopulateChoices()
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "FindSimple", "Load")
        End Try
    End Sub

    Private Sub PopulateChoices()
        Dim ix As Integer

        Try
        	' put last values into combo
            For ix = 0 To msChoices.GetUpperBound(0)
            	' Slot ix maps to QCFindChoice(ix), the same order that SaveChoices writes back.
            	msChoices(ix) = CMMain.gOptions.QCFindChoice(ix)
            Next
            
            cboFind.DataSource = msChoices
            cboFind.DataBind()

        Catch ex As Exception
            CMMain.gLogger.WriteException(ex)
        End Try
    End Sub
    
    Private Sub cboFind_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFind.GotFocus
        Try
            ' Selecting all of the text lets typing replace the previous term.
            cboFind.Textbox.SelectAll()
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "FindSimple", "GotFocus")
        End Try
    End Sub

    
    Private Sub FindNet_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every way of closing the form passes through here, including Cancel and Escape through
        ' CancelButton.
        SaveChoices()
    End Sub

    Private Sub SaveChoices()
        ' save the last values used in combo
        Dim ix As Integer

        Try
            For ix = 0 To msChoices.GetUpperBound(0)
            	CMMain.gOptions.QCFindChoice(ix) = msChoices(ix)
            Next
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex)
        End Try
    End Sub
    
    Private Sub AddChoice(ByVal sChoice As String)
    	' adds new choice in combo
    	Dim ix As Integer
    	Dim iLast As Integer
    	
        Try
        	' put last values into combo
        	If msChoices(0) = sChoice Then
        		Exit Sub
        	End If
        	
            ' By default a new term shifts every slot down by one, and the oldest term in slot 19
            ' is dropped.
            iLast = msChoices.GetUpperBound(0)
            For ix = 1 To msChoices.GetUpperBound(0)
            	' If the term is already in slot ix, only slots 0 to ix-1 shift, which overwrites
            	' its old place and keeps the list free of duplicates; for example, a term in slot
            	' 3 moves slots 2, 1 and 0 to 3, 2 and 1, then goes to slot 0.
            	If msChoices(ix) = sChoice Then
            		iLast = ix
            		Exit For
            	End If
            Next
            
            ' Copying runs from the end backward so that each value is moved before it is
            ' overwritten.
            For ix = iLast - 1 To 0 Step -1
            	msChoices(ix + 1) = msChoices(ix)
            Next
            
            msChoices(0) = sChoice
            
            ' The same array object is bound again, so the source is cleared first and then set,
            ' rather than being assigned to itself.
            cboFind.DataSource = Nothing
            cboFind.DataSource = msChoices
            cboFind.DataBind()

        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "FindSimple", "AddChoice")
        End Try
    End Sub
    
End Class
