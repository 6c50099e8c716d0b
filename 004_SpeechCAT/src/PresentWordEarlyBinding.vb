Imports Microsoft.Office.Interop

''' <summary>
''' Word-backed Present implementation: each work method reaches Word by creating a new
''' Word.Document, opens its file through that document's Application, and then works through
''' ActiveDocument and Selection. Exceptions are logged and passed to CheckException rather than
''' rethrown.
''' </summary>
Public Class PresentWordEarlyBinding : Inherits Present

#Region " Class variables "
''' <summary>
''' Codes passed as the What and Which arguments of Selection.GoTo; every jump here targets a
''' section or line by its absolute number.
''' </summary>
Const wdGoToSection = 0
Const wdGoToAbsolute = 1
Const wdGoToLine = 3
''' <summary>
''' Set the first time the ActiveX-creation message is seen, so the warning box is shown at most
''' once per instance.
''' </summary>
Private mfCantCreateActiveX As Boolean
#End Region

Public Sub New(ByVal sJobFile As String)
	MyBase.New(sJobFile)
End Sub

#Region " Present setup "
''' <summary>
''' Word is opened only when the base setup returns True; an exception from Open becomes False, so
''' callers get a Boolean rather than an exception.
''' </summary>
Public Overrides Function FirstOpen() As Boolean
    If MyBase.FirstOpen Then
        Try
            Open()
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "PresentWord", "FirstOpen")
            Return False
        End Try
    Else
        Return False
    End If
End Function
''' <summary>
''' Skips the base setup and opens Word on the present file again.
''' </summary>
Public Overrides Function ReOpen() As Boolean
    Try
        Open()
        Return True
    Catch ex As Exception
        gLogger.WriteException(ex, "PresentWord", "ReOpen")
        Return False
    End Try
End Function
''' <summary>
''' Creating a Word.Document yields a Word Application, which then opens the present file. Every
''' other document, including the blank one just created, is then closed, leaving only the job file
''' visible, maximized and focused. Errors are logged here and rethrown, so FirstOpen and ReOpen
''' return False.
''' </summary>
Private Sub Open()
    Try
        gLogger.Write("Present is opening word.")

        Dim wd As New Word.Document
        Dim wa As Word.Application = wd.Application

        wa.Visible = True

        gLogger.Write("Word open file:" + mJob.PresentFile)
        wa.Documents.Open(mJob.PresentFile)
		gLogger.Write("Killing extra docs.")
		KillExtraDocuments(wd.Application, mJob.PresentFile)

		gLogger.Write("Showing Word.")
		wa.Visible = True
		gLogger.Write("Window State...")
		wa.WindowState = Word.WdWindowState.wdWindowStateMaximize
		gLogger.Write("Activating...")
		wa.Activate()
		gLogger.Write("Focusing...")
		wa.ActiveWindow.SetFocus()
		gLogger.Write("Focused Word.")

    Catch ex As Exception
        CheckException(ex.Message)
        gLogger.WriteException(ex, "PresentWord", "Open")
        Throw
    End Try
End Sub
''' <summary>
''' Matching is on the upper-cased file name only, so the folder is ignored. For example,
''' "C:\Jobs\a.doc" becomes "A.DOC", and an open document named "a.doc" is kept while all others are
''' closed.
''' </summary>
Private Sub KillExtraDocuments(ByVal WordApplication As Word.Application, ByVal sFile As String)
    Try
        sFile = System.IO.Path.GetFileName(sFile).ToUpper
        With WordApplication
            For i As Integer = .Documents.Count To 1 Step -1
                Dim wd As Word.Document = .Documents(i)
                If wd.Name.ToUpper <> sFile Then
                    wd.Close()
                End If
                wd = Nothing
            Next
        End With
    Catch ex As Exception
        CheckException(ex.Message)
        gLogger.WriteException(ex, "PresentWord", "KillExtraDocuments")
    End Try
End Sub
#End Region

#Region " Work methods "
    ''' <summary>
    ''' The destination is opened first and the source is inserted at the Selection, then the
    ''' destination is saved and closed. The blank document used to reach Word is closed last. On
    ''' error, both paths are logged.
    ''' </summary>
    Protected Overrides Sub InsertFile(ByVal sFileDest As String, ByVal sFileSrc As String)
        Try
            ' Open Word
            Dim wd As New Word.DocumentClass
            Dim wa As Word.Application = wd.Application

			' When the Office2013 option is off, this method does not show Word.
			If gOptions.Office2013 Then
				wa.Visible = True
				wa.WindowState = Word.WdWindowState.wdWindowStateMaximize
			End If

			' Open text file
			wa.Documents.Open(sFileDest)
			'Copy the Source file into the Destination file
			wa.Selection.InsertFile(FileName:=sFileSrc)

			'Save and close the Destination file
			wa.ActiveDocument.Save()
			wa.ActiveDocument.Close()
			wa = Nothing

			'Close the Source document
			wd.Close()

		Catch ex As Exception
			CheckException(ex.Message)
			gLogger.WriteException(ex, "PresentWord", "InsertFile")
			gLogger.Write("File (Dest) was: " & sFileDest & ", File (Src) was: " & sFileSrc)
		End Try
	End Sub

    ''' <summary>
    ''' Results come back through ByRef arguments. iSectionCount is the document's section count
    ''' minus one, so a single-section file gives 0. iSectionBreakCount is the number of marker
    ''' matches. The function returns False only when an exception is caught.
    ''' </summary>
    Protected Overrides Function CountSectionBreaks(ByVal sFile As String, ByRef iSectionBreakCount As Integer, ByRef iSectionCount As Integer) As Boolean
        Try
            ' init class variables and locals
            iSectionBreakCount = 0

            ' Open Word
            Dim wd As New Word.Document
            Dim wa As Word.Application = wd.Application

			If gOptions.Office2013 Then
				wa.Visible = True
				wa.WindowState = Word.WdWindowState.wdWindowStateMaximize
			End If

			' Open text file
			wa.Documents.Open(FileName:=sFile)
			gLogger.Write("Killing extra documents.")
            KillExtraDocuments(wd.Application, sFile)

            wa.Selection.GoTo(What:=wdGoToLine, Which:=wdGoToAbsolute, Count:=1)
            gLogger.Write(wa.ActiveDocument.Name)

            iSectionCount = wa.ActiveDocument.Sections.Count - 1

            ' Each successful Execute selects the match, so the next search continues past it. For
            ' example, three markers give three hits and then a miss, which ends the loop with
            ' iSectionBreakCount = 3.
            With wa.Selection.Find
                Do
                    .ClearFormatting()
                    .Text = mksSectionBreak
                    .Execute(Forward:=True)
                    If .Found Then
                        iSectionBreakCount += 1
                    Else
                        Exit Do
                    End If
                Loop
            End With

            wa.ActiveDocument.Close()
            wa = Nothing

            Return True

        Catch ex As Exception
            CheckException(ex.Message)
            gLogger.WriteException(ex, "PresentWord", "CountSectionBreaks")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves text into real sections. The first marker is found and deleted. The text from there up
    ''' to the next marker, or to the end of section 1, is cut and pasted into section iSectionNo.
    ''' The search then restarts from the top until no marker remains.
    ''' </summary>
    Protected Overrides Sub DoSectionBreaks(ByVal sFile As String)
        Try
            ' Open Word
			Dim wd As New Word.Document
			wd.Application.Visible = False
            ' Open text file
            wd.Application.Documents.Open(sFile)


			' Formatting marks are shown while editing and hidden again before the save.
			wd.Application.ActiveWindow.ActivePane.View.ShowAll = True
			' Section 1 keeps the text before the first marker; moved blocks go to sections 2, 3
			' and so on, in order.
			Dim iSectionNo As Integer = 2


			If gOptions.Office2013 Then
				wd.Application.WindowState = Word.WdWindowState.wdWindowStateMaximize
				wd.Application.Visible = True
			End If

            With wd.Application.Selection
                Dim iSDStart As Integer = -1
                .GoTo(What:=wdGoToLine, Which:=wdGoToAbsolute, Count:=1)
                With .Find
                    .ClearFormatting()
                    .Text = mksSectionBreak
                    .Execute(Forward:=True)
                    If .Found Then
                        iSDStart = wd.Application.Selection.Range.Start
                        wd.Application.Selection.Range.Text = ""
                    End If
                End With

                ' iSDStart is reset to -1 before each search, so -1 also means no marker was found
                ' and ends the loop.
                Do Until iSDStart = -1
                    Dim iEnd As Integer
                    With .Find
                        .ClearFormatting()
                        .Text = mksSectionBreak
                        .Execute(Forward:=True)
                        If .Found Then
                            iEnd = wd.Application.Selection.Range.Start
                        Else
                            ' With no later marker, the block ends one character before section
                            ' 1's character count. For example, a count of 500 gives an end of
                            ' 499.
                            iEnd = wd.Application.ActiveDocument.Sections(1).Range.Characters.Count - 1
                        End If
                    End With
                    .Start = iSDStart
                    .End = iEnd
                    .Cut()
                    ' A section is added only when the target does not exist yet. For example,
                    ' with 2 sections and iSectionNo 3, one section is added before the jump.
                    If wd.Application.ActiveDocument.Sections().Count < iSectionNo Then
                        wd.Application.ActiveDocument.Sections.Add()
                    End If
                    .GoTo(What:=wdGoToSection, Which:=wdGoToAbsolute, Count:=iSectionNo)
                    .Paste()
                    iSectionNo += 1
                    iSDStart = -1
                    .GoTo(What:=wdGoToLine, Which:=wdGoToAbsolute, Count:=1)
                    With .Find
                        .ClearFormatting()
                        .Text = mksSectionBreak
                        .Execute(Forward:=True)
                        If .Found Then
                            iSDStart = wd.Application.Selection.Range.Start
                            wd.Application.Selection.Range.Text = ""
                        End If
                    End With
                Loop

            End With

			wd.Application.ActiveWindow.ActivePane.View.ShowAll = False
			wd.Application.ActiveDocument.Save()
			wd.Application.ActiveDocument.Close()
			' The file is already closed here, so every remaining document, such as the blank one
			' used to start Word, is closed.
			KillExtraDocuments(wd.Application, sFile)

		Catch ex As Exception
			CheckException(ex.Message)
			gLogger.WriteException(ex, "PresentWord", "DoSectionBreaks")
		End Try
	End Sub

    Protected Overrides Sub ApplyGlobalChanges(ByVal sFile As String)
        Try
            ' Word is opened only when a present font is enabled or a character spacing other than
            ' "Unused" is set.
            If mStyle.UsePresentFont OrElse mStyle.PresentCharacterSpacing <> "Unused" Then
                ' Open Word
                Dim wd As New Word.Document
                Dim wa As Word.Application = wd.Application

                ' Open text file
                wa.Documents.Open(FileName:=sFile)
                KillExtraDocuments(wd.Application, sFile)

                ' Selecting the whole document makes the font settings below apply to all of its
                ' text at once.
                wa.ActiveDocument.Select()

                With wa.Selection.Font
                    If mStyle.UsePresentFont Then
                        .Name = mStyle.PresentFontName
                        .Size = mStyle.PresentFontSize
                    End If
                    If mStyle.PresentCharacterSpacing <> "Unused" Then
                        ' The spacing string is converted with CDbl. A non-numeric value throws
                        ' before the save and is caught and logged.
                        .Spacing = CDbl(mStyle.PresentCharacterSpacing)
                    End If
                End With

                wa.ActiveDocument.Save()
                wa.ActiveDocument.Close()

            End If
        Catch ex As Exception
            CheckException(ex.Message)
            gLogger.WriteException(ex, "PresentWord", "ApplyGlobalChanges")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Compares the exact message text. Any other message is ignored, and after the first match the
    ''' box is not shown again.
    ''' </summary>
    Public Sub CheckException(ByVal sMessage As String)
        If Not mfCantCreateActiveX Then
            If sMessage = "Cannot create ActiveX component." Then
                mfCantCreateActiveX = True
                MsgBox("There may be a problem with your Microsoft Word installation.  Reinstalling Office may fix the problem.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Problem With Microsoft Office")
            End If
        End If
    End Sub
End Class
