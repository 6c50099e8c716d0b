Imports System
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Shows per-minute word counts for a job as text, optionally with corrected counts alongside, and
''' prints that text. Load fills in only the arrays the caller did not supply.
''' </summary>
Public Class Analysis2
	''' <summary>
	''' Grid copy of the shown figures: one row per minute, with columns for label, words and
	''' corrected words, and both bounds starting at 1.
	''' </summary>
	Dim mData As Array
	Dim mWPM As Array
	Dim mCorrectedWPM As Array
	Dim msFile As String
	Dim msTitle As String
	Dim mfDrawAccuracyGraph As Boolean
	Dim miPrintOffset As Integer

	Public Sub New(ByVal sFile As String, ByVal fDrawAccuracyGraph As Boolean)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call.
		msFile = sFile
		mfDrawAccuracyGraph = fDrawAccuracyGraph
	End Sub

	''' <summary>
	''' Callers that already hold the counts pass them here. A Nothing array makes Load compute it
	''' from the job file instead.
	''' </summary>
	Public Sub New(ByVal WPM As Array, ByVal CorrectedWPM As Array, ByVal sTitle As String, ByVal sFile As String, ByVal fDrawAccuracyGraph As Boolean)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call.
		mWPM = WPM
		mCorrectedWPM = CorrectedWPM
		msTitle = sTitle
		msFile = sFile
		mfDrawAccuracyGraph = fDrawAccuracyGraph
	End Sub

	Private Sub Analysis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Dim i As Integer
		Dim Job As Job

		Try
			If Not msFile Is Nothing Then
				Job = New Job(msFile)
				' Because of AndAlso, the word list is read only when no counts were passed in.
				' The rest of Load relies on mWPM being filled on success.
				If mWPM Is Nothing AndAlso gSpchGate.HistogramFromFile(Job.ASWordListFile, mWPM) <> SpchGateLib.asrc.asrc_SUCCESS Then
					MsgBox("There was a problem creating that analysis.", MsgBoxStyle.Information, "Problem Creating The Analysis")
					Me.Close()
					Exit Sub
				End If
				' Corrected counts are sought only if none were passed in, the caller asked for
				' them, and the job's stream file exists.
				If mCorrectedWPM Is Nothing AndAlso mfDrawAccuracyGraph AndAlso Job.UseStream AndAlso IO.File.Exists(Job.StreamFile) Then
					Dim Stream As UtteranceStreamLib.UtteranceStream
					Stream = New UtteranceStreamLib.UtteranceStream()
					Stream.Load(Job.StreamFile, Nothing)

					' Asks for as many minutes as mWPM holds. On a False result the array is
					' cleared, so the two-column layout below is used.
					If Not Stream.CorrectedWordsPerMinute(mWPM.Length, mCorrectedWPM) Then
						mCorrectedWPM = Nothing
					End If
				End If
			End If
			' With no file, mWPM must have come from the constructor; otherwise reading Length
			' raises, and the Catch reports it.
			If mCorrectedWPM Is Nothing Then
				' For 3 minutes this makes rows 1 to 3 and columns 1 to 2, while mWPM is read from
				' 0, hence i - 1.
				Dim NumIndexes As Integer() = {mWPM.Length, 2}
				Dim LBounds As Integer() = {1, 1}

				With txtHistogram
					.Text += "Number of Minutes: " + mWPM.Length.ToString + vbCrLf
					mData = Array.CreateInstance(GetType(System.String), NumIndexes, LBounds)
					For i = 1 To mWPM.Length
						.Text += "Words In Minute " + i.ToString + ": " + CInt(mWPM(i - 1)).ToString + vbCrLf

						mData.SetValue(" " & i.ToString, i, 1)
						mData.SetValue(CInt(mWPM(i - 1)).ToString, i, 2)
					Next i
				End With
			Else
				Dim NumIndexes As Integer() = {mWPM.Length, 3}
				Dim LBounds As Integer() = {1, 1}

				With txtHistogram
					.Text += "Number of Minutes: " + mWPM.Length.ToString + vbCrLf
					mData = Array.CreateInstance(GetType(System.String), NumIndexes, LBounds)
					' mCorrectedWPM is indexed alongside mWPM, so it needs at least as many
					' entries.
					For i = 1 To mWPM.Length
						.Text += "Words In Minute " + i.ToString + ": " + CInt(mWPM(i - 1)).ToString + _
								", Corrected Words In Minute: " + CInt(mCorrectedWPM(i - 1)).ToString + vbCrLf

						mData.SetValue(" " & i.ToString, i, 1)
						mData.SetValue(CInt(mWPM(i - 1)).ToString, i, 2)
						mData.SetValue(CInt(mCorrectedWPM(i - 1)).ToString, i, 3)
					Next i
				End With
			End If

		Catch ex As Exception
			gLogger.WriteException(ex, "Analysis2", "Analysis_Load")
			MsgBox("There was a problem drawing the graph.")
		End Try
	End Sub

	''' <summary>
	''' A new PrintDocument is built on each click, and printing runs only if the dialog returns OK.
	''' </summary>
	Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
		'---instantiate new printdocument object used for printing---
		Dim m_document As New PrintDocument

		'------------link printdocument's PrintPage event to a routine----
		AddHandler m_document.PrintPage, AddressOf Me.PrintPageHandler

		Try
			'---instantiate a PrintDialog class
			Dim PrintDlg As New PrintDialog

			PrintDlg.PrintToFile = False

			'---attach a PrintDocument object to the dialog---
			PrintDlg.Document = m_document

			'---show the Print dialog box---
			If PrintDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				miPrintOffset = 0
				PrintDlg.Document.Print()
			End If
			PrintDlg = Nothing

		Catch ex As Exception
			gLogger.WriteException(ex, "Analysis2", "btnPrint_Click")
		End Try
	End Sub

	''' <summary>
	''' Draws the text box text from the page origin, as much as fits on each page, and sets
	''' HasMorePages while text remains.
	''' </summary>
	Public Sub PrintPageHandler(ByVal sender As Object, ByVal e As PrintPageEventArgs)
		'---print the content of the textbox from the
		'   upper left-hand corner of the page---
		Dim sRest As String = txtHistogram.Text.Substring(miPrintOffset)
		Dim iChars As Integer
		Dim iLines As Integer
		Dim Area As New RectangleF(0, 0, e.MarginBounds.Width, e.MarginBounds.Height)
		e.Graphics.MeasureString(sRest, txtHistogram.Font, Area.Size, StringFormat.GenericDefault, iChars, iLines)
		e.Graphics.DrawString(sRest.Substring(0, iChars), txtHistogram.Font, Brushes.Black, Area, StringFormat.GenericDefault)
		miPrintOffset += iChars
		e.HasMorePages = iChars > 0 AndAlso miPrintOffset < txtHistogram.Text.Length
		If Not e.HasMorePages Then miPrintOffset = 0
	End Sub

End Class
